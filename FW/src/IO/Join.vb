' Joins a sequence of split part files back into one output file by copying each part's bytes in
' list order. GetFileParts fills FileParts from the first part's name: it swaps the trailing part
' number for a counter and probes consecutive names until one is missing. Start then sizes the
' output to the sum from GetFilePartsSize and streams every listed part into it, raising events at
' each stage. Callers must fill FileParts, through GetFileParts or directly, before calling Start.
' IsMultiPartRAR and IsMultiPart7Zip read the input's leading bytes and raise
' JoiningErrorWrongFormat for those archive signatures.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization

Namespace IO
  ''' <summary>
  ''' joining splitted files
  ''' </summary>
  <XmlType("VellaZa.Framework.IO.Join")>
  Public NotInheritable Class Join

    ''' <summary>
    ''' Serves both as the buffer size of every FileStream opened here and as the largest chunk
    ''' Start copies per read and write; 1048576 bytes is 1 MiB.
    ''' </summary>
    Private Const BUFFER_SIZE As Integer = 1048576

    Public Sub New(ByVal inputFile As String, ByVal outputFile As String)

      Me.InputFile = inputFile
      Me.OutputFile = outputFile

    End Sub
    Public Sub New(ByVal inputFile As String)
      Me.InputFile = inputFile

    End Sub
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Start raises these in order: PreallocatingDiskSpace, JoiningStarted, one JoiningProgress per
    ''' part, then JoiningFinished. JoiningError fires instead when FileParts is empty, and
    ''' JoiningErrorWrongFormat comes only from the format checks.
    ''' </summary>
    Public Event PreallocatingDiskSpace(ByVal sender As Object, ByVal e As PreallocatingDiskSpaceEventArgs)
    Public Event JoiningStarted(ByVal sender As Object, ByVal e As EventArgs)
    Public Event JoiningFinished(ByVal sender As Object, ByVal e As JoiningFinishedEventArgs)
    Public Event JoiningProgress(ByVal sender As Object, ByVal e As JoiningProgressEventArgs)
    Public Event JoiningError(ByVal sender As Object, ByVal e As JoiningErrorEventArgs)
    Public Event JoiningErrorWrongFormat(ByVal sender As Object, ByVal e As JoiningErrorWrongFormatEventArgs)

    ''' <summary>
    ''' Represents a file part to add.
    ''' </summary>
    Private _InputFile As String = ""

    <Category(""),
    Description(""),
    Browsable(True),
    DefaultValue("")>
    Public Property InputFile() As String
      Get
        Return Me._InputFile
      End Get

      Set(ByVal value As String)
        Me._InputFile = value
      End Set
    End Property

    ''' <summary>
    ''' Represents the output file to add.
    ''' </summary>
    Private _OutputFile As String = ""

    <Category(""),
    Description(""),
    Browsable(True),
    DefaultValue("")>
    Public Property OutputFile() As String
      Get
        Return Me._OutputFile
      End Get

      Set(ByVal value As String)
        Me._OutputFile = value
      End Set
    End Property

    ''' <summary>
    ''' Represents the delete property.
    ''' </summary>
    Private _DeleteParts As Boolean = False

    <Category(""),
    Description(""),
    Browsable(True),
    DefaultValue(False)>
    Public Property DeleteParts() As Boolean
      Get
        Return Me._DeleteParts
      End Get

      Set(ByVal value As Boolean)
        Me._DeleteParts = value
      End Set
    End Property

    ''' <summary>
    ''' Represents the list of file parts to join.
    ''' </summary>
    Private _FileParts As New List(Of String)
    ''' <summary>
    ''' GetFileParts clears and refills this list, and Start copies its entries in list order, so
    ''' the list order decides the byte order of the output.
    ''' </summary>
    <Category(""),
    Description(""),
    Browsable(True)>
    Public Property FileParts() As List(Of String)
      Get
        Return Me._FileParts
      End Get

      Set(ByVal value As List(Of String))
        Me._FileParts = value
      End Set
    End Property

    ''' <summary>
    ''' Follows the ShouldSerialize&lt;Property&gt; convention that designers and serializers
    ''' consult, so FileParts is persisted only when it holds at least one entry.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeFileParts() As Boolean
      Return (Me.FileParts IsNot Nothing AndAlso Me.FileParts.Count > 0)
    End Function
    Public Sub Start()

      ' An empty list ends the join before the output is opened, so no output file is created or
      ' truncated.
      If Me.FileParts.Count = 0 Then

        RaiseEvent JoiningError(Me, New JoiningErrorEventArgs With {._fileName = Me.InputFile, ._errorText = "No files to join."})
        Exit Sub
      End If

      ' FileMode.Create truncates an existing output file, and FileShare.None keeps other handles
      ' off it while joining.
      Dim ofs As FileStream = New FileStream(Me.OutputFile, FileMode.Create, FileAccess.Write, FileShare.None, Join.BUFFER_SIZE, FileOptions.SequentialScan)
      Dim obw As BinaryWriter = New BinaryWriter(ofs)
      Try
      ' preallocate output file... needs better handling for large filesize on many devices
      ' as older FileSystems cant handle and are produce exceptions for to many clusters
      Dim BytesToDo As Long
      ' In Visual Basic the bound is the last index, so this array holds BUFFER_SIZE + 1 bytes, of
      ' which at most blockSize are used per step.
      Dim block(Join.BUFFER_SIZE) As Byte
      Dim blockSize As Long = Join.BUFFER_SIZE
      Dim ofsnext As Long
      Dim bytesread As Long = 0
      Dim TotalSize As Long = Me.GetFilePartsSize()

      Dim s As String
      RaiseEvent PreallocatingDiskSpace(Me, New PreallocatingDiskSpaceEventArgs With {._totalSize = TotalSize})
      ' Setting the length to the summed part size reserves the whole file up front. SetLength
      ' does not move the position, so the copy loop still writes from offset 0.
      ofs.SetLength(TotalSize)

      RaiseEvent JoiningStarted(Me, EventArgs.Empty)

      Dim sw As Stopwatch = New Stopwatch
      sw.Start()

      For i As Integer = 0 To Me.FileParts.Count - 1

        s = Me.FileParts(i)

        Using ifs As FileStream = New FileStream(s, FileMode.Open, FileAccess.Read, FileShare.Read, Join.BUFFER_SIZE, FileOptions.SequentialScan)
          Using obr As New BinaryReader(ifs)
            BytesToDo = ifs.Length

            ' CurrentPart is 1-based and is raised before that part is copied, so three parts
            ' report 1/3, 2/3 and 3/3.
            RaiseEvent JoiningProgress(Me, New JoiningProgressEventArgs With {._currentFileName = s,
                                                                 ._currentPart = i + 1,
                                                                 ._totalParts = (Me.FileParts.Count)})

            ' Copies in chunks of at most blockSize. For example, a 2,500,000-byte part goes as
            ' 1048576, 1048576 and then 402848 bytes, after which bytesread equals BytesToDo.
            Do While bytesread < BytesToDo
              ofsnext = System.Math.Min(blockSize, BytesToDo - bytesread)
              obr.Read(block, 0, Convert.ToInt32(ofsnext))
              obw.Write(block, 0, Convert.ToInt32(ofsnext))
              bytesread += ofsnext
            Loop
            ' Reset for each part because bytesread counts bytes within the current part only.
            bytesread = 0
            ofsnext = 0
          End Using
        End Using
      Next

      sw.Stop()

      ' Parts are deleted only after every part was copied; an exception in the loop skips this
      ' and leaves them on disk.
      If Me.DeleteParts Then

        For Each f As String In Me.FileParts
          File.Delete(f)
        Next

      End If

      Finally
      ' Runs on success and on exception alike, flushing and closing the output. An exception
      ' still propagates afterwards, so JoiningFinished below is raised only when the join
      ' completed.
      If ofs IsNot Nothing Then
        ofs.Flush()
        ofs.Close()
      End If

      If obw IsNot Nothing Then
        obw.Close()
      End If
      End Try

      RaiseEvent JoiningFinished(Me, New JoiningFinishedEventArgs With {._partsDeleted = Me.DeleteParts})

    End Sub
    ''' <summary>
    ''' Returns the number of parts found, or 0 when the input name does not end in a first-part
    ''' marker. It throws FileNotFoundException when the first item of the tuple from File.Exists is
    ''' False for InputFile.
    ''' </summary>
    Public Function GetFileParts() As Integer
      ' Cleared first so that a zero result or an exception leaves FileParts empty rather than
      ' holding an earlier list.
      Me.FileParts.Clear()
      If Not File.Exists(Me.InputFile).Item1 Then Throw New FileNotFoundException(String.Format("{0} does not exist.", "InputFile"), Me.InputFile)

      ' Analize the filename of the input file and get the part
      ' format the user used.
      ' This is crucial to achieve any success in guessing the names
      ' of the next parts of the same file.

      Dim formatstring As String = Nothing
      ' Only the bare name is examined; the folder and extension are added back when candidate
      ' names are built.
      Dim filename As String = System.IO.Path.GetFileNameWithoutExtension(Me.InputFile)
      Dim numerical_int As Int32 = Nothing

      ' Find the index of the "PART##### or ####" string
      ' everything after it gets chopped...
      ' lets look for sensible counts of numerics (0=1, 123456789, so upto 100 is enough)
      For numerical_int = 0 To 100
        ' numerical_int counts the zeros between PART and the final 1, matched case-insensitively:
        ' 0 tests "PART1", 1 tests "PART01", 2 tests "PART001", up to 100 zeros. The input must
        ' therefore be the first part. Every occurrence of the matched marker is then replaced by
        ' "PART?".
        If filename.ToUpper(Globalization.CultureInfo.CurrentUICulture).EndsWith(
           "PART".PadRight(4 + numerical_int, "0"c) & "1",
           StringComparison.OrdinalIgnoreCase) Then

          ' We found "PART##### or ####", lets chop off everything after "PART"
          formatstring =
           Microsoft.VisualBasic.Strings.Replace(filename,
            "PART".PadRight(4 + numerical_int, "0"c) & "1",
            "PART?", 1, -1, Microsoft.VisualBasic.CompareMethod.Text)
          ' numerical_int keeps the matched zero count and is raised by one below to give the
          ' digit width. For "movie.part01" it is 1, the width becomes 2, and formatstring is
          ' "movie.PART?".
          Exit For
        End If
      Next

      ' Can format be guessed at?
      If formatstring Is Nothing OrElse formatstring.Length = 0 Then Return 0

      ' Set the number of digits used for the part number.
      numerical_int += 1

      ' Set the folder on which to operate
      Dim fullPath As String = System.IO.Path.GetDirectoryName(Me.InputFile)
      ' The extension removed before matching, such as ".rar", is appended to every candidate
      ' name.
      Dim FileExtension As String = System.IO.Path.GetExtension(Me.InputFile)

      ' Set the maximum number of files to examine.
      ' This is just to avoid crashing the program if something goes wrong.
      Const maxFiles As Integer = 99999999
      Dim sTestFile As String
      ' Probing starts at 1, so the first candidate is the input itself, and it stops at the first
      ' missing number, so a gap ends the list. With width 2 the candidates are PART01, PART02 and
      ' so on, and numbers past 99 simply grow wider, such as PART100.
      For i As Integer = 1 To maxFiles
        ' Format the file names.
        sTestFile = System.IO.Path.Combine(fullPath, formatstring.Replace("?", i.ToString(New String("0"c, numerical_int)))) & FileExtension

        If Not File.Exists(sTestFile).Item1 Then Exit For

        Me.FileParts.Add(sTestFile)

      Next i

      ' Return the amount of files found.
      Return Me.FileParts.Count

    End Function

    ''' <summary>
    ''' Adds up Item2 of File.FileSize for each listed part; an empty list gives 0. Start uses the
    ''' total to preallocate the output.
    ''' </summary>
    Public Function GetFilePartsSize() As Long
      Dim TotalSize As Long
      Dim sTestFile As String = ""
      For i As Integer = 0 To Me.FileParts.Count - 1
        sTestFile = Me.FileParts(i)
        TotalSize += File.FileSize(sTestFile).Item2
      Next

      Return TotalSize
    End Function

    ''' <summary>
    ''' Reads the first three bytes of InputFile as ASCII and upper-cases them. If they equal "RAR",
    ''' it raises JoiningErrorWrongFormat and returns True.
    ''' </summary>
    Private Function IsMultiPartRAR() As Boolean
      Dim Bytes(3) As Byte
      Using FS As New FileStream(Me.InputFile, FileMode.Open, FileAccess.Read, FileShare.Read, 8)
        Dim BR As New BinaryReader(FS)
        BR.Read(Bytes, 0, 3)

        BR.Close()
        FS.Close()
      End Using
      If System.Text.Encoding.ASCII.GetString(Bytes, 0, 3).ToUpper(Globalization.CultureInfo.CurrentUICulture) = "RAR" Then
        RaiseEvent JoiningErrorWrongFormat(Me, New JoiningErrorWrongFormatEventArgs With {._fileName = Me.InputFile, ._format = "RAR", ._errorText = "The selected file appears to be a multi-part RAR file. Please re-join it from within WinRAR."})
        Return True
      End If

      Return False
    End Function
    ''' <summary>
    ''' Same check as IsMultiPartRAR but compares only the first two bytes with "7Z", so a
    ''' lower-case "7z" also matches after ToUpper.
    ''' </summary>
    Private Function IsMultiPart7Zip() As Boolean

      Dim Bytes(3) As Byte
      Using FS As New FileStream(Me.InputFile, FileMode.Open, FileAccess.Read, FileShare.Read, 8)
        Using BR As New BinaryReader(FS)
          BR.Read(Bytes, 0, 3)

          BR.Close()
          FS.Close()
        End Using
      End Using
      If System.Text.Encoding.ASCII.GetString(Bytes, 0, 2).ToUpper(Globalization.CultureInfo.CurrentUICulture) = "7Z" Then
        RaiseEvent JoiningErrorWrongFormat(Me, New JoiningErrorWrongFormatEventArgs With {._fileName = Me.InputFile, ._format = "7Zip", ._errorText = "The selected file appears to be a multi-part 7-Zip file. Please re-join it from within 7-Zip."})
        Return True
      End If

      Return False
    End Function

    ''' <summary>
    ''' The event argument types have Protected Friend fields so that Join can fill them through
    ''' object initializers, while handlers see only read-only properties.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Suite.IO.Join.PreallocatingDiskSpaceEventArgs")>
    Public Class PreallocatingDiskSpaceEventArgs
      Inherits EventArgs
      ''' <summary>
      ''' Holds the total from GetFilePartsSize, which is the length the output is set to before
      ''' copying.
      ''' </summary>
      Protected Friend _totalSize As Long

      <XmlIgnore()>
      Public ReadOnly Property TotalSize() As Long
        Get
          Return Me._totalSize
        End Get
      End Property

    End Class

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Suite.IO.Join.JoiningFinishedEventArgs")>
    Public Class JoiningFinishedEventArgs
      Inherits EventArgs
      Protected Friend _partsDeleted As Boolean

      <XmlIgnore()>
      Public ReadOnly Property PartsDeleted() As Boolean
        Get
          Return Me._partsDeleted
        End Get
      End Property

    End Class

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Suite.IO.Join.JoiningProgressEventArgs")>
    Public Class JoiningProgressEventArgs
      Inherits EventArgs
      Protected Friend _currentFileName As String
      Protected Friend _currentPart As Integer
      Protected Friend _totalParts As Integer

      <XmlIgnore()>
      Public ReadOnly Property CurrentFileName() As String
        Get
          Return Me._currentFileName
        End Get
      End Property
      <XmlIgnore()>
      Public ReadOnly Property CurrentPart() As Integer
        Get
          Return Me._currentPart
        End Get
      End Property
      <XmlIgnore()>
      Public ReadOnly Property TotalParts() As Integer
        Get
          Return Me._totalParts
        End Get
      End Property

    End Class

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Suite.IO.Join.JoiningErrorEventArgs")>
    Public Class JoiningErrorEventArgs
      Inherits EventArgs
      Protected Friend _fileName As String
      Protected Friend _errorText As String

      <XmlIgnore()>
      Public ReadOnly Property FileName() As String
        Get
          Return Me._fileName
        End Get
      End Property
      <XmlIgnore()>
      Public ReadOnly Property ErrorText() As String
        Get
          Return Me._errorText
        End Get
      End Property

    End Class

    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Suite.IO.Join.JoiningErrorWrongFormatEventArgs")>
    Public Class JoiningErrorWrongFormatEventArgs
      Inherits EventArgs
      Protected Friend _fileName As String
      Protected Friend _format As String
      Protected Friend _errorText As String

      <XmlIgnore()>
      Public ReadOnly Property FileName() As String
        Get
          Return Me._fileName
        End Get
      End Property
      <XmlIgnore()>
      Public ReadOnly Property Format() As String
        Get
          Return Me._format
        End Get
      End Property
      <XmlIgnore()>
      Public ReadOnly Property ErrorText() As String
        Get
          Return Me._errorText
        End Get
      End Property

    End Class

  End Class

End Namespace
