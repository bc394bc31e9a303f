Imports System.Security.Permissions
Imports System.Threading
Imports System.Xml.Serialization


Namespace Utility
    ''' <summary>
    ''' A static class used to perform clipboard operations that are missing from the standard .NET <see cref="P:System.Windows.Forms.Clipboard"></see> class.
    ''' </summary>
    <XmlType("Utility.Clipboard")> _
    Friend NotInheritable Class Clipboard

        ''' <summary>
        ''' Set text alternative to the standard .NET <see cref="P:System.Windows.Forms.Clipboard"></see>.
        ''' </summary>
        ''' <param name="text">The text to set into the clipboard.</param>
        ''' <returns>True if successful. False otherwise.</returns>
        <UIPermission(SecurityAction.Demand, Clipboard:=UIPermissionClipboard.AllClipboard, Unrestricted:=True)> _
        Public Shared Function SetText(ByVal text As String) As Boolean
            ' Nothing or empty clears the clipboard instead of setting text, and reports True even
            ' if Clear throws.
            If text Is Nothing OrElse text.Length = 0 Then
                Try
                    System.Windows.Forms.Clipboard.Clear()
                Catch ex As Exception
                End Try
                Return True
            End If
            ' Another process can hold the clipboard open, which makes SetText throw, so this
            ' tries up to 10 times with 15 ms pauses between attempts.
            For i As Integer = 1 To 10
                ' Halfway through the attempts the clipboard is cleared once before trying again.
                If i = 5 Then
                    Try
                        System.Windows.Forms.Clipboard.Clear()
                        Thread.Sleep(15)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    System.Windows.Forms.Clipboard.SetText(text)
                    ' Sucesso
                    Return True
                Catch ex As Exception
                    Thread.Sleep(15)
                End Try
            Next
            ' Reached only after all 10 attempts threw.
            Return False
        End Function

    End Class
End Namespace
