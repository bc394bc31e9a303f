Imports System.Runtime.InteropServices

Namespace Utility.Win32
Public Class Kernel32
    ''' <summary>
    ''' Returns milliseconds since system start; the 64-bit count does not wrap after 49.7 days.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetTickCount64")>
    Public Shared Function GetTickCount64() As ULong
    End Function
End Class
End Namespace
