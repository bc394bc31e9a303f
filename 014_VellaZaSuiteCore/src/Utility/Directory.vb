Imports System.IO
Imports System.Xml.Serialization

Namespace Utility
    ''' <summary>
    ''' Used to manipulate folders.
    ''' </summary>
    <XmlType("Utility.Directory")> _
    Public NotInheritable Class Directory

        ''' <summary>
        ''' Returns a boolean value that indicates if the directory with the parameter <c>path</c> exists.
        ''' </summary>
        ''' <param name="path">The directory path.</param>
        ''' <returns>True if the directory path exists, otherwise returns false.</returns>
        Public Shared Function Exists(ByVal path As String) As Boolean
            ' An empty path also throws ArgumentNullException. Any exception raised while checking
            ' is reported as "does not exist".
            If path Is Nothing OrElse path.Length = 0 Then Throw New ArgumentNullException("path", "Path is null (Nothing in Visual Basic) or empty.")
            Try
                Return System.IO.Directory.Exists(path)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Creates the directory with the parameter <c>path</c>. 
        ''' </summary>
        ''' <param name="path">The directory path to be created.</param>
        ''' <returns>True if the method succeed, otherwise returns false.</returns>
        Public Shared Function Create(ByVal path As String, Optional ByRef alreadyExisted As Boolean = False) As Boolean
            ' alreadyExisted is True only when the folder was already there; it is False both
            ' after creating it and on failure, so check the return value first.
            If path Is Nothing OrElse path.Length = 0 Then Throw New ArgumentNullException("path", "Path is null (Nothing in Visual Basic) or empty.")
            If Exists(path) Then
                alreadyExisted = True
                Return True
            End If
            Try
                ' CreateDirectory also creates every missing parent folder.
                System.IO.Directory.CreateDirectory(path)
                alreadyExisted = False
                Return True
            Catch ex As Exception
                alreadyExisted = False
                Return False
            End Try
        End Function

    End Class
End Namespace
