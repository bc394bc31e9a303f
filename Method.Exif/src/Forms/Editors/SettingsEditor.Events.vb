' Event handlers for the settings editor copy each edited control value into pluginSettings, which
' comes from the parent plugin, and set IsModified. The name mask and unused-tag handlers also
' refresh the examples. Each value handler returns at once when userFired is false, so the change
' is neither stored nor marked as modified.
Imports System.Drawing
Imports System.Windows.Forms
Imports FS.Plugins

Namespace Forms.Editors
Partial Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    Public Sub New(ByVal parentPlugin As Plugin)
        MyBase.New(parentPlugin)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The handlers below write through pluginSettings, which is assigned here after
        ' InitializeComponent.
        pluginSettings = parentPlugin._settings
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ctxTags.RenderMode = ToolStripRenderMode.Professional
    End Sub

    Public Overrides Sub Closing(Sender As Object, ByVal e As EditorClosingEventArgs)
        MyBase.Closing(Sender, e)

    End Sub

    Private Sub txtNameMask_NameMask_TextChanged(sender As Object, e As EventArgs) Handles txtNameMask.TextChanged
        If userFired = False Then Exit Sub
        pluginSettings.NameMask = txtNameMask.Text
        IsModified = True

        UpdateExamples()
    End Sub

    Private Sub cmdNameMask_NameMaskCodes_Click(sender As Object, e As EventArgs) Handles cmdNameMask_NameMaskCodes.Click
        ' Opens the tag menu directly below the button, one pixel in from its left edge.
        ctxTags.Show(cmdNameMask_NameMaskCodes, New Point(1, cmdNameMask_NameMaskCodes.Height))
    End Sub

    Private Sub txtDateTimeFormat_TextChanged(sender As Object, e As EventArgs) Handles txtDateTimeFormat.TextChanged
        If userFired = False Then Exit Sub
        ' Unlike the name mask, a new date format does not call UpdateExamples.
        pluginSettings.DateFormat = txtDateTimeFormat.Text
        IsModified = True
    End Sub

    Private Sub chkLimitToFormats_CheckedChanged(sender As Object, e As EventArgs) Handles chkLimitToFormats.CheckedChanged
        If userFired = False Then Exit Sub
        pluginSettings.LimitExifToFormats = chkLimitToFormats.Checked
        IsModified = True
    End Sub

    Private Sub chkRemoveUnusedTags_CheckedChanged(sender As Object, e As EventArgs) Handles chkRemoveUnusedTags.CheckedChanged
        If userFired = False Then Exit Sub
        pluginSettings.RemoveUnusedTags = chkRemoveUnusedTags.Checked
        ' The new value is stored before UpdateExamples runs.
        UpdateExamples()
        IsModified = True
    End Sub
End Class
End Namespace
