Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace Win32
Public Class UxTheme

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public NotInheritable Class UnsafeNativeMethods

        ''' <summary>
        ''' Gives a window the visual style of another application, e.g. "explorer"; Nothing for
        ''' pszSubIdList keeps the window's own class list.
        ''' </summary>
        <DllImport("uxtheme.dll", CharSet:=CharSet.Unicode)>
        Public Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer
        End Function

    End Class
End Class
End Namespace
