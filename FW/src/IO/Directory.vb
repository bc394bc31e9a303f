Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization

Namespace IO
    ''' <summary>
    ''' Used to manipulate folders. Inside this namespace File, Directory and Path name FW's own classes,
    ''' so the .NET ones are written System.IO.File, System.IO.Directory and System.IO.Path.
    ''' </summary>
    <XmlType("Utility.Directory")> _
    Partial Public NotInheritable Class Directory

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Returns a boolean value that indicates if the directory with the parameter <c>path</c> exists.
        ''' </summary>
        ''' <param name="path">The directory path.</param>
        ''' <returns>True if the directory path exists, otherwise returns false; the message says why when it doesn't.</returns>
        Public Shared Function Exists(ByVal path As String) As (Successful As Boolean, ErrorMessage As String)
            ' Any exception raised while checking is reported as "does not exist".
            If path Is Nothing OrElse path.Length = 0 Then Return (False, "No folder was given.")
            Try
                If System.IO.Directory.Exists(path) Then Return (True, Nothing)
                Return (False, $"The folder '{path}' does not exist.")
            Catch ex As Exception
                Return (False, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Determines whether the path is an existing folder (and not a file).
        ''' </summary>
        ''' <param name="throwOnError">True lets an error while checking (such as an invalid path) reach the caller.</param>
        Public Shared Function IsDirectory(ByVal path As String, Optional ByVal throwOnError As Boolean = False) As (Successful As Boolean, ErrorMessage As String)
            If path Is Nothing OrElse path.Length = 0 Then Return (False, "No folder was given.")
            Try
                If (System.IO.File.GetAttributes(path) And FileAttributes.Directory) = FileAttributes.Directory Then Return (True, Nothing)
                Return (False, $"'{path}' is a file, not a folder.")
            Catch ex As Exception
                If throwOnError Then Throw
                Return (False, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Creates the directory with the parameter <c>path</c>, and every missing folder above it.
        ''' </summary>
        ''' <param name="path">The directory path to be created.</param>
        ''' <returns>Success is True when the folder exists afterwards; Created is True only when this call made it.</returns>
        Public Shared Function Create(ByVal path As String) As (Success As Boolean, Created As Boolean, Message As String)
            If path Is Nothing OrElse path.Length = 0 Then Return (False, False, "No folder was given.")
            If Exists(path).Successful Then Return (True, False, Nothing)
            Try
                ' CreateDirectory also creates every missing parent folder.
                System.IO.Directory.CreateDirectory(path)
                Return (True, True, Nothing)
            Catch ex As Exception
                Return (False, False, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Deletes the folder with everything in it.
        ''' </summary>
        ''' <param name="deleteToRecycleBin">Move the folder to the recycle bin instead of deleting it.</param>
        ''' <param name="keepFolderItself">Delete only what is inside the folder.</param>
        ''' <returns>True when the folder (or its contents) is gone afterwards; a missing folder counts as success.</returns>
        Public Shared Function Delete(ByVal path As String, Optional ByVal deleteToRecycleBin As Boolean = False, Optional ByVal keepFolderItself As Boolean = False) As (Successful As Boolean, ErrorMessage As String)
            If path Is Nothing OrElse path.Length = 0 Then Return (False, "No folder was given.")
            If Not Exists(path).Successful Then Return (True, Nothing)
            Try
                If keepFolderItself Then
                    For Each subFolder As String In System.IO.Directory.GetDirectories(path)
                        Dim result = Delete(subFolder, deleteToRecycleBin, False)
                        If Not result.Successful Then Return result
                    Next
                    For Each fileName As String In System.IO.Directory.GetFiles(path)
                        Dim result = File.Delete(fileName, deleteToRecycleBin)
                        If Not result.Successful Then Return result
                    Next
                ElseIf deleteToRecycleBin Then
                    My.Computer.FileSystem.DeleteDirectory(path, Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.SendToRecycleBin, Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
                Else
                    ' Read-only files would stop Directory.Delete, so their attribute is cleared first.
                    For Each fileName As String In System.IO.Directory.GetFiles(path, "*", SearchOption.AllDirectories)
                        System.IO.File.SetAttributes(fileName, FileAttributes.Normal)
                    Next
                    System.IO.Directory.Delete(path, True)
                End If
                Return (True, Nothing)
            Catch ex As Exception
                Return (False, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Deletes every file in the folder and its subfolders; the folders stay.
        ''' </summary>
        Public Shared Function DeleteFiles(ByVal path As String) As (Successful As Boolean, ErrorMessage As String)
            If Not Exists(path).Successful Then Return (True, Nothing)
            Dim lastError As String = Nothing
            For Each fileName As String In System.IO.Directory.GetFiles(path, "*", SearchOption.AllDirectories)
                Dim result = File.Delete(fileName)
                If Not result.Successful Then lastError = result.ErrorMessage
            Next
            Return (lastError Is Nothing, lastError)
        End Function

        ''' <summary>
        ''' Counts the files in the folder and all its subfolders.
        ''' </summary>
        ''' <returns>The number of files; -1 when the folder is missing or can't be read.</returns>
        Public Shared Function GetFileCount(ByVal path As String) As Long
            If path Is Nothing OrElse path.Length = 0 OrElse Not System.IO.Directory.Exists(path) Then Return -1
            Try
                Return System.IO.Directory.EnumerateFiles(path, "*", SearchOption.AllDirectories).LongCount()
            Catch ex As Exception
                Return -1
            End Try
        End Function

        ''' <summary>
        ''' Copies the folder with everything in it. Files that exist in the destination are replaced.
        ''' </summary>
        Public Shared Function Copy(ByVal source As String, ByVal destination As String) As (Successful As Boolean, ErrorMessage As String)
            Dim exist = Exists(source)
            If Not exist.Successful Then Return exist
            If destination Is Nothing OrElse destination.Length = 0 Then Return (False, "No destination folder was given.")
            Try
                System.IO.Directory.CreateDirectory(destination)
                For Each fileName As String In System.IO.Directory.GetFiles(source)
                    System.IO.File.Copy(fileName, System.IO.Path.Combine(destination, System.IO.Path.GetFileName(fileName)), True)
                Next
                For Each subFolder As String In System.IO.Directory.GetDirectories(source)
                    Dim result = Copy(subFolder, System.IO.Path.Combine(destination, System.IO.Path.GetFileName(subFolder)))
                    If Not result.Successful Then Return result
                Next
                Return (True, Nothing)
            Catch ex As Exception
                Return (False, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Checks that a file can be written in the folder, by writing and deleting a small file there.
        ''' </summary>
        ''' <param name="text">What the test file holds, e.g. who is checking.</param>
        Public Shared Function IsWriteable(ByVal path As String, Optional ByVal text As String = Nothing) As (Successful As Boolean, ErrorMessage As String)
            Dim exist = Exists(path)
            If Not exist.Successful Then Return exist
            Dim testFile As String = System.IO.Path.Combine(path, $"~{Guid.NewGuid():N}.tmp")
            Try
                System.IO.File.WriteAllText(testFile, If(text, String.Empty))
                System.IO.File.Delete(testFile)
                Return (True, Nothing)
            Catch ex As Exception
                Return (False, ex.Message)
            End Try
        End Function

        ''' <summary>
        ''' Opens the folder in the system's file browser.
        ''' </summary>
        ''' <param name="path">A folder, or a file (its folder is opened).</param>
        ''' <param name="preSelect">When path is a file, select it in the file browser (Windows Explorer only).</param>
        Public Shared Function Explore(ByVal path As String, Optional ByVal preSelect As Boolean = False) As (Successful As Boolean, ErrorMessage As String)
            If path Is Nothing OrElse path.Length = 0 Then Return (False, "No folder was given.")
            Try
                Dim isFile As Boolean = System.IO.File.Exists(path)
                If Not isFile AndAlso Not System.IO.Directory.Exists(path) Then Return (False, $"The folder '{path}' does not exist.")
                If isFile AndAlso preSelect AndAlso Environment.OSVersion.Platform = PlatformID.Win32NT Then
                    Process.Start("explorer.exe", $"/select,""{path}""")
                Else
                    Process.Start(New ProcessStartInfo(If(isFile, System.IO.Path.GetDirectoryName(path), path)) With {.UseShellExecute = True})
                End If
                Return (True, Nothing)
            Catch ex As Exception
                Return (False, ex.Message)
            End Try
        End Function

#Region " Unique names "

        ''' <summary>
        ''' Finds the next free folder name in <paramref name="path"/>. The mask holds one "?" where the index goes,
        ''' written with <paramref name="indexFormat"/> (in which %index% is the number); numbering starts at 1.
        ''' </summary>
        ''' <example>With folders "a-e 1" and "a-e 2" in path, ("a-e ?", "%index%") gives "a-e 3" and 3.</example>
        ''' <returns>The full path of the free folder, its name, and its index.</returns>
        Public Shared Function GetNextUniqueName(ByVal path As String, ByVal mask As String, ByVal indexFormat As String) As (UniqueName As String, DirName As String, Number As Integer?)
            Dim existing As New List(Of String)
            If System.IO.Directory.Exists(path) Then existing.AddRange(System.IO.Directory.GetDirectories(path))
            Dim result = File.UniqueName(existing, mask, indexFormat, True)
            Return (System.IO.Path.Combine(path, result.Name), result.Name, result.Index)
        End Function

        ''' <summary>
        ''' As <see cref="GetNextUniqueName(String, String, String)"/>, but the folders taken are the given paths,
        ''' not the ones on disk (used when simulating, where nothing is created).
        ''' </summary>
        Public Shared Function GetNextUniqueName(ByVal existingPaths As IEnumerable(Of String), ByVal path As String, ByVal mask As String, ByVal indexFormat As String) As (UniqueName As String, DirName As String, Number As Integer?)
            Dim result = File.UniqueName(If(existingPaths, New List(Of String)), mask, indexFormat, True)
            Return (System.IO.Path.Combine(path, result.Name), result.Name, result.Index)
        End Function

#End Region

#Region " Listing files "

        ''' <summary>
        ''' What <see cref="GetFiles(String, SearchOptions)"/> lists.
        ''' </summary>
        <XmlType("Utility.Directory.SearchOptions")>
        Public Class SearchOptions

            Public Sub New()
            End Sub

            ''' <param name="searchPattern">A regular expression the file name must match.</param>
            ''' <param name="searchOption">Whether subfolders are searched.</param>
            Public Sub New(ByVal searchPattern As String, ByVal searchOption As SearchOption)
                Me.SearchPattern = searchPattern
                Me.SearchOption = searchOption
            End Sub

            ''' <summary>
            ''' The files in the folder itself that hold JSON: *.json, *.jso and *.afl (language files).
            ''' </summary>
            Public Shared ReadOnly Property JsonOptions As SearchOptions
                Get
                    Return New SearchOptions("\.(json|jso|afl)$", SearchOption.TopDirectoryOnly)
                End Get
            End Property

            ''' <summary>A regular expression the file name (with extension) must match. Empty matches every file.</summary>
            Public Property SearchPattern As String = ".*"

            ''' <summary>The options of <see cref="SearchPattern"/>.</summary>
            Public Property SearchPatternRegExOptions As RegexOptions = RegexOptions.IgnoreCase

            ''' <summary>Whether subfolders are searched.</summary>
            Public Property SearchOption As SearchOption = SearchOption.AllDirectories

            ''' <summary>Files smaller than this are left out; 0 disables the limit.</summary>
            Public Property MinimumFilesize As Long

            ''' <summary>Files larger than this are left out; -1 disables the limit.</summary>
            Public Property MaximumFilesize As Long = -1

            ''' <summary>The listing stops after this many files; 0 (or less) disables the limit.</summary>
            Public Property MaximumFileCount As Long

            ''' <summary>How many folder levels are listed (1 = the folder itself); 0 disables the limit.</summary>
            Public Property MaximumDepth As Long

        End Class

        ''' <summary>
        ''' Lists every file in the folder and its subfolders.
        ''' </summary>
        Public Shared Function GetFiles(ByVal path As String) As FileItems
            Return GetFiles(path, New SearchOptions())
        End Function

        ''' <summary>
        ''' Lists the files whose name matches the regular expression.
        ''' </summary>
        Public Shared Function GetFiles(ByVal path As String, ByVal searchPattern As String, ByVal searchOption As SearchOption) As FileItems
            Return GetFiles(path, New SearchOptions(searchPattern, searchOption))
        End Function

        ''' <summary>
        ''' Lists the files the options select, folder by folder (a folder's files in name order, then its subfolders).
        ''' Folders that can't be read are skipped.
        ''' </summary>
        ''' <returns>The files; LastError tells why the list is empty when the folder couldn't be read.</returns>
        Public Shared Function GetFiles(ByVal path As String, ByVal options As SearchOptions) As FileItems
            If options Is Nothing Then options = New SearchOptions()
            Dim regex As Regex = Nothing
            If options.SearchPattern IsNot Nothing AndAlso options.SearchPattern.Length > 0 AndAlso options.SearchPattern <> ".*" Then
                regex = New Regex(options.SearchPattern, options.SearchPatternRegExOptions)
            End If
            Dim maximumDepth As Long = If(options.SearchOption = SearchOption.TopDirectoryOnly, 1L, options.MaximumDepth)
            Return Collect(path, Function(folder As DirectoryInfo) folder.GetFiles(),
                           Function(info As FileInfo) regex Is Nothing OrElse regex.IsMatch(info.Name),
                           options.MinimumFilesize, options.MaximumFilesize, maximumDepth, options.MaximumFileCount)
        End Function

        ''' <summary>
        ''' Lists the files the options select, as <see cref="GetFiles(String, SearchOptions)"/> does.
        ''' </summary>
        ''' <exception cref="DirectoryNotFoundException">The folder does not exist.</exception>
        Public Shared Function EnumerateGetFiles(ByVal path As String, ByVal options As SearchOptions) As IEnumerable(Of FileItems.FileItem)
            Dim result As FileItems = GetFiles(path, options)
            If result.LastError = FileItems.Errors.PathNotFound Then Throw New DirectoryNotFoundException($"The folder '{path}' does not exist.")
            Return result.Items
        End Function

        ''' <summary>
        ''' Lists the files matching a wildcard pattern (such as "*.log"), without regular expressions.
        ''' </summary>
        ''' <param name="searchPattern">The wildcard pattern; "*" lists every file.</param>
        ''' <param name="minimumFilesize">Files smaller than this are left out; 0 disables the limit.</param>
        ''' <param name="maximumDepth">How many folder levels are listed (1 = the folder itself); 0 or less disables the limit.</param>
        ''' <param name="maximumFilesize">Files larger than this are left out; -1 disables the limit.</param>
        Public Shared Function GetFilesFast(ByVal path As String, Optional ByVal searchPattern As String = "*", Optional ByVal minimumFilesize As Long = 0, Optional ByVal maximumDepth As Long = 0, Optional ByVal maximumFilesize As Long = -1) As FileItems
            If searchPattern Is Nothing OrElse searchPattern.Length = 0 Then searchPattern = "*"
            Return Collect(path, Function(folder As DirectoryInfo) folder.GetFiles(searchPattern),
                           Function(info As FileInfo) True, minimumFilesize, maximumFilesize, maximumDepth, 0)
        End Function

        Private Shared Function Collect(ByVal path As String, ByVal listFiles As Func(Of DirectoryInfo, FileInfo()), ByVal include As Func(Of FileInfo, Boolean),
                                        ByVal minimumFilesize As Long, ByVal maximumFilesize As Long, ByVal maximumDepth As Long, ByVal maximumFileCount As Long) As FileItems
            Dim result As New FileItems()
            If path Is Nothing OrElse path.Length = 0 OrElse Not System.IO.Directory.Exists(path) Then
                result._LastError = FileItems.Errors.PathNotFound
                Return result
            End If

            Dim root As New DirectoryInfo(path)
            Dim pending As New Stack(Of (Folder As DirectoryInfo, Depth As Integer))
            pending.Push((root, 0))
            While pending.Count > 0
                Dim current = pending.Pop()
                Dim files As FileInfo()
                Dim folders As DirectoryInfo()
                Try
                    files = listFiles(current.Folder)
                    folders = If(maximumDepth > 0 AndAlso current.Depth + 1 >= maximumDepth, New DirectoryInfo() {}, current.Folder.GetDirectories())
                Catch ex As UnauthorizedAccessException
                    If current.Depth = 0 Then result._LastError = FileItems.Errors.AccessDenied
                    Continue While
                Catch ex As Exception
                    If current.Depth = 0 Then result._LastError = FileItems.Errors.Unknown
                    Continue While
                End Try

                Array.Sort(files, Function(a, b) StringComparer.OrdinalIgnoreCase.Compare(a.Name, b.Name))
                For Each info As FileInfo In files
                    If Not include(info) Then Continue For
                    Dim item As New FileItems.FileItem(info, current.Depth, result.Items.Count)
                    If minimumFilesize > 0 AndAlso item.FileSize < minimumFilesize Then Continue For
                    If maximumFilesize >= 0 AndAlso item.FileSize > maximumFilesize Then Continue For
                    result.Items.Add(item)
                    If maximumFileCount > 0 AndAlso result.Items.Count >= maximumFileCount Then Return result
                Next

                ' Pushed in reverse so the subfolders are listed in name order.
                Array.Sort(folders, Function(a, b) StringComparer.OrdinalIgnoreCase.Compare(b.Name, a.Name))
                For Each folder As DirectoryInfo In folders
                    ' Linked folders (junctions, symbolic links) are not followed, so a loop can't list files forever.
                    If (folder.Attributes And FileAttributes.ReparsePoint) = FileAttributes.ReparsePoint Then Continue For
                    pending.Push((folder, current.Depth + 1))
                Next
            End While
            Return result
        End Function

#End Region

    End Class
End Namespace
