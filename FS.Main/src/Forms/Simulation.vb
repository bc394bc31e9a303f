' Shows a simulated file operation as a virtual list of entries taken from Core.Simulation, with a
' details tree for the selected entry, a debounced substring filter and a tab-separated export.
' Load restores layout and settings, sets the filter field and delete-mode checkbox, then calls
' PopulateItems; only after that does it set userFired, so the change handlers that run during
' setup do not save settings or re-query. Filtering goes through pulseFilter_TimedOut, which
' pushes the text into Core.Simulation, swaps activeList and resizes the list. RetrieveVirtualItem
' then builds rows from activeList on demand. Closing stores layout, clears the shared filter and
' drops the global form reference.
Imports System.ComponentModel
Imports System.IO
Imports VellaZa.Suite.Controls
Imports VellaZa.Suite.Controls.ExtensionMethods
Imports VellaZa.Suite.Core
Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports VellaZa.Suite.FileSystem
Imports FS.Main.Core
Imports FS.Plugins
Imports Enumerations = FS.Plugins.Enumerations

Namespace Forms
Friend Class Simulation
  Private Const WINDOW_TITLE As String = "Simulation"

  Private columnName As ColumnHeader
  Private columnValue As ColumnHeader
  ''' <summary>
  ''' Backing store for the virtual list: RetrieveVirtualItem indexes it directly, so its Count must
  ''' match lvwItems.VirtualListSize or row requests go out of range.
  ''' </summary>
  Private activeList As List(Of Core.Simulation.SimulationEntry)

  ''' <summary>
  ''' False while Load sets up controls, so handlers fired by those assignments return early; set to
  ''' True as the last step of Load.
  ''' </summary>
  Private userFired As Boolean
  Private _selectedItem As Core.Simulation.SimulationEntry

  ''' <summary>
  ''' Setting this drives the details pane: Nothing clears the tree and shows the no-selection
  ''' placeholder, any entry rebuilds the tree through ShowItemDetails.
  ''' </summary>
  Private Property SelectedItem As Core.Simulation.SimulationEntry
    Get
      Return _selectedItem
    End Get
    Set(value As Core.Simulation.SimulationEntry)
      _selectedItem = value

      If _selectedItem Is Nothing Then
        tvwItem.Nodes.Clear()
      Else
        ShowItemDetails(_selectedItem)
      End If

      graNoItemSelected.Visible = (_selectedItem Is Nothing)
    End Set
  End Property

  Private Sub Simulation_Load(sender As Object, e As EventArgs) Handles Me.Load
    graFooter.SetupDefaultButtons()
    Startup.App.Forms.Register(Me, CType(65536, VellaZa.Suite.Core.AppFramework.Settings.AppForms.RegisterFormOptions))

    Startup.App.Settings.System.SplitterContainers.Apply(SplitContainer1)
    Startup.App.Settings.System.SplitterContainers.Apply(SplitContainer2)

    lvwItems.AlternateLineColor = ControlPaint.LightLight(SystemColors.GradientActiveCaption)

    ' The two headers are created once and re-added by SetupDisplayForMode, so the same objects,
    ' and any width the user gives them, carry over when the mode is toggled.
    columnName = New ColumnHeader With {.Name = "lvwItems_Name", .Text = "Original", .Width = 338}
    columnValue = New ColumnHeader With {.Name = "lvwItems_Value", .Text = "New", .Width = 358}

    Theming.Theme.Apply(Me)

    ' Negative delays are clamped to zero for the timer; txtFilter_TextChanged still checks the
    ' raw setting to decide between debouncing and filtering at once.
    pulseFilter.Interval = Math.Max(Startup.AppSettings.Advanced.FilterDelay, 0)

    ' Starts with the unfiltered list; pulseFilter_TimedOut later replaces it with the filtered
    ' one.
    activeList = Core.Simulation.List

    With cboFilter
      .BeginUpdate()
      .Items.Add(Enumerations.FilterFields.OldPath, "Old Path, Filename")
      .Items.Add(Enumerations.FilterFields.NewPath, "New Path, Filename")
      .EndUpdate()
    End With

    Core.Simulation.FilterField = Profiles.Active.LastSimuluationFilterField
    ' The enum value is used as the list index, which matches only while each FilterFields value
    ' equals the position of its item as added above, OldPath first and NewPath second.
    cboFilter.SelectedIndex = CInt(Core.Simulation.FilterField)

    txtFilter.SetCueBanner("Substring filter match...")

    chkSimulateDeleteCopyMode.Checked = Startup.AppSettings.Simulation.ShowingDeleteMode

    ' Runs before userFired is set, so the checkbox assignment above has not triggered a second
    ' population.
    PopulateItems()

    Startup.App.Settings.System.Columns.Apply(lvwItems, CType(1, VellaZa.Suite.Core.AppFramework.Settings.Column.StoreFlags))

    userFired = True
  End Sub

  Private Sub Simulation_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
    Common.Help.Show("https://docs.example/documentation/usage/simulation-window")
  End Sub

  ''' <summary>
  ''' Keyboard shortcuts: F1 or Help opens help, F10 collapses or restores the second panel of
  ''' SplitContainer2, F12 clicks the first footer button, and Ctrl+M, Ctrl+D and Ctrl+E leave
  ''' simulation mode, toggle delete mode and open the export menu.
  ''' </summary>
  Private Sub Simulation_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
    Select Case e.KeyCode
      Case Keys.Help, Keys.F1
        Common.Help.Show("https://docs.example/documentation/usage/simulation-window")
      Case Keys.F10
        SplitContainer2.Panel2Collapsed = Not SplitContainer2.Panel2Collapsed
      Case Keys.M
        If e.Control Then
          lnkToggleFromSimulationMode_LinkClicked(lnkToggleFromSimulationMode, Nothing)
        End If
      Case Keys.F12
        graFooter.Button1.PerformClick()
      Case Keys.D
        If e.Control Then
          chkSimulateDeleteCopyMode.Checked = Not chkSimulateDeleteCopyMode.Checked
        End If
      Case Keys.E
        If e.Control Then
          cmdExport.PerformClick()
        End If
    End Select
  End Sub

  ''' <summary>
  ''' Saves splitter and column layout before the form goes, then clears the filter held in
  ''' Core.Simulation so later readers of its lists are not left filtered by this window.
  ''' </summary>
  Private Sub Simulation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    Startup.App.Settings.System.SplitterContainers.Update(SplitContainer1)
    Startup.App.Settings.System.SplitterContainers.Update(SplitContainer2)

    Startup.App.Settings.System.Columns.Update(lvwItems)
    Core.Simulation.ClearFilter()

    ' Releases the shared reference so a fresh window is created the next time one is needed.
    Common.Forms.Simulation = Nothing
  End Sub

  Private Sub lvwItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwItems.SelectedIndexChanged
    ' The list is virtual, so the entry is read from the Tag that RetrieveVirtualItem put on the
    ' row, not from a stored item collection.
    Dim item As Core.Simulation.SimulationEntry = If(lvwItems.SelectedIndices.Count > 0,
                                CType(lvwItems.Items(lvwItems.SelectedIndices(0)).Tag, Core.Simulation.SimulationEntry),
                                Nothing)
    SelectedItem = If(item IsNot Nothing, item, Nothing)
  End Sub

  ''' <summary>
  ''' Called by the list view for each row it needs to draw; column one is the old path and column
  ''' two the destination path, taken from activeList at the requested index.
  ''' </summary>
  Private Sub lvwResults_RetrieveVirtualItem(sender As Object, e As RetrieveVirtualItemEventArgs) Handles lvwItems.RetrieveVirtualItem
    e.Item = New ListViewItem(activeList(e.ItemIndex).Item.OldFile.PathAndFilename) With {.Tag = activeList(e.ItemIndex)}
    e.Item.SubItems.Add(activeList(e.ItemIndex).Item.NewFile.DestinationPathAndFileName)

    ' Even rows (0, 2, 4...) get the alternate colour, giving striped rows without storing any
    ' items.
    If e.ItemIndex Mod 2 = 0 Then
      e.Item.BackColor = lvwItems.AlternateLineColor
    End If
  End Sub

  Private Sub lvwResults_DoubleClick(sender As Object, e As EventArgs) _
      Handles lvwItems.DoubleClick
    If lvwItems.SelectedIndices.Count = 0 Then Return

    Dim oldFile = lvwItems.Items(lvwItems.SelectedIndices(0)).Text
    Dim msg As String

    ' In delete mode only the original file is shown, since that mode has no second column and the
    ' file is reported as the one that would be deleted.
    If Not chkSimulateDeleteCopyMode.Checked Then
      Dim newFile = lvwItems.Items(lvwItems.SelectedIndices(0)).SubItems(1).Text
      msg = String.Format("ORIGINAL|    {0}||NEW|    {1}", oldFile, newFile)
    Else
      msg = String.Format("FILE THAT WOULD BE DELETED|    {0}", oldFile)
    End If

    Common.Messages.Msg(msg, "Selected Item", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
  End Sub

  Private Sub ctxExport_Tsv_Click(sender As Object, e As EventArgs) _
      Handles ctxExport_Tsv.Click
    dlgSave.Title = "Export results as Tab-Separated Values..."
    dlgSave.Filter = "Tab-Separated Values (*.tsv)|*.tsv"

    ' A default name from the active profile is set only when none is present, so a name chosen in
    ' an earlier export is offered again.
    If dlgSave.FileName.IsEmpty Then
      dlgSave.FileName = VellaZa.Suite.FileSystem.IO.File.MakeFilesystemLegal(Profiles.Active.Name, False)
    End If

    If dlgSave.ShowDialog(Me) = DialogResult.OK Then
      ExportTsv(dlgSave.FileName)
    End If
  End Sub

  Private Sub ctxItems_Opening(sender As Object, e As CancelEventArgs) _
      Handles ctxItems.Opening
    ' Both file actions need a selected row; the click handlers below read SelectedIndices(0)
    ' without checking, relying on this to keep them disabled otherwise.
    ctxItems_OpenFile.Enabled = lvwItems.SelectedIndices.Count > 0
    ctxItems_OpenFolder.Enabled = ctxItems_OpenFile.Enabled
  End Sub

  Private Sub ctxItems_OpenFolder_Click(sender As Object, e As EventArgs) _
      Handles ctxItems_OpenFolder.Click
    If Not CType(lvwItems.Items(lvwItems.SelectedIndices(0)).Tag,
                 Core.Simulation.SimulationEntry).Item.OldFile.Path.ExploreDirectory(True) Then
      Common.Messages.Msg("Couldn't open the containing file's folder.", "Open Folder", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
    End If
  End Sub

  Private Sub ctxItems_OpenFile_Click(sender As Object, e As EventArgs) _
      Handles ctxItems_OpenFile.Click
    If Not VellaZa.Suite.FileSystem.Shell.Launch(CType(lvwItems.Items(lvwItems.SelectedIndices(0)).Tag, Core.Simulation.SimulationEntry).Item.OldFile.PathAndFilename) Then
      Common.Messages.Msg("Couldn't open the selected file.", "Open File", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
    End If
  End Sub

  Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) _
      Handles txtFilter.TextChanged
    If Not userFired Then
      Return
    End If

    ' With a positive delay each keystroke restarts the pulse, so filtering runs once typing
    ' pauses; with zero the filter is applied on every change.
    If Startup.AppSettings.Advanced.FilterDelay > 0 Then
      pulseFilter.Beat()
    Else
      pulseFilter_TimedOut(pulseFilter, Pulse.TimedOutEventArgs.Empty)
    End If
  End Sub

  Private Sub cboFilter_SelectedItemChanged(sender As Object, e As ComboBoxEx.SelectedItemChangedEventArgs) _
      Handles cboFilter.SelectedItemChanged
    If userFired Then
      ' The item's Data holds the FilterFields value; it is stored on the profile so Load restores
      ' it, and the filter is re-run at once with the new field.
      Profiles.Active.LastSimuluationFilterField = DirectCast(CType(e.NewItem, ComboBoxEx.ComboBoxExBaseItem).Data, Enumerations.FilterFields)
      Core.Simulation.FilterField = Profiles.Active.LastSimuluationFilterField
      pulseFilter_TimedOut(pulseFilter, Pulse.TimedOutEventArgs.Empty)
    End If
  End Sub

  Private Sub lnkToggleFromSimulationMode_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) _
      Handles lnkToggleFromSimulationMode.LinkClicked
    ' Leaves simulation mode by showing the options panel on the main form and focusing the Copy
    ' option there, then closes this window.
    Common.Gui.ShowPanel(Enumerations.Panels.Options)
    Common.Forms.Main.radOptions_CopyMode_Copy.Focus()

    Me.Close()
  End Sub

  Private Sub chkSimulateDeleteCopyMode_CheckedChanged(sender As Object, e As EventArgs) _
      Handles chkSimulateDeleteCopyMode.CheckedChanged
    If userFired Then
      ' The mode is saved before PopulateItems, which rebuilds the columns for the new mode.
      Startup.AppSettings.Simulation.ShowingDeleteMode = chkSimulateDeleteCopyMode.Checked

      PopulateItems()
    End If
  End Sub

  Private Sub cmdExport_Click(sender As Object, e As EventArgs) _
      Handles cmdExport.Click
    ' Opens the export menu just below the button's lower edge.
    ctxExport.Show(cmdExport, 1, cmdExport.Height)
  End Sub

  Private Sub pulseFilter_TimedOut(sender As Object, e As Pulse.TimedOutEventArgs) _
      Handles pulseFilter.TimedOut
    ' The pulse may raise its event off the UI thread; the call is re-posted to the form's thread
    ' through BeginInvoke and this call returns, since the list view must only be touched on the
    ' UI thread.
    If InvokeRequired Then
      Dim d As New pulseFilter_TimedOutDelegate(AddressOf pulseFilter_TimedOut)
      BeginInvoke(d, New Object() {sender, e})
      Return
    End If

    ' The filter text must be set first, because GetAppropriateList builds its result from the
    ' current filter and field.
    Core.Simulation.Filter = txtFilter.Text
    activeList = Core.Simulation.GetAppropriateList()

    ' Changing the virtual size makes the list view request rows again through
    ' RetrieveVirtualItem, now from the new activeList.
    lvwItems.VirtualListSize = activeList.Count

    ' N0 adds group separators for the current culture, so 12345 matching entries shows as
    ' "Simulation [12,345 Items]" with a comma separator.
    Text = $"{WINDOW_TITLE} [{activeList.Count.ToString("N0")} Items]"
  End Sub

  ''' <summary>
  ''' Rebuilds the columns for the current mode, then toggles the no-results placeholder and the TSV
  ''' export on whether any simulation entries exist at all, before any filtering.
  ''' </summary>
  Public Sub PopulateItems()
    SetupDisplayForMode(chkSimulateDeleteCopyMode.Checked)

    Dim hasResults = Core.Simulation.List.Count > 0
    graNoResults.Visible = Not hasResults
    ctxExport_Tsv.Enabled = hasResults
    ' With no results the list size and title are left as they were.
    If hasResults Then
      Dim l As List(Of Core.Simulation.SimulationEntry) = Core.Simulation.GetAppropriateList()
      lvwItems.VirtualListSize = l.Count

      Text = $"{WINDOW_TITLE} [{l.Count.ToString("N0")} Items]"
    End If
  End Sub

  Private Sub PopulateItem(item As Core.Simulation.SimulationEntry)
    lvwItem.BeginUpdate()
    lvwItem.Items.Clear()

    If item IsNot Nothing Then
      lvwItem.AddItem("Original Path", item.Item.OldFile.Path)
      lvwItem.AddItem("New Path", item.Item.NewFile.Path)
      If item.Item.OldFile.FileName <> item.Item.NewFile.FileName Then
        lvwItem.AddItem("Old Name", item.Item.OldFile.FileName)
      End If
      lvwItem.AddItem(If(item.Item.OldFile.FileName <> item.Item.NewFile.FileName,
                         "New Name", "Name"), item.Item.NewFile.FileName)
      Dim attributesOld = ""
      Dim attributesNew = ""

      If (item.Item.OldFile.Attributes And FileAttributes.Archive) = FileAttributes.Archive Then
        attributesOld &= "[Archive] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.Compressed) = FileAttributes.Compressed Then
        attributesOld &= "[Compressed] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.Encrypted) = FileAttributes.Encrypted Then
        attributesOld &= "[Encrypted] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
        attributesOld &= "[Hidden] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.IntegrityStream) = FileAttributes.IntegrityStream Then
        attributesOld &= "[IntegrityStream] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
        attributesOld &= "[ReadOnly] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.ReparsePoint) = FileAttributes.ReparsePoint Then
        attributesOld &= "[ReparsePoint] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.SparseFile) = FileAttributes.SparseFile Then
        attributesOld &= "[Sparse] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.System) = FileAttributes.System Then
        attributesOld &= "[System] "
      End If
      If (item.Item.OldFile.Attributes And FileAttributes.Temporary) = FileAttributes.Temporary Then
        attributesOld &= "[Temp]"
      End If

      If (item.Item.NewFile.Attributes And FileAttributes.Archive) = FileAttributes.Archive Then
        attributesNew &= "[Archive] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.Compressed) = FileAttributes.Compressed Then
        attributesNew &= "[Compressed] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.Encrypted) = FileAttributes.Encrypted Then
        attributesNew &= "[Encrypted] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.Hidden) = FileAttributes.Hidden Then
        attributesNew &= "[Hidden] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.IntegrityStream) = FileAttributes.IntegrityStream Then
        attributesNew &= "[IntegrityStream] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
        attributesNew &= "[ReadOnly] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.ReparsePoint) = FileAttributes.ReparsePoint Then
        attributesNew &= "[ReparsePoint] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.SparseFile) = FileAttributes.SparseFile Then
        attributesNew &= "[Sparse] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.System) = FileAttributes.System Then
        attributesNew &= "[System] "
      End If
      If (item.Item.NewFile.Attributes And FileAttributes.Temporary) = FileAttributes.Temporary Then
        attributesNew &= "[Temp]"
      End If

      If attributesOld <> attributesNew Then
        attributesOld = attributesOld.Trim()
        attributesNew = attributesNew.Trim()
        lvwItem.AddItem("Attributes Old", If(attributesOld.IsEmpty, "-", attributesOld))
        lvwItem.AddItem("Attributes New", If(attributesNew.IsEmpty, "-", attributesNew))
      End If
    End If

    lvwItem.EndUpdate()
  End Sub

  ''' <summary>
  ''' Builds three root nodes, flags, the original file's properties and the new file's target, and
  ''' swaps them into the tree in a single update, fully expanded.
  ''' </summary>
  Private Sub ShowItemDetails(item As Core.Simulation.SimulationEntry)
    Dim directory = New TreeNode("Flags")
    Dim source = New TreeNode("Original File")
    Dim destination = New TreeNode("New File")

    With item.Item
      directory.Nodes.Add($"Deletion Mode: {.DeletionMode.ToString()}")
      directory.Nodes.Add($"Is Processed: {.IsProcessed.ToString()}")
      directory.Nodes.Add($"ErrorGettingFileInfo: {.OldFile.ErrorGettingFileInfo.ToString()}")
      source.Nodes.Add($"Attributes: {.OldFile.Attributes.ToString()}")
      source.Nodes.Add($"CreationTime: {.OldFile.CreationTime.ToString()}")
      source.Nodes.Add($"Drive: {.OldFile.Drive.ToString()}")
      source.Nodes.Add($"Extension: {.OldFile.Extension.ToString()}")
      source.Nodes.Add($"FileName: {.OldFile.FileName.ToString()}")
      source.Nodes.Add($"FileName Alternate: {.OldFile.FileNameAlternate.ToString()}")
      source.Nodes.Add($"FileSize: {.OldFile.FileSize.ToString()}")
      source.Nodes.Add($"Index: {.OldFile.Index.ToString()}")
      source.Nodes.Add($"Is Directory: {.OldFile.IsDirectory.ToString()}")
      source.Nodes.Add($"Is File: {.OldFile.IsFile.ToString()}")
      source.Nodes.Add($"Last Access Time: {.OldFile.LastAccessTime.ToString()}")
      source.Nodes.Add($"Last Write Time: {.OldFile.LastWriteTime.ToString()}")
      source.Nodes.Add($"Name: {.OldFile.Name.ToString()}")
      source.Nodes.Add($"Path: {.OldFile.Path.ToString()}")
      source.Nodes.Add($"Path Name: {.OldFile.PathName.ToString()}")
      ' A zero attribute value means no flags are set on the new file, so "-" is shown instead of
      ' the enum's text.
      destination.Nodes.Add($"Attributes: {If(CInt(.NewFile.Attributes) = 0, "-", .NewFile.Attributes.ToString())}")
      destination.Nodes.Add($"Destination: {.NewFile.Profile.Destination.ToString()}")
      destination.Nodes.Add($"Path: {.NewFile.Path.ToString()}")
      destination.Nodes.Add($"FileName: {.NewFile.FileName.ToString()}")
    End With

    With tvwItem
      .BeginUpdate()
      ' Clearing first keeps the tree limited to the one selected entry.
      .Nodes.Clear()
      .Nodes.Add(directory)
      .Nodes.Add(source)
      .Nodes.Add(destination)
      .ExpandAll()
      .EndUpdate()
    End With
  End Sub

  ''' <summary>
  ''' Delete mode shows a single column titled "Deleted Files"; otherwise both the original and new
  ''' columns are shown.
  ''' </summary>
  Private Sub SetupDisplayForMode(deletionMode As Boolean)
    lvwItems.BeginUpdate()
    ' Columns are removed and re-added instead of hidden, since the column headers here have no
    ' visibility setting.
    lvwItems.Columns.Clear()

    columnName.Text = If(Not deletionMode, "Original", "Deleted Files")
    lvwItems.Columns.Add(columnName)

    If Not deletionMode Then
      lvwItems.Columns.Add(columnValue)
    End If

    lvwItems.EndUpdate()
  End Sub

  ''' <summary>
  ''' Writes every entry in Core.Simulation.List, not only the filtered rows, under a header row
  ''' "oldfile" and "newfile".
  ''' </summary>
  Private Sub ExportTsv(fileName As String)
    Dim contents = "oldfile" & ControlChars.Tab & "newfile" & vbNewLine
    For Each s In Core.Simulation.List
      ' Tabs are removed from each path so every line keeps exactly two tab-separated fields; an
      ' entry from C:\a\b.txt to D:\x\b.txt becomes the line "C:\a\b.txt", a tab, then
      ' "D:\x\b.txt".
      contents = String.Concat(contents, s.Item.OldFile.PathAndFilename.Replace(ControlChars.Tab, ""),
                               ControlChars.Tab,
                               s.Item.NewFile.DestinationPathAndFileName.Replace(ControlChars.Tab, ""),
                               vbNewLine)
    Next

    ' ToFile returns False on failure, and that is reported to the user instead of raising.
    If Not VellaZa.Suite.FileSystem.IO.File.ToFile(fileName, contents) Then
      Startup.App.Message("There was an error saving the results to the selected file.", Nothing, MessageBoxButtons.OK,
                  MessageBoxIcon.Error, "\t\")
    End If
  End Sub

  Private Sub lvwResults_DoubleClick(sender As Object, e As MouseEventArgs) Handles lvwItems.DoubleClick
  End Sub

  ''' <summary>
  ''' Has the same signature as pulseFilter_TimedOut, so BeginInvoke can post that handler back to
  ''' the UI thread with its original arguments.
  ''' </summary>
  Private Delegate Sub pulseFilter_TimedOutDelegate(sender As Object, e As Pulse.TimedOutEventArgs)
End Class
End Namespace
