Imports System.Runtime.InteropServices

Namespace Utility
    Public Class TextBox

        Private Const ECM_FIRST As UInteger = &H1500UI             ' Edit control messages
        Private Const EM_SETCUEBANNER As UInteger = ECM_FIRST + 1UI  ' Set the cue banner with the lParm = LPCWSTR
        Private Const EM_GETCUEBANNER As UInteger = ECM_FIRST + 2UI  ' Get the cue banner with the lParm = LPCWSTR

        ''' <summary>
        ''' <para>Sets the cue banner for the given <see cref="TextBox"/></para>
        ''' </summary>
        ''' <param name="textBox">Control</param>
        ''' <param name="text">Text</param>
        Public Shared Sub SetCueBanner(textBox As Windows.Forms.TextBox, ByVal text As String)
            ' Reading Handle creates the window if needed. A zero wParam hides the hint once the
            ' box has focus, and it shows only while the box is empty.
            UnsafeNativeMethods.SendMessage(textBox.Handle, EM_SETCUEBANNER, IntPtr.Zero, text)
        End Sub

        Public Class UnsafeNativeMethods
            ''' <summary>
            ''' CharSet.Auto marshals the string as UTF-16, the LPCWSTR that EM_SETCUEBANNER
            ''' expects.
            ''' </summary>
            <DllImport("user32.dll", EntryPoint:="SendMessage", CharSet:=CharSet.Auto, SetLastError:=True)>
            Public Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As String) As IntPtr
            End Function
        End Class
    End Class
End Namespace
