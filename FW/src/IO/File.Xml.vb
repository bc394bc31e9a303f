Imports System.Xml
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO

Namespace IO
Partial Public NotInheritable Class File
<XmlType("Utility.Xml")> Public NotInheritable Class Xml

    ''' <summary>
    '''  Loads an object from the .XML file specified, and returns the value in the appropriate type.
    ''' </summary>
    ''' <typeparam name="T">The type that you want to return.</typeparam>
    ''' <param name="fileName">The full path of the object to load.</param>
    ''' <returns>Returns <c>default(type)</c> if fails. Otherwise, returns the deserialized object with that type.</returns>
    Public Shared Function Load(Of T)(fileName As String) As T

        If fileName Is Nothing OrElse fileName.Length = 0 Then Throw New ArgumentException("fileName is null (Nothing in Visual Basic) or empty.",
                                                                                            "filename")

        ' A missing file is not an error; the caller gets the default of T, which is Nothing for
        ' reference types.
        If Not System.IO.File.Exists(fileName) Then Return Nothing

        Dim serializer As XmlSerializer

        Try
            serializer = New XmlSerializer(GetType(T))
        Catch ex As Exception
            Return Nothing
        End Try

        ' Any read or parse failure is swallowed, so a corrupt file looks the same to the caller
        ' as a missing one.
        Try
            Using reader = XmlReader.Create(fileName)
                Return CType(serializer.Deserialize(reader), T)
            End Using
        Catch ex As Exception

        End Try

        Return Nothing
    End Function

    ''' <summary>
    ''' Serializes the specified object and stores it in a .XML file.
    ''' </summary>
    ''' <param name="objectToSave">The object to store in the file.</param>
    ''' <param name="fileName">The file to create/modify.</param>
    ''' <returns>Returns either a <see cref="String"/> if failed, otherwise <c>Nothing</c>.</returns>
    Public Shared Function [Save](objectToSave As Object, fileName As String) As String

        If objectToSave Is Nothing Then
            Throw New ArgumentException("Argument cannot be null (or Nothing in Visual Basic).",
                                        "objectToSave")
        End If

        If fileName Is Nothing OrElse fileName.Length = 0 Then
            Throw New ArgumentNullException("fileName", "FileName is null (Nothing in Visual Basic) or empty.")
        End If

        ' Writing to a sibling file first, for example settings.xml to settings.bqsxmltemp, leaves
        ' the existing file untouched if serialization fails.
        Dim tempFileName As String = System.IO.Path.ChangeExtension(fileName, ".bqsxmltemp")

        Dim serializer As XmlSerializer
        Try
            serializer = New XmlSerializer(objectToSave.[GetType]())
        Catch ex As Exception
            ' Failure to build a serializer is thrown, unlike write failures, which are returned
            ' as text.
            Throw New InvalidOperationException(ex.Message, ex)
        End Try

        Try
            Dim settings As New XmlWriterSettings With {
                .Encoding = Encoding.UTF8,
                .Indent = True,
                .IndentChars = vbTab
            }
            Using writer As XmlWriter = XmlWriter.Create(tempFileName, settings)
                serializer.Serialize(writer, objectToSave)
            End Using

            ' File.Move fails when the target exists, so the old file is deleted first;
            ' File.Delete does nothing when the file is missing.
            File.Delete(fileName)
            System.IO.File.Move(tempFileName, fileName)
        Catch ex As Exception
            File.Delete(tempFileName)
            ' Callers treat a non-Nothing return as failure and Nothing as success.
            Return ex.Message
        End Try

        Return Nothing

    End Function

End Class
End Class
End Namespace
