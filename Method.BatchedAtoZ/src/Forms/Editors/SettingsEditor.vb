' A settings editor form for a plugin that edits an ordered list of MappedItem entries (first
' character, mapped path, enabled flag) plus a file-count limit and its naming mask.
' SettingsLoaded must run first. It stores a reference to ParentPlugin.Settings in pluginSettings,
' which every handler then edits directly. Each list operation changes both
' pluginSettings.Mappings and the lvwMappings rows in the same way, keeping them in the same
' order, with each row's Tag pointing at its MappedItem. The userFired flag is cleared while code
' writes to controls, so the change handlers don't copy those values back into the settings or set
' IsModified.
Imports FW.ExtensionMethods
Imports FW.Extensions
Imports FW.Forms
Imports FW.Forms.Controls
Imports FS.Plugins
Imports FS.Plugins.Extensions
Imports FS.Plugins.Interfaces
Imports FS.Plugins.Interfaces.Objects.Files

Namespace Forms.Editors
Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    ''' <summary>
    ''' Gate for the change handlers: False while code fills controls, True otherwise, so only edits
    ''' made by the user reach the settings.
    ''' </summary>
    Private userFired As Boolean
    ''' <summary>
    ''' The same Settings object as ParentPlugin.Settings, assigned in SettingsLoaded; Nothing until
    ''' then, so no handler that uses it can run earlier.
    ''' </summary>
    Private pluginSettings As Settings
    Private _selectedMapping As MappedItem


    ' ReSharper disable once MemberCanBePrivate.Global
    Public Sub New(parentPlugin As Plugin)
        MyBase.New(parentPlugin)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' Setting this loads the mapping's values into the property text boxes with userFired off, so
    ''' their TextChanged handlers don't write the values straight back. Assigning Nothing empties
    ''' the boxes and disables the properties panel.
    ''' </summary>
    Friend Property SelectedMapping As MappedItem
        Get
            Return _selectedMapping
        End Get
        Set(value As MappedItem)
            _selectedMapping = value
            Dim hasMapping = _selectedMapping IsNot Nothing
            userFired = False
            txtProperties_FirstCharacter.Text = If(hasMapping, _selectedMapping.FirstCharacter, "")
            txtProperties_MappedPath.Text = If(hasMapping, _selectedMapping.MappedPath, "")
            userFired = True
            If panelProperties.Enabled <> hasMapping Then panelProperties.Enabled = hasMapping
            UpdateUiState()
        End Set
    End Property

    ''' <summary>
    ''' Takes the settings reference and builds the UI from it before the base implementation runs.
    ''' </summary>
    Public Overrides Sub SettingsLoaded()
        pluginSettings = ParentPlugin.Settings
        SettingsToGui()

        MyBase.SettingsLoaded()
    End Sub

    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        userFired = True
    End Sub

    Public Overrides Sub Closing(Sender As Object, e As EditorClosingEventArgs)
        MyBase.Closing(Sender, e)
    End Sub

    ''' <summary>
    ''' The new item is appended to the settings and selected in the list. Through
    ''' SelectedIndexChanged this makes it SelectedMapping, so typing in the focused box edits it.
    ''' </summary>
    Private Sub tbrMappings_Add_Click(sender As Object, e As EventArgs) Handles tbrMappings_Add.Click
        Dim item As New MappedItem
        pluginSettings.Mappings.Add(item)
        AddMappedItem(item, True)
        txtProperties_FirstCharacter.Focus()
    End Sub

    Private Sub tbrMappings_Remove_Click(sender As Object, e As EventArgs) Handles tbrMappings_Remove.Click
        lvwMappings.BeginUpdate()
        ' Walks backwards so that removing a row doesn't shift the indexes still to be visited;
        ' with rows 1 and 3 selected, 3 goes first and row 1 is still at index 1.
        For i = lvwMappings.Items.Count - 1 To 0 Step -1
            If lvwMappings.Items(i).Selected Then
                Dim item = DirectCast(lvwMappings.Items(i).Tag, MappedItem)
                pluginSettings.Mappings.Remove(item)
                lvwMappings.Items(i).Remove()
                IsModified = True
            End If
        Next
        lvwMappings.EndUpdate()
        UpdateUiState()
    End Sub

    Private Sub tbrMappings_Clear_Click(sender As Object, e As EventArgs) Handles tbrMappings_Clear.Click
        pluginSettings.Mappings.Clear()
        lvwMappings.Items.Clear()
        SelectedMapping = Nothing
        IsModified = True
        UpdateUiState()
    End Sub

    Private Sub tbrMappings_Presets_BatchedRange_Click(sender As Object, e As EventArgs) Handles tbrMappings_Presets_BatchedRange.Click
        ' Stays No when the list is empty, so no prompt is shown and the mappings are not
        ' explicitly cleared.
        Dim resultToClear As DialogResult = DialogResult.No

        If lvwMappings.Items.Count > 0 Then
            resultToClear = MessageBox.Show(String.Format("This will create a standard batched range consisting of A-Z and numbers, with a fall-back rule that'll capture other non-specified starting characters. This is the default that the Batched A-Z method is populated with by default.{0}{1}Do you want the existing list cleared first, before inserting the preset?", vbCrLf, vbCrLf), "Preset: Batched Range", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            If resultToClear = DialogResult.Cancel Then Return
        End If

        lvwMappings.BeginUpdate()
        If resultToClear = DialogResult.Yes Then pluginSettings.Mappings.Clear()
        ' The rows are always rebuilt from Mappings after CreateDefaults, so the list shows
        ' whatever the settings hold once the preset is applied, whether or not Yes was chosen.
        lvwMappings.Items.Clear()

        pluginSettings.CreateDefaults()
        IsModified = True
        For i = 0 To pluginSettings.Mappings.Count - 1
            Dim item As MappedItem = pluginSettings.Mappings(i)
            AddMappedItem(item, False)
        Next

        lvwMappings.EndUpdate()
        UpdateUiState()
    End Sub

    Private Sub tbrMappings_Load_Click(sender As Object, e As EventArgs) Handles tbrMappings_Load.Click
        Dim ofd As New OpenFileDialog With {
            .Title = "Load existing Batched A-Z mappings list...",
            .Filter = "Batched A-Z Mappings (*.bam)|*.bam|All Files (*.*)|*.*"
        }
        If ofd.ShowDialog(Me) = DialogResult.OK Then
            ' A Nothing result is treated as an unreadable or invalid file and an empty list as a
            ' valid but empty one; both end the import.
            Dim items As List(Of MappedItem) = FW.IO.File.Serializer.LoadJson(Of List(Of MappedItem))(ofd.FileName, FW.IO.File.Serializer.SerializerOptions.None)

            If items Is Nothing Then
                MessageBox.Show("The selected file either isn't a valid Batched A-Z mappings file or doesn't contain any entries.", "Invalid File?", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            ElseIf items.Count = 0 Then
                MessageBox.Show("While the selected file appears to be a valid Batched A-Z mappings file, it doesn't appear to contain any entries.", "Empty Mappings File", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim ignoredMappings As String = ""
            lvwMappings.BeginUpdate()
            For i = 0 To items.Count - 1
                Dim item = items(i)
                ' Entries whose first character already has a mapping are skipped. The check runs
                ' against the settings as they grow, so a later duplicate within the same file is
                ' skipped too.
                If (pluginSettings.GettingMappedItemByFirstCharacter(item.FirstCharacter) Is Nothing) Then
                    pluginSettings.Mappings.Add(item)
                    AddMappedItem(item, False)
                    IsModified = True
                Else
                    ' The line break goes only before entries after the first, so the message has
                    ' no leading blank line.
                    If ignoredMappings.IsNotEmpty() Then ignoredMappings += vbCrLf
                    ignoredMappings += String.Format("    First Character: {0}, Mapped Path: {1}", item.FirstCharacter, item.MappedPath)
                End If
            Next
            lvwMappings.EndUpdate()

            If ignoredMappings.IsNotEmpty() Then
                MessageBox.Show(String.Format("The following mappings were not imported from the specified file as they already exist within the current settings:{0}{1}{2}", vbCrLf, vbCrLf, ignoredMappings), "Some Mappings Were Ignored", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
    End Sub

    Private Sub tbrMappings_Save_Click(sender As Object, e As EventArgs) Handles tbrMappings_Save.Click
        Dim sfd As New SaveFileDialog With {
            .Title = "Save Batched A-Z mappings to a file...",
            .Filter = "Batched A-Z Mappings (*.bam)|*.bam"
        }
        If sfd.ShowDialog(Me) = DialogResult.OK Then
            ' The result is a tuple: Item1 says whether the save succeeded and Item2 carries the
            ' error text that is shown on failure.
            Dim result = pluginSettings.Mappings.SaveAsJson(sfd.FileName, FW.IO.File.Serializer.SerializerOptions.None)
            If result.Item1 Then
                MessageBox.Show("The listed mappings have been successfully saved to the specified file.", "Mappings Saved", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(String.Format("There was an error attempting to save the listed mappings to the specified file.{0}{1}    Error: {2}", vbCrLf, vbCrLf, result.Item2), "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        End If
    End Sub

    Private Sub tbrMappings_MoveToTop_Click(sender As Object, e As EventArgs) Handles tbrMappings_MoveToTop.Click
        ' Like the other move handlers, this reads SelectedItems(0) and so needs a selected row.
        ' The settings list is reordered first and the ListView gets the same move, keeping both
        ' orders aligned.
        Dim item = DirectCast(lvwMappings.SelectedItems(0).Tag, MappedItem)
        pluginSettings.Mappings.Remove(item)
        pluginSettings.Mappings.Insert(0, item)

        IsModified = True
        lvwMappings.MoveItemToTop(Nothing)
        lvwMappings.MoveItemArrowsUpdate(tbrMappings_MoveUp, tbrMappings_MoveDown, tbrMappings_MoveToTop, tbrMappings_MoveToBottom)
    End Sub

    Private Sub tbrMappings_MoveUp_Click(sender As Object, e As EventArgs) Handles tbrMappings_MoveUp.Click
        Dim item = DirectCast(lvwMappings.SelectedItems(0).Tag, MappedItem)
        ' The target is taken before removal: an item at index 3 gives 2, and inserting at 2 after
        ' removal moves it up one place. For an item at index 0 the target is -1, and Math.Max
        ' keeps it at 0.
        Dim targetIndex = pluginSettings.Mappings.IndexOf(item) - 1
        pluginSettings.Mappings.Remove(item)
        pluginSettings.Mappings.Insert(Math.Max(0, targetIndex), item)

        IsModified = True
        lvwMappings.MoveItemUp(Nothing)
        lvwMappings.MoveItemArrowsUpdate(tbrMappings_MoveUp, tbrMappings_MoveDown, tbrMappings_MoveToTop, tbrMappings_MoveToBottom)
    End Sub

    Private Sub tbrMappings_MoveDown_Click(sender As Object, e As EventArgs) Handles tbrMappings_MoveDown.Click
        Dim item = DirectCast(lvwMappings.SelectedItems(0).Tag, MappedItem)
        ' An item at index 2 gives target 3; after removal, inserting at 3 puts it just after its
        ' old successor. The last of five items (index 4) gives 5, but after removal Count is 4,
        ' so Math.Min inserts it at 4 and it stays last.
        Dim targetIndex = pluginSettings.Mappings.IndexOf(item) + 1
        pluginSettings.Mappings.Remove(item)
        pluginSettings.Mappings.Insert(Math.Min(pluginSettings.Mappings.Count, targetIndex), item)

        IsModified = True
        lvwMappings.MoveItemDown(Nothing)
        lvwMappings.MoveItemArrowsUpdate(tbrMappings_MoveUp, tbrMappings_MoveDown, tbrMappings_MoveToTop, tbrMappings_MoveToBottom)
    End Sub

    Private Sub tbrMappings_MoveToBottom_Click(sender As Object, e As EventArgs) Handles tbrMappings_MoveToBottom.Click
        Dim item = DirectCast(lvwMappings.SelectedItems(0).Tag, MappedItem)
        pluginSettings.Mappings.Remove(item)
        pluginSettings.Mappings.Add(item)

        IsModified = True
        lvwMappings.MoveItemToBottom(Nothing)
        lvwMappings.MoveItemArrowsUpdate(tbrMappings_MoveUp, tbrMappings_MoveDown, tbrMappings_MoveToTop, tbrMappings_MoveToBottom)
    End Sub

    Private Sub lvwMappings_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwMappings.SelectedIndexChanged
        ' Only the first selected row drives the properties panel; with no selection the panel is
        ' cleared and disabled.
        SelectedMapping = If(lvwMappings.SelectedItems.Count > 0, DirectCast(lvwMappings.SelectedItems(0).Tag, MappedItem), Nothing)
    End Sub

    ''' <summary>
    ''' This event also fires when AddMappedItem adds a checked row; userFired is off then, so
    ''' loading rows doesn't set IsModified.
    ''' </summary>
    Private Sub lvwMappings_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwMappings.ItemChecked
        If userFired AndAlso e.Item IsNot Nothing Then
            DirectCast(e.Item.Tag, MappedItem).IsEnabled = e.Item.Checked
            IsModified = True
        End If
    End Sub


    Private Sub txtProperties_FirstCharacter_TextChanged(sender As Object, e As EventArgs) Handles txtProperties_FirstCharacter.TextChanged
        If userFired Then
            ' Only the first character typed is kept, or an empty string when the box is empty.
            ' The identity check makes sure the row being renamed is the one that belongs to this
            ' mapping.
            SelectedMapping.FirstCharacter = If(txtProperties_FirstCharacter.TextLength > 0, txtProperties_FirstCharacter.Text(0), "")
            If SelectedMapping Is lvwMappings.SelectedItems(0).Tag Then
                lvwMappings.SelectedItems(0).Text = SelectedMapping.FirstCharacter
            End If
            IsModified = True
        End If
    End Sub

    Private Sub txtProperties_MappedPath_TextChanged(sender As Object, e As EventArgs) Handles txtProperties_MappedPath.TextChanged
        If userFired Then
            SelectedMapping.MappedPath = txtProperties_MappedPath.Text
            If SelectedMapping Is lvwMappings.SelectedItems(0).Tag Then
                ' Sub-item 1 is the mapped-path column that AddMappedItem adds after the
                ' first-character text.
                lvwMappings.SelectedItems(0).SubItems(1).Text = SelectedMapping.MappedPath
            End If
            IsModified = True
        End If
    End Sub

    Private Sub numLimitFileCount_Number_ValueChanged(sender As Object, e As EventArgs) Handles numLimitFileCount_Number.ValueChanged
        If userFired Then
            ' The control's Decimal value is converted to Int32 for storage.
            pluginSettings.FileLimitCount = Convert.ToInt32(numLimitFileCount_Number.Value)
            IsModified = True
        End If
    End Sub

    Private Sub txtLimitFileCount_NamingMask_TextChanged(sender As Object, e As EventArgs) Handles txtLimitFileCount_NamingMask.TextChanged
        If userFired Then
            pluginSettings.FileLimitNamingMask = txtLimitFileCount_NamingMask.Text
            IsModified = True
        End If
        ' Runs whether or not userFired is set, so the preview also updates when SettingsToGui
        ' loads the mask.
        UpdateFileLimitPreview()
    End Sub

    Private Sub cmdLimitFileCount_NamingMask_Codes_Click(sender As Object, e As EventArgs) Handles cmdLimitFileCount_NamingMask_Codes.Click
        ctxLimitFileCount_NamingMask_Codes.Show(cmdLimitFileCount_NamingMask_Codes, New Point(-1, 0), ToolStripDropDownDirection.BelowLeft)
    End Sub

    ''' <summary>
    ''' Both code menu items share this handler; the clicked item's text replaces the current
    ''' selection in the mask box, or is inserted at the caret.
    ''' </summary>
    Private Sub ctxLimitFileCount_NamingMask_Codes_Name_Click(sender As Object, e As EventArgs) Handles ctxLimitFileCount_NamingMask_Codes_Name.Click, ctxLimitFileCount_NamingMask_Codes_Index.Click
        txtLimitFileCount_NamingMask.SelectedText = DirectCast(sender, ToolStripMenuItem).Text
    End Sub

    ''' <summary>
    ''' The row's Checked state is set from IsEnabled while userFired is off so ItemChecked ignores
    ''' it. The row is selected only after the flag is back on, so the selection change updates the
    ''' properties panel as usual.
    ''' </summary>
    Private Sub AddMappedItem(item As MappedItem, Optional selectItemInListView As Boolean = False)
        userFired = False
        Dim entry As New ListViewItem(item.FirstCharacter) With {
                            .Checked = item.IsEnabled,
                            .Tag = item
                        }
        entry.SubItems.Add(item.MappedPath)
        lvwMappings.Items.Add(entry)
        userFired = True
        If selectItemInListView Then entry.Select(False, True)
    End Sub

    ''' <summary>
    ''' Remove depends on a selected mapping, while Clear and Save depend only on the list having
    ''' rows.
    ''' </summary>
    Private Sub UpdateUiState()
        Dim canModify = SelectedMapping IsNot Nothing

        tbrMappings_Remove.Enabled = canModify
        tbrMappings_Clear.Enabled = lvwMappings.Items.Count > 0
        tbrMappings_Save.Enabled = lvwMappings.Items.Count > 0

        lvwMappings.MoveItemArrowsUpdate(tbrMappings_MoveUp, tbrMappings_MoveDown, tbrMappings_MoveToTop, tbrMappings_MoveToBottom)
    End Sub

    Private Sub UpdateFileLimitPreview()
        ' Renders the mask with a sample directory name and index so the user sees an example file
        ' name.
        labLimitFileCount_NamingMask_Preview.Text = Plugin.InjectFileLimitCodes(txtLimitFileCount_NamingMask.Text, "TestDir", 2)
    End Sub

    Private Sub PopulateComboBoxes()
    End Sub

    Private Sub SettingsToGui()
        ' An empty mapping list is seeded with the defaults before display, so the editor never
        ' opens on an empty list.
        If pluginSettings.Mappings.IsEmpty() Then pluginSettings.CreateDefaults()

        lvwMappings.BeginUpdate()
        lvwMappings.Items.Clear()
        For i = 0 To pluginSettings.Mappings.Count - 1
            Dim item As MappedItem = pluginSettings.Mappings(i)
            AddMappedItem(item, False)
        Next
        lvwMappings.EndUpdate()
        UpdateUiState()

        ' The limit controls are filled with userFired off so their change handlers don't write
        ' back or mark the settings modified.
        userFired = False
        numLimitFileCount_Number.Value = pluginSettings.FileLimitCount
        txtLimitFileCount_NamingMask.Text = pluginSettings.FileLimitNamingMask
        userFired = True
    End Sub
End Class
End Namespace
