Imports System.IO
Imports System.Xml.Serialization

Namespace Utility
    ''' <summary>
    ''' Used to manipulate files.
    ''' </summary>
    <XmlType("Utility.File")> _
    Friend NotInheritable Class File

        ''' <summary>
        ''' Returns a boolean value that indicates if a file with the parameter <c>fileName</c> exists.
        ''' </summary>
        ''' <param name="fileName">The file name.</param>
        ''' <returns>True if the file exists, otherwise returns false.</returns>
        Friend Shared Function Exists(ByVal fileName As String) As Boolean
            ' Unlike Directory.Exists, Nothing or empty returns False instead of throwing, and
            ' exceptions also give False.
            If fileName Is Nothing OrElse fileName.Length = 0 Then Return False
            Try
                Return System.IO.File.Exists(fileName)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Deletes the file with the parameter <c>fileName</c>. 
        ''' </summary>
        ''' <param name="fileName">The file name to be deleted.</param>
        ''' <returns>True if the file was deleted, otherwise returns false.</returns>
        Friend Shared Function Delete(ByVal fileName As String) As Boolean
            ' By default the file is deleted permanently, not moved to the recycle bin.
            Return Delete(fileName, False)
        End Function

        ''' <summary>
        ''' Deletes the file with the parameter <c>fileName</c>. The user can choose if the file should just be deleted or moved to the recycle bin.
        ''' </summary>
        ''' <param name="fileName">The file name to be deleted.</param>
        ''' <param name="deleteToRecycleBin"><c>True</c> if the file should be moved to the recycle bin, <c>false</c> otherwise.</param>
        ''' <returns>True if the file was deleted, otherwise returns false.</returns>
        Friend Shared Function Delete(ByVal fileName As String, ByVal deleteToRecycleBin As Boolean) As Boolean
            If fileName Is Nothing OrElse fileName.Length = 0 Then Throw New ArgumentNullException("fileName", "fileName is null (Nothing in Visual Basic) or empty.")
            ' A missing file counts as success, so True means the file is absent afterwards, not
            ' that this call removed it.
            If Not Exists(fileName) Then Return True
            Try
                If deleteToRecycleBin Then
                    ' OnlyErrorDialogs can show an error dialog to the user; with DoNothing, a
                    ' user cancel does not throw.
                    My.Computer.FileSystem.DeleteFile(fileName, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                Else
                    System.IO.File.Delete(fileName)
                End If
                Return True
            Catch ex As Exception
            End Try
            ' Any failure, such as a locked file or denied access, returns False.
            Return False
        End Function

        ''' <summary>
        ''' Returns a long value indicating the file size of <c>fileName</c> in bytes.
        ''' </summary>
        ''' <param name="fileName">The file name whose file size is returned.</param>
        Public Shared Function FileSize(ByVal fileName As String) As Long
            ' This throws ArgumentException, while Delete throws ArgumentNullException for the
            ' same input.
            If fileName Is Nothing OrElse fileName.Length = 0 Then Throw New ArgumentException("FileName is null (Nothing in Visual Basic) or empty.", "fileName")
            ' A missing file, a read failure and an empty file all return 0, so 0 does not show
            ' that the file exists.
            If Not Exists(fileName) Then Return 0
            Dim fi As FileInfo
            Try
                fi = New FileInfo(fileName)
                Return fi.Length
            Catch ex As Exception
            End Try
            Return 0
        End Function

    End Class
End Namespace
