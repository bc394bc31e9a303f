' Edits one SourceItem in place through a dialog with a path box, a rules list and tabs of
' options, regex settings and preview. Some controls write into the item as soon as they change,
' gated by userFired, while SettingsToGui fills every control on load and GuiToSettings copies the
' remaining controls back before close, preview and benchmark. Each rule is a RegexPattern held as
' the Tag of a ListViewItem, and adding, removing, clearing, importing and dragging change the
' list view and the item's RegexPatterns together so both keep the same order. The SearchRule
' property binds the type radio buttons and the pattern box to the first selected rule, and edits
' made there are pushed onto every selected rule. Verify checks the path and compiles the enabled
' patterns; PreviewMatchedItems then lists files, filters them with the process's Immediate or
' Rules logic and shows what is left in a tree grouped by folder.
Option Strict On
Option Explicit On
Option Infer Off

Imports System.Text.RegularExpressions

Imports FW
Imports FW.Constants
Imports FW.Forms
Imports FW.Forms.Common.Structures
Imports FW.Forms.Controls.ComboBoxEx
Imports FW.ExtensionMethods
Imports FW.IO

Imports FS.Plugins

Namespace Forms
Public Class SourceItemEditor

    Private groupSearchRules_Search As ListViewGroup
    Private groupSearchRules_Ignore As ListViewGroup
    ''' <summary>
    ''' Created in Load and bound to the rules list view so its columns can be sorted.
    ''' </summary>
    Private rulesColumnSorter As FW.Forms.Controls.ListView.ListViewItemComparer

    ''' <summary>
    ''' The form's Left after the first centring in Load; ToggleAdvanced re-centres only while the
    ''' form still sits there, so a window the user has moved stays where it is.
    ''' </summary>
    Private initialLeftLocation As Integer

    ''' <summary>
    ''' False while code itself is setting controls, so the change handlers do not write those
    ''' values back into the source item. It starts False and stays so through SettingsToGui until
    ''' Load turns it on.
    ''' </summary>
    Private userFired As Boolean

    Dim _sourceItem As SourceItem
    ''' <summary>
    ''' Returns the object being edited itself, so every change made through this form lands
    ''' directly on the caller's instance.
    ''' </summary>
    Friend Property SourceItem() As SourceItem
        Get
            Return _sourceItem
        End Get
        Set(value As SourceItem)
            _sourceItem = value
        End Set
    End Property

    Dim _searchRule As RegexPattern
    ''' <summary>
    ''' Points the detail panel at one rule; Nothing clears and disables the panel.
    ''' </summary>
    Friend Property SearchRule() As RegexPattern
        Get
            Return _searchRule
        End Get
        Set(value As RegexPattern)

            _searchRule = value

            ' Without this, checking a radio button and setting the text would run their handlers,
            ' which copy the shown type and pattern onto every selected rule.
            userFired = False
            If _searchRule IsNot Nothing Then
                Select Case _searchRule.PatternType
                    Case RegexPattern.RegexPatternTypes.Allow
                        radSearchRules_Type_Search.Checked = True
                    Case RegexPattern.RegexPatternTypes.Ignore
                        radSearchRules_Type_Ignore.Checked = True
                End Select

            Else
                ' With no rule selected, neither type is shown as chosen.
                radSearchRules_Type_Search.Checked = False
                radSearchRules_Type_Ignore.Checked = False
            End If

            txtSearchRules_Regex.Text = If(_searchRule IsNot Nothing, _searchRule.Pattern, "")

            ' The setter always leaves userFired True on exit, whatever it was before.
            userFired = True

            panelSearchRules.Enabled = _searchRule IsNot Nothing

        End Set
    End Property

    ''' <summary>
    ''' Only stores the item; the controls are filled later, in Load.
    ''' </summary>
    Sub New(ByVal sourceItem As SourceItem)

        InitializeComponent()

        _sourceItem = sourceItem

    End Sub

#Region "Form handles"

#Region "Form load and close"

    ''' <summary>
    ''' Order matters: the combo boxes are filled before SettingsToGui so selection by enum value
    ''' can find its entry, the theme is applied after the controls hold their values, and
    ''' ToggleAdvanced runs last, after the left position has been recorded.
    ''' </summary>
    Private Sub SourceItemEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Registers the form so its location and size metrics are kept.
        Startup.App.Forms.Register(Me, AppFramework.AppForms.RegisterFormOptions.MetricsLocation Or AppFramework.AppForms.RegisterFormOptions.MetricsSize)

        Startup.App.Settings.System.Columns.Apply(lvwSearch_List)
        rulesColumnSorter = New FW.Forms.Controls.ListView.ListViewItemComparer(lvwSearch_List, True)

        tbrSearch_List.RenderMode = ToolStripRenderMode.Professional

        ' Add rule types to combobox
        With cboSearch_RulesType
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(SourceItem.RulesTypes.Immediate, "Immediate", Nothing)
            .Items.Add(SourceItem.RulesTypes.Rules, "Rules", Nothing)
            .EndUpdate()
            ' Selecting by the enum value raises SelectedItemChanged, which sets the radio button
            ' labels; userFired is still False, so RulesType is not rewritten.
            .SelectItemByData(_sourceItem.RulesType, -1)
        End With

        ' Get Files Mode
        With cboAdvancedSettings_Advanced_GetFilesMode

            .BeginUpdate()

            .Items.Clear()
            .Items.Add(SourceItem.GetFilesModes.Yield, "Yield")
            ' Only Burst gets the extra "recommended" text.
            .Items.Add(SourceItem.GetFilesModes.Burst, "Burst", Nothing, "recommended")
            .Items.Add(SourceItem.GetFilesModes.BurstFast, "Burst Fast (disables features; see docs)")

            .EndUpdate()

        End With

        ' Adds a button inside the pattern box; its click is handled by
        ' txtSearchRules_Regex_ButtonClicked, which opens the regex tester.
        txtSearchRules_Regex.AddButton("_regextester", My.Resources._16_RegularExpression, "Show the Regular Expressions Editor...", -1, 1)
        ' Fills the examples menu for the pattern box; FormClosing removes them again with
        ' RemoveExamples.
        Core.RegEx.AddExamples(ctxSearchRules_Regex_Examples, txtSearchRules_Regex)

        SettingsToGui()

        Theming.Theme.Apply(Me)

        ' Restores the last used tab by name; a name that no longer matches any tab is cleared on
        ' the item.
        If _sourceItem.ActiveTabName.IsNotEmpty Then
            Dim tab As TabPage = tabMain.TabPages.Item(_sourceItem.ActiveTabName)
            If tab IsNot Nothing Then
                tabMain.SelectedTab = tab
            Else
                _sourceItem.ActiveTabName = String.Empty
            End If
        End If

        Me.CenterWithinParent(Common.Forms.Main)

        ' Set the main location
        initialLeftLocation = Left

        ' Set selected item
        SourceItem = _sourceItem
        ' From here on, control changes are written back into the source item.
        userFired = True

        ' Applies the stored advanced state, which sets the height and whether the tabs are shown.
        ToggleAdvanced(_sourceItem.ShowAdvanced)

    End Sub

    ' F1
    Private Sub SourceItemEditor_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.HelpButtonClicked
        Common.Help.Show("https://help.example/documentation/usage/source-item-editor")
    End Sub

    ' Shortcuts
    Private Sub ProfileManager_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        ' Keyboard shortcuts: F2 to F5 switch tabs, F8 verifies, F10 toggles the advanced section,
        ' Ctrl+A adds a rule on the rules tab and F12 acts as the close button.
        Select Case e.KeyCode

            Case Keys.F1
                Common.Help.Show("https://help.example/documentation/usage/source-item-editor")

            Case Keys.F2
                tabMain.SelectedTab = tabMain_SearchRules

            Case Keys.F3
                tabMain.SelectedTab = tabMain_Options

            Case Keys.F4
                tabMain.SelectedTab = tabMain_Advanced

            Case Keys.F5
                tabMain.SelectedTab = tabMain_Preview

            Case Keys.F8
                ' The verify handler does not read its event args, so Nothing is passed.
                lnkVerify_LinkClicked(lnkVerify, Nothing)

            Case Keys.F10
                chkAdvanced.Checked = Not chkAdvanced.Checked

            Case Keys.A
                If e.Control Then
                    tabMain.SelectedTab = tabMain_SearchRules
                    tbrSearch_List_Add.PerformClick()
                End If

            Case Keys.F12
                ' Same path as the footer close button: GuiToSettings, then DialogResult OK.
                graFooter.Button1.PerformClick()

        End Select

    End Sub

    ''' <summary>
    ''' Saves the list view column layout, copies the control values into the item and removes the
    ''' example menu entries added in Load.
    ''' </summary>
    Private Sub SourceItemEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        Startup.App.Settings.System.Columns.Update(lvwSearch_List)
        GuiToSettings()

        Core.RegEx.RemoveExamples(ctxSearchRules_Regex_Examples)

    End Sub

#End Region

    ' Updates the source item path
    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtPath.TextChanged

        ' Explore is available only when some path text is present.
        cmdPathExplore.Enabled = txtPath.TextLength > 0

        If userFired Then
            ' The path is written on every keystroke once loading has finished.
            _sourceItem.Path = txtPath.Text
        End If

    End Sub

    ' Get a custom path
    Private Sub cmdPath_Click(sender As Object, e As EventArgs) Handles cmdPath.Click

        ' The folder dialog opens at the current path; assigning the chosen folder to txtPath
        ' raises TextChanged, which updates the item.
        dlgFolder.SelectedPath = txtPath.Text
        If dlgFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtPath.Text = dlgFolder.SelectedPath
        End If

    End Sub

    ' Opens the selected path location in Explorer
    Private Sub cmdPathExplore_Click(sender As Object, e As EventArgs) Handles cmdPathExplore.Click

        ' No path is specified
        If txtPath.TextLength = 0 Then
            ' Each check below shows a message and stops at the first failure: empty path, missing
            ' folder, then failure to open it.
            Startup.App.Message("There is no path specified.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Stop, "\t\", "|")
            Exit Sub
        End If

        ' Path does not exist
        If txtPath.Text.DirectoryExistsOnDisk.Item1 = False Then
            Startup.App.Message("The path doesn't exist.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Stop, "\t\", "|")
            Exit Sub
        End If

        ' Unknown failure trying to open the path in Explorer
        If FW.IO.Directory.Explore(txtPath.Text, False).Item1 = False Then
            Startup.App.Message("Couldn't open the path in Explorer.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Stop, "\t\", "|")
            Exit Sub
        End If

    End Sub

#Region "Tab Rules"

    ''' <summary>
    ''' When auto preview is enabled, opening the preview tab verifies quietly and previews only if
    ''' that passes. The selected tab's name is stored only in the other branch, so with auto
    ''' preview on, the preview tab is never remembered.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(sender As Object, e As EventArgs) Handles tabMain.SelectedIndexChanged

        ' Are we showing the preview tab?
        If tabMain.SelectedTab Is tabMain_Preview AndAlso Startup.AppSettings.Advanced.SourceItemEditorAutoPreviewOnTabSelection Then
            ' Quiet mode skips the path checks and fails instead of asking when the rule list is
            ' empty.
            If Verify(True) Then
                PreviewMatchedItems()
                tvwPreview_Files.ExpandAll()
            End If

        Else
            If userFired Then
                _sourceItem.ActiveTabName = tabMain.SelectedTab.Name
            End If

        End If

    End Sub

    Private Sub cboRulesType_SelectedItemChanged(sender As Object, e As SelectedItemChangedEventArgs) Handles cboSearch_RulesType.SelectedItemChanged

        ' Each combo box item carries the enum value in its Data field.
        Dim rulesType As SourceItem.RulesTypes = CType(CType(e.NewItem, ComboBoxExBaseItem).Data, SourceItem.RulesTypes)

        ' The two radio button labels describe what an Allow or Ignore match does under the chosen
        ' rules type.
        Select Case rulesType
            Case SourceItem.RulesTypes.Immediate
                labSearchRules_Type_Search.Text = "Immediately allow the file if matched"
                labSearchRules_Type_Ignore.Text = "Immediately disallow the file if matched"

            Case SourceItem.RulesTypes.Rules
                labSearchRules_Type_Search.Text = "If matched, continue rule processing"
                labSearchRules_Type_Ignore.Text = "If matched, stop further rule processing and disallow the file"

        Case Else
                labSearchRules_Type_Search.Text = "Unknown Rule type!!!!!!!"
                labSearchRules_Type_Ignore.Text = "Unknown Rule type!!!!!!!"
        End Select

        If userFired Then
            ' During Load userFired is False, so only a user's choice changes RulesType.
            _sourceItem.RulesType = rulesType
        End If

    End Sub

    Private Sub lvwSearch_List_KeyUp(sender As Object, e As KeyEventArgs) Handles lvwSearch_List.KeyUp
        Select Case e.KeyCode
            Case Keys.Delete
                ' Delete reuses the remove button, and only while it is enabled, which means at
                ' least one rule is selected.
                If tbrSearch_List_Remove.Enabled Then tbrSearch_List_Remove.PerformClick()
        End Select
    End Sub

    Private Sub lvwSearch_List_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwSearch_List.SelectedIndexChanged
        Dim isItemSelected As Boolean = lvwSearch_List.SelectedItems.Count > 0
        tbrSearch_List_Remove.Enabled = isItemSelected
        tbrSearch_List_Menu_Export.Enabled = lvwSearch_List.Items.Count > 0
        tbrSearch_List_Clear.Enabled = lvwSearch_List.Items.Count > 0
        ' Only the first selected rule is shown in the detail panel; with no selection the panel
        ' is cleared and disabled.
        SearchRule = If(isItemSelected, CType(lvwSearch_List.SelectedItems(0).Tag, RegexPattern), Nothing)
    End Sub

    Private Sub lvwSearch_List_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwSearch_List.ItemChecked
        If userFired Then
            ' A rule's enabled flag follows its checkbox; Verify compiles only the checked rules.
            CType(e.Item.Tag, RegexPattern).IsEnabled = e.Item.Checked
        End If
    End Sub

    Private Sub lvwSearch_List_ItemDragged(sender As Object, e As FW.Forms.Controls.ListView.ListViewItemDraggedEventArgs) Handles lvwSearch_List.ItemDragged
        ' Reorder the rules
        If e.When = FW.Forms.Controls.TreeView.ItemMoving.After Then
            ' Tag is our object
            Dim regEx As RegexPattern = CType(e.SourceItem.Tag, RegexPattern)
            If regEx IsNot Nothing Then
                With SourceItem.RegexPatterns
                    ' The rule is removed and then inserted at the list's new index.
                    .Remove(regEx)
                    .Insert(e.NewIndex, regEx)
                End With
            End If
        End If
    End Sub

    Private Sub tbrSearch_List_Add_Click(sender As Object, e As EventArgs) Handles tbrSearch_List_Add.Click

        ' A new rule starts as Allow with no pattern given, is added to the collection and the
        ' list, and is selected so the panel shows it; focus then moves to the pattern box for
        ' typing.
        Dim regEx As New RegexPattern(RegexPattern.RegexPatternTypes.Allow)
        _sourceItem.RegexPatterns.Add(regEx)
        AddSearchRuleItem(regEx).Select(False, True)

        txtSearchRules_Regex.Focus()
        txtSearchRules_Regex.SelectAll()

    End Sub

    Private Sub tbrSearch_List_Remove_Click(sender As Object, e As EventArgs) Handles tbrSearch_List_Remove.Click

        With lvwSearch_List
            .BeginUpdate()
            ' Walks backwards because removing an item shifts the ones after it; going forwards
            ' with items 1 and 2 of 3 selected would skip the second after the first was removed.
            For i As Integer = (.Items.Count - 1) To 0 Step -1
                If .Items(i).Selected Then
                    Dim regEx As RegexPattern = CType(.Items(i).Tag, RegexPattern)
                    _sourceItem.RegexPatterns.Remove(regEx)
                    .Items(i).Remove()
                End If
            Next
            .EndUpdate()
        End With

    End Sub

    Private Sub tbrSearch_List_Clear_Click(sender As Object, e As EventArgs) Handles tbrSearch_List_Clear.Click

        ' The list and the collection are emptied together, then one fresh Allow rule is added so
        ' the list is never left empty.
        lvwSearch_List.Items.Clear()
        _sourceItem.RegexPatterns.Clear()

        tbrSearch_List_Add.PerformClick()
        ' Runs the selection handler again so the toolbar buttons and detail panel reflect the new
        ' list.
        lvwSearch_List_SelectedIndexChanged(lvwSearch_List, EventArgs.Empty)

    End Sub

    Private Sub tbrSearch_List_Menu_Import_Click(sender As Object, e As EventArgs) Handles tbrSearch_List_Menu_Import.Click

        dlgOpen.Title = "Load Rules from File..."
        dlgOpen.Filter = "Source Item Rules (*.sir)|*.sir|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' Reads a JSON list of RegexPattern objects from the chosen file.
            Dim rules As List(Of RegexPattern) = File.Serializer.LoadJson(Of List(Of RegexPattern))(dlgOpen.FileName, File.Serializer.SerializerOptions.None)
            ' A failed load and a file without rules give the same message.
            If rules.IsEmpty Then
                Common.Messages.Msg("Either there was an error loading rules from the specified file or the file didn't contain any rules at all.", "Import Rules", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\")
                Exit Sub
            End If

            Dim added As Integer = 0
            Dim skipped As Integer = 0

            For Each r As RegexPattern In rules
                ' Duplicates are found by comparing patterns case-insensitively against the listed
                ' rules, including those added earlier in this same import. Importing "abc" and
                ' then "ABC" adds the first and skips the second.
                If IsSearchRuleAlreadySet(r.Pattern) Then
                    skipped += 1
                Else
                    _sourceItem.RegexPatterns.Add(r)
                    AddSearchRuleItem(r)
                    added += 1
                End If
            Next

            ' Reports both counts, formatted with thousands separators.
            Common.Messages.Msg($"Added {added:N0} rules and skipped {skipped:N0} duplicates.", "Import Rules", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        End If

    End Sub

    Private Sub tbrSearch_List_Menu_Export_Click(sender As Object, e As EventArgs) Handles tbrSearch_List_Menu_Export.Click

        ' Nothing is written when the list is empty.
        If lvwSearch_List.Items.Count = 0 Then
            Exit Sub
        End If

        dlgSave.Title = "Save Rules List to a File..."
        dlgSave.Filter = "Source Item Rules (*.sir)|*.sir"

        If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' Rules are collected in list order from each item's Tag.
            Dim rules As New List(Of RegexPattern)(lvwSearch_List.Items.Count - 1)
            For Each li As ListViewItem In lvwSearch_List.Items
                rules.Add(CType(li.Tag, RegexPattern))
            Next

            ' SaveAsJson returns a success flag and an error text, which is shown when the save
            ' fails.
            Dim result As (Success As Boolean, [Error] As String) = rules.SaveAsJson(dlgSave.FileName, File.Serializer.SerializerOptions.CreateNewFile)
            If result.Success Then
                Common.Messages.Msg("The listed rules have been saved to the specified file.", "Rules Exported", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
            Else
                Common.Messages.Msg($"There was an error saving the listed rules to specified file.||    Error: {result.Error}", "Rules Export Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
            End If

        End If

    End Sub

    Private Sub radSearchRules_Type_CheckedChanged(sender As Object, e As EventArgs) Handles radSearchRules_Type_Ignore.CheckedChanged, radSearchRules_Type_Search.CheckedChanged

        ' Check
        If userFired Then

            ' Switching radio buttons raises CheckedChanged on both of them; only the one being
            ' checked goes on, so the change is applied once.
            If CType(sender, RadioButton).Checked = False Then
                Exit Sub
            End If

            ' The Search radio button maps to Allow and any other sender maps to Ignore.
            Dim setPatternType As RegexPattern.RegexPatternTypes = If(sender Is radSearchRules_Type_Search, RegexPattern.RegexPatternTypes.Allow, RegexPattern.RegexPatternTypes.Ignore)

            ' The chosen type is applied to every selected rule, and the first column is updated
            ' to show the type name.
            For i As Integer = 0 To lvwSearch_List.SelectedItems.Count - 1
                If TypeOf lvwSearch_List.SelectedItems(i).Tag Is RegexPattern Then
                    Dim regEx As RegexPattern = CType(lvwSearch_List.SelectedItems.Item(i).Tag, RegexPattern)
                    regEx.PatternType = setPatternType
                    lvwSearch_List.SelectedItems.Item(i).Text = regEx.PatternType.ToString
                End If
            Next

        End If

    End Sub

    Private Sub txtSearchRules_Regex_TextChanged(sender As Object, e As EventArgs) Handles txtSearchRules_Regex.TextChanged

        If userFired Then

            For i As Integer = 0 To (lvwSearch_List.SelectedItems.Count - 1)
                If TypeOf lvwSearch_List.SelectedItems(i).Tag Is RegexPattern Then
                    Dim regEx As RegexPattern = CType(lvwSearch_List.SelectedItems(i).Tag, RegexPattern)
                    ' The typed pattern is copied into every selected rule, and sub item 1, the
                    ' pattern column, is updated to match.
                    regEx.Pattern = txtSearchRules_Regex.Text
                    lvwSearch_List.SelectedItems(i).SubItems(1).Text = regEx.Pattern
                End If
            Next

        End If

    End Sub

    Private Sub txtSearchRules_Regex_ButtonClicked(sender As Object, e As FW.Forms.Controls.TextBoxEx.ButtonClickedEventArgs) Handles txtSearchRules_Regex.ButtonClicked

        ' Opens the regex tester on the pattern box.
        Common.Forms.ShowRegexTester(txtSearchRules_Regex)

    End Sub

#End Region

#Region "Tab Options"

    Private Sub chkAdvancedSettings_General_IncludeSubFolders_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdvancedSettings_General_IncludeSubFolders.CheckedChanged
        ' Deleting empty subfolders only applies when subfolders are included, so that option is
        ' disabled otherwise.
        chkAdvancedSettings_General_DeleteEmptySubFolders.Enabled = chkAdvancedSettings_General_IncludeSubFolders.Checked
    End Sub

    Private Sub cboAdvancedSettings_Advanced_GetFilesMode_SelectedItemChanged(sender As Object, e As SelectedItemChangedEventArgs) Handles cboAdvancedSettings_Advanced_GetFilesMode.SelectedItemChanged
        If userFired Then
            ' Only a user's choice is stored; the two lines below run in every case and use the
            ' mode the item holds now.
            _sourceItem.GetFilesMode = CType(CType(e.NewItem, ComboBoxExBaseItem).Data, SourceItem.GetFilesModes)
        End If
        ' BurstFast forces subfolders off and disables that checkbox; unticking it also disables
        ' the delete empty subfolders option through its own handler.
        If _sourceItem.GetFilesMode = SourceItem.GetFilesModes.BurstFast Then chkAdvancedSettings_General_IncludeSubFolders.Checked = False
        chkAdvancedSettings_General_IncludeSubFolders.Enabled = Not (_sourceItem.GetFilesMode = SourceItem.GetFilesModes.BurstFast)
    End Sub

    Private Sub lnkAdvancedSettings_Advanced_GetFilesMode_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdvancedSettings_Advanced_GetFilesMode_Help.LinkClicked
        Common.Help.Show("https://help.example/documentation/usage/source-item-editor#advanced_other")
    End Sub

    Private Sub lnkAdvancedSettings_RegEx_Benchmark_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAdvancedSettings_RegEx_Benchmark.LinkClicked
        ' This iteration count is shown in the message only; Benchmark receives just the source
        ' item.
        Dim benchmarkLimit As Int32 = 2000000
        ' Any answer other than No starts the benchmark.
        If Startup.App.Message($"The benchmark will test the speed at which your system can perform regular expression comparisons using the settings entered on this Source Item Editor window (specifically Search/Ignore patterns and the Regular Expression options).||For example, an Intel Core i7 6700 Skylake @ 4.4Ghz takes 7.2 seconds to complete this using the 3D regex match and default settings, or 3.3 seconds with Case-Insensitive disabled.||The test will perform {benchmarkLimit:N0} iterations.||Continue?", "Benchmark Regex", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\", "|") <> Windows.Forms.DialogResult.No Then
            Me.Cursor = Cursors.WaitCursor
            ' The item gets the current regex options first, so the benchmark uses what is shown
            ' on the form.
            GuiToSettings()
            Dim result As TimeSpan = Core.RegEx.Benchmark(_sourceItem)
            Me.Cursor = Cursors.Default
            ' TimeSpan.MinValue means no result, and nothing is shown.
            If result.Equals(TimeSpan.MinValue) = False Then
                ' Shows whole seconds and then milliseconds: 7.2 seconds gives Floor 7 and
                ' Milliseconds 200, so the text reads "7.200".
                Startup.App.Message($"The benchmark took {System.Math.Floor(result.TotalSeconds):N0}.{result.Milliseconds:000} seconds.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
            End If
        End If
    End Sub

#End Region

#Region "Tab Preview"

    Private Sub lnkPreview_Refresh_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPreview_Refresh.LinkClicked

        ' Refreshing runs the full verify, with messages, before previewing.
        If Verify() Then
            PreviewMatchedItems()
            tvwPreview_Files.ExpandAll()
        End If

    End Sub

#End Region

#Region "Other"

    Private Sub labSearchRules_Type_Click(sender As Object, e As EventArgs) Handles labSearchRules_Type_Search.Click, labSearchRules_Type_Ignore.Click

        ' Clicking a label checks its radio button, which runs the type handler like a direct
        ' click.
        If sender Is labSearchRules_Type_Search Then
            radSearchRules_Type_Search.Checked = True

        ElseIf sender Is labSearchRules_Type_Ignore Then
            radSearchRules_Type_Ignore.Checked = True

        End If

    End Sub

    Private Sub txtSearchRules_Regex_Examples_Click(sender As Object, e As EventArgs) Handles cmdSearchRules_Regex_Examples.Click

        ' The examples menu opens just under the button's lower edge.
        ctxSearchRules_Regex_Examples.Show(cmdSearchRules_Regex_Examples, New Point(1, cmdSearchRules_Regex_Examples.Height))

    End Sub

    ' Close
    Private Sub graFooter_Button1Clicked(sender As Object, e As EventArgs) Handles graFooter.Button1Clicked
        ' The control values are copied into the item before OK is returned to the caller.
        GuiToSettings()
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ' Verify
    Private Sub lnkVerify_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkVerify.LinkClicked
        If Verify() Then
            ' Shows the OK picture for 2000 ms when verify passes.
            picVerifyOK.VisibleForDuration(2000)
        End If
    End Sub

#Region "Advanced Toggle"

    ' Toggle advanced options
    Private Sub chkAdvanced_CheckedChanged(sender As Object, e As EventArgs) Handles chkAdvanced.CheckedChanged
        ' ToggleAdvanced checks this box itself with userFired False, and this guard stops that
        ' from calling it again.
        If userFired = True Then ToggleAdvanced(chkAdvanced.Checked)
    End Sub

#End Region
#End Region

#End Region

#Region "Private Sub"

    ' Verifies the entered settings
    Private Function Verify(Optional ByVal quiet As Boolean = False) As Boolean

        ' Has a path been entered?
        If quiet = False Then
            ' The path checks run in order: empty, missing, then not a directory, and each failing
            ' check returns False.
            If txtPath.TextLength = 0 Then
                If quiet = False Then
                    Common.Messages.Msg("A path to search needs to be specified.", "Verify", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
                    txtPath.Focus()
                End If
                Return False
            End If

            ' Does the path exist?
            If FW.IO.Directory.Exists(txtPath.Text).Item1 = False Then
                If quiet = False Then
                    Common.Messages.Msg("The entered Path does not appear to exist.", "Verify", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
                    txtPath.Focus()
                End If
                Return False
            End If

            ' Is the path actually a directory?
            If FW.IO.Directory.IsDirectory(txtPath.Text, False).Item1 = False Then
                If quiet = False Then
                    Common.Messages.Msg("The entered Path does not appear to be a directory.", "Verify", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
                End If
                Return False
            End If
        End If

        ' Are any filters set?
        If lvwSearch_List.Items.Count = 0 Then

            ' Give a hint and offer to add a catch-all rule
            If quiet OrElse Common.Messages.Msg("No search or ignore rules have been specified.|It is assumed that all found items should be matched.||Continue with this assumption?", "Verify", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\") = Windows.Forms.DialogResult.No Then
                ' With no rules, quiet mode fails; otherwise the user is asked, and Yes adds a
                ' ".*" Allow rule that matches every name to both the collection and the list.
                Return False
            End If

            Dim regEx As New RegexPattern(RegexPattern.RegexPatternTypes.Allow, ".*")
            _sourceItem.RegexPatterns.Add(regEx)
            AddSearchRuleItem(regEx)

        End If

        ' Check filters are valid regexs
        For Each li As ListViewItem In lvwSearch_List.Items
            ' Only checked rules are compiled; the first invalid one is selected so the user sees
            ' it, and its pattern and error are shown unless quiet.
            If li.Checked Then
                Dim regEx As RegexPattern = CType(li.Tag, RegexPattern)
                If regEx.InitializeRegEx() = False Then
                    If quiet = False Then
                        Common.Messages.Msg(String.Format("There is an invalid regular expression in the Rules list.{0}{1}    Regex: {2}{3}    Error: {4}", vbCrLf, vbCrLf, regEx.Pattern, vbCrLf, regEx.LastInitializeRegExError), "Verify", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
                    End If
                    li.Select(False, True)
                    Return False
                End If
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' Lists every file with the ".*" pattern under size, depth and count limits, then applies the
    ''' item's rules to that listing.
    ''' </summary>
    Private Sub PreviewMatchedItems()

        ' A missing path replaces the tree with a single message node.
        If txtPath.Text.DirectoryExistsOnDisk.Item1 = False Then
            tvwPreview_Files.Nodes.Clear()
            tvwPreview_Files.Nodes.Add("The above specified Path does not seem to exist.")
            Exit Sub
        End If

        ' The item gets the current control values first, so SearchOption and RegExOptions match
        ' the form.
        GuiToSettings()
        Dim options As New FW.IO.Directory.SearchOptions(".*", _sourceItem.SearchOption)
        options.SearchPatternRegExOptions = SourceItem.RegExOptions
        ' The preview count limit comes from the application setting and not from the item's
        ' MaximumFileCount.
        options.MaximumFileCount = Startup.AppSettings.Advanced.LimitSourceItemEditorPreviewFileCount
        ' Size and depth limits are read straight from the controls.
        options.MinimumFilesize = CType(numAdvancedSettings_Options_MinimumFilesize.Value, Int64)
        options.MaximumFilesize = CType(numAdvancedSettings_Options_MaximumFilesize.Value, Int64)
        options.MaximumDepth = CType(numAdvancedSettings_Options_MaximumFolderDepth.Value, Int32)

        Dim previewFiles As IEnumerable(Of FW.IO.Directory.FileItems.FileItem) = FW.IO.Directory.GetFiles(txtPath.Text, options).Items

        ' The patterns are prepared before either filter runs.
        _sourceItem.InitializePatterns()
        ' Immediate uses the immediate filter; every other rules type goes through the Rules
        ' filter.
        If _sourceItem.RulesType = SourceItem.RulesTypes.Immediate Then
            previewFiles = Core.Process.Process_GetSourceItems_Rules_Immediate(_sourceItem, previewFiles)
        Else
            previewFiles = Core.Process.Process_GetSourceItems_Rules_Rules(_sourceItem, previewFiles)
        End If

        tvwPreview_Files.BeginUpdate()
        tvwPreview_Files.Nodes.Clear()

        If previewFiles.Any Then
            ' The root node is keyed by the searched path, so ContainsKey on the tree's top level
            ' matches only that folder.
            Dim tn As TreeNode = tvwPreview_Files.Nodes.Add(txtPath.Text, txtPath.Text)
            For Each file As FW.IO.Directory.FileItems.FileItem In previewFiles
                ' Files of the folder itself sit under its node, those of a subfolder under one
                ' node per subfolder.
                Dim folderNode As TreeNode = If(tvwPreview_Files.Nodes.ContainsKey(file.Path), tn, If(tn.Nodes.ContainsKey(file.Path), tn.Nodes(file.Path), tn.Nodes.Add(file.Path, file.Path)))
                ' Each entry shows the file's folder depth in brackets before its name, for
                ' example "[1] name.txt".
                folderNode?.Nodes.Add($"[{file.FolderDepth}] {file.FileName}")
            Next
        End If

        ' A single root node is opened; with no nodes at all, a message node is added instead.
        If tvwPreview_Files.Nodes.Count = 1 Then
            tvwPreview_Files.Nodes(0).Expand()
        ElseIf tvwPreview_Files.Nodes.Count = 0 Then
            tvwPreview_Files.Nodes.Add("No items found using the selected options.")
        End If

        tvwPreview_Files.EndUpdate()

    End Sub

#Region "Advanced Toggle"

    ''' <summary>
    ''' Shows or hides the tabs by changing the form height and stores the state on the item.
    ''' </summary>
    Friend Sub ToggleAdvanced(ByVal expanded As Boolean)

        ' userFired is cleared so that checking the box does not run its handler, which would call
        ' this method again.
        userFired = False
        ' The box is only checked here when expanding; when collapsing, the caller is the checkbox
        ' handler, so the box is already unchecked.
        If expanded AndAlso Not chkAdvanced.Checked Then chkAdvanced.Checked = True
        userFired = True

        chkAdvanced.Image = If(expanded, My.Resources.navigate_up, My.Resources.navigate_down)
        ' Fixed heights: 529 pixels with the tabs shown, 195 without.
        Height = If(expanded, 529, 195)

        ' Re-centres only while the form is still at its initial left position, then keeps the
        ' form inside the working area of the screen.
        If initialLeftLocation = Left Then Me.CenterWithinParent(Common.Forms.Main)
        Me.EnsureOnScreenWorkingArea()

        tabMain.Visible = expanded
        ' Stored so the next open starts in the same state.
        _sourceItem.ShowAdvanced = expanded

    End Sub

#End Region

    ' Updates the GUI for the specified object
    Private Sub SettingsToGui()

        ' Runs while userFired is False, so change handlers do not write back; txtPath's handler
        ' still sets the explore button state.
        txtPath.Text = _sourceItem.Path
        chkPathMustExist.CheckState = _sourceItem.EnsureExists.ToCheckState()

        ' First, add the searches
        For i As Integer = 0 To (_sourceItem.RegexPatterns.Count - 1)
            ' The list gets the rules in collection order, which the drag and remove handlers keep
            ' in step.
            AddSearchRuleItem(_sourceItem.RegexPatterns(i))
        Next

        ' Selecting the first rule fills the detail panel through the selection handler.
        lvwSearch_List.SelectFirstItem()

        ' Each regex option checkbox tests one flag of the item's RegExOptions.
        chkOptions_RegEx_CaseInsensitive.Checked = (_sourceItem.RegExOptions And RegexOptions.IgnoreCase) = RegexOptions.IgnoreCase

        chkAdvancedSettings_General_IncludeSubFolders.Checked = _sourceItem.SearchOption = System.IO.SearchOption.AllDirectories

        numAdvancedSettings_Options_MaximumFileCount.Value = _sourceItem.MaximumFileCount
        chkAdvancedSettings_General_DeleteEmptySubFolders.Checked = _sourceItem.DeleteEmptySubFolders
        ' Stored sizes and depth are clamped to each control's Minimum and Maximum, since a
        ' NumericUpDown throws when Value is set out of range; for example, a stored value below
        ' Minimum is shown as Minimum.
        numAdvancedSettings_Options_MinimumFilesize.Value = _sourceItem.MinimumFilesize.EnsureBetween(CType(numAdvancedSettings_Options_MinimumFilesize.Minimum, Int64), CType(numAdvancedSettings_Options_MinimumFilesize.Maximum, Int64))
        numAdvancedSettings_Options_MaximumFilesize.Value = _sourceItem.MaximumFilesize.EnsureBetween(CType(numAdvancedSettings_Options_MaximumFilesize.Minimum, Int64), CType(numAdvancedSettings_Options_MaximumFilesize.Maximum, Int64))
        numAdvancedSettings_Options_MaximumFolderDepth.Value = _sourceItem.MaximumFolderDepth.EnsureBetween(CType(numAdvancedSettings_Options_MaximumFolderDepth.Minimum, Int32), CType(numAdvancedSettings_Options_MaximumFolderDepth.Maximum, Int32))

        chkAdvancedSettings_RegEx_InvariantCulture.Checked = (_sourceItem.RegExOptions And RegexOptions.CultureInvariant) = RegexOptions.CultureInvariant
        chkAdvancedSettings_RegEx_RightToLeft.Checked = (_sourceItem.RegExOptions And RegexOptions.RightToLeft) = RegexOptions.RightToLeft
        chkAdvancedSettings_RegEx_IgnorePatternWhitespace.Checked = (_sourceItem.RegExOptions And RegexOptions.IgnorePatternWhitespace) = RegexOptions.IgnorePatternWhitespace
        chkAdvancedSettings_RegEx_Compile.Checked = (_sourceItem.RegExOptions And RegexOptions.Compiled) = RegexOptions.Compiled

        chkAdvancedSettings_Other_CheckIndividualFilesExist.Checked = _sourceItem.CheckForFileExistenceBeforeProcessing
        chkAdvancedSettings_Other_DisableCodesEncoding.Checked = _sourceItem.DisableCodesEncoding

        cboAdvancedSettings_Advanced_GetFilesMode.SelectItemByData(_sourceItem.GetFilesMode, 0)

    End Sub

    ' Updates the object for the specified GUI
    Private Sub GuiToSettings()

        ' Copies only the settings that are not already written by change handlers; path, rules,
        ' rules type, get files mode, tab and advanced state are stored as they change.
        _sourceItem.EnsureExists = CType(chkPathMustExist.ToInheritableBoolean, AutoBoolean)

        ' Each flag is added or removed on its own, so the RegExOptions bits with no checkbox are
        ' kept.
        If chkOptions_RegEx_CaseInsensitive.Checked Then _sourceItem.RegExOptions = _sourceItem.RegExOptions.AddFlag(RegexOptions.IgnoreCase) Else _sourceItem.RegExOptions = _sourceItem.RegExOptions.RemoveFlag(RegexOptions.IgnoreCase)
        _sourceItem.SearchOption = If(chkAdvancedSettings_General_IncludeSubFolders.Checked, System.IO.SearchOption.AllDirectories, System.IO.SearchOption.TopDirectoryOnly)

        _sourceItem.DeleteEmptySubFolders = chkAdvancedSettings_General_DeleteEmptySubFolders.Checked

        _sourceItem.MinimumFilesize = CType(numAdvancedSettings_Options_MinimumFilesize.Value, Int64)
        _sourceItem.MaximumFilesize = CType(numAdvancedSettings_Options_MaximumFilesize.Value, Int64)
        ' MaximumFileCount is written only here, from its control.
        _sourceItem.MaximumFileCount = CType(numAdvancedSettings_Options_MaximumFileCount.Value, Int64)
        _sourceItem.MaximumFolderDepth = CType(numAdvancedSettings_Options_MaximumFolderDepth.Value, Int32)

        If chkAdvancedSettings_RegEx_InvariantCulture.Checked Then _sourceItem.RegExOptions = _sourceItem.RegExOptions.AddFlag(RegexOptions.CultureInvariant) Else _sourceItem.RegExOptions = _sourceItem.RegExOptions.RemoveFlag(RegexOptions.CultureInvariant)
        If chkAdvancedSettings_RegEx_RightToLeft.Checked Then _sourceItem.RegExOptions = _sourceItem.RegExOptions.AddFlag(RegexOptions.RightToLeft) Else _sourceItem.RegExOptions = _sourceItem.RegExOptions.RemoveFlag(RegexOptions.RightToLeft)
        If chkAdvancedSettings_RegEx_IgnorePatternWhitespace.Checked Then _sourceItem.RegExOptions = _sourceItem.RegExOptions.AddFlag(RegexOptions.IgnorePatternWhitespace) Else _sourceItem.RegExOptions = _sourceItem.RegExOptions.RemoveFlag(RegexOptions.IgnorePatternWhitespace)
        If chkAdvancedSettings_RegEx_Compile.Checked Then _sourceItem.RegExOptions = _sourceItem.RegExOptions.AddFlag(RegexOptions.Compiled) Else _sourceItem.RegExOptions = _sourceItem.RegExOptions.RemoveFlag(RegexOptions.Compiled)

        _sourceItem.CheckForFileExistenceBeforeProcessing = chkAdvancedSettings_Other_CheckIndividualFilesExist.Checked
        _sourceItem.DisableCodesEncoding = chkAdvancedSettings_Other_DisableCodesEncoding.Checked

    End Sub

    Private Function IsSearchRuleAlreadySet(ByVal regEx As String) As Boolean

        ' Both sides are upper-cased with the invariant culture, so "abc" and "ABC" count as the
        ' same rule.
        regEx = regEx.ToUpperInvariant

        For Each li As ListViewItem In lvwSearch_List.Items
            If CType(li.Tag, RegexPattern).Pattern.ToUpperInvariant = regEx Then Return True
        Next

        Return False

    End Function

    Private Function AddSearchRuleItem(rule As RegexPattern) As ListViewItem
        ' The first column shows the type name, the checkbox follows IsEnabled and the Tag holds
        ' the rule object itself, so later edits through the list change that rule. Callers add
        ' the rule to RegexPatterns themselves.
        Dim lvwi As New ListViewItem(rule.PatternType.ToString) With {.Checked = rule.IsEnabled, .Tag = rule}
        lvwi.SubItems.Add(rule.Pattern)
        lvwSearch_List.Items.Add(lvwi)
        Return lvwi
    End Function

#End Region

End Class
End Namespace
