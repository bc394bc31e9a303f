' Bit flags for a window position record, combined with Or; the snap-to-desktop extension skips
' its adjustment when a message carries both SWP_NOSIZE and SWP_NOMOVE, since the window then
' neither moves nor resizes.
Imports System.ComponentModel

Namespace Win32.Constants
#Region "Window Positioning"

    ''' <summary>
    ''' Specifies the size and position of a window relative to it's
    ''' parent window or owner.
    ''' </summary>
    <Serializable, Flags(), EditorBrowsable(EditorBrowsableState.Advanced),
        System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.FormExtensions.Constants.SetWindowPosFlags")>
    Public Enum SetWindowPosFlags As UInt32
        SWP_ASYNCWINDOWPOS = &H4000
        SWP_DEFERERASE = &H2000
        SWP_DRAWFRAME = &H20
        ''' <summary>
        ''' Shares &amp;H20 with SWP_DRAWFRAME, so a flag test for either name matches both.
        ''' </summary>
        SWP_FRAMECHANGED = &H20
        SWP_HIDEWINDOW = &H80
        SWP_NOACTIVATE = &H10
        SWP_NOCOPYBITS = &H100
        SWP_NOMOVE = &H2
        SWP_NOOWNERZORDER = &H200
        SWP_NOREDRAW = &H8
        SWP_NOREPOSITION = &H200
        SWP_NOSENDCHANGING = &H400
        SWP_NOSIZE = &H1
        SWP_NOZORDER = &H4
        SWP_SHOWWINDOW = &H40
    End Enum
#End Region

End Namespace
