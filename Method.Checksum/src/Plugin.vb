Imports System.ComponentModel
Imports System.Drawing
Imports System.IO
Imports FW.ExtensionMethods
Imports FS.Plugins.Interfaces

'Note that Plugin must be Public to expose to FileSieve.  
<FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, FW.AppFramework.Plugins.PluginEditor.CustomEditor, "CA8BC223-3144-469E-A8F0-B387CCC65C7F", "Checksum", "1.1.0.0", "Names files based on their checksum against a database.", "", "Metadata", GetType(Method.Checksum.Settings), "Sam Example", "https://product.example/", True, True, False)>
Public Class Plugin
    Implements IPlugin

#Region "FileSieve.AppFramework.Plugins.IPlugin Implementation"

    ''' <summary>
    ''' Initialize assigns this from the host it is given.
    ''' </summary>
    Friend Property Host As FW.AppFramework.Plugins.PluginHost
    ''' <summary>
    ''' Starting stores the profile passed to it for the run.
    ''' </summary>
    Friend Property Profile As FS.Plugins.Profile

    Friend ReadOnly Property App As FW.AppFramework.App

#Region "Information & Capabilities"

    ''' <summary>
    ''' The information object is built once here and reused by every read of Information.
    ''' </summary>
    Public Sub New()
        Me._information = New FS.Plugins.Information("Checksum",
                                             New Version(major:=1, minor:=1, build:=0, revision:=0),
                                             "CA8BC223-3144-469E-A8F0-B387CCC65C7F",
                                             FS.Plugins.PluginType.Method,
                                             "Metadata",
                                             "Sam Example")

        With Me._information
            .Summary = "Names files based on their checksum against a database."
            .Author = "Sam Example"
            .AuthorEmail = "plugin-author@mail.example"
            .Website = "https://author.example/"
            .Documentation = "https://product.example/documentation/method/checksum"
            .Logo16 = My.Resources.logo16
        End With

    End Sub

    Friend Property _information As FS.Plugins.Information
    ''' <summary>
    ''' Each read sets NameExtended on the shared information object again and returns that same
    ''' instance, not a copy.
    ''' </summary>
    Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
        Get
            With Me._information
                .NameExtended = "Checksum"
            End With

            Return Me._information
        End Get
    End Property

    Friend Property _capabilities As FS.Plugins.Capabilities = New FS.Plugins.Capabilities
    Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
        Get
            Return Me._capabilities
        End Get
    End Property

#End Region

#Region "Settings"

    ''' <summary>
    ''' It starts as a fresh Settings instance, but Initialize replaces it with the settings object
    ''' the host supplies.
    ''' </summary>
    Friend Property _settings As New Method.Checksum.Settings
    Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
        Get
            Return Me._settings
        End Get
    End Property

    Friend Property _settingsEditor As Method.Checksum.Forms.Editors.SettingsEditor
    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
        Get
            ' The editor is created on first request and reused after that. It receives this
            ' plugin so its SettingsLoaded can read the Settings property.
            If Me._settingsEditor Is Nothing Then
                Me._settingsEditor = New Method.Checksum.Forms.Editors.SettingsEditor(Me)
            End If

            Return Me._settingsEditor
        End Get
    End Property

#End Region

#Region "Actions"

    ''' <summary>
    ''' CType throws InvalidCastException when settings is an object of another type. A Nothing
    ''' argument makes _settings Nothing.
    ''' </summary>
    Public Function Initialize(app As FW.AppFramework.App, host As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize
        Me.Host = host
        Me._settings = CType(settings, Method.Checksum.Settings)
        Return FW.AppFramework.Plugins.PluginInitializationResult.OK
    End Function

    ''' <summary>
    ''' The checks run in order: a database path must be set, the file must load as a Database, and
    ''' it must hold at least one item. The loaded database is discarded, and Starting loads it
    ''' again.
    ''' </summary>
    Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
        If Me._settings.DatabaseFile.IsEmpty(True) Then
            Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Failed, "No Database file specified; note that this isn't Create Database, but just Database.")
        End If

        Dim db As Database = Me._settings.DatabaseFile.LoadAsJson(Of Database)(FW.IO.File.Serializer.SerializerOptions.None)
        If db Is Nothing Then
            Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Failed, $"Couldn't seem to load the Database file:{vbCrLf}{vbCrLf}    {Me._settings.DatabaseFile}")
        End If

        If db.Items.Count = 0 Then
            Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Failed, "The Database loaded succesfully, but it didn't seem to contain any files for checksumming.")
        End If

        Return FS.Plugins.ValidateResult.OK
    End Function

    Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
        Me.Profile = profile

        ' Item1 of ExistsOnDisk is the existence flag. A blank path or missing file leaves
        ' checksumDatabase as Nothing, so Perform reports Failed.
        If Me._settings.DatabaseFile.IsEmpty(True) OrElse Me._settings.DatabaseFile.ExistsOnDisk.Item1 = False Then
            Me.checksumDatabase = Nothing
            Return
        End If

        Me.checksumDatabase = Me._settings.DatabaseFile.LoadAsJson(Of Database)(FW.IO.File.Serializer.SerializerOptions.None)

        If Me.checksumDatabase IsNot Nothing Then
            If Me.checksumDatabase.Items.Count <> 0 Then
                ' The lookup is keyed by hash, so Process needs one dictionary lookup per file.
                ' When two items share a hash, the first one in the list is kept and later ones
                ' are ignored. For example, if items 0 and 3 both hash to the same value, only
                ' item 0 can match.
                Me.fileDictionary = New Dictionary(Of String, Item)(capacity:=Me.checksumDatabase.Items.Count)

                For iFile As Integer = 0 To Me.checksumDatabase.Items.Count - 1
                    Dim f As Item = Me.checksumDatabase.Items(iFile)
                    If Me.fileDictionary.ContainsKey(f.Hash) = False Then
                        Me.fileDictionary.Add(f.Hash, f)
                    End If
                Next
            End If
        End If
    End Sub

    Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process
        ' Zero-byte files are skipped, just as Database.Create never records them. Processing also
        ' stops when Starting built no lookup or an empty one.
        If item.OldFile.FileSize = 0 OrElse Me.fileDictionary Is Nothing OrElse Me.fileDictionary.Count = 0 Then
            Return
        End If

        Dim itemHash As String = Nothing

        ' The file is hashed with the algorithm stored in the database, so its hash can only match
        ' entries produced by that same algorithm.
        Select Case Me.checksumDatabase.HashType
            Case Checksum.Database.HashAlgorithm.Md5
                itemHash = FW.Security.Cryptography.Hashing.MD5Hash(item.OldFile.PathAndFilename)
            Case Checksum.Database.HashAlgorithm.Crc32
                itemHash = FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.OldFile.PathAndFilename, Nothing)
            Case Checksum.Database.HashAlgorithm.Sha1
                itemHash = FW.Security.Cryptography.Hashing.Sha1Hash(item.OldFile.PathAndFilename, Nothing)
            Case Checksum.Database.HashAlgorithm.Sha256
                itemHash = FW.Security.Cryptography.Hashing.Sha256Hash(item.OldFile.PathAndFilename, Nothing)
            Case Checksum.Database.HashAlgorithm.Sha384
                itemHash = FW.Security.Cryptography.Hashing.Sha384Hash(item.OldFile.PathAndFilename, Nothing)
            Case Checksum.Database.HashAlgorithm.Sha512
                itemHash = FW.Security.Cryptography.Hashing.Sha512Hash(item.OldFile.PathAndFilename, Nothing)
        End Select

        ' An empty hash means the file could not be hashed, and it is left unchanged.
        If itemHash.IsEmpty(True) Then
            Return
        End If

        If Me.fileDictionary.ContainsKey(itemHash) = False Then
            Return
        End If

        Dim file As Method.Checksum.Item = Nothing

        ' FolderName holds the path relative to the source folder used when the database was
        ' created. It replaces NewFile.Path only when it is non-empty, so files recorded at the
        ' root of that folder keep their current path.
        If Me.fileDictionary.TryGetValue(itemHash, file) Then
            If file.FolderName.IsNotEmpty Then
                item.NewFile.Path = file.FolderName
            End If

            ' The recorded file name is applied on every match.
            item.NewFile.FileName = file.FileName

            ' Attributes and timestamps are copied only when the database was created with those
            ' options, because otherwise the item fields were never filled.
            If Me.checksumDatabase.IncludeAttributes Then

                item.NewFile.Attributes = file.FileAttributes
            End If

            If Me.checksumDatabase.IncludeTimeStamps Then
                item.NewFile.SetCreationTime = file.FileCreationTime
                item.NewFile.SetLastWriteTime = file.FileLastWriteTime
                item.NewFile.SetLastAccessedTime = file.FileLastAccessTime
            End If

            ' Only matched files are flagged as processed. Files without a match keep their new
            ' file untouched.
            item.IsProcessed = True
        End If
    End Sub

    Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing
    End Sub

    Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished
    End Sub

    Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose
    End Sub

    Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform

        ' The result depends only on whether Starting loaded a database. It does not check whether
        ' that database contains any items.
        If Me.checksumDatabase Is Nothing Then
            Return FW.AppFramework.Plugins.PerformResult.Failed
        End If

        Return FW.AppFramework.Plugins.PerformResult.OK
    End Function

#End Region

    ''' <summary>
    ''' Starting sets this field and Process reads it. Process uses its HashType, IncludeAttributes
    ''' and IncludeTimeStamps to decide how to hash a file and what to copy.
    ''' </summary>
    Private checksumDatabase As Database

    ''' <summary>
    ''' The hash-to-item lookup is built in Starting from checksumDatabase. It stays Nothing when no
    ''' database loads or the loaded one has no items.
    ''' </summary>
    Private fileDictionary As Dictionary(Of String, Item)

    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown
    End Sub

#End Region

End Class
