' Lets the user edit the trigger list of one profile. A toolbar drop-down offers every trigger in
' Core.Triggers.List, and picking one adds a new ProfileTriggerData to the profile and the list
' view. Selecting a list item sets SelectedTriggerData, which initializes that trigger and shows
' its settings editor or a placeholder beside the list. The userFired flag is shared by all of
' these: it is cleared while the code itself fills or changes the list, so the list view handlers
' ignore those events. The footer button saves through Core.Profiles and closes with OK.
Imports FS.Plugins
Imports FS.Plugins.Forms.Editors
Imports FW.ExtensionMethods
Imports FW.Forms.Controls
Imports FS.Plugins.Forms
Imports FW.AppFramework.AppForms

Namespace Forms
Friend Class ProfileTriggers

    ''' <summary>
    ''' True only while list view events should be treated as user actions; cleared around
    ''' programmatic list changes so the selection and check handlers neither reload the editor pane
    ''' nor toggle IsEnabled.
    ''' </summary>
    Private userFired As Boolean
    Private _profile As Plugins.Profile
    Private _selectedTriggerData As ProfileTriggerData

    ''' <summary>
    ''' Only stores the profile; the list is filled in Load, when the same profile is assigned again
    ''' through the Profile property.
    ''' </summary>
    Public Sub New(ByVal profile As Plugins.Profile)
        InitializeComponent()

        _profile = profile
    End Sub

    Public Property Profile() As Plugins.Profile
        Get
            Return _profile
        End Get
        Set(ByVal value As Plugins.Profile)
            _profile = value

            Me.Text = String.Format("Triggers: {0}", _profile.Name)

            ' Items.Clear and Add in PopulateTriggers raise selection and check events, which must
            ' not flip IsEnabled or reselect; the flag is left true afterwards whatever it was
            ' before.
            Me.userFired = False
            Me.PopulateTriggers()
            Me.userFired = True
        End Set
    End Property
    ''' <summary>
    ''' Drives the right-hand pane: header text, which panel is in front, and which links are
    ''' visible all follow the value set here.
    ''' </summary>
    Public Property SelectedTriggerData() As ProfileTriggerData
        Get
            Return _selectedTriggerData
        End Get
        Set(ByVal value As ProfileTriggerData)
            _selectedTriggerData = value

            Me.userFired = False
            If _selectedTriggerData IsNot Nothing Then
                Me.graHeader.Title = _selectedTriggerData.Trigger.Information.Name.Replace("&", "&&")
                Me.graHeader.Body = _selectedTriggerData.Trigger.Information.Summary.Replace("&", "&&")

                ' Initialize runs on every selection, including reselecting the same trigger, and
                ' before SettingsEditor is read.
                _selectedTriggerData.Trigger.Initialize(Startup.App, Nothing, _selectedTriggerData, Nothing)

                If _selectedTriggerData.Trigger.SettingsEditor IsNot Nothing Then
                    ' Each editor control is added to panelEditors only once and then kept, so
                    ' editors of earlier selections stay stacked in the panel until FormClosing
                    ' clears it.
                    If Not Me.panelEditors.Controls.Contains(_selectedTriggerData.Trigger.SettingsEditor) Then
                        Me.panelEditors.Controls.Add(_selectedTriggerData.Trigger.SettingsEditor)
                    End If

                    _selectedTriggerData.Trigger.SettingsEditor.SettingsLoaded()

                    ' Raising the editor within the panel and then the panel within the form lets
                    ' it cover graNoSettings and graNoTriggerSelected.
                    _selectedTriggerData.Trigger.SettingsEditor.BringToFront()
                    Me.panelEditors.BringToFront()
                Else
                    Me.graNoSettings.BringToFront()
                End If
            Else
                Me.graHeader.Title = "Select a Trigger"
                Me.graHeader.Body = "Please select a Trigger from the list to set its options."

                Me.graNoTriggerSelected.BringToFront()
            End If

            ' Example: a selected trigger with no SettingsEditor leaves graNoTriggerSelected
            ' visible, but graNoSettings was just brought in front of it.
            Me.graNoTriggerSelected.Visible = (_selectedTriggerData Is Nothing OrElse _selectedTriggerData.Trigger.SettingsEditor Is Nothing)

            Me.picPluginDetails.Visible = _selectedTriggerData IsNot Nothing
            Me.lnkPluginDetails.Visible = Me.picPluginDetails.Visible

            ' The verify link appears only for a selected trigger whose capabilities report
            ' CanValidate.
            Me.lnkVerify.Visible = (_selectedTriggerData IsNot Nothing AndAlso _selectedTriggerData.Trigger.Capabilities.CanValidate)

            Me.userFired = True
        End Set
    End Property

    Private Sub ProfileTriggers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Startup.App.Forms.Register(Me, RegisterFormOptions.Auto)

        Me.tbrTriggers.RenderMode = ToolStripRenderMode.Professional

        Theming.Theme.Apply(Me)
        ' The drop-down and image list are filled first, so list items created by the Profile
        ' setter find their logos under the TriggerGuid image keys.
        Me.PopulateAvailableTriggers()
        Me.Profile = Me._profile
        Me.userFired = True
    End Sub
    Private Sub Modifiers_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        ' Shows the selected trigger's own documentation, and the general triggers page when
        ' nothing is selected.
        Common.Help.Show(If(Me._selectedTriggerData IsNot Nothing, Me._selectedTriggerData.Trigger.Information.Documentation, "https://docs.example/documentation/usage/triggers-window"))
    End Sub
    Private Sub Settings_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyUp
        Select Case e.KeyCode
            ' F1 always opens the general page, unlike the form's help button, which prefers the
            ' selected trigger's documentation.
            Case Keys.Help, Keys.F1
                Common.Help.Show("https://docs.example/documentation/usage/triggers-window")

            Case Keys.F2
                ' Reuses the link handler directly; it ignores its event arguments, so Nothing is
                ' passed.
                Me.lnkPluginDetails_LinkClicked(Me.lnkPluginDetails, Nothing)

            Case Keys.F12
                ' F12 acts like the footer button, saving and closing the form.
                Me.graFooter.Button1.PerformClick()

        End Select
    End Sub
    Private Sub ProfileTriggers_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Every editor still in the panel is told the form is closing, including editors of
        ' triggers that were deselected or removed earlier.
        For Each env As Control In Me.panelEditors.Controls
            If TypeOf env Is TriggerSettingsEditor Then
                CType(env, TriggerSettingsEditor).Closing(Me, New TriggerSettingsEditor.TriggerEditorClosingEventArgs(Me, True))
            End If
        Next

        Me.panelEditors.Controls.Clear()

        ' Detaches the Click handlers attached in PopulateAvailableTriggers.
        Me.RemoveAvailableTriggerHandlers()
    End Sub

    Private Sub lvwTriggers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTriggers.SelectedIndexChanged
        ' The Remove button tracks the selection even during programmatic changes; only the editor
        ' pane waits for userFired.
        Me.tbrTriggers_Remove.Enabled = (Me.lvwTriggers.SelectedItems.Count > 0)

        If Me.userFired Then
            ' Uses the first selected item's Tag; with no selection the pane resets to the "Select
            ' a Trigger" state.
            Me.SelectedTriggerData = If(Me.lvwTriggers.SelectedItems.Count > 0, CType(Me.lvwTriggers.SelectedItems(0).Tag, ProfileTriggerData), Nothing)
        End If
    End Sub
    Private Sub lvwTriggers_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwTriggers.ItemChecked
        If Me.userFired AndAlso e.Item IsNot Nothing Then
            Dim data = CType(e.Item.Tag, ProfileTriggerData)
            If data Is Nothing Then
                Startup.App.Message("The checkmarked item doesn't appear to be a ProfileTriggerData object!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

                Exit Sub
            End If

            ' Each user check change flips the stored flag rather than copying e.Item.Checked.
            data.IsEnabled = Not data.IsEnabled
        End If
    End Sub
    Private Sub lvwTriggers_ItemDragged(ByVal sender As Object, ByVal e As ListView.ListViewItemDraggedEventArgs) Handles lvwTriggers.ItemDragged
        ' Mirrors the drag in Profile.Triggers. Example: triggers A, B, C with A dropped at
        ' NewIndex 2: Remove gives B, C, then Insert at 2 gives B, C, A.
        If e.When = TreeView.ItemMoving.After Then
            Dim data As ProfileTriggerData = CType(e.SourceItem.Tag, ProfileTriggerData)
            If data IsNot Nothing Then
                Me.Profile.Triggers.Remove(data)
                Me.Profile.Triggers.Insert(e.NewIndex, data)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Attached in PopulateAvailableTriggers; each menu item's Tag holds the ProfileTriggerData
    ''' listed in Core.Triggers.List.
    ''' </summary>
    Private Sub tbrTriggers_Trigger_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        If menuItem Is Nothing Then
            Startup.App.Message("The selected menu item appears to be nothing!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

            Exit Sub
        End If

        If Not TypeOf menuItem.Tag Is ProfileTriggerData Then
            Startup.App.Message(String.Format("The selected Trigger does not appear to be an actual Trigger!|  Type: {0}", TypeName(menuItem.Tag)), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

            Exit Sub
        End If
        Dim sourceTriggerData As ProfileTriggerData = CType(menuItem.Tag, ProfileTriggerData)

        If sourceTriggerData Is Nothing Then
            Startup.App.Message("The selected Trigger appears to be nothing!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

            Exit Sub
        End If

        Me.userFired = False

        ' The profile receives a new ProfileTriggerData built from the menu item's template,
        ' linked to this profile.
        Dim triggerData As New ProfileTriggerData(sourceTriggerData) With {._profile = Me.Profile}   '  Copy of trigger
        Me.Profile.Triggers.Add(triggerData)
        ' Initialize and SettingsLoaded run here while userFired is false, before the item reaches
        ' the list.
        triggerData.Trigger.Initialize(Startup.App, Nothing, triggerData, Nothing)
        If triggerData.Trigger.SettingsEditor IsNot Nothing Then
            triggerData.Trigger.SettingsEditor.SettingsLoaded()
        End If

        Dim item As New ListViewItem(triggerData.Trigger.Information.Name) With {
            .Checked = triggerData.IsEnabled,
            .ImageKey = triggerData.TriggerGuid,
            .Tag = triggerData
        }
        Me.lvwTriggers.Items.Add(item)

        ' Re-enabled before selecting, so the resulting SelectedIndexChanged sets
        ' SelectedTriggerData to the new trigger and shows its editor.
        Me.userFired = True

        item.Select(False, True)
    End Sub
    Private Sub tbrTriggers_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrTriggers_Remove.Click
        Me.lvwTriggers.BeginUpdate()
        ' Walking backwards keeps indices of unvisited items stable. Example: with items 0 to 3
        ' and items 1 and 3 selected, item 3 is removed first, then item 1.
        For index As Integer = Me.lvwTriggers.Items.Count - 1 To 0 Step -1
            If Me.lvwTriggers.Items(index).Selected Then
                Dim data As ProfileTriggerData = CType(Me.lvwTriggers.Items(index).Tag, ProfileTriggerData)
                Me.Profile.Triggers.Remove(data)

                Me.lvwTriggers.Items(index).Remove()
            End If
        Next
        Me.lvwTriggers.EndUpdate()
    End Sub

    Private Sub lnkVerify_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkVerify.LinkClicked
        Me.Verify(False)
    End Sub

    Private Sub graFooter_Button1Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles graFooter.Button1Clicked
        Core.Profiles.Save()

        ' Setting DialogResult closes the form when it is shown as a dialog, which then runs
        ' FormClosing.
        Me.DialogResult = DialogResult.OK
    End Sub
    Private Sub lnkPluginDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPluginDetails.LinkClicked
        If Me._selectedTriggerData IsNot Nothing Then Common.Forms.ShowPluginDetails(Me._selectedTriggerData, Me)
    End Sub

    ''' <summary>
    ''' Adds one menu item per available trigger; only triggers with a Logo16 get an image under
    ''' their TriggerGuid key.
    ''' </summary>
    Private Sub PopulateAvailableTriggers()
        With Me.lvwTriggers
            .BeginUpdate()
            For Each trigger As ProfileTriggerData In Core.Triggers.List
                Me.tbrTriggers_List.DropDownItems.Add(New ToolStripMenuItem(trigger.Trigger.Information.Name, trigger.Trigger.Information.Logo16, AddressOf tbrTriggers_Trigger_Click) With {
                    .ToolTipText = trigger.Trigger.Information.Summary,
                    .Tag = trigger
                })

                If trigger.Trigger.Information.Logo16 IsNot Nothing Then
                    Me.imlImages.Images.Add(trigger.TriggerGuid, trigger.Trigger.Information.Logo16)
                End If
            Next
            .EndUpdate()
        End With
    End Sub
    Private Sub RemoveAvailableTriggerHandlers()
        Dim item As Object
        For Each item In Me.tbrTriggers_List.DropDownItems
            If TypeOf item Is ToolStripMenuItem Then
                RemoveHandler CType(item, ToolStripMenuItem).Click, AddressOf tbrTriggers_Trigger_Click
            End If
        Next
    End Sub

    ''' <summary>
    ''' Each list item's Tag is the profile's own ProfileTriggerData, so checks, drags and removals
    ''' act on the profile directly.
    ''' </summary>
    Private Sub PopulateTriggers()
        With Me.lvwTriggers
            .BeginUpdate()
            .Items.Clear()
            For Each trigger As ProfileTriggerData In Me.Profile.Triggers
                .Items.Add(New ListViewItem(trigger.Trigger.Information.Name) With {
                                         .ImageKey = trigger.TriggerGuid,
                                         .Checked = trigger.IsEnabled,
                                         .ToolTipText = trigger.Trigger.Information.Summary,
                                         .Tag = trigger
                                     })
            Next
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' With nothing selected, returns OK and shows no message. onlyShowErrors suppresses only the
    ''' success message; Failed, Unsupported and unknown statuses are always reported.
    ''' </summary>
    Private Function Verify(ByVal Optional onlyShowErrors As Boolean = False) As ValidateResult
        If Me._selectedTriggerData Is Nothing Then Return New ValidateResult(ValidateResult.ValidateStatuses.OK)

        ' Editor contents are saved into the trigger first, so validation checks what is currently
        ' shown on screen.
        If Me._selectedTriggerData.Trigger.SettingsEditor IsNot Nothing Then
            Me._selectedTriggerData.Trigger.SettingsEditor.SaveSettings()
        End If
        Dim result As ValidateResult = Me._selectedTriggerData.Trigger.Validate(Me.Profile)
        Select Case result.Status
            Case ValidateResult.ValidateStatuses.OK
                If Not onlyShowErrors Then
                    Common.Messages.Msg("All settings appear to be valid.", Me._selectedTriggerData.Trigger.Information.Name, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
                End If

            Case ValidateResult.ValidateStatuses.Failed
                Common.Messages.Msg(result.Message, Me._selectedTriggerData.Trigger.Information.Name, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")

            Case ValidateResult.ValidateStatuses.Unsupported
                Startup.App.Message(String.Format("The {0} Trigger has indicated that it doesn't support settings verification.", Me._selectedTriggerData.Trigger.Information.Name), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")

            Case Else
                Common.Messages.Msg(String.Format("An unknown status was returned by {0}. This is likely to be an error.||    {1}: {2}", Me._selectedTriggerData.Trigger.Information.Name, result.Status.ToString(), result.Message), "Verify", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
        End Select

        Return result
    End Function
End Class
End Namespace
