''' <summary>
''' Plugin that sets the creation, last-access and last-write times the host gives each output file,
''' based on a Settings instance. The host supplies settings through Initialize and the profile
''' through Starting, then calls Process for each item. Process reads the mode from _settings and
''' writes the chosen times into the item's NewFile setters. Information rebuilds a descriptive name
''' from the same settings each time it is read, and SettingsEditor creates one editor bound to this
''' instance on first use. The other lifecycle members do no work and return OK where a result is
''' needed.
''' </summary>
<FW.AppFramework.Plugins.PluginAttribute(
    FW.AppFramework.Plugins.PluginType.Standard,
    FW.AppFramework.Plugins.PluginEditor.CustomEditor,
    "C9F095C5-D391-428B-9C85-779ABC5D04ED",
    "DateStamp",
    "1.3.0.0",
    "Modify the date and time of processed files.",
    "",
    "Metadata",
    GetType(Settings),
    "John Smith",
    "https://filesieve.example/",
    True,
    True,
    False
)>
Public Class Plugin
    Implements FS.Plugins.Interfaces.IPlugin

    ''' <summary>
    ''' Shared, so the host stored by whichever instance last ran Initialize is visible to every
    ''' instance of this class.
    ''' </summary>
    Friend Shared Property Host As FW.AppFramework.Plugins.PluginHost
    Friend Property Profile As FS.Plugins.Profile

    ''' <summary>
    ''' Fixed identity metadata, except NameExtended, which the Information getter overwrites on
    ''' every read so it follows the current settings.
    ''' </summary>
    Friend Property _information As New FS.Plugins.Information(
        "DateStamp",
        New Version(1, 3, 0, 0),
        "C9F095C5-D391-428B-9C85-779ABC5D04ED",
        FS.Plugins.PluginType.Modifier,
        "Metadata",
        "John Smith"
    ) With {
        .Summary = "Modify the date and time of processed files.",
        .AuthorEmail = "plugins@developer.example",
        .Website = "https://developer.example/",
        .Documentation = "https://filesieve.example/documentation/modifier/datestamp",
        .Logo16 = My.Resources.date_time
    }

    ''' <summary>
    ''' Declares stream processing and support for all profile copy modes; Capabilities returns this
    ''' object unchanged.
    ''' </summary>
    Friend Property _capabilities As New FS.Plugins.Capabilities(
        False,
        FS.Plugins.ProcessingModes.Stream,
        FS.Plugins.Profile.CopyModes.All
    )

    ''' <summary>
    ''' Initialize replaces this default instance with the object the host passes in.
    ''' </summary>
    Public Property _settings As New Settings
    Friend Property _settingsEditor As Forms.Editors.SettingsEditor

    Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
        Get
            Dim sb As New System.Text.StringBuilder(128)

            sb.Append(_information.Name)
            sb.Append(". ")

            ' Each enabled flag below adds its name followed by a comma. For example, preserve
            ' mode with Created and Written enabled builds "DateStamp. Preserve original dates:
            ' Last Created, Last Written," before the trim step.
            Select Case _settings.DateTimeMode
                Case Modifier.DateStamp.Settings.DateTimeModes.DateTimeOfProcessing
                    sb.Append("Date and time of processing")

                Case Modifier.DateStamp.Settings.DateTimeModes.PreserveDateTime
                    sb.Append("Preserve original dates:")

                    If _settings.PreserveDateTime_LastCreated OrElse _settings.PreserveDateTime_LastAccessed OrElse _settings.PreserveDateTime_LastWritten Then
                        If _settings.PreserveDateTime_LastCreated Then sb.Append(" Last Created,")
                        If _settings.PreserveDateTime_LastAccessed Then sb.Append(" Last Accessed,")
                        If _settings.PreserveDateTime_LastWritten Then sb.Append(" Last Written,")
                    Else
                        sb.Append("- none -")
                    End If

                Case Modifier.DateStamp.Settings.DateTimeModes.OverrideDateTime
                    sb.Append("Override dates:")

                    ' With no override flag set, the text becomes "DateStamp. Override dates:-
                    ' none -", with no space after the colon.
                    If _settings.ChangeDateTime_LastCreated OrElse _settings.ChangeDateTime_LastAccessed OrElse _settings.ChangeDateTime_LastWritten Then
                        If _settings.ChangeDateTime_LastCreated Then sb.Append(" Created,")
                        If _settings.ChangeDateTime_LastAccessed Then sb.Append(" Accessed,")
                        If _settings.ChangeDateTime_LastWritten Then sb.Append(" Written,")
                    Else
                        sb.Append("- none -")
                    End If
            End Select

            ' Hands the built text and a comma to the framework TrimEnd helper. Every flag name
            ' appended above ends in a comma, so the text ends in a comma whenever at least one
            ' flag was listed.
            _information.NameExtended = FW.ExtensionMethods.StringExtensions.TrimEnd(sb.ToString, ",")

            Return _information
        End Get
    End Property

    Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
        Get
            Return _capabilities
        End Get
    End Property

    Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
        Get
            ' Built on first read and cached, so later reads return the same editor, bound to this
            ' plugin.
            If _settingsEditor Is Nothing Then _settingsEditor = New Forms.Editors.SettingsEditor(Me)
            Return _settingsEditor
        End Get
    End Property

    Public Function Initialize(app As FW.AppFramework.App, host As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize
        Plugin.Host = host

        ' Information and Process both read whatever object the host passes here.
        _settings = settings

        Return FW.AppFramework.Plugins.PluginInitializationResult.OK
    End Function

    Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
        ' Every profile is accepted; none of the settings are checked.
        Return FS.Plugins.ValidateResult.OK
    End Function

    Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
        ' Kept for the run; Process does not read it.
        Me.Profile = profile
    End Sub

    Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process
        ' Timestamps are set only on items the host marks as processed; other items are skipped
        ' entirely.
        If item.IsProcessed Then
            Select Case _settings.DateTimeMode
                Case Modifier.DateStamp.Settings.DateTimeModes.DateTimeOfProcessing
                    ' No action required.

                Case Modifier.DateStamp.Settings.DateTimeModes.PreserveDateTime
                    ' Copies each selected time from OldFile onto the matching NewFile setter;
                    ' setters for unselected times are not assigned.
                    If _settings.PreserveDateTime_LastCreated Then item.NewFile.SetCreationTime = item.OldFile.CreationTime
                    If _settings.PreserveDateTime_LastAccessed Then item.NewFile.SetLastAccessedTime = item.OldFile.LastAccessTime
                    If _settings.PreserveDateTime_LastWritten Then item.NewFile.SetLastWriteTime = item.OldFile.LastWriteTime

                Case Modifier.DateStamp.Settings.DateTimeModes.OverrideDateTime
                    ' Assigns the fixed dates stored in settings, so every processed file in the
                    ' run gets the same values for the selected times.
                    If _settings.ChangeDateTime_LastCreated Then item.NewFile.SetCreationTime = _settings.ChangeDateTime_LastCreatedValue
                    If _settings.ChangeDateTime_LastAccessed Then item.NewFile.SetLastAccessedTime = _settings.ChangeDateTime_LastAccessedValue
                    If _settings.ChangeDateTime_LastWritten Then item.NewFile.SetLastWriteTime = _settings.ChangeDateTime_LastWrittenValue
            End Select
        End If
    End Sub

    Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing

    End Sub

    Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished

    End Sub

    Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose
    End Sub

    ''' <summary>
    ''' Fulfils the framework's Perform member while staying private, and always reports OK.
    ''' </summary>
    Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
        Return FW.AppFramework.Plugins.PerformResult.OK
    End Function

    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown
    End Sub
End Class
