' Edits the list of find/replace entries kept in pluginSettings.FindReplaceEntries: a list view
' whose item Tags hold the entries, a properties panel for the selected entry, and a live preview
' of the test data. Choosing an entry sets SelectedEntry, which fills the panel with userFired
' off. Edits then write back into that entry, re-initialize it, set IsModified and call
' UpdateExample, which runs Plugin.ProcessRegEx over the test data split into directory and file
' name. The userFired flag lets control changes made by code pass without writing back or marking
' the editor modified.
Imports FW.ExtensionMethods
Imports FW.ExtensionMethods.StringExtensions
Imports FW.Forms
Imports FW.Forms.Controls
Imports FW.IO.File
Imports FS.Plugins
Imports FS.Plugins.Interfaces
Imports FS.Plugins.Forms
Imports FS.Plugins.Forms.Dialogs

Namespace Forms.Editors
	Partial Public Class SettingsEditor : Inherits FS.Plugins.Forms.Editors.SettingsEditor

		'When we know the item is updated by a code-based change, don't fire the change in text (and thus don't re-set the text)
		Dim userFired As Boolean  'Tracks whether the user has fired (changed) a control or not

		'Our plugin-specific settings
		Dim pluginSettings As Settings 'The settings from our plugin

		''' <summary>
		''' pluginSettings starts as the plugin's _settings here; SettingsLoaded later replaces it
		''' with the plugin's Settings cast to this plugin's Settings type.
		''' </summary>
		Sub New(ByVal parentPlugin As Plugin)
			MyBase.New(parentPlugin)

			'This call is required by the designer.
			InitializeComponent()

			'Add any initialization after the InitializeComponent() call.
			Me.pluginSettings = parentPlugin._settings
		End Sub

		'The control currently selected
		Dim _selectedEntry As Types.FindReplace
		''' <summary>
		''' The setter is the only path that loads an entry into the panel; with Nothing every field
		''' is blanked and the panel ends up disabled through UpdateSelectedState.
		''' </summary>
		Friend Property SelectedEntry As Types.FindReplace
			Get
				Return _selectedEntry
			End Get
			Set(value As Types.FindReplace)
				_selectedEntry = value
				userFired = False

				'Populate the properties for the ...
				'[a] ... test data
				txtProperties_Test.Text = If(_selectedEntry IsNot Nothing, Me.pluginSettings.TestData, "")
				'[b] ... entry values
				txtProperties_Find.Text = If(_selectedEntry IsNot Nothing, _selectedEntry.Find, "")
				' The combo is matched by item data, so the Fields value selects the item added
				' with that value in SetupGui; with no entry, data 0 is sought.
				cboProperties_Field.SelectItemByData(If(_selectedEntry IsNot Nothing, CObj(_selectedEntry.Field), 0), -1)
				txtProperties_Replace.Text = If(_selectedEntry IsNot Nothing, _selectedEntry.Replace, "")
				' The checkbox reflects only the IgnoreCase bit: options of IgnoreCase Or
				' Multiline give (options And IgnoreCase) = IgnoreCase, so it is checked.
				chkProperties_CaseInsensitive.Checked = If(_selectedEntry IsNot Nothing, (_selectedEntry.FindRegExOptions And System.Text.RegularExpressions.RegexOptions.IgnoreCase) = System.Text.RegularExpressions.RegexOptions.IgnoreCase, False)

				' Re-enabled only after every control is filled, so none of the assignments above
				' fire the write-back handlers.
				userFired = True
				UpdateSelectedState()
			End Set
		End Property

#Region "Control handling"

		'Controls and toolbars used by the user
		Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
			' userFired is still False while the test text is set, so txtTestData_TextChanged does
			' not mark the editor modified on load.
			Me.SetupGui()

			'Setup our entry textboxes
			Me.txtProperties_Find.AddButton("_regextester", FS.Plugins.Utility.Image.GetRegularExpression16, "Show the Regular Expressions Editor...", -1, 1)
			Me.txtProperties_Test.Text = Me.pluginSettings.TestData

			userFired = True
		End Sub
		Public Overrides Sub Closing(Sender As Object, e As EditorClosingEventArgs)
			'Put here such items that NEED to be on at all times (and not call the base Closing() method).
			MyBase.Closing(Sender, e)
		End Sub

		'Events for Selection items
		Private Sub lvwEntries_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwEntries.SelectedIndexChanged
			' Only the first selected item drives the panel; any other selected items are ignored
			' here.
			SelectedEntry = If(lvwEntries.SelectedItems.Count > 0,
				CType(lvwEntries.SelectedItems(0).Tag, Types.FindReplace), Nothing)
			Me.UpdateExample()
		End Sub

		Private Sub lvwEntries_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwEntries.ItemChecked
			' Ignored while userFired is False, so items added with their check state during a
			' rebuild do not mark the editor modified.
			If Me.userFired AndAlso e.Item IsNot Nothing Then
				MyBase.IsModified = True
				CType(e.Item.Tag, Types.FindReplace).IsEnabled = e.Item.Checked
			End If
		End Sub

		Private Sub lvwEntries_ItemDragged(sender As Object, e As FW.Forms.Controls.ListView.ListViewItemDraggedEventArgs) Handles lvwEntries.ItemDragged
			' Only once the move has happened is the settings list reordered, removing and
			' reinserting at NewIndex so its order stays in step with the list view's.
			If e.When = FW.Forms.Controls.TreeView.ItemMoving.After Then
				'Move the underlying item
				Dim sourceEntry = CType(e.SourceItem.Tag, Types.FindReplace)
				pluginSettings.FindReplaceEntries.Remove(sourceEntry)
				pluginSettings.FindReplaceEntries.Insert(e.NewIndex, sourceEntry)
			End If
		End Sub
		''' <summary>
		''' The entry goes into the settings first, then into the list; selecting the last item
		''' shows it in the panel and the Find box gets focus ready for typing.
		''' </summary>
		Private Sub tbrEntries_Add_Click(sender As Object, e As EventArgs) Handles tbrEntries_Add.Click
			Dim newEntry As New Types.FindReplace()
			pluginSettings.FindReplaceEntries.Add(newEntry)

			'Add our new item
			Me.PopulateEntry(newEntry)
			lvwEntries.SelectLastItem()
			Me.txtProperties_Find.Focus()
			Me.txtProperties_Find.SelectAll()
		End Sub

		Private Sub tbrEntries_Remove_Click(sender As Object, e As EventArgs) Handles tbrEntries_Remove.Click
			Me.lvwEntries.BeginUpdate()
			' Walking backwards keeps the indexes of not-yet-visited items valid while items are
			' removed.
			For i = lvwEntries.Items.Count - 1 To 0 Step -1
				If lvwEntries.Items(i).Selected Then
					pluginSettings.FindReplaceEntries.Remove(CType(lvwEntries.Items(i).Tag, Types.FindReplace))
					lvwEntries.Items(i).Remove()
					MyBase.IsModified = True
				End If
			Next
			lvwEntries.EndUpdate()

			UpdateSelectedState()
		End Sub

		Private Sub tbrEntries_Clear_Click(sender As Object, e As EventArgs) Handles tbrEntries_Clear.Click
			' Lists of two or fewer items are cleared without asking; otherwise any answer other
			' than No clears.
			If lvwEntries.Items.Count <= 2 OrElse
				Plugin.Host.App.Message("Really clear the entire list?", "Clear List", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\", "|") <> DialogResult.No Then

				lvwEntries.Items.Clear()
				pluginSettings.FindReplaceEntries.Clear()
				' Blanks the panel controls with userFired off, so the handlers do not touch the
				' removed entry.
				SelectedEntry = Nothing
				MyBase.IsModified = True

				UpdateSelectedState()
			End If
		End Sub

		''' <summary>
		''' Rows are added only for patterns not already listed.
		''' </summary>
		Private Sub tbrEntries_Presets_ReplaceIllegalCharacters_Click(sender As Object, e As EventArgs) Handles tbrEntries_Presets_ReplaceIllegalCharacters.Click
			Me.PopulatePreset_IllegalCharacters()
			UpdateSelectedState()
		End Sub
		Private Sub tbrEntries_Load_Click(sender As Object, e As EventArgs) Handles tbrEntries_Load.Click
			dlgOpen.Title = "Load an existing Find Replace list..."
			dlgOpen.Filter = "Find Replace List (*.ffr)|*.ffr|All Files (*.*)|*.*"
			If (dlgOpen.ShowDialog(Me) = DialogResult.OK) Then
				' Load gives Nothing for a file it cannot read as a list; loaded entries are
				' appended to the current ones, then the whole list view is rebuilt.
				Dim loadedEntries = Types.FindReplace.Load(dlgOpen.FileName)
				If loadedEntries Is Nothing Then
					Plugin.Host.App.Message("The selected file does not appear to be a valid Find Replace list.", vbNullString, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
				Else
					pluginSettings.FindReplaceEntries.AddRange(loadedEntries)
					PopulateEntries()
				End If
			End If
		End Sub
		Private Sub tbrEntries_Save_Click(sender As Object, e As EventArgs) Handles tbrEntries_Save.Click
			dlgSave.Title = "Save Find Replace list to file..."
			dlgSave.Filter = "Find Replace List (*.ffr)|*.ffr"
			If (dlgSave.ShowDialog(Me) = DialogResult.OK) Then
				' The result's Item1 flags success and Item2 carries the error text shown to the
				' user.
				Dim result = FW.IO.File.Serializer.SaveJson(pluginSettings.FindReplaceEntries, dlgSave.FileName)
				If Not result.Item1 Then
					Plugin.Host.App.Message($"There was an error saving the Find Replace list.||{vbTab}Error: {result.Item2}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
				End If
			End If
		End Sub

		Private Sub txtTestData_TextChanged(sender As Object, e As EventArgs) Handles txtProperties_Test.TextChanged
			If Me.userFired Then
				' The test data is kept in the plugin settings, so it is saved with them.
				pluginSettings.TestData = txtProperties_Test.Text
				MyBase.IsModified = True
				UpdateExample()

			End If
		End Sub
		Private Sub txtProperties_Find_TextChanged(sender As Object, e As EventArgs) Handles txtProperties_Find.TextChanged
			If Me.userFired Then
				' The edit handlers use _selectedEntry without a null check; the panel holding
				' these controls is enabled only while an entry is selected.
				_selectedEntry.Find = txtProperties_Find.Text
				_selectedEntry.Initialize(True, False)  'Create our runtime results
				MyBase.IsModified = True
				UpdateExample()

			End If
		End Sub
		Private Sub txtProperties_Find_ButtonClicked(sender As Object, e As FW.Forms.Controls.TextBoxEx.ButtonClickedEventArgs) Handles txtProperties_Find.ButtonClicked
			FS.Plugins.Dialogs.ShowRegexEditor(txtProperties_Find)
		End Sub
		Private Sub txtProperties_Replace_TextChanged(sender As Object, e As EventArgs) Handles txtProperties_Replace.TextChanged
			If Me.userFired Then
				_selectedEntry.Replace = txtProperties_Replace.Text
				_selectedEntry.Initialize(True, False)  'Create our runtime results
				MyBase.IsModified = True
				UpdateExample()
			End If
		End Sub
		Private Sub cboProperties_Find_SelectedItemChanged(sender As Object, e As ComboBoxEx.SelectedItemChangedEventArgs) Handles cboProperties_Field.SelectedItemChanged
			If Me.userFired Then
				' The combo item's Data is the Fields value stored for it in SetupGui.
				_selectedEntry.Field = CType(CType(e.NewItem, ComboBoxEx.ComboBoxExBaseItem).Data, Types.FindReplace.Fields)
				MyBase.IsModified = True
				UpdateExample()
			End If
		End Sub

		Private Sub chkProperties_CaseInsensitive_CheckedChanged(sender As Object, e As EventArgs) Handles chkProperties_CaseInsensitive.CheckedChanged
			If Me.userFired Then
				If chkProperties_CaseInsensitive.Checked Then
					' AddFlag and RemoveFlag change only the IgnoreCase bit, leaving the entry's
					' other regex options as they were.
					_selectedEntry.FindRegExOptions = _selectedEntry.FindRegExOptions.AddFlag(System.Text.RegularExpressions.RegexOptions.IgnoreCase)
				Else
					_selectedEntry.FindRegExOptions = _selectedEntry.FindRegExOptions.RemoveFlag(System.Text.RegularExpressions.RegexOptions.IgnoreCase)
				End If
				_selectedEntry.Initialize(True, False)  'Create our runtime results
				MyBase.IsModified = True
				UpdateExample()
			End If
		End Sub

#End Region

#Region "Setup/Populate Controls"

		Public Overrides Sub SettingsLoaded()
			' The settings are re-read from the plugin and the list rebuilt before the base class
			' is told loading has finished.
			Me.pluginSettings = DirectCast(Me.ParentPlugin.Settings, Settings)
			SettingsToGui()
			MyBase.SettingsLoaded()
		End Sub
		Private Sub SettingsToGui()
			' Off while the list is rebuilt, so adding checked items does not mark the editor
			' modified.
			Me.userFired = False

			'Previously set settings and defaults
			PopulateEntries()

			Me.userFired = True
		End Sub

		''' <summary>
		''' Adds find and replace rules for the characters that are illegal in filenames
		''' </summary>
		Private Sub PopulatePreset_IllegalCharacters()
			lvwEntries.BeginUpdate()

			' Find texts are regex patterns, hence the escapes: "\:" matches a colon, which is
			' replaced by " - ". A duplicate yields Nothing, which PopulateEntry skips.
			PopulateEntry(AddEntryIfNotExists("\<", "("))
			PopulateEntry(AddEntryIfNotExists("\>", ")"))
			PopulateEntry(AddEntryIfNotExists("\:", " - "))
			PopulateEntry(AddEntryIfNotExists("\""", ""))
			PopulateEntry(AddEntryIfNotExists("\/", ""))
			PopulateEntry(AddEntryIfNotExists("\\", ""))
			PopulateEntry(AddEntryIfNotExists("\|", ""))
			PopulateEntry(AddEntryIfNotExists("\?", ""))
			PopulateEntry(AddEntryIfNotExists("\*", ""))

			lvwEntries.EndUpdate()
		End Sub

		''' <summary>
		''' Clears and re-populates the list of filters based on settings
		''' </summary>
		Private Sub PopulateEntries()
			lvwEntries.BeginUpdate()
			lvwEntries.Items.Clear()

			'Enter the filters
			For Each entry As Types.FindReplace In pluginSettings.FindReplaceEntries
				PopulateEntry(entry)
			Next
			lvwEntries.EndUpdate()

			' After a rebuild the last entry is selected, which loads it into the panel.
			lvwEntries.SelectLastItem()
			UpdateSelectedState()
		End Sub
		''' <summary>
		''' Populates the list of entries in the listview
		''' </summary>
		''' <param name="entry"></param>
		Private Sub PopulateEntry(entry As Types.FindReplace)
			' Preset calls pass Nothing for patterns that already exist.
			If entry Is Nothing Then Return

			'Initialize our entry
			entry.Initialize(True, True)

			'Add to our list
			lvwEntries.Items.Add(entry.ListViewItem)
		End Sub

		''' <summary>
		''' Duplicates are found case-insensitively against the Find text of the rows in the list
		''' view: with "\&lt;" present, "\&lt;" again returns Nothing and adds no entry. New entries
		''' always target the FileName field.
		''' </summary>
		Private Function AddEntryIfNotExists(find As String, Optional replace As String = "") As Types.FindReplace
			For Each entry As ListViewItem In lvwEntries.Items
				If CType(entry.Tag, Types.FindReplace).Find.ToUpper = find.ToUpper Then Return Nothing 'Already exists
			Next
			Dim newEntry As New Types.FindReplace() With {
				.Find = find,
				.Replace = replace,
				.Field = Types.FindReplace.Fields.FileName
			}
			pluginSettings.FindReplaceEntries.Add(newEntry)
			Return newEntry
		End Function
#End Region

#Region "Update State"

		''' <summary>
		''' Updates the GUI to reflect the currently selected state
		''' </summary>
		Private Sub UpdateSelectedState()
			' Remove needs a selection; Clear and Save need at least one row.
			Me.tbrEntries_Remove.Enabled = Me.lvwEntries.SelectedItems.Count > 0
			Me.tbrEntries_Clear.Enabled = Me.lvwEntries.Items.Count > 0
			Me.tbrEntries_Save.Enabled = Me.lvwEntries.Items.Count > 0

			Me.panelProperties.Enabled = _selectedEntry IsNot Nothing

		End Sub
		''' <summary>
		''' Checks run in order: no entries shows "...", blank test data a notice, and only then is
		''' ProcessRegEx called.
		''' </summary>
		Private Sub UpdateExample()
			If Me.pluginSettings.FindReplaceEntries.Count = 0 Then
				Me.txtProperties_Result.Text = "..."
				Return
			End If
			If Me.pluginSettings.TestData.IsEmpty(True) Then
				Me.txtProperties_Result.Text = " - no test data entered -"
				Return
			End If

			Dim directoryName As String = String.Empty
			Dim fileName As String = String.Empty
			' An exception here is swallowed, leaving that part as an empty string, so bad test
			' data still reaches ProcessRegEx.
			Try : directoryName = IO.Path.GetDirectoryName(Me.pluginSettings.TestData) : Catch ex As Exception : End Try
			Try : fileName = IO.Path.GetFileName(Me.pluginSettings.TestData) : Catch ex As Exception : End Try
			Dim result = Plugin.ProcessRegEx(Me.pluginSettings, directoryName, fileName)
			' Both parts empty is reported as having no find/replace data rather than shown as an
			' empty path.
			If result.Item1.IsEmpty(True) AndAlso result.Item2.IsEmpty(True) Then
				Me.txtProperties_Result.Text = " - no find/replace data entered - "
				Return
			End If
			Try
				' Only the file-name part is made filesystem-legal; the directory part is used as
				' returned.
				Me.txtProperties_Result.Text = IO.Path.Combine(result.Item1, result.Item2.MakeFilesystemLegal(False))
				' Green marks output that differs from the test text; if no rule changed the path,
				' the text matches and HotTrack is used.
				Me.txtProperties_Result.ForeColor = If(Me.txtProperties_Result.Text <> Me.txtProperties_Test.Text, Color.ForestGreen, SystemColors.HotTrack)
			Catch ex As Exception
				Me.txtProperties_Result.Text = $" ERROR: {ex.Message}"
				Me.txtProperties_Result.ForeColor = Color.Red
			End Try
		End Sub
#End Region

#Region "Form Generation"

		''' <summary>
		''' Called once from Load; the combo items pair each Fields value with its label, which the
		''' SelectedEntry setter and the combo handler both rely on.
		''' </summary>
		Private Sub SetupGui()
			'Enforce rendering
			Me.tbrEntries.RenderMode = ToolStripRenderMode.Professional

			'Setup any TextBox Cue-Banners (watermarks)
			Me.txtProperties_Test.SetCueBanner("Enter the data to test against...")
			Me.txtProperties_Find.SetCueBanner("Regex (capture groups supported) to search filenames...")
			Me.txtProperties_Replace.SetCueBanner("Replace found text with this...")

			'Populate our comboboxes
			With Me.cboProperties_Field
				.BeginUpdate()
				.Items.Add(Types.FindReplace.Fields.Path, "Path")
				.Items.Add(Types.FindReplace.Fields.FileName, "Filename")
				.EndUpdate()
			End With

		End Sub
#End Region

	End Class
End Namespace
