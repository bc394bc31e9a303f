Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.ProgressBarExtensions")>
Public Module ProgressBarExtensions
    ''' <summary>
    ''' Matches SetState's own signature, so BeginInvoke can re-enter SetState with the same two
    ''' arguments.
    ''' </summary>
    Private Delegate Sub SetStateDelegate(ByVal progressBar As ProgressBar, ByVal state As ProgressState)

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.ProgressBarExtensions.ProgressState")>
    Public Enum ProgressState As Integer
        ''' <summary>
        ''' These numbers go unchanged into the message's wParam, so renumbering a member changes
        ''' what the control receives.
        ''' </summary>
        Running = 1
        [Error] = 2
        Paused = 3
    End Enum

    <Extension()>
    Public Sub SetState(ByVal progressBar As ProgressBar, ByVal state As ProgressState)
        ' Runs before the Vista check, so a missing or disposed bar throws even on older systems.
        If progressBar.IsNotAvailable Then Throw New InvalidOperationException(String.Format("{0} is null (Nothing in Visual Basic) or is disposed.", NameOf(progressBar)))
        ' On systems older than Vista the call does nothing.
        If Not OperatingSystem.IsWindowsVistaOrAbove Then Exit Sub
        If (progressBar.InvokeRequired) Then
            ' The call is marshalled to the thread that owns the bar, because only that thread may
            ' send it the message.
            Dim d As New SetStateDelegate(AddressOf SetState)
            ' BeginInvoke queues the call and returns at once. The re-entered SetState repeats the
            ' availability check on the UI thread.
            progressBar.BeginInvoke(d, New Object() {progressBar, state})
        Else
            ' The state becomes wParam of message 1040, and lParam is zero.
            FW.Win32.User32.UnsafeNativeMethods.Message.SendMessage(progressBar.Handle, 1040UI, New IntPtr(CInt(state)), IntPtr.Zero)
        End If
    End Sub

End Module
End Namespace
