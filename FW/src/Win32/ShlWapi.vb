Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace Win32
Public Class ShlWapi

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public NotInheritable Class UnsafeNativeMethods

        ''' <summary>
        ''' Compares two strings as Explorer sorts file names: digits by their numeric value, so
        ''' "file2" comes before "file10". Returns -1, 0 or 1.
        ''' </summary>
        <DllImport("shlwapi.dll", CharSet:=CharSet.Unicode)>
        Public Shared Function StrCmpLogicalW(ByVal psz1 As String, ByVal psz2 As String) As Integer
        End Function

    End Class
End Class
End Namespace
