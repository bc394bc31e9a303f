' Stand-in for My.Computer.Keyboard.CtrlKeyDown (Visual Basic's run-time library) in FS.Main, compiled by
' FSMain.vbproj: under Mono it knows only the key events Mono's own windows received, so a Control key held as
' the program starts reads False. This Keyboard asks the X server (XQueryKeymap, libX11) whether a Control key is
' down; its other members are the run-time library's.

Namespace My

    Partial Friend Class MyComputer
        ''' <summary>The keyboard, whose CtrlKeyDown asks the X server.</summary>
        Public Shadows ReadOnly Property Keyboard As XKeyboard
            Get
                Return New XKeyboard()
            End Get
        End Property
    End Class

    Friend Class XKeyboard
        Inherits Microsoft.VisualBasic.Devices.Keyboard

        Private Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
        Private Declare Function XKeysymToKeycode Lib "libX11.so.6" (display As IntPtr, keysym As IntPtr) As Byte
        Private Declare Function XQueryKeymap Lib "libX11.so.6" (display As IntPtr, keys As Byte()) As Integer
        Private Declare Function XCloseDisplay Lib "libX11.so.6" (display As IntPtr) As Integer

        ''' <summary>Whether Control_L or Control_R is down; False where no display answers.</summary>
        Public Shadows ReadOnly Property CtrlKeyDown As Boolean
            Get
                Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
                If display = IntPtr.Zero Then Return False
                Dim keys(31) As Byte
                XQueryKeymap(display, keys)
                Dim down As Boolean = False
                For Each keysym As Integer In {&HFFE3, &HFFE4}
                    Dim code As Byte = XKeysymToKeycode(display, New IntPtr(keysym))
                    If (keys(code \ 8) And (1 << (code Mod 8))) <> 0 Then down = True
                Next
                XCloseDisplay(display)
                Return down
            End Get
        End Property
    End Class

End Namespace
