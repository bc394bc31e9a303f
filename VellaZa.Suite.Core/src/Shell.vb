Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Public Class Shell

    ''' <summary>
    ''' form must not be Nothing because its Handle is read, which creates the window handle if
    ''' it does not exist yet. A bitmap is passed as an icon handle from GetHicon.
    ''' </summary>
    Public Shared Function ShowWindowsAbout(ByVal form As Form, ByVal applicationName As String, Optional ByVal otherText As String = Nothing, Optional ByVal image As Bitmap = Nothing) As Boolean
        ' ShellAbout returns nonzero on success, which becomes True.
        Dim hIcon As IntPtr = If(image IsNot Nothing, image.GetHicon, IntPtr.Zero)
        Try
            Return UnsafeNativeMethods.ShellAbout(form.Handle, applicationName, otherText, hIcon) <> 0
        Finally
            If hIcon <> IntPtr.Zero Then UnsafeNativeMethods.DestroyIcon(hIcon)
        End Try
    End Function

    ''' <summary>
    ''' Exports are bound by method name, so ShellAbout must keep that exact name.
    ''' </summary>
    Friend Class UnsafeNativeMethods
        ''' <summary>
        ''' Displays a Windows Shell About dialog box.
        ''' </summary>
        ''' <param name="hWnd">Optional handle to an owner window. This parameter can be IntPtr.Zero.</param>
        ''' <param name="szApp">Application name. This parameter cannot be a Nothing/null reference.</param>
        ''' <param name="szOtherStuff">Other information. If this parameter is Nothing/null, the dialog box displays </param>
        ''' <param name="hIcon">Handle to the icon to use. If this parameter is IntPtr.Zero, the default application icon is used.</param>
        ''' <returns>Returns nonzero.</returns>
        <DllImport("shell32.dll")>
        Friend Shared Function ShellAbout(
        ByVal hWnd As IntPtr,
        ByVal szApp As String,
        ByVal szOtherStuff As String,
        ByVal hIcon As IntPtr
) As Integer
        End Function

        <DllImport("user32.dll")>
        Friend Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
        End Function

    End Class

End Class
