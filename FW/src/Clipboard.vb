Imports System.Security.Permissions
Imports System.Threading
Imports System.Xml.Serialization

    ''' <summary>
    ''' A static class used to perform clipboard operations that are missing from the standard .NET <see cref="P:System.Windows.Forms.Clipboard"></see> class.
    ''' </summary>
    <XmlType("VellaZa.Framework.Clipboard")> _
    Public NotInheritable Class Clipboard

        ''' <summary>
        ''' The file and folder paths on the clipboard (a file drop list, as Explorer's Copy puts
        ''' there).
        ''' </summary>
        <XmlType("VellaZa.Framework.Clipboard.ClipboardFiles")>
        Public Class ClipboardFiles
            Public Sub New(ByVal files As IEnumerable(Of String))
                Me.Files = New List(Of String)(files)
            End Sub

            Public ReadOnly Property Files As List(Of String)
        End Class

        ''' <summary>
        ''' The file drop list on the clipboard, or Nothing when it holds none (or cannot be read).
        ''' </summary>
        Public Shared Function GetFiles() As ClipboardFiles
            Try
                If Not System.Windows.Forms.Clipboard.ContainsFileDropList() Then Return Nothing
                Return New ClipboardFiles(System.Windows.Forms.Clipboard.GetFileDropList().Cast(Of String)())
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        ''' <summary>
        ''' The clipboard's text in the given format, or "" when it holds none (or cannot be read).
        ''' </summary>
        Public Shared Function GetText(ByVal format As System.Windows.Forms.TextDataFormat) As String
            Try
                If Not System.Windows.Forms.Clipboard.ContainsText(format) Then Return ""
                Return System.Windows.Forms.Clipboard.GetText(format)
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Puts an image on the clipboard, trying up to <paramref name="attempts"/> times while
        ''' another process holds it open. Returns whether it succeeded, and the last error if not.
        ''' </summary>
        Public Shared Function SetImage(ByVal image As System.Drawing.Image, ByVal attempts As Integer) As (Success As Boolean, ErrorMessage As String)
            Dim lastError As String = ""
            For i As Integer = 1 To System.Math.Max(attempts, 1)
                Try
                    System.Windows.Forms.Clipboard.SetImage(image)
                    Return (True, Nothing)
                Catch ex As Exception
                    lastError = ex.Message
                    Thread.Sleep(15)
                End Try
            Next
            Return (False, lastError)
        End Function

        ''' <summary>
        ''' Set text alternative to the standard .NET <see cref="P:System.Windows.Forms.Clipboard"></see>.
        ''' </summary>
        ''' <param name="text">The text to set into the clipboard.</param>
        ''' <returns>True if successful. False otherwise.</returns>
        <UIPermission(SecurityAction.Demand, Clipboard:=UIPermissionClipboard.AllClipboard, Unrestricted:=True)> _
        Public Shared Function SetText(ByVal text As String, Optional ByVal format As System.Windows.Forms.TextDataFormat = System.Windows.Forms.TextDataFormat.UnicodeText, Optional ByVal attempts As Integer = 10) As Boolean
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
            ' tries up to attempts (10) times with 15 ms pauses between attempts.
            For i As Integer = 1 To attempts
                ' Halfway through the attempts the clipboard is cleared once before trying again.
                If i = attempts \ 2 Then
                    Try
                        System.Windows.Forms.Clipboard.Clear()
                        Thread.Sleep(15)
                    Catch ex As Exception
                    End Try
                End If
                Try
                    System.Windows.Forms.Clipboard.SetText(text, format)
                    ' Sucesso
                    Return True
                Catch ex As Exception
                    Thread.Sleep(15)
                End Try
            Next
            ' Reached only after all attempts threw.
            Return False
        End Function

    End Class
