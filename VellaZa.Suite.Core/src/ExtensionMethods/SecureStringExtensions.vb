' Copies a SecureString's contents into an ordinary managed String and returns Nothing for a
' Nothing input.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Runtime.CompilerServices
Imports System.Security
Imports System.Windows.Forms
Imports System.Runtime.InteropServices

Namespace ExtensionMethods

    Public Module SecureStringExtensions

        <Extension()>
        Public Function ToUnsecureString(ByVal secureString As SecureString) As String

            If secureString Is Nothing Then
                Return Nothing
            End If

            Dim stringPointer As IntPtr = IntPtr.Zero

            Try

                ' The text goes first to an unmanaged Unicode buffer and then into a String. The
                ' Finally zeroes and frees that buffer, but the returned String stays in managed
                ' memory.
                stringPointer = Marshal.SecureStringToGlobalAllocUnicode(secureString)
                Return Marshal.PtrToStringUni(stringPointer)

            Finally
                Marshal.ZeroFreeGlobalAllocUnicode(stringPointer)
            End Try

        End Function

    End Module

End Namespace
