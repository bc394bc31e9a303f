Imports System.Text
Imports System.Xml.Serialization

Namespace IO
    Partial Public NotInheritable Class File

        ''' <summary>
        ''' Creates and extracts archives by running the 7-Zip command line program (7z / 7z.exe).
        ''' </summary>
        ''' <example>
        ''' <code>
        ''' Dim archiver As New FW.IO.File.Archive(app.Locations.File.Archiver) With {.Filename = "backup.afb"}
        ''' archiver.Items.Add(app.Locations.Path.Settings)
        ''' Dim result = archiver.Compress()
        ''' </code>
        ''' </example>
        <XmlType("Utility.File.Archive")>
        Public Class Archive

            ''' <summary>
            ''' The archive format and compression method.
            ''' </summary>
            <XmlType("Utility.File.Archive.ArchiveType")>
            Public Enum ArchiveType As Integer
                ''' <summary>7z archive, LZMA compression.</summary>
                SevenZipLzma = 0
                ''' <summary>7z archive, LZMA2 compression.</summary>
                SevenZipLzma2 = 1
                ''' <summary>Zip archive, Deflate compression.</summary>
                Zip = 2
            End Enum

            ''' <param name="archiverExecutable">The 7-Zip program. When it is empty or not found, "7z" is run from the PATH.</param>
            Public Sub New(ByVal archiverExecutable As String)
                Me.ArchiverExecutable = archiverExecutable
            End Sub

            ''' <summary>The 7-Zip program that is run.</summary>
            Public Property ArchiverExecutable As String

            ''' <summary>The archive format and compression method used by <see cref="Compress"/>.</summary>
            Public Property Archiver As ArchiveType = ArchiveType.SevenZipLzma2

            ''' <summary>Compress with several threads.</summary>
            Public Property MultiThreaded As Boolean

            ''' <summary>Create a solid archive (7z formats only).</summary>
            Public Property SolidArchive As Boolean

            ''' <summary>The archive file.</summary>
            Public Property Filename As String

            ''' <summary>The files and folders <see cref="Compress"/> puts into the archive.</summary>
            Public ReadOnly Property Items As New List(Of String)

            ''' <summary>The folder <see cref="Decompress"/> extracts to.</summary>
            Public Property DecompressionDestination As String

            ''' <summary>What 7-Zip wrote to its standard output in the last run.</summary>
            Public ReadOnly Property OutputStandard As String

            ''' <summary>What 7-Zip wrote to its error output in the last run.</summary>
            Public ReadOnly Property OutputError As String

            ''' <summary>7-Zip's exit code of the last run (0 = no error, 1 = warning, 2 and above = error).</summary>
            Public ReadOnly Property ExitCode As Integer

            ''' <summary>
            ''' Creates the archive <see cref="Filename"/> from <see cref="Items"/>. An existing archive file is replaced.
            ''' </summary>
            ''' <returns>Whether the archive was created, and 7-Zip's message when it wasn't.</returns>
            Public Function Compress() As (Successful As Boolean, Message As String)
                If Filename Is Nothing OrElse Filename.Length = 0 Then Return (False, "No archive file name was given.")
                If Items.Count = 0 Then Return (False, "There is nothing to archive.")

                Dim arguments As New StringBuilder("a")
                Select Case Archiver
                    Case ArchiveType.SevenZipLzma : arguments.Append(" -t7z -m0=lzma")
                    Case ArchiveType.SevenZipLzma2 : arguments.Append(" -t7z -m0=lzma2")
                    Case ArchiveType.Zip : arguments.Append(" -tzip")
                End Select
                arguments.Append(If(MultiThreaded, " -mmt=on", " -mmt=off"))
                If Archiver <> ArchiveType.Zip Then arguments.Append(If(SolidArchive, " -ms=on", " -ms=off"))
                arguments.Append(" -y ").Append(Quote(Filename))
                For Each item As String In Items
                    ' A folder is added with its contents, under its own name.
                    arguments.Append(" ").Append(Quote(item.TrimEnd("\"c, "/"c)))
                Next

                Try
                    ' 7-Zip adds to an existing archive, so the old one is removed to get a fresh backup.
                    If System.IO.File.Exists(Filename) Then System.IO.File.Delete(Filename)
                Catch ex As Exception
                    Return (False, ex.Message)
                End Try

                Return Run(arguments.ToString())
            End Function

            ''' <summary>
            ''' Extracts the archive <see cref="Filename"/> into <see cref="DecompressionDestination"/> (with its folders),
            ''' replacing existing files.
            ''' </summary>
            Public Function Decompress() As Boolean
                If Filename Is Nothing OrElse Not System.IO.File.Exists(Filename) Then
                    _OutputStandard = $"The archive '{Filename}' does not exist."
                    Return False
                End If
                If DecompressionDestination Is Nothing OrElse DecompressionDestination.Length = 0 Then
                    _OutputStandard = "No destination folder was given."
                    Return False
                End If
                Return Run($"x -y {Quote(Filename)} -o{Quote(DecompressionDestination)}").Successful
            End Function

            Private Function Run(ByVal arguments As String) As (Successful As Boolean, Message As String)
                Dim executable As String = ArchiverExecutable
                If executable Is Nothing OrElse executable.Length = 0 OrElse Not System.IO.File.Exists(executable) Then executable = "7z"
                Dim info As New ProcessStartInfo(executable, arguments) With {
                    .UseShellExecute = False,
                    .CreateNoWindow = True,
                    .RedirectStandardOutput = True,
                    .RedirectStandardError = True
                }
                Try
                    Using p As Process = Process.Start(info)
                        ' The error output is read on its own task so that neither pipe can fill up and stall 7-Zip.
                        Dim errorTask = p.StandardError.ReadToEndAsync()
                        _OutputStandard = p.StandardOutput.ReadToEnd()
                        p.WaitForExit()
                        _OutputError = errorTask.Result
                        _ExitCode = p.ExitCode
                    End Using
                Catch ex As Exception
                    _OutputError = ex.Message
                    _ExitCode = -1
                    Return (False, ex.Message)
                End Try
                ' Exit code 1 is a warning (for example a file that was in use); the archive is still made.
                If _ExitCode <= 1 Then Return (True, Nothing)
                Return (False, If(_OutputError.Trim().Length > 0, _OutputError.Trim(), _OutputStandard.Trim()))
            End Function

            Private Shared Function Quote(ByVal value As String) As String
                Return """" & value & """"
            End Function

        End Class

    End Class
End Namespace
