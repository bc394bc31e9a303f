Imports System.ComponentModel

Namespace Win32.Constants
#Region "Window Styles"

    ''' <summary>
    ''' Window styles (CreateParams.Style, CreateWindowEx dwStyle). Integer, not UInteger, so
    ''' WS_POPUP (the sign bit) can be combined into CreateParams.Style without an overflow.
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum WindowStyles As Integer
        ''' <summary>
        ''' WS_OVERLAPPED is zero, so it is the style left when no other bit is set and cannot be
        ''' tested with And.
        ''' </summary>
        WS_OVERLAPPED = &H0
        ''' <summary>
        ''' In Visual Basic this literal is Integer.MinValue, so any style that includes WS_POPUP
        ''' reads as a negative number.
        ''' </summary>
        WS_POPUP = &H80000000
        WS_CHILD = &H40000000
        WS_CHILDWINDOW = &H40000000
        WS_MINIMIZE = &H20000000
        WS_VISIBLE = &H10000000
        WS_DISABLED = &H8000000
        WS_CLIPSIBLINGS = &H4000000
        WS_CLIPCHILDREN = &H2000000
        WS_MAXIMIZE = &H1000000
        ''' <summary>
        ''' WS_CAPTION is WS_BORDER Or WS_DLGFRAME (&amp;H800000 Or &amp;H400000 = &amp;HC00000).
        ''' Checking for it needs (style And WS_CAPTION) = WS_CAPTION, because a non-zero result may
        ''' mean only one of the two bits is set.
        ''' </summary>
        WS_CAPTION = &HC00000
        WS_BORDER = &H800000
        WS_DLGFRAME = &H400000
        WS_VSCROLL = &H200000
        WS_HSCROLL = &H100000
        WS_SYSMENU = &H80000
        WS_THICKFRAME = &H40000
        WS_MINIMIZEBOX = &H20000
        WS_MAXIMIZEBOX = &H10000
    End Enum

    ''' <summary>
    ''' Extended window styles (CreateParams.ExStyle, GWL_EXSTYLE, CreateWindowEx dwExStyle).
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum WindowExStyles As Integer
        ''' <summary>
        ''' WS_EX_LEFT is zero, so it is the extended style left when no other bit is set and cannot
        ''' be tested with And.
        ''' </summary>
        WS_EX_LEFT = &H0
        WS_EX_DLGMODALFRAME = &H1
        WS_EX_NOPARENTNOTIFY = &H4
        WS_EX_TOPMOST = &H8
        WS_EX_ACCEPTFILES = &H10
        WS_EX_TRANSPARENT = &H20
        WS_EX_MDICHILD = &H40
        WS_EX_TOOLWINDOW = &H80
        WS_EX_WINDOWEDGE = &H100
        WS_EX_CLIENTEDGE = &H200
        WS_EX_CONTEXTHELP = &H400
        WS_EX_RIGHT = &H1000
        WS_EX_RTLREADING = &H2000
        WS_EX_LEFTSCROLLBAR = &H4000
        WS_EX_CONTROLPARENT = &H10000
        WS_EX_STATICEDGE = &H20000
        WS_EX_APPWINDOW = &H40000
        WS_EX_LAYERED = &H80000
        WS_EX_NOINHERITLAYOUT = &H100000
        WS_EX_LAYOUTRTL = &H400000
        WS_EX_COMPOSITED = &H2000000
        WS_EX_NOACTIVATE = &H8000000
    End Enum

    ''' <summary>
    ''' The nIndex values of GetWindowLong and SetWindowLong.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum SetWindowLongOffsets As Integer
        ''' <summary>
        ''' These offsets are negative indexes, not bits, which is why this enum has no Flags
        ''' attribute. Pass one member at a time rather than combining them.
        ''' </summary>
        GWL_WNDPROC = -4
        GWL_HINSTANCE = -6
        GWL_HWNDPARENT = -8
        GWL_ID = -12
        GWL_STYLE = -16
        GWL_EXSTYLE = -20
        GWL_USERDATA = -21
    End Enum

    ''' <summary>
    ''' The show state of a window (ShowWindow nCmdShow, WINDOWPLACEMENT.showCmd).
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ShowWindowStyles As Integer
        ''' <summary>
        ''' Some show states share a value: SW_SHOWNORMAL and SW_NORMAL are both 1, and
        ''' SW_SHOWMAXIMIZED and SW_MAXIMIZE are both 3. Converting such a value back with ToString
        ''' may return either name.
        ''' </summary>
        SW_HIDE = 0
        SW_SHOWNORMAL = 1
        SW_NORMAL = 1
        SW_SHOWMINIMIZED = 2
        SW_SHOWMAXIMIZED = 3
        SW_MAXIMIZE = 3
        SW_SHOWNOACTIVATE = 4
        SW_SHOW = 5
        SW_MINIMIZE = 6
        SW_SHOWMINNOACTIVE = 7
        SW_SHOWNA = 8
        SW_RESTORE = 9
        SW_SHOWDEFAULT = 10
        SW_FORCEMINIMIZE = 11
    End Enum

    ''' <summary>
    ''' The attributes of SetWindowCompositionAttribute / GetWindowCompositionAttribute.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum WindowCompositionAttributes As Integer
        ''' <summary>
        ''' The numbering has gaps (5 to 7, 9, 12 and 15 to 18 are absent), so only the listed
        ''' values are meaningful here.
        ''' </summary>
        WCA_UNDEFINED = 0
        WCA_NCRENDERING_ENABLED = 1
        WCA_NCRENDERING_POLICY = 2
        WCA_TRANSITIONS_FORCEDISABLED = 3
        WCA_ALLOW_NCPAINT = 4
        WCA_EXTENDED_FRAME_BOUNDS = 8
        WCA_NONCLIENT_RTL_LAYOUT = 10
        WCA_FORCE_ICONIC_REPRESENTATION = 11
        WCA_CLOAK = 13
        WCA_CLOAKED = 14
        WCA_ACCENT_POLICY = 19
        WCA_FREEZE_REPRESENTATION = 20
        WCA_EVER_UNCLOAKED = 21
        WCA_VISUAL_OWNER = 22
    End Enum

#End Region
End Namespace
