Imports System.IO
Imports Xunit

''' <summary>
''' The file layer the jobs rest on: the parts of a listed file, unique names, JSON settings files,
''' file hashes and the buffered copy.
''' </summary>
Public Class IOTests
    Inherits TestWithTempFolder

    ''' <summary>
    ''' Tests the FW file layer on files written into the temp folder. WriteFile creates each file
    ''' with its folder as BOM-less UTF-8, so the byte counts are known: "hello" is 5 bytes and
    ''' "abc" is 3. The tests cover FileItem's path parts, GetFiles' listing and depth, unique
    ''' names, the JSON serializer with Sample, hashes, and the buffered copy. The rest are the
    ''' string, path, rot13 and key helpers the folder and file codes use.
    ''' </summary>
    Private Function WriteFile(relativeName As String, text As String) As String
        Dim fileName As String = Path.Combine(_folder, relativeName)
        Directory.CreateDirectory(Path.GetDirectoryName(fileName))
        File.WriteAllText(fileName, text, New Text.UTF8Encoding(False))
        Return fileName
    End Function

    ''' <summary>
    ''' A small type with a list so that the serializer round trip covers a nested collection.
    ''' </summary>
    Public Class Sample
        Public Property Name As String
        Public Property Count As Integer
        Public Property Tags As New List(Of String)
    End Class

    <Fact>
    Public Sub FileItem_SplitsThePathIntoItsParts()
        Dim fileName As String = WriteFile(Path.Combine("Letters", "Note.txt"), "hello")

        Dim item As New Global.FW.IO.Directory.FileItems.FileItem(fileName)

        Assert.Equal(fileName, item.PathAndFilename)
        Assert.Equal(Path.Combine(_folder, "Letters"), item.Path)
        ' PathName is the name of the file's last folder only.
        Assert.Equal("Letters", item.PathName)
        Assert.Equal("Note.txt", item.FileName)
        Assert.Equal("Note", item.Name)
        Assert.Equal(".txt", item.Extension)
        Assert.Equal("txt", item.ExtensionNoDot)
        Assert.Equal(5L, item.FileSize)
        Assert.True(item.IsFile)
        Assert.False(item.ErrorGettingFileInfo)
    End Sub

    <Fact>
    Public Sub GetFiles_ListsEveryFileWithItsFolderDepth()
        WriteFile("a.txt", "1")
        WriteFile(Path.Combine("sub", "b.log"), "22")

        ' With no pattern, subfolders are listed too: b.log is found one level down.
        Dim all = Global.FW.IO.Directory.GetFiles(_folder)
        ' The pattern is a regular expression tested against the file names.
        Dim textOnly = Global.FW.IO.Directory.GetFiles(_folder, "\.txt$", SearchOption.AllDirectories)

        Assert.Equal(2, all.Items.Count)
        Assert.Equal(0, all.Items.Single(Function(i) i.FileName = "a.txt").FolderDepth)
        Assert.Equal(1, all.Items.Single(Function(i) i.FileName = "b.log").FolderDepth)
        Assert.Equal("a.txt", textOnly.Items.Single().FileName)
    End Sub

    <Fact>
    Public Sub GetNextUniqueName_GivesTheNextFreeIndex()
        WriteFile("Profile.fsp", "{}")
        WriteFile("Profile 1.fsp", "{}")
        Directory.CreateDirectory(Path.Combine(_folder, "a-e 1"))
        Directory.CreateDirectory(Path.Combine(_folder, "a-e 2"))

        ' "?" marks where the index goes, with " %index%" as its format. Profile.fsp and "Profile
        ' 1.fsp" exist, so 2 is the next free number.
        Dim file = Global.FW.IO.File.GetNextUniqueName(_folder, "Profile?.fsp", " %index%")
        ' The folders "a-e 1" and "a-e 2" exist, so the next is "a-e 3", with Number 3.
        Dim folder = Global.FW.IO.Directory.GetNextUniqueName(_folder, "a-e ?", "%index%")

        Assert.Equal("Profile 2.fsp", file.UniqueName)
        Assert.Equal(Path.Combine(_folder, "Profile 2.fsp"), file.PathAndFileName)
        Assert.Equal("a-e 3", folder.DirName)
        Assert.Equal(3, folder.Number)
    End Sub

    <Fact>
    Public Sub Serializer_SavesAndLoadsTheSameObject()
        Dim fileName As String = Path.Combine(_folder, "settings", "sample.json")
        Dim original As New Sample With {.Name = "Photos", .Count = 3, .Tags = New List(Of String) From {"a", "b"}}

        Dim saved = Global.FW.IO.File.Serializer.SaveJson(original, fileName, Global.FW.IO.File.Serializer.SerializerOptions.Indented)
        Dim loaded = Global.FW.IO.File.Serializer.LoadJson(Of Sample)(fileName)

        Assert.True(saved.Successful, saved.ErrorMessage)
        Assert.Equal("Photos", loaded.Name)
        Assert.Equal(3, loaded.Count)
        Assert.Equal({"a", "b"}, loaded.Tags)
    End Sub

    <Fact>
    Public Sub Hashing_OfAKnownFile()
        Dim fileName As String = WriteFile("abc.txt", "abc")

        ' These are the digests of the three bytes "abc", in upper-case hex.
        Assert.Equal("900150983CD24FB0D6963F7D28E17F72", Global.FW.Security.Cryptography.Hashing.MD5Hash(fileName))
        Assert.Equal("A9993E364706816ABA3E25717850C26C9CD0D89D", Global.FW.Security.Cryptography.Hashing.Sha1Hash(fileName, Nothing))
        Assert.Equal("BA7816BF8F01CFEA414140DE5DAE2223B00361A396177A9CB410FF61F20015AD", Global.FW.Security.Cryptography.Hashing.Sha256Hash(fileName, Nothing))
        Assert.Equal("352441C2", Global.FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(fileName, Nothing))
        ' For a missing file, the value passed as the second argument comes back.
        Assert.Equal("", Global.FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(Path.Combine(_folder, "missing.txt"), ""))
    End Sub

    <Fact>
    Public Sub Copy_WritesTheDataAndKeepsTheTimes()
        ' 100000 bytes with a 4096-byte buffer take 25 reads, the last one partial (100000 = 24 ×
        ' 4096 + 1696).
        Dim source As String = WriteFile("source.bin", New String("x"c, 100000))
        ' A fixed, non-current time makes the check that the time was kept meaningful.
        File.SetLastWriteTime(source, New DateTime(2020, 5, 17, 10, 30, 0))
        Dim destination As String = Path.Combine(_folder, "copy.bin")

        Global.FW.IO.File.InitializeCopyBuffers()
        Dim result = Global.FW.IO.File.Copy(source, destination, 4096, Global.FW.IO.File.CopyOptions.PreallocateDestinationSpace)

        Assert.True(result.Successful, result.ErrorMessage)
        Assert.Equal(File.ReadAllBytes(source), File.ReadAllBytes(destination))
        Assert.Equal(New DateTime(2020, 5, 17, 10, 30, 0), File.GetLastWriteTime(destination))
    End Sub

    <Fact>
    Public Sub PathComponents_ForTheFolderCodes()
        Dim path As String = "C:\Music\Rock\"

        ' Part 1 of "C:\Music\Rock\" is the drive; substituting illegal characters drops its
        ' colon, as the %folder1% code does.
        Assert.Equal("C", Global.FW.ExtensionMethods.StringExtensions.SubstituteIllegalCharacters(Global.FW.ExtensionMethods.StringExtensions.GetPathComponentFromStart(path, 1), True))
        Assert.Equal("Music", Global.FW.ExtensionMethods.StringExtensions.GetPathComponentFromStart(path, 2))
        ' The path has only three parts, so part 4 is empty; the trailing backslash adds no part.
        Assert.Equal("", Global.FW.ExtensionMethods.StringExtensions.GetPathComponentFromStart(path, 4))
        Assert.Equal("Rock", Global.FW.ExtensionMethods.PathExtensions.GetLastPath(path))
    End Sub

    <Fact>
    Public Sub Rot13_TurnsLettersAndBack()
        ' Only letters are rotated; digits, punctuation and spaces stay. Applying it twice gives
        ' back the input.
        Assert.Equal("Uryyb, Jbeyq 42.gkg", Global.FW.Security.Cryptography.Coding.Rot13("Hello, World 42.txt"))
        Assert.Equal("Hello", Global.FW.Security.Cryptography.Coding.Rot13(Global.FW.Security.Cryptography.Coding.Rot13("Hello")))
    End Sub

    <Fact>
    Public Sub Generate_DerivesTheSameKeyAgainFromThePasswordAndItsSalt()
        Dim salt() As Byte = Nothing
        ' The first call leaves its salt in salt, and the second call reuses it, so the keys must
        ' match.
        Dim key() As Byte = Global.FW.Security.Cryptography.Coding.Generate("secret", 32, 1000, salt)

        Assert.Equal(key, Global.FW.Security.Cryptography.Coding.Generate("secret", 32, 1000, salt))
    End Sub

    <Fact>
    Public Sub CapitaliseInitial_OfAnEmptyStringIsEmpty()
        Assert.Equal("", Global.FW.ExtensionMethods.StringExtensions.CapitaliseInitial(""))
        ' The rest of the word is lowered: "hELLO" becomes "Hello".
        Assert.Equal("Hello", Global.FW.ExtensionMethods.StringExtensions.CapitaliseInitial("hELLO"))
    End Sub

    <Fact>
    Public Sub EscapeAsCsv_QuotesAFieldWithALineBreak()
        ' A field with a line break is wrapped in double quotes; a plain field is returned
        ' unchanged.
        Assert.Equal("""two" & vbCrLf & "lines""", Global.FW.ExtensionMethods.StringExtensions.EscapeAsCsv("two" & vbCrLf & "lines"))
        Assert.Equal("plain", Global.FW.ExtensionMethods.StringExtensions.EscapeAsCsv("plain"))
    End Sub

End Class
