' Plugs an EXIF-based sorting method into the host's plugin system. The host calls Initialize once
' with its settings object, Validate to check the name mask and date format, Starting before a
' run, then Process for each item. Process skips files whose extension is outside the allowed
' list. It then asks ExifImage for a folder path built from the name mask and writes that path
' into the item's new file. Settings, the lazily built editor and Information are per-instance
' state, while Host is shared.
Imports FS.Plugins.Interfaces
Imports FS.Plugins

<FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, FW.AppFramework.Plugins.PluginEditor.CustomEditor, "2BE54CBA-F41C-429F-AD20-62870ED77AE2", "EXIF", "1.10.0.0",
                                "Sort files into folders based on their EXIF tag data.", "", "Metadata", GetType(Method.Exif.Settings), "Sam Rivers", "https://plugins.example/", True, True, False)>
Public Class Plugin
    Implements IPlugin

    ''' <summary>
    ''' Shared, so every instance sees the host set by the most recent Initialize call.
    ''' </summary>
    Friend Shared Property Host As FW.AppFramework.Plugins.PluginHost
    ''' <summary>
    ''' Set by Starting and not read anywhere else in this class.
    ''' </summary>
    Friend Property Profile As Profile

    Friend Property _information As Information
    Friend Property _capabilities As Capabilities
    Public Property _settings As New Settings
    Friend Property _settingsEditor As Forms.Editors.SettingsEditor


    Public Sub New()

        _information = New Information("EXIF", New Version(1, 10, 0, 0), "2BE54CBA-F41C-429F-AD20-62870ED77AE2", PluginType.Method, "Metadata", "Sam Rivers") With {.Summary = "Sort files into folders based on their EXIF tag data.",
                                                                                                                                         .AuthorEmail = "author@plugins.example",
                                                                                                                                         .Website = "https://author.example/",
                                                                                                                                         .Documentation = "https://plugins.example/documentation/method/exif",
                                                                                                                                         .Logo16 = My.Resources.camera2}

        ' Declares stream processing and support for every profile copy mode.
        _capabilities = New Capabilities(True, ProcessingModes.Stream, Profile.CopyModes.All)

    End Sub


    Public ReadOnly Property Information As Information Implements IPlugin.Information
        Get
            ' Rebuilt on each read so the extended name follows the current mask; with the default
            ' mask it reads "EXIF: %DATETIMEDIGITIZED%".
            _information.NameExtended = String.Format("EXIF: {0}", _settings.NameMask)
            Return _information
        End Get
    End Property


    Public ReadOnly Property Capabilities As Capabilities Implements IPlugin.Capabilities
        Get
            Return _capabilities
        End Get
    End Property


    Public ReadOnly Property Settings As Object Implements IPlugin.Settings
        Get
            Return _settings
        End Get
    End Property


    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements IPlugin.SettingsEditor
        Get
            ' Built on first request and then reused, so the editor stays bound to this plugin
            ' instance.
            If _settingsEditor Is Nothing Then
                _settingsEditor = New Forms.Editors.SettingsEditor(Me)
            End If
            Return _settingsEditor
        End Get
    End Property


    Public Function Initialize(app As FW.AppFramework.App, pluginHost As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional pluginSettings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult _
        Implements IPlugin.Initialize

        Plugin.Host = pluginHost
        ' Replaces the default Settings with the host's object, so ExifImage and all later calls
        ' use that object.
        _settings = pluginSettings

        ' A failure here is shown to the user and becomes an Error result instead of propagating
        ' to the host.
        Try
            ExifImage.Initialize(_settings)

        Catch ex As Exception
            Host.App.Message(String.Format("There was an error initialising the Method.EXIF plugin. It is likely that the required .dll files are missing; please re-install FileSieve so they can be reinstated.{0}{1}  Error: {2}", vbCrLf, vbCrLf, ex.Message), "Method.EXIF.CreateExifMappings()", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
            Return FW.AppFramework.Plugins.PluginInitializationResult.[Error]
        End Try

        Return FW.AppFramework.Plugins.PluginInitializationResult.OK

    End Function

    Public Function Validate(currentProfile As Profile) As ValidateResult Implements IPlugin.Validate

        ' The checks run in order, and the first empty field decides the message.
        If _settings.NameMask.IsEmpty Then Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "Name Mask is empty.")

        If _settings.DateFormat.IsEmpty Then Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "Date Format is empty.")

        Return ValidateResult.OK

    End Function


    Public Sub Starting(currentProfile As Profile) Implements IPlugin.Starting

        Me.Profile = currentProfile

        ' Run again at each start so ExifImage receives any setting changes made after Initialize.
        ExifImage.Initialize(_settings)

    End Sub


    Public Sub Process(sourceItem As SourceItem, item As Item) Implements IPlugin.Process

        ' The extension is lower-cased before lookup, so "JPG" and "jpg" match alike; a miss marks
        ' the item unprocessed.
        If _settings.LimitExifToFormats AndAlso Not ExifImage.LimitedToExtensions.Contains(item.OldFile.ExtensionNoDot.ToLower) Then item.IsProcessed = False : Exit Sub

        Dim overwrite As Boolean

        Dim result As String = ExifImage.GetValue(item.OldFile.PathAndFilename, _settings, _settings.NameMask, overwrite, True)

        ' An empty result, or overwrite being True after the call, leaves the item unprocessed and
        ' its path unchanged.
        If result.IsEmpty OrElse overwrite Then item.IsProcessed = False : Exit Sub

        ' Only the folder path is replaced; the file name is left as it stands.
        item.NewFile.Path = result

        item.IsProcessed = True

    End Sub


    Public Sub Finishing(currentProfile As Profile) Implements IPlugin.Finishing

    End Sub


    Public Sub Finished(currentProfile As Profile) Implements IPlugin.Finished

    End Sub


    Public Sub Dispose() Implements IPlugin.Dispose

    End Sub

    Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform

        Return FW.AppFramework.Plugins.PerformResult.Unimplemented

    End Function


    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements IPlugin.ShuttingDown

    End Sub

End Class
