Imports System.IO
Imports System.Xml.Serialization

Namespace IO
    Partial Public NotInheritable Class Directory

        ''' <summary>
        ''' The files a listing of <see cref="Directory"/> found.
        ''' </summary>
        <XmlType("Utility.Directory.FileItems")>
        Public Class FileItems

            ''' <summary>
            ''' Why a listing is empty.
            ''' </summary>
            <XmlType("Utility.Directory.FileItems.Errors")>
            Public Enum Errors As Integer
                OK = 0
                PathNotFound = 1
                AccessDenied = 2
                Unknown = 3
            End Enum

            ''' <summary>
            ''' What <see cref="Sort"/> orders the files by.
            ''' </summary>
            <XmlType("Utility.Directory.FileItems.SortMode")>
            Public Enum SortMode As Integer
                FileName = 0
                FileCreated = 1
                FileModified = 2
                FileSize = 3
            End Enum

            ''' <summary>The files found.</summary>
            Public ReadOnly Property Items As New List(Of FileItem)

            Friend _LastError As Errors = Errors.OK
            ''' <summary>Why the folder couldn't be listed; OK when it could.</summary>
            Public ReadOnly Property LastError As Errors
                Get
                    Return _LastError
                End Get
            End Property

            ''' <summary>
            ''' Sorts <see cref="Items"/>.
            ''' </summary>
            ''' <param name="descending">True puts the largest (newest, last by name) first.</param>
            Public Sub Sort(ByVal mode As SortMode, Optional ByVal descending As Boolean = False)
                Dim comparison As Comparison(Of FileItem)
                Select Case mode
                    Case SortMode.FileCreated : comparison = Function(a, b) a.CreationTime.CompareTo(b.CreationTime)
                    Case SortMode.FileModified : comparison = Function(a, b) a.LastWriteTime.CompareTo(b.LastWriteTime)
                    Case SortMode.FileSize : comparison = Function(a, b) a.FileSize.CompareTo(b.FileSize)
                    Case Else : comparison = Function(a, b) StringComparer.OrdinalIgnoreCase.Compare(a.PathAndFilename, b.PathAndFilename)
                End Select
                If descending Then
                    Items.Sort(Function(a, b) comparison(b, a))
                Else
                    Items.Sort(comparison)
                End If
            End Sub

            ''' <summary>
            ''' One file: its name split into parts, its size, times and attributes as they were when it was listed.
            ''' </summary>
            ''' <example>For "C:\Docs\Letters\Note.txt": Path "C:\Docs\Letters", PathName "Letters", FileName "Note.txt",
            ''' Name "Note", Extension ".txt", ExtensionNoDot "txt", Drive "C:\".</example>
            <XmlType("Utility.Directory.FileItems.FileItem")>
            <DebuggerDisplay("{PathAndFilename}")>
            Public Class FileItem

                ''' <summary>
                ''' For deserialization.
                ''' </summary>
                Public Sub New()
                End Sub

                ''' <summary>
                ''' Reads the file's details from disk. A file that can't be read keeps its name parts and
                ''' sets <see cref="ErrorGettingFileInfo"/>.
                ''' </summary>
                Public Sub New(ByVal fileName As String)
                    Me.New(New FileInfo(fileName), 0, 0)
                End Sub

                Friend Sub New(ByVal info As FileInfo, ByVal folderDepth As Integer, ByVal index As Integer)
                    SetName(info.FullName)
                    Me.FolderDepth = folderDepth
                    Me.Index = index
                    Try
                        info.Refresh()
                        If info.Exists Then
                            Me.Attributes = info.Attributes
                            Me.FileSize = info.Length
                            Me.CreationTime = info.CreationTime
                            Me.LastWriteTime = info.LastWriteTime
                            Me.LastAccessTime = info.LastAccessTime
                            Me.IsFile = True
                        ElseIf System.IO.Directory.Exists(info.FullName) Then
                            Dim folder As New DirectoryInfo(info.FullName)
                            Me.Attributes = folder.Attributes
                            Me.CreationTime = folder.CreationTime
                            Me.LastWriteTime = folder.LastWriteTime
                            Me.LastAccessTime = folder.LastAccessTime
                            Me.IsDirectory = True
                        Else
                            Me.ErrorGettingFileInfo = True
                        End If
                    Catch ex As Exception
                        Me.ErrorGettingFileInfo = True
                    End Try
                End Sub

                Private Sub SetName(ByVal fullName As String)
                    Me.PathAndFilename = fullName
                    Me.FileName = System.IO.Path.GetFileName(fullName)
                    Me.Path = System.IO.Path.GetDirectoryName(fullName)
                    If Me.Path Is Nothing Then Me.Path = String.Empty
                    Me.PathName = Me.Path.GetLastPath()
                    Me.Name = System.IO.Path.GetFileNameWithoutExtension(fullName)
                    Me.Extension = System.IO.Path.GetExtension(fullName)
                    Me.ExtensionNoDot = If(Me.Extension.StartsWith("."), Me.Extension.Substring(1), Me.Extension)
                    Me.Drive = If(System.IO.Path.GetPathRoot(fullName), String.Empty)
                End Sub

                ''' <summary>
                ''' A made-up file that is not on disk, for previews in settings editors.
                ''' </summary>
                ''' <param name="fileName">The full name it carries; Nothing gives "C:\Users\Example\Documents\Example File.txt".</param>
                Public Shared Function CreateMock(ByVal fileName As String) As FileItem
                    Dim mock As New FileItem()
                    mock.SetName(If(fileName, "C:\Users\Example\Documents\Example File.txt"))
                    Dim now As DateTime = DateTime.Now
                    mock.Attributes = FileAttributes.Archive
                    mock.FileSize = 123456
                    mock.CreationTime = now.AddDays(-7)
                    mock.LastWriteTime = now.AddDays(-1)
                    mock.LastAccessTime = now
                    mock.IsFile = True
                    Return mock
                End Function

                ''' <summary>The full path and file name.</summary>
                Public Property PathAndFilename As String

                ''' <summary>The folder holding the file, without a trailing separator (except for a drive root).</summary>
                Public Property Path As String

                ''' <summary>The name of the folder holding the file.</summary>
                Public Property PathName As String

                ''' <summary>The file name with its extension.</summary>
                Public Property FileName As String

                ''' <summary>The file's short (8.3) name where the file system keeps one; empty otherwise.</summary>
                Public Property FileNameAlternate As String = String.Empty

                ''' <summary>The file name without its extension.</summary>
                Public Property Name As String

                ''' <summary>The extension with its dot (".txt"); empty when the file has none.</summary>
                Public Property Extension As String

                ''' <summary>The extension without its dot ("txt").</summary>
                Public Property ExtensionNoDot As String

                ''' <summary>The root of the path, e.g. "C:\" (empty for a relative path).</summary>
                Public Property Drive As String

                Public Property Attributes As FileAttributes

                ''' <summary>The size in bytes.</summary>
                Public Property FileSize As Long

                Public Property CreationTime As DateTime

                Public Property LastWriteTime As DateTime

                Public Property LastAccessTime As DateTime

                ''' <summary>The position of the file in the listing it came from (0-based).</summary>
                Public Property Index As Integer

                ''' <summary>How many folders below the listed folder the file lies (0 = in the listed folder itself).</summary>
                Public Property FolderDepth As Integer

                Public Property IsDirectory As Boolean

                Public Property IsFile As Boolean

                ''' <summary>True when the file's size, times or attributes couldn't be read.</summary>
                Public Property ErrorGettingFileInfo As Boolean

                Public Overrides Function ToString() As String
                    Return PathAndFilename
                End Function

            End Class

        End Class

    End Class
End Namespace
