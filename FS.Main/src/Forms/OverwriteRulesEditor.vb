' Lets the user view and edit the active profile's overwrite rules in a list, with a property
' panel bound to the selected rule. On load it fills the field and action combo boxes from their
' enums, builds a regex context menu from the profile's source items, and lists each profile rule
' while recording a copy of its values in originalRules. Edits in the property panel write
' straight into the Rule objects held in the list items' Tag. The userFired flag keeps values that
' the code itself puts into the controls from being written back. OK validates the enabled rules
' and replaces the profile's rule list with the list's rules; any other close puts the recorded
' values back.
Imports FS
Imports FS.Plugins
Imports FS.Plugins.Utility
Imports FW.ExtensionMethods

Namespace Forms
''' <summary>
''' Gives the form a fixed XML type name for XML serialization.
''' </summary>
<Xml.Serialization.XmlType("FS.Main.Forms.OverwriteRulesEditor")>
Friend Class OverwriteRulesEditor

    ''' <summary>
    ''' Created on Load once the saved column settings have been applied to lvwRules.
    ''' </summary>
    Private rulesColumnSorter As FW.Forms.Controls.ListView.ListViewItemComparer
    Private userFired As Boolean                'Whether or not there was a user-caused event (ie: not the program coded values listed in the fields)
    ''' <summary>
    ''' Backing field of SelectedRule; UpdateControlStates reads it, and
    ''' cboAction_SelectedItemChanged writes the chosen action straight into it.
    ''' </summary>
    Private _selectedRule As Rule
    ''' <summary>
    ''' Each profile rule paired with a copy of its editable values as they were when the list was
    ''' filled, so those values can be put back when the editor closes without saving.
    ''' </summary>
    Private originalRules As New List(Of KeyValuePair(Of Rule, Rule))

    ''' <summary>
    ''' Setting this refreshes the toolbar and property group states and loads the rule's field,
    ''' action, regex and mask into the controls; Nothing empties them instead.
    ''' </summary>
    Public Property SelectedRule() As Rule
        Get
            Return _selectedRule
        End Get
        Set(ByVal value As Rule)
            _selectedRule = value
            ' Cleared while the controls are filled, so their change handlers do not copy the
            ' values back into the rules of the selected items.
            userFired = False
            ' Runs before the controls are filled, so the Remove button and the property group are
            ' enabled or disabled for the new selection.
            UpdateControlStates()

            If _selectedRule IsNot Nothing Then
                ' Chooses the combo item whose Data equals the rule's enum value, which is why
                ' PopulateFields and PopulateActions store the enum in Data.
                cboField.SelectItemByData(_selectedRule.Field, -1)
                cboAction.SelectItemByData(_selectedRule.Action, -1)
                txtRegEx.Text = _selectedRule.RegEx
                txtRenameMask.Text = _selectedRule.RenameMask
            Else
                cboField.SelectedIndex = -1
                cboAction.SelectedIndex = -1
                txtRegEx.Clear()
                txtRenameMask.Clear()
            End If

            ' Always set back to True at the end, so callers that cleared userFired before
            ' assigning the property find it True again afterwards.
            userFired = True
        End Set
    End Property

#Region "Form stuff (listview sorting, form (un)loading)"
    ''' <summary>
    ''' Registers the form, applies column settings and theming, then fills the lists; userFired is
    ''' set only at the end.
    ''' </summary>
    Private Sub OverwriteRules_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        graFooter.SetupDefaultButtons()

        'App Framework
        Startup.App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.Auto)

        'Column settings
        Startup.App.Settings.System.Columns.Apply(lvwRules)
        rulesColumnSorter = New FW.Forms.Controls.ListView.ListViewItemComparer(lvwRules, True)

        tbrRules.RenderMode = ToolStripRenderMode.Professional
        ctxRegEx.RenderMode = ToolStripRenderMode.Professional
        ctxRenameMask.RenderMode = ToolStripRenderMode.Professional
        ' Gives the first two column headers images 0 and 1 from the list view's image list.
        lvwRules.Columns(0).ImageIndex = 0
        lvwRules.Columns(1).ImageIndex = 1

        ' The button added here raises txtRegEx.ButtonClicked, which opens the regex editor on
        ' this text box.
        txtRegEx.AddButton("_regextester", My.Resources.Resources._16_RegularExpression, "Display the Regex Tester...", -1, 1)

        Theming.Theme.Apply(Me)

        ' Fields and actions are filled before PopulateRules, because selecting the first rule
        ' there looks up its values in these combo boxes by Data.
        PopulateFields()
        PopulateActions()
        PopulateRegExMenu()
        PopulateRules()

        ' Set explicitly so that every later edit by the user is written into the rules, whatever
        ' state the population steps left the flag in.
        userFired = True
    End Sub

    ''' <summary>
    ''' Opens the same help page as F1 in the KeyUp handler.
    ''' </summary>
    Private Sub OverwriteRulesEditor_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Common.Help.Show("https://www.product.example/documentation/usage/overwrite-rules-editor")
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for this form: Ctrl with N, E, C, S, L or P presses the matching toolbar
    ''' button, and F11 or F12 presses a footer button.
    ''' </summary>
    Private Sub ProfileManager_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.F1
                Common.Help.Show("https://www.product.example/documentation/usage/overwrite-rules-editor")
            Case Keys.N
                If e.Control = False Then Exit Select
                tbrRules_New.PerformClick()
            Case Keys.E
                If e.Control = False Then Exit Select
                tbrRules_Remove.PerformClick()
            Case Keys.C
                ' Ctrl+C is ignored while either text box has focus, so there it keeps its copy
                ' meaning instead of emptying the whole list.
                If e.Control = False OrElse txtRegEx.ContainsFocus OrElse txtRenameMask.ContainsFocus Then Exit Select
                tbrRules_Clear.PerformClick()
            Case Keys.S
                If e.Control = False Then Exit Select
                tbrRules_Save.PerformClick()
            Case Keys.L
                If e.Control = False Then Exit Select
                tbrRules_Load.PerformClick()
            Case Keys.P
                If e.Control = False Then Exit Select
                tbrRules_Presets.PerformClick()
            Case Keys.F11
                ' Button2 is the OK path, which validates and saves; Button1 below is Cancel.
                graFooter.Button2.PerformClick()
            Case Keys.F12
                graFooter.Button1.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Column layout is stored on every close; rule values are then restored unless the dialog was
    ''' accepted.
    ''' </summary>
    Private Sub OverwriteRulesEditor_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Startup.App.Settings.System.Columns.Update(lvwRules)

        ' Anything other than OK, such as Cancel or closing from the title bar, counts as
        ' discarding.
        If DialogResult <> DialogResult.OK Then
            ' Edits were written directly into the profile's Rule objects, so without this loop a
            ' cancelled session would keep them. Only values are restored: the profile's list
            ' itself is replaced only by SaveFields on OK, so on cancel it keeps its original
            ' members.
            For Each pair In originalRules
                pair.Key.Field = pair.Value.Field
                pair.Key.Action = pair.Value.Action
                pair.Key.RegEx = pair.Value.RegEx
                pair.Key.RenameMask = pair.Value.RenameMask
                pair.Key.IsEnabled = pair.Value.IsEnabled
            Next
        End If
    End Sub

#End Region

#Region "Toolbar + properties stuff"
    ''' <summary>
    ''' Adds a rule for the NewPathFilenameExtension field as a checked item and makes it the only
    ''' selected item, so the property panel shows it.
    ''' </summary>
    Private Sub tbrRules_New_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrRules_New.Click
        Dim overwriteRule As New Rule(Fields.NewPathFilenameExtension)
        Dim li As New ListViewItem(overwriteRule.Field.ToString) With {.Checked = True, .Tag = overwriteRule}
        li.SubItems.Add(overwriteRule.Action.ToString)
        li.SubItems.Add(overwriteRule.RegEx)

        ' Suppresses write-back while the item is added and selected; selecting it runs the
        ' SelectedRule setter through SelectedIndexChanged.
        userFired = False
        lvwRules.BeginUpdate()
        lvwRules.SelectedItems.Clear()
        lvwRules.Items.Add(li)
        ' Selection is cleared first, so later property edits, which loop over SelectedItems,
        ' apply to the new rule alone.
        li.Select(False, True)
        lvwRules.EndUpdate()
        userFired = True
    End Sub

    Private Sub tbrRules_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrRules_Remove.Click
        ' Only the list changes here; the profile's rule list changes only when SaveFields runs on
        ' OK.
        lvwRules.RemoveSelected(FW.Forms.Controls.ListView.ItemDirection.Back)
    End Sub

    ''' <summary>
    ''' Setting SelectedRule to Nothing empties the property controls and, through
    ''' UpdateControlStates, disables Remove, Clear, Save and the property group.
    ''' </summary>
    Private Sub tbrRules_Clear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrRules_Clear.Click
        lvwRules.Items.Clear()
        SelectedRule = Nothing
    End Sub

    ''' <summary>
    ''' Replaces every listed rule with the rules read from a JSON file. These are new objects, so
    ''' they have no entries in originalRules.
    ''' </summary>
    Private Sub tbrRules_Load_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrRules_Load.Click
        If dlgLoadList.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' The empty list made here is replaced at once by the result of LoadJson; a Nothing result
        ' means the file could not be read as a rule list.
        Dim rules As New List(Of Rule)
        rules = FW.IO.File.Serializer.LoadJson(Of List(Of Rule))(dlgLoadList.FileName, FW.IO.File.Serializer.SerializerOptions.None)

        If rules Is Nothing Then
            Common.Messages.Msg("There was a problem loading the selected list.|Please ensure that it is a valid overwrite rules list.",
                                "Load List", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
            Exit Sub
        End If

        lvwRules.BeginUpdate()
        lvwRules.Items.Clear()

        For Each overwriteRule As Rule In rules
            ' Each item's check box follows the loaded rule's IsEnabled value.
            Dim li As New ListViewItem(overwriteRule.Field.ToString) With {.Checked = overwriteRule.IsEnabled, .Tag = overwriteRule}
            li.SubItems.Add(overwriteRule.Action.ToString)
            li.SubItems.Add(overwriteRule.RegEx)
            lvwRules.Items.Add(li)
        Next

        lvwRules.EndUpdate()

        ' Clear and Save are enabled again when the refilled list has items.
        UpdateControlStates()

        ' Selects the first loaded rule so that its values appear in the property panel.
        If lvwRules.Items.Count > 0 Then
            userFired = False
            lvwRules.Items(0).Selected = True
            lvwRules.Items(0).Focused = True
            lvwRules.Items(0).EnsureVisible()
            userFired = True
        End If
    End Sub

    ''' <summary>
    ''' Collects the rules from the items' Tag in their displayed order and writes them to JSON. The
    ''' result tuple holds a success flag in Item1 and error text in Item2, which is shown on
    ''' failure.
    ''' </summary>
    Private Sub tbrRules_Save_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrRules_Save.Click
        If dlgSaveList.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim rules As New List(Of Rule)

        For Each li As ListViewItem In lvwRules.Items
            rules.Add(li.Tag)
        Next

        Dim result = FW.IO.File.Serializer.SaveJson(rules, dlgSaveList.FileName, FW.IO.File.Serializer.SerializerOptions.None)
        If result.Item1 = False Then
            Common.Messages.Msg("There was a problem saving the overwrite rules list.||    Error: " & result.Item2,
                                "Save List", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
        Else
            Common.Messages.Msg("The overwrite rules list has been successfully saved.",
                                "Save List", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        End If
    End Sub

    Private Sub tbrRules_Presets_Rename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrRules_Presets_Rename.Click
        lvwRules.BeginUpdate()
        ' Preset rule: field NewFilenameExtension with regex ".*", which matches any name, set to
        ' rename using a mask built from the %file_name%, %file_number% and %file_ext% tokens.
        Dim overwriteRule As New Rule(Fields.NewFilenameExtension, ".*") With {.Action = Rule.Actions.RenameUsingMask,
                                                                    .RenameMask = "%file_name% (%file_number%).%file_ext%"}
        Dim li As New ListViewItem(overwriteRule.Field.ToString) With {.Checked = overwriteRule.IsEnabled, .Tag = overwriteRule}
        li.SubItems.Add(overwriteRule.Action.ToString)
        li.SubItems.Add(overwriteRule.RegEx)
        lvwRules.Items.Add(li)
        li.Select(False, True)
        lvwRules.EndUpdate()
    End Sub

    ''' <summary>
    ''' With nothing selected the panel is cleared. Otherwise the first selected item's rule is
    ''' shown, although the edit handlers apply each change to every selected item.
    ''' </summary>
    Private Sub lvwRules_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwRules.SelectedIndexChanged
        If lvwRules.SelectedItems.Count = 0 Then
            SelectedRule = Nothing
            Exit Sub
        End If

        userFired = False
        SelectedRule = lvwRules.SelectedItems(0).Tag
        userFired = True
    End Sub

    ''' <summary>
    ''' Copies the check box into the rule's IsEnabled only when the change came from the user.
    ''' </summary>
    Private Sub lvwRules_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lvwRules.ItemChecked
        If userFired = True Then
            CType(e.Item.Tag, Plugins.Rule).IsEnabled = e.Item.Checked
        End If
    End Sub

    ''' <summary>
    ''' Sets the chosen field on every selected rule and shows its name in the first column.
    ''' </summary>
    Private Sub cboField_SelectedItemChanged(ByVal sender As Object, ByVal e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboField.SelectedItemChanged
        If userFired = True Then
            For Each li As ListViewItem In lvwRules.SelectedItems
                CType(li.Tag, Rule).Field = e.NewItem.Data
                li.Text = CType(e.NewItem.Data, Fields).ToString
            Next
        End If
    End Sub

    Private Sub cboAction_SelectedItemChanged(ByVal sender As Object, ByVal e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboAction.SelectedItemChanged
        ' Not Nothing; the Else branch handles an empty selection, for example when SelectedRule
        ' is set to Nothing.
        If cboAction.SelectedItem Is Nothing = False Then
            If userFired = True Then
                ' Writes to the rule shown in the panel; the loop below also sets it on every
                ' selected item and refreshes the Action column.
                _selectedRule.Action = CType(CType(cboAction.SelectedItem, FW.Forms.Controls.ComboBoxEx.ComboBoxExItem).Data, Rule.Actions)
            End If

            ' The rename mask controls are enabled only for RenameUsingMask. This part runs even
            ' when userFired is False, so loading a rule also sets their state.
            labRenameMask.Enabled = (CType(cboAction.SelectedItem, FW.Forms.Controls.ComboBoxEx.ComboBoxExItem).Data = Rule.Actions.RenameUsingMask)
            txtRenameMask.Enabled = labRenameMask.Enabled
            cmdRenameMask.Enabled = labRenameMask.Enabled

            If userFired = True Then
                For Each li As ListViewItem In lvwRules.SelectedItems
                    CType(li.Tag, Rule).Action = e.NewItem.Data
                    li.SubItems(1).Text = CType(e.NewItem.Data, Rule.Actions).ToString
                Next
            End If
        Else
            ' With no action chosen, the mask controls are disabled.
            labRenameMask.Enabled = False
            txtRenameMask.Enabled = False
            cmdRenameMask.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Copies the regex into every selected rule and into the third column as it is typed.
    ''' </summary>
    Private Sub txtRegEx_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRegEx.TextChanged
        If userFired = True Then
            For Each li As ListViewItem In lvwRules.SelectedItems
                CType(li.Tag, Rule).RegEx = txtRegEx.Text
                li.SubItems(2).Text = txtRegEx.Text
            Next
        End If
    End Sub

    Private Sub txtRegEx_ButtonClicked(sender As Object, e As FW.Forms.Controls.TextBoxEx.ButtonClickedEventArgs) Handles txtRegEx.ButtonClicked
        Dialogs.ShowRegexEditor(txtRegEx)
    End Sub

    Private Sub cmdRegEx_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRegEx.Click
        ' Opens the menu just below the button's left edge.
        ctxRegEx.Show(cmdRegEx, 1, cmdRegEx.Height)
    End Sub

    ''' <summary>
    ''' The mask has no column in the list, so only the rules are updated.
    ''' </summary>
    Private Sub txtRenameMask_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtRenameMask.TextChanged
        If userFired = True Then
            For Each li As ListViewItem In lvwRules.SelectedItems
                CType(li.Tag, Rule).RenameMask = txtRenameMask.Text
            Next
        End If
    End Sub

    Private Sub cmdRenameMask_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRenameMask.Click
        ctxRenameMask.Show(cmdRenameMask, 1, cmdRenameMask.Height)
    End Sub
#End Region

#Region "Context menus"
    ''' <summary>
    ''' Puts the source item's path in place of the selected text with each backslash doubled, so
    ''' that backslashes in the pattern match literal backslashes in the path.
    ''' </summary>
    Private Sub ctxRegEx_SourceItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim si As SourceItem = CType(CType(sender, ToolStripItem).Tag, SourceItem)
        txtRegEx.SelectedText = si.Path.Replace("\", "\\")
    End Sub

    Private Sub ctxRenameMask_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxRenameMask_FileName.Click,
                                                                                     ctxRenameMask_FileNameAlternate.Click,
                                                                                     ctxRenameMask_FileExtension.Click,
                                                                                     ctxRenameMask_FileMetadata_FileSize_Terabytes.Click,
                                                                                     ctxRenameMask_FileMetadata_FileSize_Gigabytes.Click,
                                                                                     ctxRenameMask_FileMetadata_FileSize_Megabytes.Click,
                                                                                     ctxRenameMask_FileMetadata_FileSize_Kilobytes.Click,
                                                                                     ctxRenameMask_FileMetadata_FileSize_Bytes.Click,
                                                                                     ctxRenameMask_FileMetadata_Attributes_OnlyApplicable.Click,
                                                                                     ctxRenameMask_FileMetadata_Attributes_All.Click,
                                                                                     ctxRenameMask_FileMetadata_Number.Click,
                                                                                     ctxRenameMask_FileMetadata_Drive.Click,
                                                                                     ctxRenameMask_FileMetadata_Attributes.Click,
                                                                                     ctxRenameMask_FileMetadata_DateCreated_Year.Click,
                                                                                     ctxRenameMask_FileMetadata_DateCreated_Month.Click,
                                                                                     ctxRenameMask_FileMetadata_DateCreated_Day.Click,
                                                                                     ctxRenameMask_FileMetadata_DateCreated_Hour.Click,
                                                                                     ctxRenameMask_FileMetadata_DateCreated_Minute.Click,
                                                                                     ctxRenameMask_FileMetadata_DateCreated_Second.Click,
                                                                                     ctxRenameMask_FileMetadata_DateAccessed_Year.Click,
                                                                                     ctxRenameMask_FileMetadata_DateAccessed_Month.Click,
                                                                                     ctxRenameMask_FileMetadata_DateAccessed_Day.Click,
                                                                                     ctxRenameMask_FileMetadata_DateAccessed_Hour.Click,
                                                                                     ctxRenameMask_FileMetadata_DateAccessed_Minute.Click,
                                                                                     ctxRenameMask_FileMetadata_DateAccessed_Second.Click,
                                                                                     ctxRenameMask_FileMetadata_DateWritten_Year.Click,
                                                                                     ctxRenameMask_FileMetadata_DateWritten_Month.Click,
                                                                                     ctxRenameMask_FileMetadata_DateWritten_Day.Click,
                                                                                     ctxRenameMask_FileMetadata_DateWritten_Hour.Click,
                                                                                     ctxRenameMask_FileMetadata_DateWritten_Minute.Click,
                                                                                     ctxRenameMask_FileMetadata_DateWritten_Second.Click,
                                                                                     ctxRenameMask_Misc_System_Clock_Hour.Click,
                                                                                     ctxRenameMask_Misc_System_Clock_Minute.Click,
                                                                                     ctxRenameMask_Misc_System_Clock_Second.Click,
                                                                                     ctxRenameMask_Misc_System_Clock_Ticks.Click,
                                                                                     ctxRenameMask_Misc_System_Clock_DayOfWeek.Click,
                                                                                     ctxRenameMask_Misc_System_Clock_DayOfYear.Click,
                                                                                     ctxRenameMask_Misc_System_Clock_NamedMonth.Click,
                                                                                     ctxRenameMask_Misc_System_Information_Name.Click,
                                                                                     ctxRenameMask_Misc_Guid.Click
        ' Each menu item's ShortcutKeyDisplayString holds the mask token text, which replaces the
        ' selection or is inserted at the caret in txtRenameMask.
        txtRenameMask.SelectedText = CType(sender, ToolStripMenuItem).ShortcutKeyDisplayString
    End Sub

#End Region

#Region "Footer stuff"
    ''' <summary>
    ''' If validation fails the form stays open. DialogResult is set to OK before Close, so
    ''' FormClosing keeps the edits instead of restoring them.
    ''' </summary>
    Private Sub graFooter_Button2Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button2Clicked
        If AreRulesValid() = False Then Exit Sub
        SaveFields()
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' A Cancel result makes FormClosing restore the values recorded in originalRules.
    ''' </summary>
    Private Sub graFooter_Button1Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button1Clicked
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Other - Procedures"

    ''' <summary>
    ''' Remove and the property group need a selected rule; Clear and Save need at least one listed
    ''' rule.
    ''' </summary>
    Private Sub UpdateControlStates()
        tbrRules_Remove.Enabled = (_selectedRule IsNot Nothing)
        tbrRules_Clear.Enabled = lvwRules.Items.Count > 0
        tbrRules_Save.Enabled = tbrRules_Clear.Enabled

        grpRuleProperties.Enabled = (_selectedRule IsNot Nothing)
    End Sub

    ''' <summary>
    ''' One item for each value of the Fields enum, with the enum value kept in Data so that
    ''' handlers can cast it back and SelectItemByData can find it.
    ''' </summary>
    Private Sub PopulateFields()
        Dim li As FW.Forms.Controls.ComboBoxEx.ComboBoxExItem

        cboField.BeginUpdate()
        cboField.Items.Clear()

        For Each fieldValue As Fields In [Enum].GetValues(GetType(Fields))
            li = New FW.Forms.Controls.ComboBoxEx.ComboBoxExItem(fieldValue.ToString)
            li.Data = fieldValue
            cboField.Items.Add(li)
        Next

        cboField.EndUpdate()
    End Sub

    ''' <summary>
    ''' Fills cboAction the same way from the Rule.Actions enum.
    ''' </summary>
    Private Sub PopulateActions()
        Dim li As FW.Forms.Controls.ComboBoxEx.ComboBoxExItem

        cboAction.BeginUpdate()
        cboAction.Items.Clear()

        For Each actionValue As Rule.Actions In System.Enum.GetValues(GetType(Rule.Actions))
            li = New FW.Forms.Controls.ComboBoxEx.ComboBoxExItem(actionValue.ToString)
            li.Data = actionValue
            cboAction.Items.Add(li)
        Next

        cboAction.EndUpdate()
    End Sub

    ''' <summary>
    ''' Handlers are detached from the old menu items before they are cleared, so that calling this
    ''' again builds fresh items without leaving old handlers attached.
    ''' </summary>
    Private Sub PopulateRegExMenu()
        For Each o In ctxRegEx_SourceItems.DropDownItems
            If TypeOf (o) Is ToolStripMenuItem Then
                RemoveHandler CType(o, ToolStripMenuItem).Click, AddressOf ctxRegEx_SourceItem_Click
            End If
        Next

        ctxRegEx_SourceItems.DropDownItems.Clear()

        If Core.Profiles.Active.SourceItems.Count > 0 Then
            For Each si In Core.Profiles.Active.SourceItems
                ' Each item keeps its source item in Tag for ctxRegEx_SourceItem_Click and shows
                ' the path as its tooltip.
                ctxRegEx_SourceItems.DropDownItems.Add(New ToolStripMenuItem(si.Name, Nothing, AddressOf ctxRegEx_SourceItem_Click) With {.ToolTipText = si.Path, .Tag = si})
            Next
        End If

        ' With no source items the submenu is disabled and its text says none are available.
        ctxRegEx_SourceItems.Text = If(Core.Profiles.Active.SourceItems.Count > 0, "Source Items", " (none available)")
        ctxRegEx_SourceItems.Enabled = Core.Profiles.Active.SourceItems.Count > 0
    End Sub

    ''' <summary>
    ''' List items hold the profile's own Rule objects, so every edit changes them directly; the
    ''' copy recorded in originalRules is what makes Cancel possible.
    ''' </summary>
    Private Sub PopulateRules()
        lvwRules.BeginUpdate()
        lvwRules.Items.Clear()

        For Each overwriteRule In Core.Profiles.Active.OverwriteRules
            ' The copy carries field, regex, action, rename mask and enabled state, which are the
            ' five values FormClosing restores.
            originalRules.Add(New KeyValuePair(Of Rule, Rule)(overwriteRule, New Rule(overwriteRule.Field, overwriteRule.RegEx) With {.Action = overwriteRule.Action, .RenameMask = overwriteRule.RenameMask, .IsEnabled = overwriteRule.IsEnabled}))
            Dim li As New ListViewItem(overwriteRule.Field.ToString) With {.Checked = overwriteRule.IsEnabled, .Tag = overwriteRule}
            li.SubItems.Add(overwriteRule.Action.ToString)
            li.SubItems.Add(overwriteRule.RegEx)
            ' Disabled rules are greyed here only; checking or unchecking an item later does not
            ' change its colour.
            If overwriteRule.IsEnabled = False Then li.ForeColor = SystemColors.GrayText
            lvwRules.Items.Add(li)
        Next

        ' Selecting the first rule fills the property panel when the editor opens.
        If lvwRules.Items.Count > 0 Then lvwRules.Items(0).Select(False, True)
        lvwRules.EndUpdate()
    End Sub

#End Region

#Region "Other - Functions"

    ''' <summary>
    ''' Checks only enabled rules and stops at the first problem, showing one message: empty regex,
    ''' empty mask for RenameUsingMask, or a regex that RegEx.Validate rejects, tried
    ''' case-insensitively against "test input".
    ''' </summary>
    Private Function AreRulesValid() As Boolean
        ' An empty list is valid, so OK with no rules empties the profile's rule list.
        If lvwRules.Items.Count = 0 Then Return True

        For Each li As ListViewItem In lvwRules.Items
            Dim overwriteRule As Rule = li.Tag
            If overwriteRule.IsEnabled = True Then
                If overwriteRule.RegEx.IsEmpty(True) = True Then
                    Startup.App.Message("There is a rule that has an empty regular expression; please either add " &
                                        "an expression (as expression of .* will match everything), disable the rule, or " &
                                        "delete it.", "Invalid Rule", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\", "|")
                    Return False
                End If

                ' Mask is required only for RenameUsingMask; other actions may leave it empty.
                If overwriteRule.Action = Rule.Actions.RenameUsingMask AndAlso overwriteRule.RenameMask.IsEmpty(True) = True Then
                    Startup.App.Message("There is a rule that is set as a rename mask but has an empty rename mask " &
                                        "value; please either set the rename mask value, disable the rule, or delete it.",
                                        "Invalid Rule", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\", "|")
                    Return False
                End If

                ' An enabled rule with the regex "(" fails here, and its field name and the error
                ' text are shown in the message.
                Dim regExResult As RegEx.ValidationResult = RegEx.Validate(overwriteRule.RegEx, System.Text.RegularExpressions.RegexOptions.IgnoreCase, "test input")
                If regExResult.IsValid = False Then
                    Startup.App.Message($"The On-match RegEx for the {overwriteRule.Field} Rule isn't valid.|Error:||        {regExResult.Error}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    ''' <summary>
    ''' Replaces the profile's rules with the listed rules in their displayed order, including any
    ''' that were added, loaded or chosen from presets in this session.
    ''' </summary>
    Private Sub SaveFields()
        Core.Profiles.Active.OverwriteRules.Clear()

        For Each li As ListViewItem In lvwRules.Items
            Core.Profiles.Active.OverwriteRules.Add(li.Tag)
        Next
    End Sub

#End Region

    ''' <summary>
    ''' Wraps a Fields value, with ToString giving the enum name; Value defaults to
    ''' NewPathFilenameExtension and is set by the constructor.
    ''' </summary>
    <Xml.Serialization.XmlType("FS.Main.Forms.OverwriteRulesEditor.Field")>
    Private Class Field
        Sub New(fieldValue As Fields)
            Value = fieldValue
        End Sub

        Friend ReadOnly Property Value As Fields = Fields.NewPathFilenameExtension

        Public Overrides Function ToString() As String
            Return Value.ToString
        End Function
    End Class

End Class
End Namespace
