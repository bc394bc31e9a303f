' Edits the plugin's list of find/replace rules and previews their combined result on sample text.
' The list view mirrors pluginSettings.FindReplaceEntries item for item: each ListViewItem's Tag
' holds its FindReplace entry, and selecting an item loads that entry into the text boxes. Edits
' in those boxes are written straight back into the selected entry, which is re-initialized,
' marked modified, and followed by a refresh of the preview label. The userFired flag is cleared
' whenever code fills controls, so the change handlers run only for real user input. Lists can be
' loaded from or saved to .ffr files and checked with Verify.
Imports FW
Imports FW.ExtensionMethods
Imports FW.IO.File
Imports FW.Forms.Controls
Imports FS.Plugins.Types
Imports FS.Plugins.Utility
Imports FS.Plugins.Forms.Editors.SettingsEditor
Imports Method.FindReplace.Types

Namespace Forms.Editors
Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

#Region "Constructors/Properties/Events"

    ''' <summary>
    ''' The settings captured here come from the plugin's _settings field; SettingsLoaded later
    ''' replaces them with the object returned by ParentPlugin.Settings.
    ''' </summary>
    Sub New(ByVal parentPlugin As Method.FindReplace.Plugin)
        MyBase.New(parentPlugin)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.pluginSettings = parentPlugin._settings

    End Sub

    ''' <summary>
    ''' Starts False by default and is set True at the end of Load. While it is False, the
    ''' TextChanged and ItemChecked handlers return at once, so values placed by code are not
    ''' treated as user edits.
    ''' </summary>
    Private userFired As Boolean
    Private pluginSettings As Settings
    Private _selectedEntry As Types.FindReplace
    ''' <summary>
    ''' Setting this loads the entry's three fields and the shared test data into the boxes. If the
    ''' value is Nothing, every box is emptied instead. userFired is False during these assignments,
    ''' so the handlers leave both the entry and TestData untouched.
    ''' </summary>
    Friend Property SelectedEntry As Types.FindReplace
        Get
            Return Me._selectedEntry
        End Get
        Set(ByVal value As Types.FindReplace)

            Me._selectedEntry = value
            Me.userFired = False

            Me.txtTestData.Text = If(Me._selectedEntry IsNot Nothing, Me.pluginSettings.TestData, "")

            Me.txtFile_Find.Text = If(Me._selectedEntry IsNot Nothing, Me._selectedEntry.FileFindText, "")
            Me.txtPath_Replace.Text = If(Me._selectedEntry IsNot Nothing, Me._selectedEntry.PathReplaceText, "")
            Me.txtFile_Replace.Text = If(Me._selectedEntry IsNot Nothing, Me._selectedEntry.FileReplaceText, "")

            ' The flag is restored before UpdateSelectedState, which enables the properties panel
            ' only when an entry is selected.
            Me.userFired = True
            Me.UpdateSelectedState()

        End Set
    End Property

    ''' <summary>
    ''' The test data is shown before userFired becomes True, so filling the box on load does not
    ''' mark the settings as modified.
    ''' </summary>
    Private Sub SettingsEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.tbrEntries.RenderMode = ToolStripRenderMode.Professional

        Me.txtTestData.SetCueBanner("Enter the data to test against...")

        Me.txtFile_Find.SetCueBanner("Regex (capture groups supported) to search filenames...")
        Me.txtFile_Replace.SetCueBanner("The file to insert into...")
        Me.txtPath_Replace.SetCueBanner("The path to insert into...")

        Me.txtTestData.Text = Me.pluginSettings.TestData
        Me.userFired = True

    End Sub

    Public Overrides Sub Closing(ByVal Sender As Object, ByVal e As FS.Plugins.Forms.Editors.SettingsEditor.EditorClosingEventArgs)
        MyBase.Closing(Sender, e)
    End Sub

#End Region

#Region "UI Events"

    Private Sub lvwEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwEntries.SelectedIndexChanged
        ' Only the first selected item is used. With nothing selected the entry becomes Nothing,
        ' which clears the boxes and disables the panel.
        Me.SelectedEntry = If(Me.lvwEntries.SelectedItems.Count > 0, DirectCast(Me.lvwEntries.SelectedItems(0).Tag, Types.FindReplace), Nothing)
        Me.UpdateExample()
    End Sub

    ''' <summary>
    ''' The rule's checkbox enables or disables it.
    ''' </summary>
    Private Sub lvwEntries_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lvwEntries.ItemChecked
        ' This ignores check changes raised while the list is being filled and items without an
        ' entry in their Tag.
        If Not Me.userFired OrElse e.Item.Tag Is Nothing Then Return
        DirectCast(e.Item.Tag, Types.FindReplace).IsEnabled = e.Item.Checked
        MyBase.IsModified = True
    End Sub

    Private Sub lvwEntries_ItemDragged(ByVal sender As Object, ByVal e As FW.Forms.Controls.ListView.ListViewItemDraggedEventArgs) Handles lvwEntries.ItemDragged

        ' The entry is removed and then reinserted at NewIndex, so the settings list keeps the
        ' same order as the list view. For example, moving A to NewIndex 2 in [A, B, C] gives [B,
        ' C] and then [B, C, A].
        If e.When = FW.Forms.Controls.TreeView.ItemMoving.After Then
            Dim findReplace As Types.FindReplace = DirectCast(e.SourceItem.Tag, Types.FindReplace)
            Me.pluginSettings.FindReplaceEntries.Remove(findReplace)
            Me.pluginSettings.FindReplaceEntries.Insert(e.NewIndex, findReplace)
        End If

    End Sub

    Private Sub tbrEntries_Add_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrEntries_Add.Click

        ' The new blank entry is appended to the settings first, then initialized and added to the
        ' list view. Finally it is selected and the Find box is focused so the user can type the
        ' pattern.
        Dim findReplace As New Types.FindReplace
        Me.pluginSettings.FindReplaceEntries.Add(findReplace)
        Me.PopulateEntry(findReplace)

        Me.lvwEntries.SelectLastItem()
        Me.txtFile_Find.Focus()
        Me.txtFile_Find.SelectAll()

    End Sub

    Private Sub tbrEntries_Remove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrEntries_Remove.Click

        Me.lvwEntries.BeginUpdate()

        ' The loop runs from the end backwards so that removing item i does not shift the indexes
        ' of items not yet visited. With items 0 to 3 and items 1 and 2 selected, item 2 goes
        ' first and item 1 stays at index 1.
        For i As Integer = Me.lvwEntries.Items.Count - 1 To 0 Step -1

            If Me.lvwEntries.Items(i).Selected Then
                Me.pluginSettings.FindReplaceEntries.Remove(DirectCast(Me.lvwEntries.Items(i).Tag, Types.FindReplace))
                Me.lvwEntries.Items(i).Remove()
                MyBase.IsModified = True
            End If

        Next

        Me.lvwEntries.EndUpdate()

        Me.UpdateSelectedState()

    End Sub

    Private Sub tbrEntries_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrEntries_Clear.Click

        ' Confirmation is asked only when there are more than two items; a list of two or fewer is
        ' cleared straight away.
        If Me.lvwEntries.Items.Count > 2 AndAlso Plugin.Host.App.Message("Really clear the entire list?", "Clear List", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\", "|") = Windows.Forms.DialogResult.No Then
            Return
        End If

        Me.lvwEntries.Items.Clear()
        Me.pluginSettings.FindReplaceEntries.Clear()
        ' Resetting the selection empties the text boxes and disables the panel and buttons.
        Me.SelectedEntry = Nothing
        MyBase.IsModified = True

    End Sub

    Private Sub tbrEntries_Load_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrEntries_Load.Click

        Me.dlgOpen.Title = "Load an existing Find Replace list..."
        Me.dlgOpen.Filter = "Find Replace List (*.ffr)|*.ffr|All Files (*.*)|*.*"

        If Me.dlgOpen.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return

        ' Load returns Nothing when the file is not a valid list. Valid entries are appended to
        ' the existing ones rather than replacing them, and then the whole list view is rebuilt.
        Dim entries As List(Of Types.FindReplace) = Types.FindReplace.Load(Me.dlgOpen.FileName)

        If entries Is Nothing Then
            Plugin.Host.App.Message("The selected file does not appear to be a valid Find Replace list.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
        Else
            Me.pluginSettings.FindReplaceEntries.AddRange(entries)
            Me.PopulateEntries()
        End If

    End Sub

    Private Sub tbrEntries_Save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrEntries_Save.Click

        Me.dlgSave.Title = "Save Find Replace list to file..."
        Me.dlgSave.Filter = "Find Replace List (*.ffr)|*.ffr"

        If Me.dlgSave.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return

        ' SaveJson returns a pair: Item1 is the success flag and Item2 is the error text shown to
        ' the user.
        Dim response = Serializer.SaveJson(Me.pluginSettings.FindReplaceEntries, Me.dlgSave.FileName, Serializer.SerializerOptions.None)

        If Not response.Item1 Then
            Plugin.Host.App.Message($"There was an error saving the Find Replace list.||{vbTab}Error: {response.Item2}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
        End If

    End Sub

    Private Sub tbrEntries_Verify_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrEntries_Verify.Click
        Me.Verify(False)
    End Sub

    ''' <summary>
    ''' The Find/Replace handlers use _selectedEntry without a null check. They depend on
    ''' panelProperties being disabled whenever nothing is selected.
    ''' </summary>
    Private Sub txtTestData_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTestData.TextChanged

        If Not Me.userFired Then Return

        Me.pluginSettings.TestData = Me.txtTestData.Text

        ' The selected entry, if any, is re-initialized just as after a field edit, so the preview
        ' uses the new test data.
        If Me._selectedEntry IsNot Nothing Then Me._selectedEntry.Initialize(True, False)
        MyBase.IsModified = True
        Me.UpdateExample()

    End Sub

    Private Sub txtFile_Find_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFile_Find.TextChanged

        If Not Me.userFired Then Return

        ' The box's text is copied into the entry, the entry is re-initialized, and the preview is
        ' recomputed. The other two field handlers follow the same pattern.
        Me._selectedEntry.FileFindText = Me.txtFile_Find.Text

        Me._selectedEntry.Initialize(True, False)
        MyBase.IsModified = True
        Me.UpdateExample()

    End Sub

    Private Sub txtPath_Replace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath_Replace.TextChanged

        If Not Me.userFired Then Return

        Me._selectedEntry.PathReplaceText = Me.txtPath_Replace.Text

        Me._selectedEntry.Initialize(True, False)
        MyBase.IsModified = True
        Me.UpdateExample()

    End Sub

    Private Sub txtFile_Replace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFile_Replace.TextChanged

        If Not Me.userFired Then Return

        Me._selectedEntry.FileReplaceText = Me.txtFile_Replace.Text

        Me._selectedEntry.Initialize(True, False)
        MyBase.IsModified = True
        Me.UpdateExample()

    End Sub

#End Region

#Region "Overrides"

    Public Overrides Sub SettingsLoaded()
        ' The settings object is fetched again here and may be a different instance from the one
        ' captured in the constructor. The GUI is rebuilt from it before the base class is
        ' notified.
        Me.pluginSettings = DirectCast(Me.ParentPlugin.Settings, Settings)
        Me.SettingsToGui()
        MyBase.SettingsLoaded()
    End Sub

    Private Sub SettingsToGui()

        ' Clearing the flag keeps ItemChecked events raised while items are added from overwriting
        ' IsEnabled or setting IsModified.
        Me.userFired = False

        Me.PopulateEntries()

        Me.userFired = True

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Rebuilds the list view from the settings in order and selects the last item. The Remove and
    ''' Clear buttons are then updated to match.
    ''' </summary>
    Private Sub PopulateEntries()

        Me.lvwEntries.BeginUpdate()
        Me.lvwEntries.Items.Clear()

        For Each item As Types.FindReplace In Me.pluginSettings.FindReplaceEntries
            Me.PopulateEntry(item)
        Next

        Me.lvwEntries.EndUpdate()
        Me.lvwEntries.SelectLastItem()

        Me.UpdateSelectedState()

    End Sub

    Private Sub PopulateEntry(ByVal entry As Types.FindReplace)

        ' Each entry is initialized before its ListViewItem property is read and added to the
        ' list.
        entry.Initialize(True, True)

        Me.lvwEntries.Items.Add(entry.ListViewItem)

    End Sub

    ''' <summary>
    ''' Walks the items in list order, skipping disabled entries, and stops at the first failing
    ''' one. That entry is selected, the Find box is focused, and unless quiet is set an error
    ''' message is shown. The success message appears only if every enabled entry passes. A blank
    ''' Find combined with a "|" in either replace text counts as using a capture value. For
    ''' example, Find "" with File Replace "a|1" fails the first check.
    ''' </summary>
    Private Sub Verify(Optional ByVal quiet As Boolean = False)

        For Each findReplaceItem As System.Windows.Forms.ListViewItem In Me.lvwEntries.Items

            Dim findReplace As Types.FindReplace = DirectCast(findReplaceItem.Tag, Types.FindReplace)

            If Not findReplace.IsEnabled Then Continue For

            If findReplace.FileFindText.IsEmpty(True) AndAlso findReplace.FileReplaceText.Contains("|") Then

                findReplaceItem.Select(False, True)
                Me.txtFile_Find.Focus()

                If Not quiet Then Plugin.Host.App.Message("There's a Find Replace entry that has a blank Find value but the File Replace value is using a capture value from it.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

                Return

            ElseIf findReplace.FileFindText.IsEmpty(True) AndAlso findReplace.PathReplaceText.Contains("|") Then

                findReplaceItem.Select(False, True)
                Me.txtFile_Find.Focus()
                If Not quiet Then Plugin.Host.App.Message("There's a Find Replace entry that has a blank Find value but the Path Replace value is using a capture value from it.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

                Return

            ElseIf findReplace.FileFindText.IsEmpty(True) AndAlso findReplace.PathReplaceText.IsEmpty(True) AndAlso findReplace.FileReplaceText.IsEmpty(True) Then

                findReplaceItem.Select(False, True)
                Me.txtFile_Find.Focus()
                If Not quiet Then Plugin.Host.App.Message("There's a Find Replace entry that has blank Find and Replace values.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

                Return

            ElseIf Not RegEx.Validate(findReplace.FileFindText, findReplace.FindRegExOptions, Me.pluginSettings.TestData).IsValid Then

                findReplaceItem.Select(False, True)
                Me.txtFile_Find.Focus()
                If Not quiet Then Plugin.Host.App.Message("The Find regular expression is not valid.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

                Return

            End If

        Next

        If Not quiet Then Plugin.Host.App.Message("All Find Replace entries appear to be valid.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")

    End Sub

    Private Sub UpdateSelectedState()
        ' Verify, Clear and Save need at least one item, and Remove needs a selection. Enabling
        ' the panel only when an entry is selected is what the field handlers rely on.
        Me.tbrEntries_Verify.Enabled = Me.lvwEntries.Items.Count > 0
        Me.tbrEntries_Remove.Enabled = Me.lvwEntries.SelectedItems.Count > 0
        Me.tbrEntries_Clear.Enabled = Me.lvwEntries.Items.Count > 0
        Me.tbrEntries_Save.Enabled = Me.lvwEntries.Items.Count > 0

        Me.panelProperties.Enabled = Me._selectedEntry IsNot Nothing

    End Sub

    ''' <summary>
    ''' Shows a preview of the path that the whole rule list produces for the test data.
    ''' ProcessRegEx returns a pair holding a path and a file name. The file name is made
    ''' filesystem-legal and then joined to the path. Empty lists, blank test data and blank results
    ''' each show a placeholder instead.
    ''' </summary>
    Private Sub UpdateExample()

        If Me.pluginSettings.FindReplaceEntries.Count = 0 Then
            Me.labResult.Text = "..."
            Return
        End If

        If Me.pluginSettings.TestData.IsEmpty(True) Then
            Me.labResult.Text = " - no test data entered -"
            Return
        End If

        Dim result = Plugin.ProcessRegEx(Me.pluginSettings, Me.pluginSettings.TestData)

        If result.Item1.IsEmpty(True) AndAlso result.Item2.IsEmpty(True) Then
            Me.labResult.Text = " - no find/replace data entered - "
            Return
        End If

        ' Path.Combine can throw on characters that are invalid in a path, so a failure shows a
        ' red error label instead of an exception.
        Try
            Me.labResult.Text = System.IO.Path.Combine(result.Item1, result.Item2.MakeFilesystemLegal(False))
            Me.labResult.ForeColor = SystemColors.HotTrack
        Catch ex As Exception
            Me.labResult.Text = " - error - "
            Me.labResult.ForeColor = Color.Red
        End Try

    End Sub

#End Region

End Class
End Namespace
