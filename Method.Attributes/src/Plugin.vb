Imports FS.Plugins
Imports FW.AppFramework
Imports FW.AppFramework.Plugins
Imports FW.ExtensionMethods
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Windows.Forms

<PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, PluginEditor.CustomEditor, "24401B0B-7EB1-4A26-A2FF-FC2190F84828", "Attributes", "1.8.0.0", _
        "Sort files into directories based on their file attributes.", _
        "Sort files into directories based on their file attributes.||" & _
        "Directories will be created named after the (filesystem-level) attributes of each file. For example, if a file has the Archive and ReadOnly " & _
        "attributes set, a directory named ReadOnly, Archive will be created and the file will be placed within it.||The destinations can be " & _
        "overriden by enabling the appropriate checkbox and entering the name of the directory that should be created instead. Please note that the " & _
        "overrides only take effect if files have just that single flag set; files can typically have any number of attributes set.", _
        "General", GetType(Settings),
        "Sam Porter", "https://filesieve.example/", True, True, False)>
Public Class Plugin : Implements Interfaces.IPlugin

    ''' <summary>
    ''' Shared, so every instance sees the host passed to the most recent Initialize call.
    ''' </summary>
    Friend Shared Property Host As PluginHost

    Friend Property Profile As Profile

#Region "Interfaces: IPlugin"

#Region "Ready"

#Region "Information"

    Public Sub New()
        ' Repeats the id, version, type, category and author given in the class attribute, so the
        ' two must be kept in step.
        Me._information = New FS.Plugins.Information("Attributes", New System.Version(1, 8, 0, 0), "24401B0B-7EB1-4A26-A2FF-FC2190F84828", FS.Plugins.PluginType.Method, "General", "Sam Porter") With {
            .Summary = "Sort files into directories based on their file attributes.",
            .AuthorEmail = "plugins@filesieve.example",
            .Website = "https://author.example/",
            .Documentation = "https://filesieve.example/documentation/method/attributes",
            .Logo16 = My.Resources.window_explorer
        }

        _capabilities = New FS.Plugins.Capabilities()
    End Sub

    ''' <summary>
    ''' Built once in the constructor; afterwards only NameExtended changes, on each read of
    ''' Information.
    ''' </summary>
    Friend Property _information As FS.Plugins.Information

    Public ReadOnly Property Information As FS.Plugins.Information Implements Interfaces.IPlugin.Information
        Get
            ' Each read rewrites NameExtended from the enabled overrides, in this fixed order, so
            ' the label tracks the current settings; _settings must already have been set by
            ' Initialize.
            Dim attributes As New StringBuilder(512)

            If _settings.ArchiveEnabled Then attributes.Append("Archive, ")
            If _settings.CompressedEnabled Then attributes.Append("Compressed, ")
            If _settings.EncryptedEnabled Then attributes.Append("Encrypted, ")
            If _settings.HiddenEnabled Then attributes.Append("Hidden, ")
            If _settings.NormalEnabled Then attributes.Append("Normal, ")
            If _settings.NotIndexedEnabled Then attributes.Append("Not Indexed, ")
            If _settings.OfflineEnabled Then attributes.Append("Offline, ")
            If _settings.ReadOnlyEnabled Then attributes.Append("Read-Only, ")
            If _settings.SystemEnabled Then attributes.Append("System, ")
            If _settings.TemporaryEnabled Then attributes.Append("Temp, ")

            ' With nothing enabled the builder is empty and trimming two characters would give a
            ' negative length, so a placeholder is used instead.
            If attributes.Length = 0 Then
                _information.NameExtended = "Attributes: - none set -"

            Else
                attributes.Insert(0, "Attributes: ")
                ' Every label above ends in ", ", so dropping the last two characters removes the
                ' trailing separator; with Archive and Hidden enabled this gives "Attributes:
                ' Archive, Hidden".
                _information.NameExtended = attributes.ToString(0, attributes.Length - 2)
            End If

            Return _information
        End Get
    End Property

#End Region

    Friend Property _capabilities As FS.Plugins.Capabilities

    Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements Interfaces.IPlugin.Capabilities
        Get
            Return _capabilities
        End Get
    End Property

    Public Property _settings As New Settings

    Public ReadOnly Property Settings As Object Implements Interfaces.IPlugin.Settings
        Get
            Return _settings
        End Get
    End Property

    Friend Property _settingsEditor As Forms.Editors.SettingsEditor

    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements Interfaces.IPlugin.SettingsEditor
        Get
            ' Created on first request and reused afterwards, so one editor serves this plugin for
            ' its lifetime.
            If _settingsEditor Is Nothing Then _settingsEditor = New Forms.Editors.SettingsEditor(Me)
            Return _settingsEditor
        End Get
    End Property

    ''' <summary>
    ''' A settings object of another type makes CType throw InvalidCastException; passing Nothing
    ''' leaves _settings Nothing, and Information, Validate and Process all use it without a check.
    ''' </summary>
    Public Function Initialize(app As App, host As PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As PluginInitializationResult Implements Interfaces.IPlugin.Initialize
        Plugin.Host = host
        _settings = CType(settings, Settings)
        Return PluginInitializationResult.OK
    End Function

    ''' <summary>
    ''' Only enabled overrides are checked, in the same order as the label, and only the first blank
    ''' name is reported; a disabled override may keep a blank name.
    ''' </summary>
    Public Function Validate(profile As Profile) As ValidateResult Implements Interfaces.IPlugin.Validate
        If _settings.ArchiveEnabled AndAlso _settings.Archive.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Archive is enabled but its directory name is empty.")
        If _settings.CompressedEnabled AndAlso _settings.Compressed.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Compressed is enabled but its directory name is empty.")
        If _settings.EncryptedEnabled AndAlso _settings.Encrypted.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Encrypted is enabled but its directory name is empty.")
        If _settings.HiddenEnabled AndAlso _settings.Hidden.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Hidden is enabled but its directory name is empty.")
        If _settings.NormalEnabled AndAlso _settings.Normal.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Normal is enabled but its directory name is empty.")
        If _settings.NotIndexedEnabled AndAlso _settings.NotIndexed.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Not Indexed is enabled but its directory name is empty.")
        If _settings.OfflineEnabled AndAlso _settings.Offline.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Offline is enabled but its directory name is empty.")
        If _settings.ReadOnlyEnabled AndAlso _settings.ReadOnly.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Read-Only is enabled but its directory name is empty.")
        If _settings.SystemEnabled AndAlso _settings.System.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "System is enabled but its directory name is empty.")
        If _settings.TemporaryEnabled AndAlso _settings.Temporary.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "Temporary is enabled but its directory name is empty.")
        Return ValidateResult.OK
    End Function

    Public Sub Starting(profile As Profile) Implements Interfaces.IPlugin.Starting
        Me.Profile = profile
    End Sub

    ''' <summary>
    ''' Each override compares the whole attribute value with one flag, so it applies only when that
    ''' flag is the file's sole attribute; the checks are mutually exclusive and their order does
    ''' not change the result. A file with no attributes leaves with IsProcessed unset when
    ''' IgnoreAttributelessItems is on, and otherwise is marked processed with its path left as the
    ''' profile set it.
    ''' </summary>
    Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements Interfaces.IPlugin.Process
        ' An exception would have already occured if the item is not present when passed to us so no need to test for that eventuality.

        If _settings.NormalEnabled AndAlso
           item.OldFile.Attributes = FileAttributes.Normal AndAlso
           _settings.Normal.IsNotEmpty Then
            ' This runs ahead of the no-attribute branch below, which would otherwise catch a
            ' Normal file and mark it processed without this directory name.
            item.NewFile.Path = _settings.Normal
            item.IsProcessed = True
            Exit Sub
        End If

        ' If the item has no attributes set...
        If item.OldFile.Attributes = FileAttributes.Normal OrElse CInt(item.OldFile.Attributes) = 0 Then
            ' Ignore it if so configured.
            If _settings.IgnoreAttributelessItems Then Exit Sub

            ' Otherwise we must have it set to process as normal so leave this method now as processed and the destination path will result from whatever was originally configured on the profile.
            item.IsProcessed = True

        Else
            ' If the file has any attributes set besides "Normal"...

            ' ...then if it has the "Archive" attribute set... And if "Archive" is enabled for processing... And if the "Archive" directory name is specified...
            If _settings.ArchiveEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.Archive AndAlso
                    _settings.Archive.IsNotEmpty Then
                ' Exact equality means a file with both Archive and ReadOnly set skips this and
                ' every other override and reaches the attribute-named directory at the end.
                item.NewFile.Path = _settings.Archive
                item.IsProcessed = True
                Exit Sub
            End If

            ' ...then if it has the "Compressed" attribute set... And if "Compressed" is enabled for processing... And if the "Compressed" directory name is specified...
            If _settings.CompressedEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.Compressed AndAlso
                    _settings.Compressed.IsNotEmpty Then

                ' An enabled override with a blank name is passed over and the file goes to the
                ' attribute-named directory, although Validate reports that case as an error.
                item.NewFile.Path = _settings.Compressed
                item.IsProcessed = True
                Exit Sub
            End If

            ' ...then if it has the "Encrypted" attribute set... And if "Encrypted" is enabled for processing... And if the "Encrypted" directory name is specified...
            If _settings.EncryptedEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.Encrypted AndAlso
                    _settings.Encrypted.IsNotEmpty Then
                item.NewFile.Path = _settings.Encrypted
                item.IsProcessed = True
                Exit Sub
            End If

            ' ...then if it has the "Hidden" attribute set... And if "Hidden" is enabled for processing... And if the "Hidden" directory name is specified...
            If _settings.HiddenEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.Hidden AndAlso
                    _settings.Hidden.IsNotEmpty Then

                item.NewFile.Path = _settings.Hidden
                item.IsProcessed = True
                Exit Sub
            End If

            ' ...then if it has the "NotIndexed" attribute set... And if "Not Indexed" is enabled for processing... And if the "Not Indexed" directory name is specified...
            If _settings.NotIndexedEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.NotContentIndexed AndAlso
                    _settings.NotIndexed.IsNotEmpty Then

                item.NewFile.Path = _settings.NotIndexed
                item.IsProcessed = True
                Exit Sub
            End If

            ' ...then if it has the "Offline" attribute set... And if "Offline" is enabled for processing... And if the "Offline" directory name is specified...
            If _settings.OfflineEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.Offline AndAlso
                    _settings.Offline.IsNotEmpty Then
                item.NewFile.Path = _settings.Offline
                item.IsProcessed = True
                Exit Sub
            End If

            ' ...then if it has the "ReadOnly" attribute set... And if "Read-Only" is enabled for processing... And if the "Read-Only" directory name is specified...
            If _settings.ReadOnlyEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.ReadOnly AndAlso
                    _settings.ReadOnly.IsNotEmpty Then
                item.NewFile.Path = _settings.ReadOnly
                item.IsProcessed = True
                Exit Sub
            End If

            ' ...then if it has the "System" attribute set... And if "System" is enabled for processing... And if the "System" directory name is specified...
            If _settings.SystemEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.System AndAlso
                    _settings.System.IsNotEmpty Then
                item.NewFile.Path = _settings.System
                item.IsProcessed = True
                Exit Sub
            End If

            ' ...then if it has the "Temporary" attribute set... And if "Temporary" is enabled for processing... And if the "Temporary" directory name is specified...
            If _settings.TemporaryEnabled AndAlso
                    item.OldFile.Attributes = FileAttributes.Temporary AndAlso
                    _settings.Temporary.IsNotEmpty Then
                item.NewFile.Path = _settings.Temporary
                item.IsProcessed = True
                Exit Sub
            End If

            ' If we get here then the attribute(s) have not been enabled to be overriden with a specific directory name so the item will be
            ' processed as normal and will end up within a directory named after the attributes instead.
            item.NewFile.Path = item.OldFile.Attributes.ToString()
            ' The path set just above comes from ToString on a flags enum, which lists the set
            ' names in ascending value order: ReadOnly plus Archive gives "ReadOnly, Archive".
            item.IsProcessed = True
        End If
    End Sub

    Public Sub Finishing(profile As Profile) Implements Interfaces.IPlugin.Finishing
    End Sub

    Public Sub Finished(profile As Profile) Implements Interfaces.IPlugin.Finished
    End Sub

    Public Sub Dispose() Implements Interfaces.IPlugin.Dispose
    End Sub

#End Region

#Region "Unset"

    Private Function Perform(Optional data As Object = Nothing) As PerformResult Implements IPlugin.Perform
        Return PerformResult.Unimplemented
    End Function

    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements IPlugin.ShuttingDown
    End Sub

#End Region

#End Region

End Class
