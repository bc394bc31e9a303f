Imports FS.Plugins.Forms.Editors
Imports System.IO.Path
Imports System.Windows.Forms.VisualStyles
Imports FS.Plugins
Imports FW.AppFramework.AppForms
Imports FW.AppFramework.Plugins
Imports FW.Forms.Controls.TextEdit
Imports FW
Imports FW.Forms.Common.Structures

Namespace Forms
<System.Xml.Serialization.XmlTypeAttribute("FS.Main.Forms.Modifiers")>
Friend Class Modifiers
    Inherits System.Windows.Forms.Form

    Friend Property Profile As Plugins.Profile
    ''' <summary>
    ''' This stays False until the list has been filled from the profile, so ItemChecked leaves the
    ''' profile alone for checks set while loading.
    ''' </summary>
    Private userFired As Boolean
    Public Sub New(ByVal profile As Plugins.Profile)
        InitializeComponent()
        Me.Profile = profile
    End Sub

    Private _selectedModifier As Plugin
    Friend Property SelectedModifier As Plugin
        Set(ByVal value As Plugin)
            _selectedModifier = value
            'If a modifier is selected, update the dialog controls with the information from that method.
            If Not _selectedModifier Is Nothing Then
                ' Ampersands are doubled so they display literally rather than marking an access
                ' key.
                graHeader.Title = _selectedModifier.Name.Replace("&", "&&")
                graHeader.Body = _selectedModifier.Information.Description.Replace("&", "&&")
                If Not (_selectedModifier.IPluginFS.SettingsEditor Is Nothing) Then
                    ' Editors are reused across selections, so each is added once and stays in the
                    ' panel until the form closes.
                    If Not panelEditors.Controls.Contains(_selectedModifier.IPluginFS.SettingsEditor) Then
                        panelEditors.Controls.Add(_selectedModifier.IPluginFS.SettingsEditor)
                    End If
                    _selectedModifier.IPluginFS.SettingsEditor.SettingsLoaded()
                    _selectedModifier.IPluginFS.SettingsEditor.BringToFront()
                    ' The editor panel, the no-settings panel and the no-selection panel share one
                    ' location, so z-order decides which one shows.
                    panelEditors.BringToFront()
                Else
                    graNoSettings.BringToFront()
                End If
            Else
                graHeader.Title = "Select a Modifier"
                graHeader.Body = "Please select a Modifier from the list to set its options, if available."
                graNoMethodSelected.BringToFront()
            End If

            ' With a selection but no editor, the no-selection panel stays visible behind the
            ' no-settings panel.
            graNoMethodSelected.Visible = (_selectedModifier Is Nothing OrElse _selectedModifier.IPluginFS.SettingsEditor Is Nothing)
            picPluginDetails.Visible = (Not _selectedModifier Is Nothing)
            lnkPluginDetails.Visible = picPluginDetails.Visible
            ' Verify is offered only for plugins that report they can validate.
            lnkVerify.Visible = (Not _selectedModifier Is Nothing) AndAlso _selectedModifier.IPluginFS.Capabilities.CanValidate
        End Set
        Get
            Return _selectedModifier
        End Get
    End Property

    Private Sub Modifiers_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        App.Forms.Register(Me, RegisterFormOptions.Auto)
        FS.Main.Theming.Theme.Apply(Me)
        PopulateModifierPlugins()
        userFired = True
    End Sub
    Private Sub Modifiers_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        Dim selectedPlugin As Plugin = If(lvwModifiers.SelectedItems.Count > 0, lvwModifiers.SelectedItems(0).Tag, Nothing)
        ' With nothing selected, help falls back to the general modifiers page.
        Common.Help.Show(If(selectedPlugin IsNot Nothing, selectedPlugin.IPluginFS.Information.Documentation, "https://help.example/documentation/usage/modifiers-window"))
    End Sub
    Private Sub Modifiers_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyUp
        ' KeyPreview is on, so these keys work whatever control has focus. F2 passes no event
        ' args, and the handler does not read them.
        Select Case e.KeyCode
            Case Keys.Help, Keys.F1
                Common.Help.Show("https://help.example/documentation/usage/modifiers-window")
            Case Keys.F2
                Call lnkPluginDetails_LinkClicked(lnkPluginDetails, Nothing)
            Case Keys.F12
                ' F12 goes through the OK button, so it verifies before closing.
                graFooter.Button1.PerformClick()
        End Select
    End Sub
    ''' <summary>
    ''' This runs on every close, not only after OK, so the modifier list and editor settings are
    ''' saved either way. The editors are held by the plugins, so the panel is cleared afterwards to
    ''' detach them before this form disposes its child controls. Controls.Clear does not dispose
    ''' them.
    ''' </summary>
    Private Sub Modifiers_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        'Ensure the modifiers list is saved to the current profile.
        Core.Profiles.Active.UpdateModifierMetadata()

        'Close each editor, so the settings are saved prior to deselection (this could be changed to provide a parameter that allows for discarding
        'of changes.
        For Each editor As Control In panelEditors.Controls
            If TypeOf editor Is SettingsEditor Then
                CType(editor, SettingsEditor).Closing(Me, New SettingsEditor.EditorClosingEventArgs(Me, True))
            End If
        Next
        'Remove all the editor controls.
        panelEditors.Controls.Clear()
    End Sub
    Private Sub lvwModifiers_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwModifiers.SelectedIndexChanged
        'Update the information pane to show the description of the currently selected modifier and the settings pane.
        SelectedModifier = If(lvwModifiers.SelectedItems.Count > 0, lvwModifiers.SelectedItems(0).Tag, Nothing)
    End Sub
    Private Sub lvwModifiers_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwModifiers.ItemChecked
        If userFired Then
            Dim modifier As Plugin = e.Item.Tag
            Dim modifierData = Core.Profiles.Active.GetModifierData(modifier.Guid)
            If e.Item.Checked Then
                If modifierData Is Nothing Then
                    ' Activator.CreateInstance needs a public parameterless constructor on the
                    ' plugin's settings type, otherwise it throws. The new instance is also
                    ' assigned to the plugin's Settings.
                    modifier.Settings = Activator.CreateInstance(modifier.IPluginFS.Settings.GetType)
                    modifierData = New ProfileModifierData With {.Modifier = modifier, .ModifierSettings = modifier.Settings}
                    Core.Profiles.Active.Modifiers.Add(modifierData)
                End If
                ' Rechecking a modifier that is already active must not add it twice.
                If Not Core.Profiles.Active.ActiveModifiers.Contains(modifierData) Then
                    Core.Profiles.Active.ActiveModifiers.Add(modifierData)
                End If
                If Not modifierData.Modifier.IPluginFS.SettingsEditor Is Nothing Then
                    ' The plugin is reinitialized with this profile's settings before
                    ' SettingsLoaded, so the editor shows those values.
                    modifierData.Modifier.IPluginFS.Initialize(App, Common.Plugins.Host, modifierData.Modifier, modifierData.ModifierSettings, Nothing)
                    modifierData.Modifier.IPluginFS.SettingsEditor.SettingsLoaded()
                End If
            ElseIf userFired Then
                ' Unchecking only removes a modifier that is active. A plugin the profile never
                ' had is ignored.
                If Not modifierData Is Nothing AndAlso Core.Profiles.Active.ActiveModifiers.Contains(modifierData) Then
                    Core.Profiles.Active.RemoveModifier(modifierData.ModifierGuid)
                End If
            End If
        End If
    End Sub

    Private Sub lnkPluginDetails_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPluginDetails.LinkClicked
        If _selectedModifier IsNot Nothing Then
            Common.Forms.ShowPluginDetails(_selectedModifier, Me)
        End If
    End Sub
    Private Sub lnkVerify_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkVerify.LinkClicked
        Call Verify()
    End Sub
    Private Sub graFooter_Button1Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button1Clicked
        'No modifiers are now checked, clear the active modifiers collection.
        If lvwModifiers.CheckedItems.Count = 0 Then
            ' With nothing checked, the active list is emptied before verification.
            Core.Profiles.Active.ActiveModifiers.Clear()
        End If

        ' Only the selected modifier is verified, and only Success closes the dialog. Warning,
        ' NotSupported and Failure keep it open after their message. Passing True suppresses the
        ' OK label.
        If Verify(True).Status = ValidateResult.ValidateStatuses.OK Then
            'Raise the deselected event for the modifier editor to ensure itself is updated to match controls (in case it hasn't been already updated.
            If Not _selectedModifier Is Nothing AndAlso Not _selectedModifier.IPluginFS.SettingsEditor Is Nothing Then
                ' This pushes the editor's control values into the settings before the form
                ' closes.
                _selectedModifier.IPluginFS.SettingsEditor.PluginDeselected(Nothing, New SettingsEditor.PluginDeselectedEventArgs)
            End If
            ' DialogResult is set before Close so the caller can tell an OK close from other
            ' closes.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Call Me.Close()
        End If
    End Sub
    Private Sub cmdNoMethodsInstalled_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNoModifiersInstalled.Click
        Common.Forms.ShowMissingPluginsWindow()
    End Sub
    Private Sub labVerificationIsOk_Click(sender As Object, e As EventArgs) Handles labVerificationIsOk.Click
        labVerificationIsOk.Visible = False
    End Sub
    Private Sub PopulateModifierPlugins()
        'Update the lvwmethods listview to have an item per plugin and to be grouped.
        lvwModifiers.BeginUpdate()
        lvwModifiers.Items.Clear()
        'Set the selectitem as empty, so as to retain the current listviewitem.
        Dim selectItem As ListViewItem = Nothing
        For Each plugin As Plugin In App.Plugins.List
            'Only show add modifiers if converted to user defined or modifier.
            If plugin.IPluginFS.Information.Type = FS.Plugins.PluginType.Modifier Then
                'Add a 16x16 image to the image list for the method.
                If Not imlImages.Images.ContainsKey(plugin.IPluginFS.Information.Name) AndAlso plugin.IPluginFS.Information.Logo16 IsNot Nothing Then
                    imlImages.Images.Add(plugin.IPluginFS.Information.Name, plugin.IPluginFS.Information.Logo16)
                End If
                'Add a listviewitem for the method and the tooltip (with modified description text).
                'Use LoadByRef to match regardless of whether is of type then the underlying Method, if the modifier is already added, cast it to the ProfileModifier.
                Dim lvwModifier As New ListViewItem(plugin.IPluginFS.Information.Name) With
                {
                    .Group = lvwModifiers.GetOrCreateGroup(plugin.IPluginFS.Information.Category),
                    .ImageKey = plugin.IPluginFS.Information.Name,
                    .ToolTipText = plugin.Information.Description.Replace("|", vbCrLf),
                    .Tag = plugin
                }

                'Check to see if the modifier has already been added, if so, mark it for selection.
                For Each modifierData In Core.Profiles.Active.ActiveModifiers
                    If modifierData.Modifier.Guid = plugin.IPluginFS.Information.Guid Then
                        lvwModifier.Checked = True
                        'Only change the selectItem if not already set to the first occurrence.
                        If selectItem Is Nothing Then
                            selectItem = lvwModifier
                            Exit For
                        End If
                        Exit For
                    End If
                Next
                'Add the modifier to the listview.
                lvwModifiers.Items.Add(lvwModifier)
            End If
        Next
        'Set the item with the method that is to be selected is not already selected and make selected.
        If selectItem IsNot Nothing Then
            selectItem.Select(False, True)
        Else
            ' Without a checked modifier, the dialog opens showing the selection prompt.
            SelectedModifier = Nothing
        End If
        'End the list update.
        lvwModifiers.EndUpdate()

        'Update the group counts.
        For i = 0 To lvwModifiers.Groups.Count - 1
            With lvwModifiers.Groups(i)
                ' This appends the item count, so a group with 3 items becomes "Header (3)".
                ' Headers are appended to, so this must run once per dialog. Load is the only
                ' caller.
                .Header &= String.Format(" ({0})", .Items.Count.ToString("N0", System.Globalization.CultureInfo.CurrentCulture))
            End With
        Next

        lvwModifiers.SetGroupState(Win32.Constants.ListViewGroupState.Collapsible)
        'Set the visible state of the no methods installed label if the listview has no items.
        labNoModifiersInstalled.Visible = (lvwModifiers.Items.Count = 0)
        cmdNoModifiersInstalled.Visible = labNoModifiersInstalled.Visible
    End Sub
    Private Function Verify(Optional onlyShowErrors As Boolean = False) As ValidateResult
        ' With nothing selected there is nothing to check, so OK can still close.
        If _selectedModifier Is Nothing Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.OK)
        End If

        Dim result = _selectedModifier.IPluginFS.Validate(Core.Profiles.Active)
        Select Case result.Status
            Case ValidateResult.ValidateStatuses.OK
                ' Only an explicit verify shows the OK label.
                If onlyShowErrors = False Then
                    labVerificationIsOk.VisibleForDuration(2000)
                End If
            Case ValidateResult.ValidateStatuses.Failed, ValidateResult.ValidateStatuses.Error
                Common.Messages.Msg(result.Message, _selectedModifier.Name, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
            Case ValidateResult.ValidateStatuses.Unsupported
                App.Message(String.Format("The {0} modifier has indicated that it doesn't support settings verification.", _selectedModifier.Name), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
            Case ValidateResult.ValidateStatuses.Warning
                App.Message(result.Message, String.Format("{0} Warning", _selectedModifier.Name), MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\", "|")
            Case Else
                Common.Messages.Msg(String.Format("An unknown status was returned by {0}. This is likely to be an error.||    {1}: {2}", _selectedModifier.Name, result.Status, result.Message),
                                    "Verify", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
        End Select
        Return result
    End Function
End Class
End Namespace
