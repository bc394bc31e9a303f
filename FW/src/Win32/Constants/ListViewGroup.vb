' Bit values for Win32 list-view groups: one enum selects which group fields a call reads or
' fills, the other holds a group's state.
Imports System.ComponentModel

Namespace Win32.Constants

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ListViewGroupMask As Integer
        ''' <summary>
        ''' Each value past None is a single bit, so several combine with Or.
        ''' </summary>
        None = 0
        Header = 1
        Footer = 2
        State = 4
        Align = 8
        GroupId = 16
        SubTitle = 256
        Task = 512
        DescriptionTop = 1024
        DescriptionBottom = 2048
        TitleImage = 4096
        ExtendedImage = 8192
        Items = 16384
        Subset = 32768
        SubsetItems = 65536
    End Enum

    <Flags>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ListViewGroupState As Integer
        ''' <summary>
        ''' Normal sets no bit; the rest combine.
        ''' </summary>
        Normal = 0
        Collapsed = 1
        Hidden = 2
        NoHeader = 4
        Collapsible = 8
        Focused = 16
        Selected = 32
        SubSeted = 64
        SubSetLinkFocused = 128
    End Enum

End Namespace
