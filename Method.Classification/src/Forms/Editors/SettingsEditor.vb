Imports System.ComponentModel
Namespace Forms.Editors
<ToolboxItem(False)>
Public Class SettingsEditor
  Inherits FS.Plugins.Forms.Editors.SettingsEditor

  Public Sub New(parentPlugin As Plugin)
    MyBase.New(parentPlugin)
    InitializeComponent()

    ' Captured at construction. SettingsLoaded replaces it if the plugin has reloaded its
    ' settings.
    Me.pluginSettings = parentPlugin._settings

  End Sub

  Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    userFired = True
  End Sub

  Public Overrides Sub Closing(Sender As Object, e As EditorClosingEventArgs)
    MyBase.Closing(Sender, e)
  End Sub


  Private Sub cmdEditor_Click(sender As Object, e As EventArgs) Handles cmdEditor.Click
    ' The dialog edits this same settings object directly and is disposed when closed.
    Using frmClassification = New ClassificationEditor(Me.pluginSettings)
      frmClassification.ShowDialog()
    End Using
    MyBase.IsModified = True
  End Sub

  Public Overrides Sub SettingsLoaded()
    ' the ParentPlugin may have since reloaded (meaning we need to reacquire the settings)
    Me.pluginSettings = CType(Me.ParentPlugin.Settings, Classification.Settings)

    ' set gui from settings
    SettingsToGui()

    ' see if have updated the presets
    labPresetsUpdated.Visible = Me.pluginSettings.LastUpdatedFromPresetsDefaultVersion < Presets.PRESETS_DEFAULT_VERSION

    ' no settings changes yet, GUI representing initial state
    MyBase.SettingsLoaded()
  End Sub

  Private Sub SettingsToGui()

    ' userFired is False while the GUI is being filled from settings and is set True again on
    ' Load.
    userFired = False
    Return

  End Sub

  ' **********************************************************************************************************************************************
  ' Private properties
  ' **********************************************************************************************************************************************
  Private userFired As Boolean
  Private pluginSettings As Classification.Settings
End Class
End Namespace
