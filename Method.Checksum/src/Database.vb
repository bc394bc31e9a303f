Imports System.ComponentModel
Imports System.Windows.Forms
Imports FW.ExtensionMethods
Imports FW.IO.File.Serializer
Imports FW.Security.Cryptography
Imports FW.IO
Public Class Database
    Public Const DATABASE_FILE_EXTENSION As String = "fcd"

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum HashAlgorithm As Integer
        Md5
        Crc32
        Sha1
        Sha256
        Sha384
        Sha512
    End Enum

    ''' <summary>
    ''' Name of this database
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property Name As String = ""

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property Version As New System.Version(1, 0, 0, 0)

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property Website As String = ""

    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property UpdateUrl As String = ""

    ''' <summary>
    ''' Description of the database
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property Description As String = ""


    ''' <summary>
    ''' Notes or database
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property Notes As String


    ''' <summary>
    '''Hash Algorithm that was used for the Hashes stored in the Database
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property HashType As HashAlgorithm = HashAlgorithm.Sha1

    ''' <summary>
    ''' If true, Database also contains file attributes
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property IncludeAttributes As Boolean


    ''' <summary>
    ''' If true, Database also contains file timestamps
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(False)>
    Public Property IncludeTimeStamps As Boolean


    ''' <summary>
    '''  List of <see cref="Item"/>. Each item represents a file and include essential information.
    ''' </summary>
    <Category("Behavior")>
    <Description("")>
    <Browsable(True)>
    Public Property Items As New List(Of Item)

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeItems() As Boolean
        ' Items is left out of serialization when it is null or empty.
        Return _Items IsNot Nothing AndAlso _Items.Count > 0
    End Function
    Public Sub New()
    End Sub
    Public Sub New(name As String)
        Me.Name = name
    End Sub


    Public Shared Function Create(fileName As String, settings As Checksum.Settings) As Task(Of (Success As Boolean, ItemCount As Long))
        Return Task.Run(Function() doCreate(fileName, settings))
    End Function

    Private Shared Function doCreate(fileName As String, settings As Checksum.Settings) As (Success As Boolean, ItemCount As Long)

        Dim fi As Directory.FileItems
        Try
            fi = Directory.GetFiles(settings.CreateDatabaseSourceFolder)
        Catch ex As Exception
            ' A folder that cannot be listed ends the run with nothing saved.
            MessageBox.Show($"There was an error generating the Database:{vbCrLf}{vbCrLf}    {ex.Message}", "Create Database", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False, 0)
        End Try

        Dim rootPath As String = settings.CreateDatabaseSourceFolder
        ' A hash counts as a duplicate only within the database being built.
        Dim addedHashes As New Dictionary(Of String, Object)

        'Create new empty database
        Dim db As New Database("Unnamed") With {
            .IncludeAttributes = settings.CreateDatabaseIncludeAttributes,
            .IncludeTimeStamps = settings.CreateDatabaseIncludeTimeStamps,
            .HashType = settings.CreateDatabaseHashType}

        For i As Integer = 0 To fi.Items.Count - 1

            Dim f As Directory.FileItems.FileItem = fi.Items(i)

            ' Zero-byte files are never hashed or recorded.
            If f.FileSize = 0 Then Continue For

            'Hash the current item (file)
            Dim hash As String = Nothing

            'Calculate Hash
            'Remove Leading slash of current  folder name, to make it relative to current  folder
            Dim fp As String = f.Path.Replace(rootPath, "")
            ' The length checks skip empty paths; both separator styles are stripped.
            If fp.Length > 0 Then fp = fp.RemoveIfStartsWith("\")
            If fp.Length > 0 Then fp = fp.RemoveIfStartsWith("/")

            Dim dbi As New Item With {
                .FileName = f.FileName,
                .FolderName = fp,
                .FileSize = f.FileSize
            }
            If settings.CreateDatabaseIncludeAttributes Then dbi.FileAttributes = f.Attributes
            If settings.CreateDatabaseIncludeTimeStamps Then
                dbi.FileCreationTime = f.CreationTime
                dbi.FileLastWriteTime = f.LastWriteTime
                dbi.FileLastAccessTime = f.LastAccessTime
            End If

            ' The hash type chosen in the editor (CreateDatabaseHashType) is the database's.
            Select Case db.HashType
                Case HashAlgorithm.Md5 : hash = Hashing.MD5Hash(f.PathAndFilename)
                Case HashAlgorithm.Crc32 : hash = Hashing.Crc32.ComputeFileHash(f.PathAndFilename, Nothing)
                Case HashAlgorithm.Sha1 : hash = Hashing.Sha1Hash(f.PathAndFilename, Nothing)
                Case HashAlgorithm.Sha256 : hash = Hashing.Sha256Hash(f.PathAndFilename, Nothing)
                Case HashAlgorithm.Sha384 : hash = Hashing.Sha384Hash(f.PathAndFilename, Nothing)
                Case HashAlgorithm.Sha512 : hash = Hashing.Sha512Hash(f.PathAndFilename, Nothing)
            End Select

            ' A file whose hash comes back empty is left out of the database.
            If hash.IsEmpty(True) Then Continue For

            'Prevent dublicate values in a dictionary are not possible.
            If addedHashes.ContainsKey(hash) Then Continue For

            dbi.Hash = hash
            db.Items.Add(dbi)
            addedHashes.Add(hash, Nothing)
        Next

        ' With nothing recorded, no file is written and the run counts as failed.
        If db.Items.Count = 0 Then Return (False, 0)

        Try
            ' Item1 of the save result is its success flag. Any exception while saving reports
            ' failure with a count of 0.
            Return (ObjectExtensions.SaveAsJson(db, fileName, SerializerOptions.DisposeAtEnd).Item1, db.Items.Count)
        Catch
            Return (False, 0)
        End Try
    End Function
End Class
