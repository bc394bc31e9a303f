' Gathers user32 entry points, plus one kernel32 export, for window geometry, painting, styles and
' layering, hot keys, scroll bars, clipboard listening and shutdown-block reasons. Managed callers
' use the outer class's wrappers, such as GetWindowRect turning a native RECT into a Rectangle.
' The raw declarations sit in the nested UnsafeNativeMethods, grouped further into Message,
' Clipboard and Session. The enums supply numeric codes that travel through the SendMessage
' overloads. Several calls pair on the same handle: GetDC with ReleaseDC, RegisterHotKey with
' UnregisterHotKey, listener add with remove, and block-reason create with destroy.
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports FW.Win32.Constants
Imports FW.Win32.Structures

Namespace Win32
Public Class User32
    ''' <summary>
    ''' The lock happens asynchronously, so True means the request was accepted, not that the screen
    ''' is already locked.
    ''' </summary>
    Public Declare Function LockWorkStation Lib "user32.dll" () As Boolean

    ''' <summary>
    ''' WM_PRINT, sent to have a window draw itself into the device context given as wParam.
    ''' </summary>
    Public Const WM_PRINT As UInteger = &H317UI

    ''' <summary>
    ''' Gets the bounds of a window in screen coordinates.
    ''' </summary>
    Public Shared Function GetWindowRect(ByVal hWnd As IntPtr) As Rectangle
        ' RECT is a structure passed ByRef, so the native call fills this local directly; if the
        ' call fails it keeps its zero fields and the result is an empty rectangle at the origin.
        Dim rc As RECT
        UnsafeNativeMethods.GetWindowRect(hWnd, rc)
        ' RECT stores right and bottom edges rather than a size, so FromLTRB derives them: left
        ' 100, top 50, right 400, bottom 250 gives 300 by 200 at (100, 50).
        Return Rectangle.FromLTRB(rc.left, rc.top, rc.right, rc.bottom)
    End Function

    ''' <summary>
    ''' Edit control messages. UInteger, the type of the msg parameter of SendMessage.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum WindowMessages As UInteger
        ''' <summary>
        ''' Takes no parameters and returns the count, which suits SendMessageAsInteger.
        ''' </summary>
        EM_GETLINECOUNT = &HBA
        ''' <summary>
        ''' Takes a Boolean wParam, where nonzero keeps the hint shown while focused, and a Unicode
        ''' string lParam, so it goes through the SendMessageW string overload.
        ''' </summary>
        EM_SETCUEBANNER = &H1501
    End Enum

    ''' <summary>
    ''' SetLastError:=True on a declaration lets Marshal.GetLastWin32Error read the failure code
    ''' after that call returns.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public NotInheritable Class UnsafeNativeMethods

        ''' <summary>
        ''' The button style that makes a button a command link.
        ''' </summary>
        Public Enum CommandLinkButtonStyle As Integer
            ''' <summary>
            ''' A bit added to a button's window style, not a message; the message enums below are
            ''' then sent to such a button.
            ''' </summary>
            BS_COMMANDLINK = &HE
        End Enum

        ''' <summary>
        ''' The button messages a command link takes.
        ''' </summary>
        Public Enum CommandLinkButtonMessages As UInteger
            BM_SETIMAGE = &HF7
            ''' <summary>
            ''' BCM_SETNOTE takes a Unicode string lParam and BCM_SETSHIELD a Boolean lParam,
            ''' matching the string and Boolean-lParam SendMessage overloads.
            ''' </summary>
            BCM_SETNOTE = &H1609
            BCM_SETSHIELD = &H160C
        End Enum

        ''' <summary>
        ''' The image type (wParam) of BM_SETIMAGE.
        ''' </summary>
        Public Enum CommandLinkButtonImageType As Integer
            ''' <summary>
            ''' The handle passed as BM_SETIMAGE's lParam must be a bitmap or an icon, matching the
            ''' type chosen here.
            ''' </summary>
            IMAGE_BITMAP = 0
            IMAGE_ICON = 1
        End Enum

        ''' <summary>
        ''' A zero hWnd gives a context for the whole screen; each context returned must go back to
        ''' ReleaseDC with the same hWnd.
        ''' </summary>
        <DllImport("user32.dll")>
        Public Shared Function GetDC(ByVal hWnd As IntPtr) As IntPtr
        End Function

        ''' <summary>
        ''' Returns 1 when the context was released and 0 otherwise.
        ''' </summary>
        <DllImport("user32.dll")>
        Public Shared Function ReleaseDC(ByVal hWnd As IntPtr, ByVal hDC As IntPtr) As Integer
        End Function

        ''' <summary>
        ''' Passing this handle to GetWindowRect yields the primary screen's bounds.
        ''' </summary>
        <DllImport("user32.dll")>
        Public Shared Function GetDesktopWindow() As IntPtr
        End Function

        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function GetWindowRect(ByVal hWnd As IntPtr, ByRef lpRect As RECT) As Boolean
        End Function

        ''' <summary>
        ''' A zero lpRect marks the whole client area; the repaint comes later through WM_PAINT, not
        ''' during the call.
        ''' </summary>
        <DllImport("user32.dll")>
        Public Shared Function InvalidateRect(ByVal hWnd As IntPtr, ByVal lpRect As IntPtr, ByVal bErase As Boolean) As Boolean
        End Function

        ''' <summary>
        ''' Invalidates the whole client area of hWnd; with a zero handle every window is redrawn.
        ''' </summary>
        Public Shared Function InvalidateRect(ByVal hWnd As IntPtr, ByVal bErase As Boolean) As Boolean
            ' Three arguments select the external declaration by overload resolution, so this does
            ' not call itself.
            Return InvalidateRect(hWnd, IntPtr.Zero, bErase)
        End Function

        ''' <summary>
        ''' nFlags 0 copies the whole window, frame included, into hdcBlt, a context the caller
        ''' supplies.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function PrintWindow(ByVal hwnd As IntPtr, ByVal hdcBlt As IntPtr, ByVal nFlags As UInteger) As Boolean
        End Function

        ''' <summary>
        ''' X and Y are screen coordinates for a top-level window and client coordinates of the
        ''' parent for a child.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function MoveWindow(ByVal hWnd As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean
        End Function

        ''' <summary>
        ''' Flags can make it ignore position, size or z-order, so one call may change only one of
        ''' them.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As SetWindowPosFlags) As Boolean
        End Function

        ''' <summary>
        ''' Returns the previous parent, or zero on failure.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function SetParent(ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As IntPtr
        End Function

        <DllImport("user32.dll")>
        Public Shared Function ReleaseCapture() As Boolean
        End Function

        ''' <summary>
        ''' These forms carry 32-bit values, fitting style words such as the extended-style index
        ''' -20.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function GetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
        End Function

        ''' <summary>
        ''' Returns the previous value, and zero can be genuine, so failure shows in the last error
        ''' code; the layered extended style must be set here before SetLayeredWindowAttributes
        ''' takes effect.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function SetWindowLong(ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
        End Function

        ''' <summary>
        ''' dwFlags 1 uses crKey as the transparent colour, 2 uses bAlpha as the opacity.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function SetLayeredWindowAttributes(ByVal hwnd As IntPtr, ByVal crKey As Integer, ByVal bAlpha As Byte, ByVal dwFlags As Integer) As Boolean
        End Function

        ''' <summary>
        ''' Returns zero on failure; lpClassName must name a registered or system window class.
        ''' </summary>
        <DllImport("user32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Public Shared Function CreateWindowEx(ByVal dwExStyle As Integer, ByVal lpClassName As String, ByVal lpWindowName As String, ByVal dwStyle As Integer, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal hWndParent As IntPtr, ByVal hMenu As IntPtr, ByVal hInstance As IntPtr, ByVal lpParam As IntPtr) As IntPtr
        End Function

        ''' <summary>
        ''' A kernel32 export, kept here beside CreateWindowEx, whose hInstance it gives; Nothing
        ''' gives the handle of the running program.
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Public Shared Function GetModuleHandle(ByVal lpModuleName As String) As IntPtr
        End Function

        ''' <summary>
        ''' The point comes back in screen coordinates.
        ''' </summary>
        <DllImport("user32.dll")>
        Public Shared Function GetCursorPos(ByRef lpPoint As POINT) As Boolean
        End Function

        ''' <summary>
        ''' Every process registering the same string gets the same number, between &amp;HC000 and
        ''' &amp;HFFFF; zero means failure.
        ''' </summary>
        <DllImport("user32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Public Shared Function RegisterWindowMessage(ByVal lpString As String) As Integer
        End Function

        ''' <summary>
        ''' id must be unique per hWnd, and WM_HOTKEY is posted to that window; fsModifiers combines
        ''' 1 Alt, 2 Ctrl, 4 Shift, 8 Win.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function RegisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer, ByVal fsModifiers As UInteger, ByVal vk As UInteger) As Boolean
        End Function

        ''' <summary>
        ''' hWnd and id must match the registration being removed.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function UnregisterHotKey(ByVal hWnd As IntPtr, ByVal id As Integer) As Boolean
        End Function

        ''' <summary>
        ''' nBar: 0 horizontal, 1 vertical, 2 the control itself.
        ''' </summary>
        <DllImport("user32.dll")>
        Public Shared Function GetScrollPos(ByVal hWnd As IntPtr, ByVal nBar As Integer) As Integer
        End Function

        ''' <summary>
        ''' cbSize and fMask must be set before the call; the structure comes back filled.
        ''' </summary>
        <DllImport("user32.dll", SetLastError:=True)>
        Public Shared Function GetScrollInfo(ByVal hwnd As IntPtr, ByVal fnBar As Integer, ByRef lpsi As SCROLLINFO) As Boolean
        End Function

        ''' <summary>
        ''' Applies only the fields named in fMask and returns the new position.
        ''' </summary>
        <DllImport("user32.dll")>
        Public Shared Function SetScrollInfo(ByVal hwnd As IntPtr, ByVal fnBar As Integer, ByRef lpsi As SCROLLINFO, ByVal fRedraw As Boolean) As Integer
        End Function

        ''' <summary>
        ''' SendMessage in the parameter forms the callers use; each overload calls the same
        ''' export.
        ''' </summary>
        Public NotInheritable Class Message

            ''' <summary>
            ''' Msg is UInteger to match the enums above; the next form takes Integer constants.
            ''' </summary>
            <DllImport("user32.dll", EntryPoint:="SendMessage")>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
            End Function

            <DllImport("user32.dll", EntryPoint:="SendMessage")>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
            End Function

            ''' <summary>
            ''' Names SendMessageW so the text goes as UTF-16, which EM_SETCUEBANNER and BCM_SETNOTE
            ''' expect.
            ''' </summary>
            <DllImport("user32.dll", EntryPoint:="SendMessageW", CharSet:=CharSet.Unicode)>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> ByVal lParam As String) As IntPtr
            End Function

            ''' <summary>
            ''' The Boolean goes as a 4-byte BOOL, 1 or 0, the form BCM_SETSHIELD reads from lParam.
            ''' </summary>
            <DllImport("user32.dll", EntryPoint:="SendMessage")>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, <MarshalAs(UnmanagedType.Bool)> ByVal lParam As Boolean) As Integer
            End Function

            <DllImport("user32.dll", EntryPoint:="SendMessage")>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, <MarshalAs(UnmanagedType.Bool)> ByVal wParam As Boolean, ByVal lParam As IntPtr) As Integer
            End Function

            <DllImport("user32.dll", EntryPoint:="SendMessage")>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As Integer) As Integer
            End Function

            <DllImport("user32.dll", EntryPoint:="SendMessage")>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As Integer, ByVal lParam As Integer) As Integer
            End Function

            ''' <summary>
            ''' The structure goes by reference as a pointer, so group messages read or fill this
            ''' caller's copy.
            ''' </summary>
            <DllImport("user32.dll", EntryPoint:="SendMessage")>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As Integer, ByVal wParam As IntPtr, ByRef lParam As LVGROUP) As Integer
            End Function

            ''' <summary>
            ''' Has its own name because Visual Basic overloads cannot differ only by return type.
            ''' </summary>
            <DllImport("user32.dll", EntryPoint:="SendMessage")>
            Public Shared Function SendMessageAsInteger(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As Integer
            End Function

        End Class

        ''' <summary>
        ''' The clipboard format listener: a window added here gets WM_CLIPBOARDUPDATE.
        ''' </summary>
        Public NotInheritable Class Clipboard

            ''' <summary>
            ''' Pair with RemoveClipboardFormatListener on the same handle.
            ''' </summary>
            <DllImport("user32.dll", SetLastError:=True)>
            Public Shared Function AddClipboardFormatListener(ByVal hwnd As IntPtr) As Boolean
            End Function

            <DllImport("user32.dll", SetLastError:=True)>
            Public Shared Function RemoveClipboardFormatListener(ByVal hwnd As IntPtr) As Boolean
            End Function

        End Class

        ''' <summary>
        ''' The reason a window gives for blocking shutdown.
        ''' </summary>
        Public NotInheritable Class Session

            ''' <summary>
            ''' The text is shown to the user while this window holds off the session ending.
            ''' </summary>
            <DllImport("user32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
            Public Shared Function ShutdownBlockReasonCreate(ByVal hWnd As IntPtr, <MarshalAs(UnmanagedType.LPWStr)> ByVal pwszReason As String) As Boolean
            End Function

            ''' <summary>
            ''' The reason is written into the caller's string, which must already be pcchBuff
            ''' characters long (a Unicode string is passed pinned, not copied); Nothing asks only
            ''' for the size needed.
            ''' </summary>
            <DllImport("user32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
            Public Shared Function ShutdownBlockReasonQuery(ByVal hWnd As IntPtr, ByVal pwszBuff As String, ByRef pcchBuff As UInteger) As Boolean
            End Function

            ''' <summary>
            ''' Clears the reason ShutdownBlockReasonCreate set for this window.
            ''' </summary>
            <DllImport("user32.dll", SetLastError:=True)>
            Public Shared Function ShutdownBlockReasonDestroy(ByVal hWnd As IntPtr) As Boolean
            End Function

        End Class

    End Class
End Class
End Namespace
