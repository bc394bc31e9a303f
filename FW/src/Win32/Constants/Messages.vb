Imports System.ComponentModel

Namespace Win32.Constants
#Region "Window Messages"

    ''' <summary>
    ''' Window messages. UInteger, the type of the msg parameter of SendMessage.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum WinMessages As UInteger
        WM_SETREDRAW = &HB
        WM_PAINT = &HF
        WM_ERASEBKGND = &H14
        WM_NCHITTEST = &H84
        WM_NCLBUTTONDOWN = &HA1
        WM_SYSCOMMAND = &H112
        WM_PRINT = &H317
        WM_PRINTCLIENT = &H318
        WM_CLIPBOARDUPDATE = &H31D
    End Enum

    ''' <summary>
    ''' The fMask values of SCROLLINFO: which of its fields GetScrollInfo fills or SetScrollInfo
    ''' reads.
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ScrollBarInfoFlags As Integer
        SIF_RANGE = &H1
        SIF_PAGE = &H2
        SIF_POS = &H4
        SIF_DISABLENOSCROLL = &H8
        SIF_TRACKPOS = &H10
        SIF_ALL = &H17
    End Enum

#End Region
End Namespace
