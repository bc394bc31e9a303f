Imports FW.ExtensionMethods

Namespace Forms.Editors
''' <summary>
''' Keeps a reference to the plugin's settings object and writes each user edit straight into it,
''' setting IsModified. SettingsToGui goes the other way and fills the controls from that object.
''' </summary>
Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    ''' <summary>
    ''' Stays False during SettingsToGui, so control events raised by code neither write settings
    ''' nor set IsModified.
    ''' </summary>
    Private userFired As Boolean
    Private pluginSettings As Settings

#Region "Initialization"

    Public Sub New(ByVal parentPlugin As Plugin)
        MyBase.New(parentPlugin)
        InitializeComponent()
        ' Taken from the plugin at construction. SettingsLoaded fetches it again, because
        ' Plugin.Initialize can assign a different Settings object afterwards.
        pluginSettings = parentPlugin._settings
    End Sub

    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Until Load runs, control changes made by code, including any during construction, are
        ' not written to the settings.
        userFired = True
    End Sub

#End Region

#Region "GUI Events"

    Private Sub chkIncludeFullStop_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeFullStop.CheckedChanged
        If userFired Then
            pluginSettings.IncludeFullStop = chkIncludeFullStop.Checked
            MyBase.IsModified = True
        End If
    End Sub

    Private Sub chkRemoveExtension_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemoveExtension.CheckedChanged
        If userFired Then
            pluginSettings.RemoveExtensionFromProcessedItems = chkRemoveExtension.Checked
            MyBase.IsModified = True
        End If
    End Sub

    Private Sub chkIgnoreExtensionless_CheckedChanged(sender As Object, e As EventArgs) Handles chkIgnoreExtensionless.CheckedChanged
        ' The catch-all directory is only used while extensionless items are not ignored.
        txtCatchAllDirectory.Enabled = Not chkIgnoreExtensionless.Checked
        ' The Enabled update above sits outside this check, so it also follows changes made by
        ' SettingsToGui.
        If userFired Then
            pluginSettings.IgnoreExtensionlessItems = chkIgnoreExtensionless.Checked
            MyBase.IsModified = True
        End If
    End Sub

    Private Sub txtCatchAllDirectory_TextChanged(sender As Object, e As EventArgs) Handles txtCatchAllDirectory.TextChanged
        If userFired Then
            pluginSettings.CatchAllDirectory = txtCatchAllDirectory.Text
            MyBase.IsModified = True
        End If
    End Sub

#End Region

#Region "GUI Update"

    Public Overrides Sub SettingsLoaded()
        ' DirectCast throws if the plugin's settings object is not a Settings instance.
        pluginSettings = DirectCast(MyBase.ParentPlugin.Settings, Settings)

        SettingsToGui()

        MyBase.SettingsLoaded()
    End Sub

    Private Sub SettingsToGui()
        userFired = False

        chkIncludeFullStop.Checked = pluginSettings.IncludeFullStop
        chkRemoveExtension.Checked = pluginSettings.RemoveExtensionFromProcessedItems
        chkIgnoreExtensionless.Checked = pluginSettings.IgnoreExtensionlessItems
        txtCatchAllDirectory.Text = pluginSettings.CatchAllDirectory
        ' Enabled is set here as well because CheckedChanged fires only when the value changes. A
        ' box that already matches the setting would otherwise leave Enabled stale.
        txtCatchAllDirectory.Enabled = Not pluginSettings.IgnoreExtensionlessItems

        ' Set back only after every control is filled, so later user edits are written to the
        ' settings again.
        userFired = True
    End Sub

#End Region

End Class
End Namespace
