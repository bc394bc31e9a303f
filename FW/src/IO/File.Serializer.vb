Imports System.Text
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace IO
    Partial Public NotInheritable Class File

        ''' <summary>
        ''' Loads and saves objects as JSON files (Newtonsoft.Json), with FW's converters for images and secure strings.
        ''' </summary>
        <XmlType("Utility.File.Serializer")>
        Public NotInheritable Class Serializer

            Private Sub New()
            End Sub

            ''' <summary>
            ''' How a JSON file is read or written.
            ''' </summary>
            <Flags, XmlType("Utility.File.Serializer.SerializerOptions")>
            Public Enum SerializerOptions As Integer
                ''' <summary>Compact JSON; a missing or unreadable file loads as Nothing.</summary>
                None = 0
                ''' <summary>The JSON is written indented, one member per line.</summary>
                Indented = 1
                ''' <summary>Members that can't be read are skipped, so the rest of the object still loads.</summary>
                IgnoreErrors = 2
                ''' <summary>The file is written anew in place (an existing file is deleted first) instead of through a temporary file.</summary>
                CreateNewFile = 4
                ''' <summary>A saved object that is <see cref="IDisposable"/> is disposed once it is written.</summary>
                DisposeAtEnd = 8
                ''' <summary>Loading a file that does not exist gives a new instance of the type instead of Nothing.</summary>
                UseDefaultsIfFileNotFound = 16
                ''' <summary>Loading a file that does not exist throws <see cref="System.IO.FileNotFoundException"/>.</summary>
                ThrowIfFileNotFound = 32
                ''' <summary>Same as Indented.</summary>
                <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
                Formatted = Indented
                ''' <summary>Same as Indented.</summary>
                <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
                FormatJson = Indented
            End Enum

            ''' <summary>
            ''' The serializer settings for the options. Collections and objects a constructor fills are
            ''' replaced by the file's, not added to.
            ''' </summary>
            Private Shared Function GetSettings(Optional ByVal options As SerializerOptions = SerializerOptions.None) As JsonSerializerSettings
                Dim settings As New JsonSerializerSettings With {
                    .Formatting = If(options.HasFlag(SerializerOptions.Indented), Formatting.Indented, Formatting.None),
                    .ObjectCreationHandling = ObjectCreationHandling.Replace,
                    .NullValueHandling = NullValueHandling.Include
                }
                settings.Converters.Add(New JsonConverters.ImageConverter())
                settings.Converters.Add(New JsonConverters.SecureStringConverter())
                If options.HasFlag(SerializerOptions.IgnoreErrors) Then
                    settings.Error = Sub(sender As Object, e As Serialization.ErrorEventArgs) e.ErrorContext.Handled = True
                End If
                Return settings
            End Function

            ''' <summary>
            ''' Loads an object of type T from a JSON file.
            ''' </summary>
            ''' <returns>The object, or Nothing (default of T) when the file is missing or can't be read.</returns>
            Public Shared Function LoadJson(Of T)(ByVal fileName As String, Optional ByVal options As SerializerOptions = SerializerOptions.None) As T
                Dim result As Object = LoadJson(fileName, GetType(T), options)
                If result Is Nothing Then Return Nothing
                Return DirectCast(result, T)
            End Function

            ''' <summary>
            ''' Loads an object of the given type from a JSON file.
            ''' </summary>
            ''' <returns>The object, or Nothing when the file is missing or can't be read.</returns>
            Public Shared Function LoadJson(ByVal fileName As String, ByVal type As Type, Optional ByVal options As SerializerOptions = SerializerOptions.None) As Object
                If fileName Is Nothing OrElse fileName.Length = 0 Then Throw New ArgumentNullException(NameOf(fileName), $"{NameOf(fileName)} is null (Nothing in Visual Basic) or empty.")
                If type Is Nothing Then Throw New ArgumentNullException(NameOf(type), $"{NameOf(type)} is null (Nothing in Visual Basic).")

                If Not System.IO.File.Exists(fileName) Then
                    If options.HasFlag(SerializerOptions.ThrowIfFileNotFound) Then Throw New System.IO.FileNotFoundException($"The file '{fileName}' does not exist.", fileName)
                    If options.HasFlag(SerializerOptions.UseDefaultsIfFileNotFound) Then Return Activator.CreateInstance(type)
                    Return Nothing
                End If

                Try
                    Dim json As String = System.IO.File.ReadAllText(fileName, Encoding.UTF8)
                    Return JsonConvert.DeserializeObject(json, type, GetSettings(options))
                Catch ex As Exception
                    ' A corrupt file looks the same to the caller as a missing one.
                    Return Nothing
                End Try
            End Function

            ''' <summary>
            ''' Saves the object as a JSON file. Unless CreateNewFile is given, the JSON is written to a temporary
            ''' file next to it first, so a failed save leaves the existing file as it was.
            ''' </summary>
            ''' <returns>Item1 tells whether the file was written; Item2 is the error message when it wasn't.</returns>
            Public Shared Function SaveJson(Of T)(ByVal value As T, ByVal fileName As String, Optional ByVal options As SerializerOptions = SerializerOptions.None) As (Successful As Boolean, ErrorMessage As String)
                If fileName Is Nothing OrElse fileName.Length = 0 Then Throw New ArgumentNullException(NameOf(fileName), $"{NameOf(fileName)} is null (Nothing in Visual Basic) or empty.")

                Dim tempFileName As String = If(options.HasFlag(SerializerOptions.CreateNewFile), fileName, fileName & ".tmp")
                Try
                    Dim json As String = JsonConvert.SerializeObject(value, GetSettings(options))
                    Dim folder As String = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(fileName))
                    If Not System.IO.Directory.Exists(folder) Then System.IO.Directory.CreateDirectory(folder)
                    If options.HasFlag(SerializerOptions.CreateNewFile) AndAlso System.IO.File.Exists(fileName) Then System.IO.File.Delete(fileName)
                    System.IO.File.WriteAllText(tempFileName, json, New UTF8Encoding(False))
                    If tempFileName <> fileName Then
                        If System.IO.File.Exists(fileName) Then System.IO.File.Delete(fileName)
                        System.IO.File.Move(tempFileName, fileName)
                    End If
                Catch ex As Exception
                    Try
                        If tempFileName <> fileName AndAlso System.IO.File.Exists(tempFileName) Then System.IO.File.Delete(tempFileName)
                    Catch
                    End Try
                    Return (False, ex.Message)
                Finally
                    If options.HasFlag(SerializerOptions.DisposeAtEnd) Then TryCast(value, IDisposable)?.Dispose()
                End Try
                Return (True, Nothing)
            End Function

        End Class

    End Class
End Namespace
