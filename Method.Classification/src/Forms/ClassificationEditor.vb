' Edits a tree of classification folders, each holding match items that describe a filename regex,
' optional content search and whether a match allows or blocks a file. Load makes sure the
' settings hold a root folder and fills the option combo boxes, then SettingsToGui builds
' TreeNodes for the folder model. Selecting a node sets SelectedFolder, which refills the list
' view. Selecting a row sets SelectedItem, which copies the item into the property controls, and
' the change handlers write edits back into that item. The userFired flag keeps those handlers
' from writing while code itself sets control values. Closing runs Verify, then GuiToSettings and
' Folder.SetupMetadata, so the model matches the tree before the form goes away.
Imports FW.ExtensionMethods
Imports FW.Forms.Controls
Imports FW.IO

Namespace Forms
Partial Class ClassificationEditor

    ''' <summary>
    ''' Only stores the settings object here; nothing in it is read until the Load handler runs.
    ''' </summary>
    Public Sub New(ByVal pluginSettings As Settings)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.pluginSettings = pluginSettings
    End Sub


#Region "VARIABLES"

    ''' <summary>
    ''' Address opened by the form's help button, and shown in the error message if no browser can
    ''' be started.
    ''' </summary>
    Private Const DOCUMENTATION As String = "https://docs.product.example/documentation/method/classification"
    ''' <summary>
    ''' Name given to the folder created when the settings hold no folders. The rename and remove
    ''' code also compares node text against this value to recognise the root, so any node with
    ''' exactly this text has rename disabled.
    ''' </summary>
    Private Const ROOT_NAME As String = "<Root Destination>"

    ' The instance of this form - only one instance must be open at any given time...
    Friend Shared FormReference As ClassificationEditor

    ''' <summary>
    ''' Set in Load to pluginSettings.Folders(0). Every tree operation hangs off this folder, and
    ''' its TreeNode is the top node of tvwFolders.
    ''' </summary>
    Friend RootFolder As Folder
    ''' <summary>
    ''' Folder whose label was last committed; the delay timer re-applies its Name to its node text
    ''' once the tree has finished its own label update.
    ''' </summary>
    Private afterLabelEditFolder As Folder
    Private pluginSettings As Settings
    ''' <summary>
    ''' False while code is pushing values into controls, so the change handlers skip writing those
    ''' values back into the model. Because the SelectedItem setter ends by setting it True, the
    ''' flag is already True after the first SelectedItem assignment, including the one Load
    ''' triggers through SelectedFolder.
    ''' </summary>
    Private userFired As Boolean

    Private _selectedFolder As Folder
    Private _selectedItem As Item

#End Region

#Region "PROPERTIES"

    ''' <summary>
    ''' Changing the folder clears the property panel first, by setting SelectedItem to Nothing.
    ''' PopulateItems then refills the list for the new folder and asks it to select its first row.
    ''' </summary>
    Friend Property SelectedFolder As Folder
        Get
            Return _selectedFolder
        End Get
        Set(ByVal value As Folder)
            _selectedFolder = value

            ' Reads the tree's current selection, not the value being assigned. During Load no
            ' nodes exist yet, so SelectedNode is Nothing and both buttons start disabled. When a
            ' folder is added, the first assignment still sees the parent node, and the later
            ' AfterSelect from the new node enables them.
            Dim isSelected = (tvwFolders.SelectedNode IsNot Nothing AndAlso tvwFolders.SelectedNode.Text <> ROOT_NAME)
            tbrFolders_Rename.Enabled = isSelected
            tbrFolders_Remove.Enabled = isSelected

            SelectedItem = Nothing
            PopulateItems(True)
        End Set
    End Property

    ''' <summary>
    ''' Copies every property of the item into the property controls. When the value is Nothing, it
    ''' shows blanks, an unchecked box, Text read type and Allow match type instead.
    ''' </summary>
    Public Property SelectedItem As Item
        Get
            Return _selectedItem
        End Get
        Set(ByVal value As Item)
            _selectedItem = value

            ' Turned off so the TextChanged and SelectedItemChanged handlers below ignore these
            ' assignments. Otherwise they would write each value straight back, or dereference a
            ' Nothing item when clearing.
            userFired = False
            txtProperties_Filename_Name.Text = If(_selectedItem IsNot Nothing, _selectedItem.Name, "")
            txtProperties_Filename_RegEx.Text = If(_selectedItem IsNot Nothing, _selectedItem.RegExRaw, "")
            txtProperties_Filename_Filename.Text = If(_selectedItem IsNot Nothing, _selectedItem.NewFilename, "")
            If _selectedItem IsNot Nothing Then
                ' Chooses the combo entry whose Data equals the item's Field; the entries are the
                ' enum values added in Load.
                cboProperties_Filename_Field.SelectItemByData(_selectedItem.Field, -1)
            Else
                cboProperties_Filename_Field.SelectedIndex = -1
            End If

            txtProperties_Content_FindData.Text = If(_selectedItem IsNot Nothing, _selectedItem.ContentText, "")
            chkProperties_Content_MultilineMatch.Checked = If(_selectedItem IsNot Nothing, _selectedItem.MatchMultipleLines, False)
            cboProperties_Content_ReadType.SelectItemByData(If(_selectedItem IsNot Nothing, _selectedItem.ContentReadType, Item.ContentReadTypes.Text), -1)

            cboProperties_Options_MatchType.SelectItemByData(If(_selectedItem IsNot Nothing, _selectedItem.MatchType, Item.MatchTypes.Allow), -1)
            userFired = True

            ' The remove button and the whole property group are only usable while an item is
            ' selected.
            tbrFiles_Remove.Enabled = (_selectedItem IsNot Nothing)
            graProperties.Enabled = (_selectedItem IsNot Nothing)
        End Set
    End Property

#End Region

#Region "FORM CONTROL"

    ''' <summary>
    ''' The order matters. The root folder must exist before RootFolder reads index 0, the fonts are
    ''' assigned before any folder is initialised, and the combo boxes are filled before
    ''' SelectedFolder runs the SelectedItem setter, which selects entries in them by data.
    ''' </summary>
    Private Sub ClassificationEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Publishes this instance through the shared field once it is loading.
        FormReference = Me

        MenuStrip.RenderMode = ToolStripRenderMode.Professional
        tbrFiles.RenderMode = ToolStripRenderMode.Professional
        tbrFolders.RenderMode = ToolStripRenderMode.Professional

        txtProperties_Filename_Filename.SetCueBanner("Leave blank to use file's original name...")

        ' A settings object with no folders gets a single root named ROOT_NAME, so Folders(0)
        ' below always exists.
        If pluginSettings.Folders.Count = 0 Then
            pluginSettings.Folders.Add(New Folder(ROOT_NAME))
        End If

        Folder.RegularFont = tvwFolders.Font
        Folder.BoldFont = New Drawing.Font(tvwFolders.Font, FontStyle.Bold)

        ' Each entry pairs an enum value (stored as the item's Data) with its display text. The
        ' SelectedItemChanged handlers cast that Data back to the enum.
        With cboProperties_Filename_Field
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(Item.Fields.PathFilenameExtension, "Path, Filename, Extension")
            .Items.Add(Item.Fields.PathFilename, "Path, Filename")
            .Items.Add(Item.Fields.FilenameExtension, "Filename, Extension")
            .Items.Add(Item.Fields.Filename, "Filename")
            .Items.Add(Item.Fields.Extension, "Extension")
            .SelectLastItem()
            .EndUpdate()
        End With

        With cboProperties_Content_ReadType
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(Item.ContentReadTypes.Text, "Text")
            .Items.Add(Item.ContentReadTypes.Binary, "Binary")
            .SelectFirstItem()
            .EndUpdate()
        End With

        With cboProperties_Options_MatchType
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(Item.MatchTypes.Allow, "Use if matched")
            .Items.Add(Item.MatchTypes.Disallow, "Do not use if matched")
            .SelectFirstItem()
            .EndUpdate()
        End With

        ' Lets nodes be dragged; the NodeDragging and NodeDragged handlers decide which moves are
        ' allowed and update the model.
        tvwFolders.AllowDragDropNodes = True

        ' Only the first top-level folder is shown and edited. SettingsToGui walks the tree from
        ' this folder alone.
        RootFolder = pluginSettings.Folders(0)                  ' declared for convenience and readability 
        RootFolder.Initialise()

        ' At this point the root's TreeNode is not yet in the tree, so the setter only refreshes
        ' the item list for the root's items.
        SelectedFolder = RootFolder                             ' makes first/only item pre-selected on load

        SettingsToGui()                                         ' puts the Folders into the treeview
        userFired = True                                        ' allows the methods responding to actions to fire
    End Sub

    ''' <summary>
    ''' LaunchBrowser returns a tuple whose Item1 reports success. On failure, the address is put
    ''' into the message so it can be entered by hand.
    ''' </summary>
    Private Sub ClassificationEditor_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        If Not FW.Shell.LaunchBrowser(DOCUMENTATION).Item1 Then
            Plugin.Host.App.Message(String.Format("There was an unknown error while trying to launch the system's default web-browser.||Please enter the URL manually into a browser to view the content.||    {0}", DOCUMENTATION),
                                    Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
        End If
    End Sub

    ''' <summary>
    ''' Verify has already shown its message and selected the offending node when it fails, so the
    ''' close is just cancelled.
    ''' </summary>
    Private Sub ClassificationEditor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not Verify() Then e.Cancel = True : Exit Sub

        ' A count of 1 means the tree holds only the root node, with no sub-folders at all.
        ' Declining the question keeps the form open.
        If tvwFolders.GetAllNodes().Count = 1 Then
            If Plugin.Host.App.Message("There are no items within this classification; running a Profile will result in nothing being processed.||Are you sure you want to accept this?",
                                  "Empty Classification", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\", "|") = Windows.Forms.DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Stops a pending label refresh from firing after the form has started closing.
        tmrFoldersAfterLabelEdit.Enabled = False

        ' Brings the model's sub-folder order in line with the tree before the metadata pass runs
        ' over all folders.
        GuiToSettings()
        Folder.SetupMetadata(pluginSettings.Folders)
    End Sub

#End Region

#Region "MENU"


#Region "FILE"

    ''' <summary>
    ''' Goes through Close, so the FormClosing checks and model update run here as well.
    ''' </summary>
    Private Sub mnuFile_Exit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFile_Exit.Click
        Me.Close()
    End Sub


#End Region

#Region "FOLDERS"

    ''' <summary>
    ''' Removes every sub-folder from both the model and the tree but leaves the root's own items.
    ''' Re-selecting the root refreshes the item list and turns on the empty-folders banner.
    ''' </summary>
    Private Sub mnuFolders_ClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFolders_ClearAll.Click
        RootFolder.Folders.Clear()
        RootFolder.TreeNode.Nodes.Clear()
        SelectedFolder = RootFolder
        ShowNoFoldersBanner()
    End Sub

#End Region

#Region "VERIFY"

    ''' <summary>
    ''' Verify shows its own warning on failure, so only success needs a message here.
    ''' </summary>
    Private Sub mnuVerify_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuVerify.Click
        If Verify() Then Plugin.Host.App.Message("The folder structure and its items appear to be valid.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
    End Sub

#End Region

#Region "SAVE AND EXIT"

    Private Sub mnuSaveAndExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSaveAndExit.Click
        ' Clicking the exit item closes the form, and FormClosing does the verifying and model
        ' update that make this a save.
        mnuFile_Exit.PerformClick()                                                             ' call menu File|Save and Exit
    End Sub

#End Region

#End Region

#Region "FOLDERS TREEVIEW"

    ''' <summary>
    ''' Records the collapsed state on the Folder, so SettingsToGui does not re-expand the node when
    ''' it rebuilds the tree.
    ''' </summary>
    Private Sub tvwFolders_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFolders.AfterCollapse
        If e.Node IsNot Nothing Then
            CType(e.Node.Tag, Folder).IsExpanded = False
        End If
    End Sub

    Private Sub tvwFolders_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFolders.AfterExpand
        ' Expansions raised while userFired is False are not recorded in the model.
        If Not userFired Then Exit Sub

        If e.Node IsNot Nothing Then
            CType(e.Node.Tag, Folder).IsExpanded = True
        End If
    End Sub

    Private Sub tvwFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFolders.AfterSelect
        ' Each node's Tag holds its Folder; a node with no Tag yields Nothing.
        SelectedFolder = CType(If(e.Node.Tag IsNot Nothing, e.Node.Tag, Nothing), Folder)
    End Sub

    Private Sub tvwFolders_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwFolders.AfterCheck
        ' The checkbox maps onto Folder.IsEnabled, and Verify skips disabled folders and their
        ' items.
        If Not userFired Then Exit Sub

        If e.Node IsNot Nothing Then
            ' Held False while the property is set, so any check events raised as a side effect
            ' are ignored by this handler.
            userFired = False
            Dim checkedFolder As Folder = CType(e.Node.Tag, Folder)
            checkedFolder.IsEnabled = e.Node.Checked
            userFired = True
        End If
    End Sub

    Private Sub tvwFolders_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvwFolders.AfterLabelEdit
        ' An edit whose text is empty as IsEmpty(True) judges it is cancelled, and the old name
        ' stays.
        If e.Node Is Nothing OrElse e.Label.IsEmpty(True) Then e.CancelEdit = True : Exit Sub

        ' Passes the label through the file-system name cleaner. A label that cleans down to
        ' nothing is refused with a warning.
        Dim newText As String = File.MakeFilesystemLegal(e.Label, False)
        If newText.IsEmpty(True) Then
            Plugin.Host.App.Message("Please don't use any file-system illegal characters.", Nothing, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, "\t\", "|")
            e.CancelEdit = True
            Exit Sub
        End If

        afterLabelEditFolder = CType(e.Node.Tag, Folder)
        afterLabelEditFolder.Name = newText
        ' The TreeView assigns e.Label to the node after this handler returns. The timer therefore
        ' re-applies the cleaned Name afterwards, so the node shows the cleaned text rather than
        ' what was typed.
        e.Node.Text = newText
        tmrFoldersAfterLabelEdit.Enabled = True
    End Sub

    ''' <summary>
    ''' Refuses to move the root node, which has no parent, and refuses drops that land on no node.
    ''' </summary>
    Private Sub tvwFolders_TreeNodeChanging(sender As Object, e As FW.Forms.Controls.TreeView.TreeNodeDraggingEventArgs) _
        Handles tvwFolders.NodeDragging

        ' prevent root node from being moved
        If e.SourceNode.Parent Is Nothing Then e.Cancel = True : Exit Sub

        ' deny drag and drop if the destination parent is null
        If e.DestinationNode Is Nothing Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Runs on every phase of a drag, but only the After phase changes the model.
    ''' </summary>
    Private Sub tvwFolders_TreeNodeChanged(sender As Object, e As FW.Forms.Controls.TreeView.TreeNodeDraggedEventArgs) _
        Handles tvwFolders.NodeDragged

        If e.When <> FW.Forms.Controls.TreeView.ItemMoving.After Then Exit Sub

        Dim sourceFolder As Folder = CType(e.SourceNode.Tag, Folder)
        Dim destinationFolder As Folder = CType(e.DestinationNode.Tag, Folder)

        ' Without a parent folder, the model cannot be updated. An error is shown and the model is
        ' left as it was.
        Dim parentFolder = sourceFolder.Parent
        If parentFolder Is Nothing Then
            MessageBox.Show(String.Format("The sourceFolder.Parent property appears to be null!{0}{1}This can happen after clearing the Folders list; please close and re-open the Classification Editor. This will be fixed in the next version - apologies!", vbCrLf, vbCrLf),
                            "Folder Drag Drop", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        ' The moved folder is appended to the destination's list, whatever position it was dropped
        ' at in the tree. GuiToSettings later reorders the lists to match the tree.
        parentFolder.Folders.Remove(sourceFolder)
        destinationFolder.Folders.Add(sourceFolder)
        sourceFolder._parent = destinationFolder
    End Sub

#End Region

#Region "FOLDER ITEM MATCHES LISTVIEW"

    Private Sub lvwFiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwFiles.SelectedIndexChanged
        ' Only the first selected row counts. No selection clears the property panel.
        SelectedItem = If(lvwFiles.SelectedItems.Count > 0, CType(lvwFiles.SelectedItems(0).Tag, Item), Nothing)
    End Sub

    Private Sub lvwFiles_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwFiles.ItemChecked
        ' Copies the row's checkbox into Item.IsEnabled; Verify skips disabled items.
        If Not userFired Then Exit Sub

        If e.Item IsNot Nothing Then
            Dim checkedItem As Item = CType(e.Item.Tag, Item)
            checkedItem.IsEnabled = e.Item.Checked
        End If
    End Sub

    ''' <summary>
    ''' Shows the link cursor only for a file drop list that holds at least one path. Otherwise the
    ''' drop is refused and the empty banner follows the list's row count.
    ''' </summary>
    Private Sub lvwFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.None
            graFiles_NoItems.Visible = (lvwFiles.Items.Count = 0)
            Exit Sub
        End If

        Dim sourceFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
        If sourceFiles Is Nothing OrElse sourceFiles.Count = 0 Then
            e.Effect = DragDropEffects.None
            graFiles_NoItems.Visible = (lvwFiles.Items.Count = 0)
            Exit Sub
        End If

        ' user *might* be dragging some actual files in - give them the visual confirmation to drop them...
        e.Effect = DragDropEffects.Link
        If graFiles_NoItems.Visible Then graFiles_NoItems.Visible = False
    End Sub

    Private Sub lvwFiles_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles lvwFiles.DragLeave
        graFiles_NoItems.Visible = (lvwFiles.Items.Count = 0)
    End Sub

    ''' <summary>
    ''' Turns the dropped files into one new item whose regex matches their extensions. For example,
    ''' a.jpg, b.PNG and a folder give the regex "\.(jpg|PNG)$" with fileCount 2, so the item is
    ''' named "New Matches".
    ''' </summary>
    Private Sub lvwFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.None
            graFiles_NoItems.Visible = (lvwFiles.Items.Count = 0)
            Exit Sub
        End If

        Dim sourceFiles() As String = CType(e.Data.GetData(DataFormats.FileDrop, True), String())
        If sourceFiles Is Nothing OrElse sourceFiles.Count = 0 Then
            e.Effect = DragDropEffects.None
            graFiles_NoItems.Visible = (lvwFiles.Items.Count = 0)
            Exit Sub
        End If

        Dim regEx As String = "\.("
        Dim fileCount As Int32
        For i As Int32 = 0 To sourceFiles.Count - 1
            Dim sourceFile As String = sourceFiles(i)

            ' Folders and other non-file paths are skipped, as are files without an extension
            ' below.
            If Not sourceFile.IsFile(False) Then Continue For

            Dim extension As String = sourceFile.GetExtension
            If extension.IsEmpty(True) Then Continue For

            ' The extension is added as given, after a leading dot is trimmed. Two files with the
            ' same extension add it twice, as in "jpg|jpg".
            regEx &= String.Format("{0}|", extension.TrimStart("."))
            fileCount += 1
        Next

        If fileCount <> 0 Then
            ' Drops the trailing "|" left by the loop and anchors the group to the end of the
            ' name. If no file qualified, nothing is added.
            regEx = regEx.RemoveRight(1) & ")$"
        Else
            Exit Sub
        End If

        Dim newItem As New Item(String.Format("{0}", If(fileCount > 1, "New Matches", "New Match")), regEx)
        newItem.Initialise()

        ' The item goes into both the list view and the folder's model, then is selected so its
        ' properties show.
        lvwFiles.Items.Add(newItem.ListViewItem)
        SelectedFolder.Items.Add(newItem)
        SelectedItem = newItem
        Me.SelectedItem.ListViewItem.Select(False, True)

        ' Puts the cursor in the name box with its text selected, ready to be renamed.
        txtProperties_Filename_Name.Focus() : txtProperties_Filename_Name.SelectAll()

        ' Keeps the folder's item count in step after the add.
        SelectedFolder.UpdateItemCount()
        ShowNoItemsBanner()
    End Sub

#End Region

#Region "FOLDER ITEM MATCHES | ADD/REMOVE BUTTONS"

    ''' <summary>
    ''' New folders go under whichever folder is selected, in both the tree and the model. The node
    ''' is then selected, made visible and opened for a label edit, so the user names it at once
    ''' through AfterLabelEdit.
    ''' </summary>
    Private Sub tbrFolders_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Add.Click
        Dim newFolder As New Folder
        newFolder.Initialise()

        SelectedFolder.TreeNode.Nodes.Add(newFolder.TreeNode)
        SelectedFolder.Folders.Add(newFolder)

        SelectedFolder = newFolder
        ' Selecting the node raises AfterSelect, which runs the SelectedFolder setter again, now
        ' with the new node selected, so rename and remove become enabled.
        tvwFolders.SelectedNode = SelectedFolder.TreeNode
        Folder.SetupMetadata(pluginSettings.Folders)

        SelectedFolder.TreeNode.EnsureVisible()
        SelectedFolder.TreeNode.Parent.Expand()
        SelectedFolder.TreeNode.BeginEdit()
        ShowNoFoldersBanner()
    End Sub

    Private Sub tbrFolders_Rename_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Rename.Click
        ' The root, recognised by its text, is never put into label edit.
        If SelectedFolder IsNot Nothing AndAlso SelectedFolder.TreeNode.Text <> ROOT_NAME Then _
            SelectedFolder.TreeNode.BeginEdit()
    End Sub

    Private Sub tbrFolders_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Remove.Click
        ' Nothing happens without a selection, and the root node, which has no parent, is refused
        ' with a warning.
        If tvwFolders.SelectedNode Is Nothing Then Exit Sub

        If tvwFolders.SelectedNode.Parent Is Nothing Then
            Plugin.Host.App.Message("The root destination node cannot be removed.", Nothing, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation, "\t\", "|")
            Exit Sub
        End If

        ' The folder is removed from the parent taken from the parent node's Tag, together with
        ' its items and sub-folders, and then its node leaves the tree.
        CType(tvwFolders.SelectedNode.Parent.Tag, Folder).Folders.Remove(SelectedFolder)
        SelectedFolder.TreeNode.Remove()
        ShowNoFoldersBanner()
    End Sub

#End Region

#Region "CLASS FILTERS | FOLDER OPERATIONS"

    Private Sub tbrFolders_Import_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Import.Click
        dlgOpen.Title = "Import Categories list..."
        dlgOpen.Filter = String.Format("FileSieve Classification Folders (*.{0})|*.{1}|All Files (*.*)|*.*", "fsc", "fsc")
        ' Folder.Load returns Nothing for a file it cannot read as a folder list. In that case an
        ' error is shown and the tree is left untouched.
        If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim importedFolder As Folder = Folder.Load(dlgOpen.FileName)
            If importedFolder Is Nothing Then
                Plugin.Host.App.Message("The selected file does not appear to be a valid FileSieve Classification Folders list.", Nothing, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, "\t\", "|")
                Exit Sub
            End If
            ' The imported list replaces the structure under the root, as the All preset does.
            RootFolder.Folders.Clear()
            ' The root folder object itself is kept; only its child folders and items are swapped
            ' for the imported ones.
            RootFolder.Folders.AddRange(importedFolder.Folders)
            RootFolder.Items.Clear()
            RootFolder.Items.AddRange(importedFolder.Items)
            Folder.SetupMetadata(pluginSettings.Folders)
            ' Clearing the tree detaches the root node, so SettingsToGui adds it back and builds
            ' nodes for the imported folders.
            tvwFolders.Nodes.Clear()
            SettingsToGui()
            RootFolder.TreeNode.Expand()
            ShowNoFoldersBanner()
        End If
    End Sub

    Private Sub tbrFolders_Export_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Export.Click
        dlgSave.Title = "Export Categories list..."
        dlgSave.Filter = String.Format("FileSieve Classification Folders (*.{0})|*.{1}|All Files (*.*)|*.*", "fsc", "fsc")
        If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The tree's order is written, the same as when the editor closes.
            GuiToSettings()
            ' Save reports failure through its Boolean result, which is shown as an error; the
            ' tree is unchanged either way.
            If Not RootFolder.Save(dlgSave.FileName) Then
                Plugin.Host.App.Message("The Classification Folders list could not be saved to the selected file.", Nothing, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, "\t\", "|")
            End If
        End If
    End Sub

    Private Sub tbrFolders_Presets_All_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Presets_All.Click
        ' CreateAll works on the settings and the root folder. The tree is cleared so
        ' SettingsToGui rebuilds every node from the model.
        Presets.CreateAll(pluginSettings, RootFolder)
        tvwFolders.Nodes.Clear()
        SettingsToGui()

        RootFolder.TreeNode.ExpandAll()
        RootFolder.TreeNode.EnsureVisible()
    End Sub

    Private Sub tbrFolders_Presets_Email_EmlSender_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Presets_Email_EmlSender.Click
        ' The tree is not cleared here. SettingsToGui keeps the existing nodes and only creates
        ' nodes for folders reachable from RootFolder that are not yet in the tree.
        Dim emailFolder = Presets.CreateEmail_EmlSender(RootFolder)

        SettingsToGui()

        emailFolder.TreeNode.EnsureVisible()
        RootFolder.TreeNode.Expand()
        ' Overrides the first-child selection SettingsToGui makes, so the new preset folder is the
        ' one shown.
        tvwFolders.SelectedNode = emailFolder.TreeNode
    End Sub

    Private Sub tbrFolders_Presets_Media_All_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Presets_Media_All.Click
        ' The same Media tree as the All preset builds.
        Dim mediaFolder As New Folder("Media")
        ' Graphics is built first because it goes into the Media folder as one of its four
        ' children.
        Dim graphicFolder As New Folder("Graphics")
        graphicFolder.Folders.AddRange({
           Presets.CreateMedia_Graphics_3D(),
           Presets.CreateMedia_Graphics_Images_Bitmap(),
           Presets.CreateMedia_Graphics_Images_DigitalCameraRaw(),
           Presets.CreateMedia_Graphics_Images_Vector()
        })
        mediaFolder.Folders.AddRange({
           Presets.CreateMedia_Audio(),
           graphicFolder,
           Presets.CreateMedia_Fonts(),
           Presets.CreateMedia_Video()
        })
        ' Fresh Folder objects are built on each click, so clicking twice adds two separate Media
        ' folders.
        AddPresetFolder(mediaFolder)
    End Sub

    Private Sub tbrFolders_Presets_Media_Bitmap_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Presets_Media_Bitmap.Click
        AddPresetFolder(Presets.CreateMedia_Graphics_Images_Bitmap())
    End Sub

    Private Sub tbrFolders_Presets_Media_DigitalCameraRaw_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Presets_Media_DigitalCameraRaw.Click
        AddPresetFolder(Presets.CreateMedia_Graphics_Images_DigitalCameraRaw())
    End Sub

    Private Sub tbrFolders_Presets_Media_Vector_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Presets_Media_Vector.Click
        AddPresetFolder(Presets.CreateMedia_Graphics_Images_Vector())
    End Sub

    Private Sub tbrFolders_Presets_Media_Video_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFolders_Presets_Media_Video.Click
        AddPresetFolder(Presets.CreateMedia_Video())
    End Sub

    ''' <summary>
    ''' Adds a preset folder under the root and selects it, as the Email preset does.
    ''' </summary>
    Private Sub AddPresetFolder(presetFolder As Folder)
        ' Appends under the root; SettingsToGui then creates nodes for the new folder and its
        ' whole sub-tree.
        RootFolder.Folders.Add(presetFolder)

        SettingsToGui()

        presetFolder.TreeNode.EnsureVisible()
        RootFolder.TreeNode.Expand()
        ' SettingsToGui selects the root's first child, so this selection must come after it to
        ' show the preset.
        tvwFolders.SelectedNode = presetFolder.TreeNode
    End Sub

#End Region

#Region "FILTER MATCHES | ADD/REMOVE BUTTONS"

    Private Sub tbrFiles_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFiles_Add.Click
        ' Follows the same steps as a file drop, but the new item starts with only a name and no
        ' regex.
        Dim newItem As New Item("New Match")
        newItem.Initialise()

        lvwFiles.Items.Add(newItem.ListViewItem)
        SelectedFolder.Items.Add(newItem)
        SelectedItem = newItem
        Me.SelectedItem.ListViewItem.Select(False, True)

        txtProperties_Filename_Name.Focus() : txtProperties_Filename_Name.SelectAll()

        SelectedFolder.UpdateItemCount()
        ShowNoItemsBanner()
    End Sub

    Private Sub tbrFiles_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrFiles_Remove.Click
        lvwFiles.BeginUpdate()
        ' Walks backwards so removing a row does not shift the rows still to be visited.
        For i As Int32 = lvwFiles.Items.Count - 1 To 0 Step -1
            If lvwFiles.Items.Item(i).Selected Then
                ' Each selected row's Tag is the Item to take out of the folder's model, so model
                ' and list stay in step.
                SelectedFolder.Items.Remove(CType(lvwFiles.Items(i).Tag, Item))
                lvwFiles.Items.Item(i).Remove()
            End If
        Next
        lvwFiles.EndUpdate()

        ' Keeps the folder's item count in step after the removal.
        SelectedFolder.UpdateItemCount()
        ShowNoItemsBanner()
    End Sub

#End Region

#Region "FILTER MATCHES | PROPERTIES"

    Private Sub txtProperties_Name_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtProperties_Filename_Name.TextChanged
        ' Writes each edit straight into the selected item; ignored while the SelectedItem setter
        ' is filling the box.
        If Not userFired Then Exit Sub

        SelectedItem.Name = txtProperties_Filename_Name.Text
    End Sub

    Private Sub txtProperties_RegEx_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtProperties_Filename_RegEx.TextChanged
        ' The raw text is stored as typed. Verify later builds and checks the regex from it.
        If Not userFired Then Exit Sub

        SelectedItem.RegExRaw = txtProperties_Filename_RegEx.Text
    End Sub

    Private Sub txtProperties_Filename_Filename_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtProperties_Filename_Filename.TextChanged
        ' The new filename is stored as typed; the box's cue banner says a blank value keeps the
        ' file's original name.
        If Not userFired Then Exit Sub

        SelectedItem.NewFilename = txtProperties_Filename_Filename.Text
    End Sub

    Private Sub cboProperties_Field_SelectedItemChanged(ByVal sender As Object, ByVal e As ComboBoxEx.SelectedItemChangedEventArgs) Handles cboProperties_Filename_Field.SelectedItemChanged
        If Not userFired Then Exit Sub

        ' The Data of the chosen entry is the Item.Fields value added to this combo in Load.
        SelectedItem.Field = CType(CType(e.NewItem, ComboBoxEx.ComboBoxExBaseItem).Data, Item.Fields)
    End Sub

    Private Sub lnkProperties_Content_Find_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkProperties_Content_Find.LinkClicked
        ' Explains content capture groups, which folder names can reference as $1, $2 or $last.
        MessageBox.Show(String.Format("This will point to the online documentation in the future, but in the meantime...{0}{1}Capture groups using (brackets) and reference those captures within the Folder structure on the left using the $1, $2, etc, syntax. $last will return the latter-most capture that contains a value (eg. not an empty capture).", vbCrLf, vbCrLf),
                            "Find Content", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub txtProperties_Content_FindData_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtProperties_Content_FindData.TextChanged
        If Not userFired Then Exit Sub

        ' Writes the search text into the current item, like the filename box handlers above.
        _selectedItem.ContentText = txtProperties_Content_FindData.Text
    End Sub

    Private Sub chkProperties_Content_MultilineMatch_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkProperties_Content_MultilineMatch.CheckedChanged
        If Not userFired Then Exit Sub

        ' Stores whether the content match runs across multiple lines.
        _selectedItem.MatchMultipleLines = chkProperties_Content_MultilineMatch.Checked
    End Sub

    Private Sub cboProperties_Content_ReadType_SelectedItemChanged(ByVal sender As Object, ByVal e As ComboBoxEx.SelectedItemChangedEventArgs) Handles cboProperties_Content_ReadType.SelectedItemChanged
        If Not userFired Then Exit Sub

        ' The Data of the chosen entry is the Item.ContentReadTypes value added in Load.
        _selectedItem.ContentReadType = CType(CType(e.NewItem, ComboBoxEx.ComboBoxExBaseItem).Data, Item.ContentReadTypes)
    End Sub

    Private Sub cboProperties_Options_MatchType_SelectedItemChanged(ByVal sender As Object, ByVal e As ComboBoxEx.SelectedItemChangedEventArgs) Handles cboProperties_Options_MatchType.SelectedItemChanged
        If Not userFired Then Exit Sub

        ' The Data of the chosen entry is the Item.MatchTypes value added in Load.
        SelectedItem.MatchType = CType(CType(e.NewItem, ComboBoxEx.ComboBoxExBaseItem).Data, Item.MatchTypes)
    End Sub

#End Region

#Region "AFTER LABEL EDIT DELAY TIMER"

    Private Sub tmrFoldersAfterLabelEdit_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrFoldersAfterLabelEdit.Tick
        ' Turned off first, so each committed edit gets exactly one refresh.
        tmrFoldersAfterLabelEdit.Enabled = False

        If afterLabelEditFolder Is Nothing Then Exit Sub
        afterLabelEditFolder.TreeNode.Text = afterLabelEditFolder.Name                          ' Necessary for treeview to render the new/changed label name?
    End Sub

#End Region

#Region "PRIVATE SUBS"

    ''' <summary>
    ''' Rebuilds the list view from the selected folder's items. Items without a ListViewItem are
    ''' initialised first, so every row carries its Item in Tag for the selection and check
    ''' handlers.
    ''' </summary>
    Private Sub PopulateItems(Optional ByVal preselectItem As Boolean = True)
        lvwFiles.BeginUpdate()
        lvwFiles.Items.Clear()
        For i As Int32 = 0 To SelectedFolder.Items.Count - 1
            Dim folderItem As Item = SelectedFolder.Items(i)
            If folderItem.ListViewItem Is Nothing Then folderItem.Initialise()
            lvwFiles.Items.Add(folderItem.ListViewItem)
        Next
        lvwFiles.EndUpdate()

        ' The banner shows only when the folder has no items.
        graFiles_NoItems.Visible = (lvwFiles.Items.Count = 0)

        ' Selecting the first row leads to lvwFiles_SelectedIndexChanged, which fills the property
        ' panel.
        If preselectItem AndAlso lvwFiles.Items.Count > 0 Then lvwFiles.SelectFirstItem()
    End Sub

    ''' <summary>
    ''' Adds nodes only for folders whose TreeNode is missing or not in a tree, and leaves existing
    ''' nodes alone. Called after the tree is cleared, it rebuilds everything; otherwise it only
    ''' adds what is new.
    ''' </summary>
    Private Sub SettingsToGui()
        Dim parentFolder As Folder = RootFolder

        tvwFolders.BeginUpdate()

        ' The root node is outside any tree on first load and after tvwFolders.Nodes.Clear, so it
        ' is added back here.
        If parentFolder.TreeNode.TreeView.IsNotAvailable Then
            tvwFolders.Nodes.Add(parentFolder.TreeNode)
        End If

        For i As Int32 = 0 To parentFolder.Folders.Count - 1
            Dim childFolder As Folder = parentFolder.Folders(i)

            If childFolder.TreeNode Is Nothing OrElse childFolder.TreeNode.TreeView.IsNotAvailable Then
                childFolder.Initialise()
                ' Parent links are set here for folders that come from settings or presets, so
                ' drag and drop can later remove a folder from its parent.
                childFolder._parent = parentFolder
                parentFolder.TreeNode.Nodes.Add(childFolder.TreeNode)
            End If

            ' Continues down every level below this child folder, using the same add-if-missing
            ' rule.
            GetChildFolders(childFolder, childFolder.TreeNode)
        Next

        ' restore the folder's expanded state in the treeview
        For Each node As TreeNode In tvwFolders.GetAllNodes()
            ' Re-applies the expanded state recorded by the expand and collapse handlers, after
            ' all nodes exist.
            If CType(node.Tag, Folder).IsExpanded Then node.Expand()
        Next

        tvwFolders.EndUpdate()

        ' Selecting the root's first child runs AfterSelect and so refreshes the item list.
        ' Without children, the selection is left as it was.
        If RootFolder.Folders.Count > 0 Then tvwFolders.SelectedNode = RootFolder.Folders(0).TreeNode
        ShowNoFoldersBanner()
    End Sub

    ''' <summary>
    ''' Brings each folder's sub-folder list into the order the tree shows (drag and drop moves
    ''' nodes to any position, the model only to the end).
    ''' </summary>
    Private Sub GuiToSettings()
        ' Each node rebuilds its folder's child list from its child nodes in tree order. For
        ' example, a root showing B above A, with a model holding A then B, ends up with Folders =
        ' B, A. Items are not touched.
        For Each node As TreeNode In tvwFolders.GetAllNodes()
            Dim nodeFolder As Folder = CType(node.Tag, Folder)
            nodeFolder.Folders.Clear()
            For Each childNode As TreeNode In node.Nodes
                nodeFolder.Folders.Add(CType(childNode.Tag, Folder))
            Next
        Next
    End Sub

    ''' <summary>Validates the folder structure to ensure it can be saved and used</summary>
    Private Function Verify() As Boolean
        ' Checks every node, but a disabled folder is skipped with its items; its sub-folders are
        ' still checked on their own nodes. The order is folder name, item name, empty regex and
        ' then the two compiled regexes. The first failure shows a message, marks the node and
        ' row, and jumps to Done.
        Dim allNodes = tvwFolders.GetAllNodes
        Dim selectNode As TreeNode = Nothing
        Dim selectItem As ListViewItem = Nothing

        For i As Int32 = 0 To allNodes.Count - 1
            Dim currentFolder As Folder = CType(allNodes(i).Tag, Folder)

            If currentFolder.IsEnabled Then

                ' has no name?
                If currentFolder.Name.IsEmpty(True) Then
                    Plugin.Host.App.Message("There is a folder with an empty name.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\", "|")
                    selectNode = currentFolder.TreeNode
                    GoTo Done
                End If

                For ii As Int32 = 0 To currentFolder.Items.Count - 1
                    Dim currentItem As Item = currentFolder.Items(ii)

                    If currentItem.IsEnabled Then
                        ' item has no name?
                        If currentItem.Name.IsEmpty(True) Then
                            Plugin.Host.App.Message(String.Format("The {0} folder has an item with an empty name.", currentFolder?.Name), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\", "|")
                            selectNode = currentFolder.TreeNode
                            selectItem = currentItem.ListViewItem
                            GoTo Done
                        End If

                        ' has empty regex?
                        If currentItem.RegExRaw.IsEmpty(True) Then
                            Plugin.Host.App.Message(String.Format("Item: {0}\{1}{2}{3}The {4} item within the {5} folder has a regular expression that is empty.", currentFolder?.Name, currentItem.Name, vbCrLf, vbCrLf, currentItem.Name, currentFolder.Name), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\", "|")
                            selectNode = currentFolder.TreeNode
                            selectItem = currentItem.ListViewItem
                            GoTo Done
                        End If

                        ' Builds the regexes from the item's current text, so the two Ok flags
                        ' below reflect the latest edits rather than an older build.
                        currentItem.InitialiseRegEx()

                        ' has un-initialisable regex?
                        If Not currentItem.MatchRegexOk Then
                            Plugin.Host.App.Message(String.Format("Item: {0}\{1}{2}{3}The {4}'s regular expression does not appear to be valid.{5}{6}      {7}", currentFolder?.Name, currentItem.Name, vbCrLf, vbCrLf, currentItem.Name, vbCrLf, vbCrLf, currentItem.MatchRegExLastError), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
                            selectNode = currentFolder.TreeNode
                            selectItem = currentItem.ListViewItem
                            GoTo Done
                        End If

                        ' has un-initialisable content regex?
                        If Not currentItem.ContentMatchRegexOk Then
                            Plugin.Host.App.Message(String.Format("Item: {0}\{1}{2}{3}The {4}'s Content regular expression does not appear to be valid.{5}{6}      {7}", currentFolder?.Name, currentItem.Name, vbCrLf, vbCrLf, currentItem.Name, vbCrLf, vbCrLf, currentItem.ContentTextRegExLastError), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
                            selectNode = currentFolder.TreeNode
                            selectItem = currentItem.ListViewItem
                            GoTo Done
                        End If
                    End If
                Next

            End If
        Next

        ' Reached only when no enabled folder or item failed a check.
        Return True

Done:   ' the goto label used for running some validatins - if you get to here, then there is a configuration problem...

        ' Selecting the node first runs AfterSelect, which rebuilds the item list from that
        ' folder. This puts the failing item's row into the list before it is selected.
        If selectNode IsNot Nothing Then
            tvwFolders.SelectedNode = selectNode
            If selectItem IsNot Nothing Then selectItem.Select(False, True)
        End If

        Return False
    End Function

    ' gets all subfolders for the specified foldercurrentFolder, and returns the TreeNodes
    Private Function GetChildFolders(ByRef currentFolder As Folder, ByVal parentNode As TreeNode) As List(Of TreeNode)
        Dim childFolderNodes As New List(Of TreeNode)

        For i As Int32 = 0 To currentFolder.Folders.Count - 1
            Dim childFolder As Folder = currentFolder.Folders(i)

            If childFolder.TreeNode Is Nothing OrElse childFolder.TreeNode.TreeView.IsNotAvailable Then
                childFolder.Initialise()
                childFolder._parent = CType(parentNode.Tag, Folder)
                parentNode.Nodes.Add(childFolder.TreeNode)
            End If

            ' Recursion stops at folders without sub-folders.
            If childFolder.Folders.Count > 0 Then
                GetChildFolders(childFolder, childFolder.TreeNode)
            End If
        Next

        Return childFolderNodes
    End Function

    ''' <summary>Gets all the TreeNodes within the specified TreeNode</summary>
    Private Function GetChildNodes(ByVal node As TreeNode, ByRef currentFolder As Folder) As List(Of TreeNode)
        Dim childFolderNodes As New List(Of TreeNode)

        For i As Int32 = 0 To node.Nodes.Count - 1
            Dim childNode As TreeNode = node.Nodes(i)
            Dim childFolder As Folder = CType(childNode.Tag, Folder)
            currentFolder.Folders.Add(childFolder)

            If childNode.Nodes.Count > 0 Then
                GetChildNodes(node, currentFolder)
            End If
        Next

        Return childFolderNodes
    End Function

    ''' <summary>Hides or shows the No Items in current Folder banner depending on whether at least one exists or not</summary>
    Private Sub ShowNoFoldersBanner()
        ' The folders banner depends only on whether the root has sub-folders. The label and
        ' picture are shown or hidden together, and only when the state changes.
        Dim state As Boolean = RootFolder.Folders.Count = 0
        If graFolders_NoItems.Visible <> state Then
            graFolders_NoItems.Visible = state
            picFolders_NoItems.Visible = state
        End If
    End Sub

    ''' <summary>Hides or shows the No Items in current Folder banner depending on whether at least one exists or not</summary>
    Private Sub ShowNoItemsBanner()
        ' Based on the rows now in the list view, which always mirror the selected folder's items.
        Dim state As Boolean = lvwFiles.Items.Count = 0
        If graFiles_NoItems.Visible <> state Then graFiles_NoItems.Visible = state
    End Sub

#End Region

End Class
End Namespace
