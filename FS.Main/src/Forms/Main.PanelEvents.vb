' Event handlers for the main window's panels: the source item list, destination, options, review
' settings, processing and the context menus. Each handler reads or changes the active profile
' through Profiles.Active, refreshes the related controls through the Profiles and Gui helpers,
' and then persists the change with Profiles.Save(). Many handlers check UserFired first, so
' programmatic updates to the controls don't write back to the profile or trigger saves. Feature
' gates in Features end a handler with Messages.Demo_Unavailable before any state changes. Copy
' mode is kept in step between the option radio buttons and the review-settings context menu, and
' in this file only the radio handler writes it to the profile.
#Region "Namespaces"

Imports FS.Plugins

Imports FSS = FS.Plugins.Settings
Imports OverwriteDestinationActions = FS.Plugins.Profile.OverwriteDestinationActions
Imports OverwriteNoMatchActions = FS.Plugins.Profile.OverwriteNoMatchActions
Imports CopyModes = FS.Plugins.Profile.CopyModes
Imports CompleteActions = FS.Plugins.Profile.CompleteActions

Imports FS.Main.Core
Imports FS.Main.Common

Imports FW
Imports FWD = FW.DataTypes

Imports FB = FW.Forms.Base
Imports FC = FW.Forms.Controls
Imports FM = FW.Forms.Messages

Imports System.IO
Imports System.Runtime
Imports System.Windows.Forms
Imports System.ComponentModel

#End Region

Namespace Forms
  Partial Public Class Main
    Inherits System.Windows.Forms.Form

#Region "Source Items"

    ''' <summary>
    ''' Maps keys released in the source list to the toolbar buttons through PerformClick, so each
    ''' shortcut runs the same limit, feature and confirmation checks as clicking the button.
    ''' Keys.Add is the keypad plus key. Delete alone removes the selection, while Ctrl+Delete
    ''' clears the whole list.
    ''' </summary>
    Private Sub lvwSourceItems_List_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSourceItems_List.KeyUp
      Select Case e.KeyCode
        Case Is = Keys.Add : tbrSourceItems_Add.PerformClick()
        Case Is = Keys.N : If e.Control Then tbrSourceItems_Add.PerformClick()
        Case Is = Keys.Enter : tbrSourceItems_Edit.PerformClick()
        Case Is = Keys.Delete : If e.Control Then tbrSourceItems_Clear.PerformClick() Else tbrSourceItems_Remove.PerformClick()
        Case Is = Keys.L : If e.Control Then tbrSourceItems_IO_LoadList.PerformClick()
        Case Is = Keys.S : If e.Control Then tbrSourceItems_IO_SaveList.PerformClick()
        ' The two values in this Case match either F5 or the browser refresh key. The list is
        ' redrawn from the active profile without saving anything.
        Case Is = Keys.F5, Keys.BrowserRefresh : Profiles.DisplaySourceItems(lvwSourceItems_List)
        ' Ctrl+V pastes clipboard files first. Text is considered only when the clipboard holds no
        ' files, and it is added only if it names a directory that exists. Any other text is
        ' ignored without a message.
        Case Is = Keys.V
          If e.Control Then
            ' Paste has requested..
            Dim cf As FW.Clipboard.ClipboardFiles = FW.Clipboard.GetFiles()
            ' Exiting here keeps a file paste from also falling through to the text check below.
            If cf IsNot Nothing AndAlso cf.Files.Count > 0 Then
              ' We have one or more files...
              AddSourceItems(cf.Files)
              Exit Sub
            End If
            ' Text?
            Dim dir As String = FW.Clipboard.GetText(TextDataFormat.Text)
            ' Non-empty text still has to pass the on-disk directory check before it becomes a
            ' source item.
            If Not dir.IsEmpty(True) Then
              ' We have some text. Hopefully it contains a directory..
              If dir.DirectoryExistsOnDisk().Item1 Then
                ' We seem to have something that exists as a directory on disk..
                AddSourceItem(dir)
              End If
            End If
          End If
      End Select
    End Sub

    ''' <summary>
    ''' Checks the source item limit before the dialog opens, so no folder is picked that could not
    ''' be added. With a limit of 5 and 5 items already present, the banner and message are shown
    ''' and nothing else happens.
    ''' </summary>
    Private Sub tbrSourceItems_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrSourceItems_Add.Click
      If Profiles.Active.SourceItems.Count >= Features.MaximumSourceItems Then
        ' This is the demo version and the maximum number of source items has been exceeded..
        Profiles.DisplayNoSourceItemsBanner()
        Messages.Demo_SourceItemLimitReached()
        Exit Sub
      End If
      ' Do we have a last added directory to choose from if enabled?
      If (Startup.AppSettings.Items.RememberLastAddedSourceItemPath AndAlso Profiles.Active IsNot Nothing AndAlso Profiles.Active.LastAddedSourceItemPath.IsNotEmpty) Then dlgSourceItems_Folder.SelectedPath = Profiles.Active.LastAddedSourceItemPath
      ' Launch the browse dialog..
      If dlgSourceItems_Folder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        ' Root-of-drive paths are rejected only when that advanced setting is on. "C:\" ends with
        ' ":\" and is refused, while "C:\Data" passes.
        If Startup.AppSettings.Advanced.SourceItemRootDriveCheck AndAlso dlgSourceItems_Folder.SelectedPath.EndsWith(":\", StringComparison.CurrentCulture) Then
          Messages.Source_CannotAddRootOfDrive()
          Exit Sub
        End If
        ' The item is added before the GUI state is set up, so the state reflects the new count.
        ' Profiles.Save then persists it.
        Profiles.AddSourceItem(dlgSourceItems_Folder.SelectedPath)
        Profiles.SetupSourceItemsGuiState()
        ' Save our settings..
        Profiles.Save()
      End If
    End Sub

    ''' <summary>
    ''' Edits only the first selected row. The dialog result is not checked, so the row is redrawn,
    ''' the profile saved and the add hint refreshed whether the user pressed OK or closed the
    ''' dialog.
    ''' </summary>
    Private Sub tbrSourceItems_Edit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrSourceItems_Edit.Click
      Using sie As New SourceItemEditor(DirectCast(lvwSourceItems_List.SelectedItems(0).Tag, SourceItem))
        sie.ShowDialog(Me)
        Profiles.DisplaySourceItemInListView(sie.SourceItem, True)
        Profiles.Save()
        Gui.UpdateSourceItemsAddHint()
      End Using
    End Sub

    ''' <summary>
    ''' Copies every selected source item without opening any dialog, then selects the new rows in
    ''' place of the originals.
    ''' </summary>
    Private Sub tbrSourceItems_Duplicate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrSourceItems_Duplicate.Click
      If lvwSourceItems_List.SelectedItems.Count = 0 Then Exit Sub
      ' Add copies of the selected source items. No settings dialog is presented to the user.
      Dim dupes As New List(Of ListViewItem)(lvwSourceItems_List.SelectedItems.Count)
      For x As Integer = 0 To lvwSourceItems_List.SelectedItems.Count - 1
        ' The limit is checked before each copy, so a multi-item duplicate can stop partway.
        ' Exiting here also skips the reselection, GUI update and save further down.
        If Profiles.Active.SourceItems.Count >= Features.MaximumSourceItems Then
          ' This is the demo version and the maximum number of source items has been exceeded..
          Profiles.DisplayNoSourceItemsBanner()
          Messages.Demo_SourceItemLimitReached()
          Exit Sub
        End If
        Dim originalSourceItem As SourceItem = DirectCast(lvwSourceItems_List.SelectedItems(x).Tag, SourceItem)
        Dim dupe As SourceItem = originalSourceItem.Duplicate()
        ' The row returned for each copy is collected so it can be selected after the loop.
        Dim lvi As ListViewItem = Profiles.DisplaySourceItemInListView(dupe, False)
        dupes.Add(lvi)
      Next
      ' The originals are deselected first, so only the new copies end up selected. Focused is set
      ' on each copy in turn, and because a ListView has a single focused item, the last copy
      ' keeps the focus.
      lvwSourceItems_List.SelectedItems.Clear()
      For x As Integer = 0 To dupes.Count - 1
        With dupes(x)
          .Selected = True
          .Focused = True
        End With
      Next
      Gui.UpdateSourceItemsAddHint()
      Profiles.SetupSourceItemsGuiState()
      Profiles.Save()
    End Sub

    ''' <summary>
    ''' Confirmation is asked only when 3 or more items are selected, so one or two are removed
    ''' without a prompt. Answering No leaves everything untouched.
    ''' </summary>
    Private Sub tbrSourceItems_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrSourceItems_Remove.Click
      If lvwSourceItems_List.SelectedItems.Count > 2 AndAlso Startup.App.Message(String.Format("Are you sure you want to remove the {0:N0} selected Source Items?", lvwSourceItems_List.SelectedItems.Count), "Remove Selected Source Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\", "|") = Windows.Forms.DialogResult.No Then Exit Sub
      ' The loop walks backwards because removing a row shifts the indexes of the rows after it. A
      ' forward loop would skip the row that follows each removed one.
      For x As Integer = lvwSourceItems_List.Items.Count - 1 To 0 Step -1
        If lvwSourceItems_List.Items(x).Selected Then
          ' The SourceItem held in the row's Tag is removed from the profile before the row is
          ' removed from the view, which keeps the two lists matching.
          Profiles.Active.SourceItems.Remove(DirectCast(lvwSourceItems_List.Items(x).Tag, SourceItem))
          lvwSourceItems_List.Items(x).Remove()
        End If
      Next
      Profiles.SetupSourceItemsGuiState()
      Profiles.Save()
      Gui.UpdateSourceItemsAddHint()
    End Sub

    Private Sub tbrSourceItems_Clear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrSourceItems_Clear.Click
      ' Uses the same threshold as Remove, but on the total number of rows: lists of one or two
      ' items are cleared without asking.
      If lvwSourceItems_List.Items.Count > 2 AndAlso Startup.App.Message(String.Format("Are you sure you want to remove all {0:N0} Source Items?", lvwSourceItems_List.Items.Count), "Clear Source Items", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\", "|") = Windows.Forms.DialogResult.No Then Exit Sub
      Profiles.Active.SourceItems.Clear()
      lvwSourceItems_List.Items.Clear()
      Profiles.SetupSourceItemsGuiState()
      Profiles.Save()
      Gui.UpdateSourceItemsAddHint()
    End Sub

    ''' <summary>
    ''' Leaves the work to Profiles.PurgeSourceItems, which returns how many items it dropped. The
    ''' list is rebuilt only when that count is above zero.
    ''' </summary>
    Private Sub tbrSourceItems_Purge_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrSourceItems_Purge.Click
      ' Bail if there are no items..
      If lvwSourceItems_List.Items.Count = 0 Then Exit Sub
      ' A count of zero or less means nothing was purged, so the method ends with no log entry and
      ' no redraw.
      Dim cnt As Integer = Profiles.PurgeSourceItems()
      If cnt <= 0 Then Exit Sub
      Startup.App.Logging.Add(String.Format("User purged {0} source item(s) from the {1} profile.", cnt, Profiles.Active.Name), FW.AppFramework.Logging.LogLevel.Information, "Main.tbrSourceItems_Purge_Click")
      ' The list is rebuilt in full because the purged items may sit anywhere in it.
      Profiles.DisplaySourceItems(lvwSourceItems_List)
      Profiles.SetupSourceItemsGuiState()
      Gui.UpdateSourceItemsAddHint()
    End Sub

    Private Sub tbrSourceItems_IO_LoadList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrSourceItems_IO_LoadList.Click
      If Not Features.SourceItemsImportExporting Then Messages.Demo_Unavailable() : Exit Sub
      ' The file filter offers .fss lists first and falls back to all files.
      Using dlg As New OpenFileDialog With {.Title = "Load a list of source items...", .Filter = "FileSieve 4 Source Item Lists (*.fss)|*.fss|All Files (*.*)|*.*"}
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The same loading as the automation's LoadSources command: items already present are skipped.
        FS.Main.Automation.Commands.LoadSources(dlg.FileName)
        ' The profile is saved after the automation command has loaded the items into it.
        Profiles.Save()
      End Using
    End Sub

    Private Sub tbrSourceItems_IO_SaveList_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrSourceItems_IO_SaveList.Click
      If Not Features.SourceItemsImportExporting Then Messages.Demo_Unavailable() : Exit Sub
      Using dlg As New SaveFileDialog With {.Title = "Save the list of source items to a file...", .Filter = "FileSieve 4 Source Item Lists (*.fss)|*.fss|All Files (*.*)|*.*"}
        If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' SaveAsJson returns a tuple of success flag and error text. The text is shown only when
        ' the flag is False.
        Dim result As (Boolean, String) = Profiles.Active.SourceItems.SaveAsJson(dlg.FileName, FW.IO.File.Serializer.SerializerOptions.Indented)
        If Not result.Item1 Then Messages.Msg("There was a problem saving the source items list.||    Error: " & result.Item2, "Save List", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
      End Using
    End Sub

    ''' <summary>
    ''' Switches the active profile when the user picks another one in the combo box.
    ''' </summary>
    Private Sub cboSourceItems_Profile_SelectedItemChanged(ByVal sender As Object, ByVal e As FC.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboSourceItems_Profile.SelectedItemChanged
      ' Selections made by code (UserFired False) and an empty selection are ignored.
      If Not UserFired OrElse e.NewItem Is Nothing Then Exit Sub
      Dim profile As FS.Plugins.Profile = TryCast(DirectCast(e.NewItem, FC.ComboBoxEx.ComboBoxExBaseItem).Data, FS.Plugins.Profile)
      ' Picking the profile that is already active does nothing.
      If profile Is Nothing OrElse profile Is Profiles.Active Then Exit Sub
      If Not Features.MultipleProfiles Then
        ' The free edition stays on its active profile.
        Messages.Demo_Unavailable()
        ' Puts the combo back on the active profile, so the box does not show a profile that was
        ' never loaded.
        cboSourceItems_Profile.SelectItemByData(Profiles.Active, 0)
        Exit Sub
      End If
      ' The new profile becomes active and is then displayed. The application settings are saved
      ' here, not the profile.
      Profiles.Active = profile
      Profiles.DisplayActive()
      Startup.App.Settings.Save()
    End Sub

    ''' <summary>
    ''' Keeps a single modeless Profile Manager window. A live, undisposed instance is brought to
    ''' the front instead of opening a second one.
    ''' </summary>
    Private Sub cmdSourceItems_ProfilesManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSourceItems_ProfilesManager.Click
      If Not Features.MultipleProfiles Then Messages.Demo_Unavailable() : Exit Sub
      If Common.Forms.ProfileManager IsNot Nothing AndAlso Not Common.Forms.ProfileManager.IsDisposed Then
        Common.Forms.ProfileManager.Activate()
        Exit Sub
      End If
      Common.Forms.ProfileManager = New ProfileManager()
      ' The profile box lists what the manager left: new, renamed and removed profiles.
      AddHandler Common.Forms.ProfileManager.FormClosed, Sub() Profiles.Display(cboSourceItems_Profile)
      ' Shown modeless and owned by the main window. The FormClosed handler added above refreshes
      ' the profile box once it closes.
      Common.Forms.ProfileManager.Show(Me)
    End Sub

    ''' <summary>
    ''' Opens the Jobs window only when the Jobs feature is on, and reuses an open, undisposed
    ''' window.
    ''' </summary>
    Private Sub lnkMenu_Jobs_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkMenu_Jobs.LinkClicked
      If Not Features.Jobs Then Messages.Demo_Unavailable() : Exit Sub
      ' One Jobs window, as the auto-open timer makes it.
      If Common.Forms.Jobs IsNot Nothing AndAlso Not Common.Forms.Jobs.IsDisposed Then
        Common.Forms.Jobs.Activate()
        Exit Sub
      End If
      ' The list is read again: at start it was read only when the feature was on.
      If Core.Jobs.List.Count = 0 Then Core.Jobs.Load()
      ' The new window is stored in Common.Forms.Jobs so that later clicks find and activate it.
      Common.Forms.Jobs = New Jobs()
      Common.Forms.Jobs.Show(Me)
    End Sub

#End Region

#Region "Destination"

    ''' <summary>
    ''' The mouse's first extra button, usually the back button, returns to the previously shown
    ''' panel.
    ''' </summary>
    Private Sub panelDestination_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelDestination.MouseUp
      ' Bail if we're not interested in this mouse button..
      If e.Button <> MouseButtons.XButton1 Then Exit Sub
      Gui.ShowLastPanel()
    End Sub

    ''' <summary>
    ''' Accepts only file drops and shows the link cursor for them. Any other data is refused, so
    ''' DragDrop runs only for file-drop data.
    ''' </summary>
    Private Sub txtDestination_Destination_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtDestination_Destination.DragEnter
      If e.Data.GetDataPresent(DataFormats.FileDrop) Then
        e.Effect = DragDropEffects.Link
      Else
        e.Effect = DragDropEffects.None
      End If
    End Sub

    ''' <summary>
    ''' Takes the first dropped entry that is a directory as the new destination. Dropped files are
    ''' skipped, and if no entry is a directory the text box stays unchanged.
    ''' </summary>
    Private Sub txtDestination_Destination_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtDestination_Destination.DragDrop
      ' Ensure we have something sensible to work with..
      If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub
      ' Grab the data we need..
      Dim objData As String() = Nothing
      ' Reading the drop data can throw. The error is logged and the drop is ignored.
      Try
        objData = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
      Catch ex As Exception
        Startup.App.Logging.Add(String.Format("Error getting drag and drop file data: {0}", ex.Message), FW.AppFramework.Logging.LogLevel.[Error], "Main.txtDestination_Destination_DragDrop")
        Exit Sub
      End Try
      ' Bail if we have a null or no data (end-data).
      If objData.IsEmpty Then Exit Sub
      ' Walk through all the strings until we find what we want..
      For Each sPossibleFolderName As String In objData
        ' Is this something we can use as a destination path?
        If sPossibleFolderName.IsDirectory(False) Then
          ' Setting Text raises TextChanged, so the handler below updates the preview and the Open
          ' button.
          txtDestination_Destination.Text = sPossibleFolderName
          Exit Sub
        End If
      Next
    End Sub

    ''' <summary>
    ''' Runs on every change to the destination text. The Open button and the preview always follow
    ''' the text, but only changes typed by the user are checked against source items and saved.
    ''' </summary>
    Private Sub txtDestination_Destination_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDestination_Destination.TextChanged
      cmdDestination_DestinationOpen.Enabled = (txtDestination_Destination.TextLength > 0)
      ' Update the destination preview..
      UpdateDestinationPreview()
      ' Bail if the user has not typed in the box..
      If Not UserFired Then Exit Sub
      ' Check if the destination is the same as one of the source items..
      Dim typedDestination As String = txtDestination_Destination.Text.ToLower()
      ' When the box is empty the warning label keeps whatever visibility it had.
      If typedDestination.IsNotEmpty Then
        Dim identicalSourceItem As Boolean = False
        For Each sourceItem As SourceItem In Profiles.Active.SourceItems
          ' Disabled source items and items with a blank path are not compared.
          If Not sourceItem.IsEnabled Then Continue For
          If sourceItem.Path.IsEmpty(True) Then Continue For
          If typedDestination = sourceItem.Path.ToLower() Then
            identicalSourceItem = True
            Exit For
          End If
        Next
        If identicalSourceItem Then
          ' Visibility is set only when it changes, which avoids redundant updates on each
          ' keystroke.
          If Not labDestination_RootIsSourceItem.Visible Then labDestination_RootIsSourceItem.Visible = True
        Else
          If labDestination_RootIsSourceItem.Visible Then labDestination_RootIsSourceItem.Visible = False
        End If
      End If
      ' The raw text is stored and saved on every user edit, not only when focus leaves the box.
      Profiles.Active.Destination = txtDestination_Destination.Text
      Profiles.Save()
    End Sub

    Private Sub cmdDestination_Destination_Codes_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestination_Destination_Codes.Click
      ' Populate the destination codes in the tag so we get the latest values..
      Gui.PopulateDestinationCodes(False)
      Gui.ShowDestinationCodesMenu(txtDestination_Destination, cmdDestination_Destination_Codes)
    End Sub

    ''' <summary>
    ''' Opens the folder browser for the root destination, starting at the nearest existing folder
    ''' along the current path.
    ''' </summary>
    Private Sub cmdDestination_Destination_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestination_Destination.Click
      dlgFolder.Description = "Select the root directory that processed items should be placed into. Depending on the selected Method, directories may be created under this root directory."
      ' Work our way from the current path back to the root of the drive (if required/available)..
      Dim currentPath As String = txtDestination_Destination.Text
      If currentPath.IsNotEmpty Then
        If Not currentPath.DirectoryExistsOnDisk().Item1 Then
          ' Walk up the tree to a valid directory that we can select..
          Do Until (currentPath.DirectoryExistsOnDisk().Item1)
            ' The walk up the path stops when the path is empty or 4 characters or shorter, which
            ' covers drive roots such as "C:\". A path that is still missing at that point is
            ' still used as the starting folder below.
            If currentPath.IsEmpty(True) OrElse currentPath.Length <= 4 Then Exit Do
            Try
              currentPath = currentPath.BackOnePath()
            Catch ex As Exception
              ' If BackOnePath throws, the path is cleared, so the dialog keeps its previous
              ' starting folder.
              currentPath = ""
              Exit Do
            End Try
          Loop
        End If
      End If
      If currentPath.IsNotEmpty Then dlgFolder.SelectedPath = currentPath
      ' Launch the browse dialog..
      If dlgFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
        ' If the chosen folder is already one of the mirrored destinations, the user must agree to
        ' drop that mirror before it can become the main destination.
        Dim md As FS.Plugins.Destination = Profiles.Active.GetMirroredDestinationByPath(dlgFolder.SelectedPath)
        If md IsNot Nothing Then
          Dim dlgRes As DialogResult = Messages.Destination_MainDestinationIsAlreadyMirror()
          ' Answering No abandons the change: the destination text and the mirrors stay as they
          ' were.
          If dlgRes = Windows.Forms.DialogResult.No Then Exit Sub
          Profiles.Active.Destinations.Remove(md)
          ' The chosen destination matched a mirrored destination. The user has said yes to remove the mirror, so update the GUI to reflect this..
          Gui.UpdateMirroredDestinations()
        End If
        ' There were no mirrors or the user has checked the mirror..
        txtDestination_Destination.Text = dlgFolder.SelectedPath
        ' Setting the text above also raises TextChanged. The explicit save here also covers the
        ' removed mirror.
        Profiles.Save()
      End If
    End Sub

    ''' <summary>
    ''' Opens the destination in the file browser, falling back to the nearest parent folder that
    ''' exists.
    ''' </summary>
    Private Sub cmdDestination_DestinationOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestination_DestinationOpen.Click
      ' Bail if we have no text..
      If txtDestination_Destination.TextLength = 0 Then Exit Sub
      Dim path As String = txtDestination_Destination.Text()
      ' Work our way from the current path back to the root of the drive (if required/available)..
      While Not path.DirectoryExistsOnDisk().Item1
        ' Uses the same 4-character stop as the browse button. Here a BackOnePath failure keeps
        ' the last path tried rather than clearing it.
        If path.IsEmpty(True) OrElse path.Length <= 4 Then Exit While
        ' Back on path..
        Try
          path = path.BackOnePath()
        Catch ex As Exception
          ' Don't care why it failed.. The "message" is not to use this path anyway..
          Exit While
        End Try
      End While
      ' Make sure that the original path or a suitable parent directory exists before trying to open it as attempting to open something that does not exist will fire a log error..
      If Not path.DirectoryExistsOnDisk().Item1 Then
        ' This is not nice, but we need something to work with here..
        Messages.Msg("The specified destination, nor do any of the locations above that destination, appear to exist.", "Root Destination", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        ' Nothing is opened when neither the path nor any of its parents exists.
        Exit Sub
      End If
      ' Try to explore to the nearest directory/path..
      If path.ExploreDirectory(False).Item1 = False Then
        ' Issue message..
        Messages.Msg("There was a problem attempting to open the root destination. Ensure it exists and that you have the required rights to view it.", "Root Destination", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\")
      End If
    End Sub

    Private Sub labDestination_OverwriteRules_RuleEditor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles labDestination_OverwriteRules_RuleEditor.Click
      ' The label holds a comma-separated summary, which the message box shows one rule per line
      ' by replacing each ", " with a line break.
      Messages.Msg(labDestination_OverwriteRules_RuleEditor.Text.Replace(", ", ControlChars.NewLine), "Overwrite Rules", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only for events attached to it with AddHandler. It saves
    ''' only for user-driven changes.
    ''' </summary>
    Private Sub chkDestination_OverwriteRules_ApplyRulesIfDestinationIdentical_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
      If UserFired Then
        Profiles.Save()
      End If
    End Sub

    ''' <summary>
    ''' Saves only when the user actually picked a different no-match action, by comparing the
    ''' stored value before and after.
    ''' </summary>
    Private Sub cboDestination_OverwriteRules_NoMatch_SelectedItemChanged(ByVal sender As Object, ByVal e As FC.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboDestination_OverwriteRules_NoMatch.SelectedItemChanged
      If UserFired Then
        Dim oldNoMatchAction As OverwriteNoMatchActions = Profiles.Active.OverwriteNoMatchAction
        Profiles.Active.OverwriteNoMatchAction = DirectCast(DirectCast(e.NewItem, FC.ComboBoxEx.ComboBoxExBaseItem).Data, OverwriteNoMatchActions)
        If oldNoMatchAction <> Profiles.Active.OverwriteNoMatchAction Then Profiles.Save()
      End If
    End Sub

    Private Sub lnkDestination_OverwriteRules_Unavailable_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkDestination_OverwriteRules_Unavailable.LinkClicked
      Messages.Demo_Unavailable()
    End Sub

    Private Sub lnkDestination_MultipleDestinations_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkDestination_MultipleDestinations.LinkClicked
      If Not Features.MultipleDestinations Then Messages.Demo_Unavailable() : Exit Sub
      ' The mirror display is refreshed after the destinations window returns, so changes made
      ' there appear at once.
      Common.Forms.ShowDestinations()
      Gui.UpdateMirroredDestinations()
    End Sub

    Private Sub cmdDestination_OverwriteRules_RuleEditor_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestination_OverwriteRules_RuleEditor.Click
      If Not Features.OverwriteRules Then Messages.Demo_Unavailable() : Exit Sub
      ' The editor is stored in Common.Forms while it is shown. The Finally block disposes it and
      ' clears that reference on every exit path, including cancel and exceptions.
      Common.Forms.OverwriteRulesEditor = New OverwriteRulesEditor()
      Try
        If Common.Forms.OverwriteRulesEditor.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The summary label is refreshed and the profile saved only when the editor returns OK.
        labDestination_OverwriteRules_RuleEditor.Text = Profiles.Active.GetOverwriteRulesSummary()
        Profiles.Save()
      Finally
        Common.Forms.OverwriteRulesEditor.Dispose()
        Common.Forms.OverwriteRulesEditor = Nothing
      End Try
    End Sub

    Private Sub cmdDestination_OverwriteRules_Options_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdDestination_OverwriteRules_Options.Click
      If Not Features.OverwriteRules Then Messages.Demo_Unavailable() : Exit Sub
      ' Unlike the rule editor, this dialog is a local Using instance and is not stored in
      ' Common.Forms. The summary is updated only on OK.
      Using o As New OverwriteRulesOptions()
        If o.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        labDestination_OverwriteRules_Options.Text = Profiles.Active.GetOverwriteOptionsSummary()
        Profiles.Save()
      End Using
    End Sub

#End Region

#Region "Options"

    ''' <summary>
    ''' Same back-button handling as the destination panel.
    ''' </summary>
    Private Sub panelOptions_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles panelOptions.MouseUp
      ' Bail if we're not interested in this mouse button..
      If e.Button <> MouseButtons.XButton1 Then Exit Sub
      Gui.ShowLastPanel()
    End Sub

    Private Sub cmdOptions_Method_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOptions_Method.Click
      ' On OK, the profile's method is set from the dialog's choice. The label then shows the
      ' plugin's extended name in green, or "- none -" in red when no method was chosen.
      Using m As New Methods(Profiles.Active)
        If m.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Profiles.Active.ActiveMethod = If(m.SelectedMethod IsNot Nothing, m.SelectedMethod, Nothing)
        labOptions_Method.Text = If(m.SelectedMethod IsNot Nothing, m.SelectedMethod.Method.IPluginFS().Information.NameExtended, " - none -")
        labOptions_Method.ForeColor = If(m.SelectedMethod IsNot Nothing, System.Drawing.Color.Green, System.Drawing.Color.Red)
        Profiles.Save()
      End Using
    End Sub

    Private Sub cmdOptions_Modifiers_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdOptions_Modifiers.Click
      Using m As New Modifiers(Profiles.Active)
        If m.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' The label reflects the profile's active modifiers after the dialog closes. It shows "-
        ' none -" when the list is empty.
        labOptions_Modifiers.Text = If(Profiles.Active.ActiveModifiers.Count > 0, Profiles.GetModifiersAsString(), "- none -")
        Profiles.Save()
      End Using
    End Sub

    ''' <summary>
    ''' One handler serves all five copy-mode radio buttons.
    ''' </summary>
    Private Sub radOptions_CopyMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles radOptions_CopyMode_Simulate.CheckedChanged, radOptions_CopyMode_Move.CheckedChanged, radOptions_CopyMode_Copy.CheckedChanged, radOptions_CopyMode_Delete.CheckedChanged, radOptions_CopyMode_CreateFolders.CheckedChanged
      If Not UserFired Then Exit Sub
      ' Changing the selection raises CheckedChanged on both the button losing its check and the
      ' one gaining it. Ignoring the unchecked sender makes the work below run once per change. A
      ' Nothing sender skips this test.
      If sender IsNot Nothing Then If Not DirectCast(sender, RadioButton).Checked Then Exit Sub
      ' Update the copy mode..
      ctxReviewSettings_CopyModeState_Simulation.Checked = radOptions_CopyMode_Simulate.Checked
      ctxReviewSettings_CopyModeState_Copy.Checked = radOptions_CopyMode_Copy.Checked
      ctxReviewSettings_CopyModeState_Move.Checked = radOptions_CopyMode_Move.Checked
      ctxReviewSettings_CopyModeState_Delete.Checked = radOptions_CopyMode_Delete.Checked
      ctxReviewSettings_CopyModeState_CreateFolders.Checked = radOptions_CopyMode_CreateFolders.Checked
      ' Within one radio group only one button is checked, so exactly one branch of this chain
      ' sets the profile's copy mode.
      If radOptions_CopyMode_Copy.Checked Then
        Profiles.Active.CopyMode = CopyModes.Copy
      ElseIf radOptions_CopyMode_Move.Checked Then
        Profiles.Active.CopyMode = CopyModes.Move
      ElseIf radOptions_CopyMode_Simulate.Checked Then
        Profiles.Active.CopyMode = CopyModes.Simulate
      ElseIf radOptions_CopyMode_Delete.Checked Then
        Profiles.Active.CopyMode = CopyModes.Delete
      ElseIf radOptions_CopyMode_CreateFolders.Checked Then
        Profiles.Active.CopyMode = CopyModes.CreateFolders
      End If
      ' The recycle-bin option belongs to the Delete copy mode.
      chkOptions_CopyMode_Delete_ToRecycleBin.Enabled = radOptions_CopyMode_Delete.Checked
      picOptions_CopyMode_Delete.Visible = (Profiles.Active.CopyMode = CopyModes.Delete)
      ' The multiple-destinations notice and the window title both depend on the copy mode, so
      ' they are refreshed before saving.
      Profiles.UpdateMultipleDestinationsNotice()
      Gui.UpdateWindowTitle()
      Profiles.Save()
    End Sub

    Private Sub chkOptions_CopyMode_Delete_ToRecycleBin_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkOptions_CopyMode_Delete_ToRecycleBin.CheckedChanged
      ' Writes the recycle-bin choice to the profile only for user clicks.
      If Not UserFired Then Exit Sub
      Profiles.Active.DeleteCopyModeToRecycleBin = chkOptions_CopyMode_Delete_ToRecycleBin.Checked
      Profiles.Save()
    End Sub

    Private Sub lnkSourceItems_AdvancedProjectSettings_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkSourceItems_AdvancedProjectSettings.LinkClicked
      ' The profile is saved only when the advanced settings dialog returns OK.
      Using ps As New ProfileSettings(Profiles.Active)
        If ps.ShowDialog(Me) = DialogResult.OK Then
          Profiles.Save()
        End If
      End Using
    End Sub

#End Region

#Region "Review Settings"

    ''' <summary>
    ''' Same back-button handling as the destination panel.
    ''' </summary>
    Private Sub rtbReviewSettings_Text_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtbReviewSettings_Text.MouseUp
      ' Bail if we're not interested in this mouse button..
      If e.Button <> MouseButtons.XButton1 Then Exit Sub
      Gui.ShowLastPanel()
    End Sub

    Private Sub lnkReviewSettings_Verify_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkReviewSettings_Verify.LinkClicked
      ' Runs the same CanProcess check as Start. The confirmation label is shown only when the
      ' check passes.
      If Not Process.CanProcess(Profiles.Active, False) Then Exit Sub
      labVerificationIsOk.VisibleForDuration(2000)
    End Sub

    Private Sub chkSourceItems_EnsureItemsExist_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkReviewSettings_EnsureItemsExist.CheckedChanged
      ' Guards against there being no active profile as well as against programmatic changes.
      If UserFired AndAlso Profiles.Active IsNot Nothing Then
        Profiles.Active.EnsureSourceItemsExist = chkReviewSettings_EnsureItemsExist.Checked
        Profiles.Save()
      End If
    End Sub

    Private Sub lnkReviewSettings_SimulationModeState_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkReviewSettings_CopyModeModeState.LinkClicked
      ' The point is relative to the link, so the menu opens just below it, 3 pixels in from its
      ' left edge.
      ctxReviewSettings_CopyModeState.Show(lnkReviewSettings_CopyModeModeState, New Point(3, lnkReviewSettings_CopyModeModeState.Height))
    End Sub

    ''' <summary>
    ''' Clicking the animated arrow always hides it for now. Answering Yes also turns it off in the
    ''' advanced settings and saves them.
    ''' </summary>
    Private Sub picReviewSettings_Start_Click(ByVal sender As Object, ByVal e As EventArgs) Handles picReviewSettings_Start.Click
      Dim msg As DialogResult = Messages.Msg("Would you like to stop this arrow from appearing in the future?||It can be enabled again via Settings - Advanced.", "Start Button Arrow of Loveliness", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
      If msg = Windows.Forms.DialogResult.Yes Then
        Startup.AppSettings.Advanced.ShowAnimatedStartButton = False
        Startup.App.Settings.Save()
      End If
      picReviewSettings_Start.Visible = False
    End Sub

    Private Sub cmdReviewSettings_Start_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReviewSettings_Start.Click
      ' The profile must pass CanProcess before anything starts. The results are prepared and the
      ' Processing panel shown before Process.Start, so the panel is visible before processing
      ' begins.
      If Not Process.CanProcess(Profiles.Active, False) Then Exit Sub
      Results.Prepare()
      Gui.ShowPanel(Enumerations.Panels.Processing)
      Process.Start()
    End Sub

#End Region

#Region "Processing"

    ''' <summary>
    ''' Same back-button handling as the destination panel.
    ''' </summary>
    Private Sub lvwProcessing_Status_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwProcessing_Status.MouseUp
      ' Bail if we're not interested in this mouse button..
      If e.Button <> MouseButtons.XButton1 Then Exit Sub
      Gui.ShowLastPanel()
    End Sub

    Private Sub cmdProcessing_PauseResume_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProcessing_PauseResume.Click
      ' A single button toggles between pause and resume by inverting Process.IsPaused.
      Process.IsPaused = Not Process.IsPaused
    End Sub

    Private Sub cmdProcessing_Stop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProcessing_Stop.Click
      Process.Stop()
    End Sub

    Private Sub CboProcessing_WhenComplete_SelectedItemChanged(ByVal sender As Object, ByVal e As FC.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboProcessing_WhenComplete.SelectedItemChanged
      If Not UserFired Then Exit Sub
      ' The combo item's Data holds the CompleteActions value, which is stored and saved only for
      ' user changes.
      Profiles.Active.CompleteAction = DirectCast(DirectCast(e.NewItem, FC.ComboBoxEx.ComboBoxExBaseItem).Data, CompleteActions)
      Profiles.Save()
    End Sub

    Private Sub graProcessing_Complete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles graProcessing_Complete.Click
      ' The completion graphic opens the profile's DestinationEncoded folder if it exists.
      ' Otherwise a message is shown.
      If Profiles.Active.DestinationEncoded.DirectoryExistsOnDisk().Item1 Then
        Profiles.Active.DestinationEncoded.ExploreDirectory(False)
      Else
        Messages.Options_DestinationDoesNotExist()
      End If
    End Sub

    Private Sub lnkProcessing_GarbageCollect_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkProcessing_GarbageCollect.LinkClicked
      ' CompactOnce asks the next blocking full collection to also compact the large object heap,
      ' after which the mode returns to Default. The call below is that collection: forced,
      ' blocking and compacting across all generations.
      GCSettings.LargeObjectHeapCompactionMode = GCLargeObjectHeapCompactionMode.CompactOnce
      GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True, True)
    End Sub

#End Region

#Region "Context Menu"

    ''' <summary>
    ''' Edit, Change Path and Open Folder need a selected row. The enable-all, none and inverse
    ''' entries need at least one row in the list.
    ''' </summary>
    Private Sub ctxSourceItems_List_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ctxSourceItems_List.Opening
      Dim itemsSelected As Boolean = (lvwSourceItems_List.SelectedItems.Count > 0)
      Dim items As Boolean = (lvwSourceItems_List.Items.Count > 0)
      ctxSourceItems_List_Edit.Enabled = itemsSelected
      ctxSourceItems_List_ChangePath.Enabled = itemsSelected
      ctxSourceItems_List_OpenFolder.Enabled = itemsSelected
      ctxSourceItems_List_EnableAll.Enabled = items
      ctxSourceItems_List_EnableNone.Enabled = items
      ctxSourceItems_List_EnableInverse.Enabled = items
    End Sub

    Private Sub ctxSourceItems_List_Edit_Click(sender As Object, e As EventArgs) Handles ctxSourceItems_List_Edit.Click
      ' Routes through the toolbar button, so the menu and the toolbar run the same edit code.
      tbrSourceItems_Edit.PerformClick()
    End Sub

    ''' <summary>
    ''' Changes the path of the first selected item only. The SourceItem object from the row's Tag
    ''' is changed in place, then its row is redrawn and the profile saved.
    ''' </summary>
    Private Sub ctxSourceItems_List_ChangePath_Click(sender As Object, e As EventArgs) Handles ctxSourceItems_List_ChangePath.Click
      If lvwSourceItems_List.SelectedItems.Count = 0 Then Exit Sub
      Dim si As SourceItem = DirectCast(lvwSourceItems_List.SelectedItems(0).Tag, SourceItem)
      dlgFolder.Description = String.Format("Select the new path for the {0} source item.", si.Name)
      dlgFolder.SelectedPath = si.Path
      If dlgFolder.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
      si.Path = dlgFolder.SelectedPath
      Profiles.DisplaySourceItemInListView(si, True)
      Profiles.Save()
    End Sub

    ''' <summary>
    ''' Checks in turn for an empty path, a missing directory and a failed open. Each failure shows
    ''' its own message and stops there.
    ''' </summary>
    Private Sub ctxSourceItems_List_OpenFolder_Click(sender As Object, e As EventArgs) Handles ctxSourceItems_List_OpenFolder.Click
      If lvwSourceItems_List.SelectedItems.Count = 0 Then Exit Sub
      ' Try to explore to the path specified in the Source Item..
      Dim si As SourceItem = DirectCast(lvwSourceItems_List.SelectedItems(0).Tag, SourceItem)
      If si.Path.IsEmpty(True) Then
        ' No path specified..
        Messages.Msg(String.Format("The {0} item does not have a path specified.", si.Name), "No Path", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        Exit Sub
      End If
      If si.Path.DirectoryExistsOnDisk().Item1 = False Then
        ' Path does not exist..
        Messages.Msg(String.Format("The {0} item's path does not appear to exist.", si.Name), "Item Path", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        Exit Sub
      End If
      If si.Path.ExploreDirectory(False).Item1 = False Then
        ' Problem exploring..
        Messages.Msg(String.Format("There was a problem attempting to open the {0} item's path. Ensure it exists and that you have the required rights to view it.", si.Name), "Item Path", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\")
        Exit Sub
      End If
    End Sub

    ''' <summary>
    ''' These three entries set the rows' checkmarks (all, inverse, none) through CheckmarkItems.
    ''' They do not change the selection.
    ''' </summary>
    Private Sub ctxSourceItems_List_SelectAll_Click(sender As Object, e As EventArgs) Handles ctxSourceItems_List_EnableAll.Click
      lvwSourceItems_List.CheckmarkItems(FC.ListView.ItemSelectionModeFlag.All, True)
    End Sub

    Private Sub ctxSourceItems_List_SelectInverse_Click(sender As Object, e As EventArgs) Handles ctxSourceItems_List_EnableInverse.Click
      lvwSourceItems_List.CheckmarkItems(FC.ListView.ItemSelectionModeFlag.Inverse, True)
    End Sub

    Private Sub ctxSourceItems_List_SelectNone_Click(sender As Object, e As EventArgs) Handles ctxSourceItems_List_EnableNone.Click
      lvwSourceItems_List.CheckmarkItems(FC.ListView.ItemSelectionModeFlag.None, True)
    End Sub

    ''' <summary>
    ''' One handler for the five copy-mode menu entries: only the clicked entry is checked.
    ''' </summary>
    Private Sub ctxReviewSettings_CopyModeState_Simulation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxReviewSettings_CopyModeState_Simulation.Click, ctxReviewSettings_CopyModeState_Copy.Click, ctxReviewSettings_CopyModeState_Move.Click, ctxReviewSettings_CopyModeState_Delete.Click, ctxReviewSettings_CopyModeState_CreateFolders.Click
      ctxReviewSettings_CopyModeState_Simulation.Checked = (sender Is ctxReviewSettings_CopyModeState_Simulation)
      ctxReviewSettings_CopyModeState_Copy.Checked = (sender Is ctxReviewSettings_CopyModeState_Copy)
      ctxReviewSettings_CopyModeState_Move.Checked = (sender Is ctxReviewSettings_CopyModeState_Move)
      ctxReviewSettings_CopyModeState_Delete.Checked = (sender Is ctxReviewSettings_CopyModeState_Delete)
      ctxReviewSettings_CopyModeState_CreateFolders.Checked = (sender Is ctxReviewSettings_CopyModeState_CreateFolders)
      ' Fire the appropriate radio button click on the options page (they do a bit of extra work we don't need to worry about here)..
      If sender Is ctxReviewSettings_CopyModeState_Simulation Then
        radOptions_CopyMode_Simulate.PerformClick()
      ElseIf sender Is ctxReviewSettings_CopyModeState_Copy Then
        radOptions_CopyMode_Copy.PerformClick()
      ElseIf sender Is ctxReviewSettings_CopyModeState_Move Then
        radOptions_CopyMode_Move.PerformClick()
      ElseIf sender Is ctxReviewSettings_CopyModeState_Delete Then
        radOptions_CopyMode_Delete.PerformClick()
      ElseIf sender Is ctxReviewSettings_CopyModeState_CreateFolders Then
        radOptions_CopyMode_CreateFolders.PerformClick()
      End If
      ' The review text is regenerated after the mode change, so it describes the new copy mode.
      ReviewSettings.Generate()
    End Sub

    Private Sub ctxMenu_Opening(sender As Object, e As CancelEventArgs) Handles ctxMenu.Opening
      ' Clear Defaults is enabled only when a default startup panel has been stored.
      ctxMenu_ClearDefaults.Enabled = Startup.AppSettings.Gui.DefaultPanelAtStartup.HasValue
    End Sub

#End Region

  End Class
End Namespace
