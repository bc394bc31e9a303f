' Shows the outcome of a profile run as a preview: a folder tree built from each result's new
' path, a file list for the selected folder, a details tree and a file preview pane.
' UpdateSimulation is the entry point; it rebuilds the tree through AddPath and selects the first
' folder that holds files. Selecting a folder fills the list through AddFile. Selecting a file
' then drives UpdateItemDetails, ToggleDetailsPane and the async PreviewFile. The detail nodes and
' list columns are created in the Load handler, and previewRequestId is shared state that lets an
' older preview load see that a newer one has replaced it.
Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports FW
Imports FW.AppFramework
Imports FW.AppFramework.AppForms
Imports FW.ExtensionMethods
Imports FW.Forms.Common
Imports FW.Forms.Controls
Imports FW.Win32
Imports FW.Win32.Shell32.Shell32


Namespace Forms
''' <summary>
''' The fixed XmlType names keep the serialized type names of this form and its nested enums apart
''' from the .NET namespace layout.
''' </summary>
<XmlType("FS.Plugins.Forms.Simulation")>
Public Class Simulation

	''' <summary>
	''' InitializeComponent runs first so the designer controls exist; the framework and settings
	''' stored here are read by the Load handler and by the toolbar handlers.
	''' </summary>
	Public Sub New(appFramework As FW.AppFramework.App, appSettings As Settings)
		InitializeComponent()

		_AppFramework = appFramework
		_AppSettings = appSettings
	End Sub

	Private ReadOnly Property AppFramework As FW.AppFramework.App
		Get
			Return _AppFramework
		End Get
	End Property
	Private _AppFramework As FW.AppFramework.App

	Private ReadOnly Property AppSettings As Settings
		Get
			Return _AppSettings
		End Get
	End Property
	Private _AppSettings As Settings

	''' <summary>
	''' Assigned through its backing field by UpdateSimulation, so it stays Nothing until the first
	''' simulation is shown; the copy-new-location and exclude actions read it.
	''' </summary>
	Public Property Profile As Profile

	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<XmlType("FS.Plugins.Forms.Simulation.NodeKeys")>
	Public Enum NodeKeys
		RootNode = 0
		FlagsNode = 1
		OldNode = 2
		NewNode = 3

		Flags_DeletionMode
		Flags_IsProcessed
		Flags_Status
		Flags_StatusMessage
		Flags_ErrorGettingFileInfo

		OldData_Attributes
		OldData_CreationTime
		OldData_Drive
		OldData_Extension
		OldData_FileName
		OldData_FileNameAlternative
		OldData_FileSize
		OldData_Index
		OldData_IsDirectory
		OldData_IsFile
		OldData_LastAccessTime
		OldData_LastWriteTime
		OldData_Name
		OldData_Path
		OldData_PathName

		NewData_Attributes
		NewData_LastAccessedTime
		NewData_CreationTime
		NewData_LastWriteTime
		NewData_Destination
		NewData_DestinationEncoded
		NewData_Path
		NewData_FileName
	End Enum
	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<XmlType("FS.Plugins.Forms.Simulation.Status")>
	Public Enum Status
		[Success]
		Info
		Warning
		[Error]
	End Enum
	''' <summary>
	''' Its ImageList becomes lvwFiles.SmallImageList, so every small icon the list view uses, sort
	''' arrows included, must live in this list.
	''' </summary>
	Private iconManager As FW.Win32.Shell32.Shell32.SystemIconManager = New FW.Win32.Shell32.Shell32.SystemIconManager(16, 16)
	Private columnEditor As ColumnEditor
	Private filesColumnSorter As FW.Forms.Controls.ListView.ListViewItemComparer

	''' <summary>
	''' Reused across UpdateSimulation calls: its children are cleared rather than the node
	''' recreated, and its Tag is overwritten with the selected entry by UpdateItemDetails.
	''' </summary>
	Private rootNode As SimulationEntry = New SimulationEntry() With {.ImageKey = "folderDestination", .SelectedImageKey = "folderDestination"}
	Private flagsNode As TreeNode
	Private oldNode As TreeNode
	Private newNode As TreeNode
	''' <summary>
	''' The Item whose values were last written into the details tree; it becomes Nothing when the
	''' selection is cleared.
	''' </summary>
	Private showingItemDetailsForEntry As Item
	''' <summary>
	''' Incremented by each PreviewFile call; a load that finds a different value after its await
	''' knows a newer preview has started.
	''' </summary>
	Private previewRequestId As Integer

	''' <summary>
	''' These are compared with a lower-cased Path.GetExtension result, which includes the leading
	''' dot, so each entry must be lower case and start with a dot.
	''' </summary>
	Private ReadOnly supportedImageFormats() As String = {".jpg", ".jpe", ".jpeg", ".jif", ".jfif", ".jfi", ".png", ".gif", ".tif", ".tiff", ".bmp", ".wmf"}
	Private ReadOnly supportedTextFormats() As String = {".asc", ".ascii", ".csv", ".diz", ".txt", ".nfo", ".license", ".log", ".jso", ".json", ".md5", ".me", ".sig",
																											 ".strings", ".text", ".tsv", ".utf8", ".utxt", ".xdl", ".xml"}

#Region "Event Handlers"
	Private Sub Simulation_Load(sender As Object, e As EventArgs) Handles Me.Load
		Icon = My.Resources.symbol_questionmark16.ToIcon
		AppFramework.Forms.Register(Me, RegisterFormOptions.MetricsLocation Or AppForms.RegisterFormOptions.OpenState)

		' Restores the saved splitter positions; FormClosing writes the same three containers
		' back.
		AppFramework.Settings.System.SplitterContainers.Apply(splitContainerFoldersFiles)
		AppFramework.Settings.System.SplitterContainers.Apply(splitContainerFileDetails)
		AppFramework.Settings.System.SplitterContainers.Apply(splitContainerFileDetailsPreview)

		SetupColumnEditor()

		' Set up the list view column sorter and re-use the images (used by the iconManager)
		filesColumnSorter = New FW.Forms.Controls.ListView.ListViewItemComparer(lvwFiles, True)
		iconManager.ImageList.Images.Add("sortAscending", imlImages.Images("sortAscending"))
		iconManager.ImageList.Images.Add("sortDescending", imlImages.Images("sortDescending"))
		lvwFiles.SmallImageList = iconManager.ImageList

		' Initialize details area state
		splitContainerFileDetails.Panel2Collapsed = True
		tbrFolders_View_ShowFileCounts.Checked = AppSettings.Simulation.ShowFolderFileCount
		tbrFiles_ShowDetails.Checked = AppSettings.Simulation.ShowingFileDetails
		tbrFiles_PreviewFile.Checked = AppSettings.Simulation.ShowingFilePreview

		' Set up the file details nodes and when details are loaded, load the correct values
		SetupItemDetails()
	End Sub
	Private Sub Simulation_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' Save any potentially modified/changed settings
		columnEditor.Save()
		AppFramework.Settings.System.SplitterContainers.Update(splitContainerFoldersFiles)
		AppFramework.Settings.System.SplitterContainers.Update(splitContainerFileDetails)
		AppFramework.Settings.System.SplitterContainers.Update(splitContainerFileDetailsPreview)
	End Sub

	Private Sub tbrFolders_ExpandCollapseAll_Click(sender As Object, e As EventArgs) Handles tbrFolders_ExpandCollapseAll.Click
		' Toggle rule: a collapsed root expands fully. With the root expanded, the first child
		' decides: if it is open, each top-level child collapses and the root stays open;
		' otherwise everything expands. For example, a root that is open with closed children
		' expands completely.
		If rootNode Is Nothing Then Return

		If Not rootNode.IsExpanded Then
			rootNode.ExpandAll()
		ElseIf rootNode.Nodes.Count > 0 Then
			If rootNode.Nodes(0).IsExpanded Then
				For Each node In rootNode.Nodes
					If TypeOf node Is TreeNode Then
						CType(node, TreeNode).Collapse()
					End If
				Next
			Else
				rootNode.ExpandAll()
			End If
		End If
	End Sub
	Private Sub tbrFolders_View_ShowFileCounts_Click(sender As Object, e As EventArgs) Handles tbrFolders_View_ShowFileCounts.Click
		' Toggle the showing of file counts when in the Folder View
		tbrFolders_View_ShowFileCounts.Checked = Not tbrFolders_View_ShowFileCounts.Checked

		' The setting is stored before the relabel because UpdateFolderFileCounts reads it to
		' decide whether to append counts.
		AppSettings.Simulation.ShowFolderFileCount = tbrFolders_View_ShowFileCounts.Checked
		UpdateFolderFileCounts(rootNode)
	End Sub
	Private Sub tbrFiles_ShowDetails_Click(sender As Object, e As EventArgs) Handles tbrFiles_ShowDetails.Click
		' The setting is flipped from the current check state and then copied back to the button;
		' the selection handler is re-run so the pane and preview follow the new state.
		AppSettings.Simulation.ShowingFileDetails = Not tbrFiles_ShowDetails.Checked
		tbrFiles_ShowDetails.Checked = AppSettings.Simulation.ShowingFileDetails
		ToggleDetailsPane()

		lvwFiles_SelectedIndexChanged(lvwFiles, EventArgs.Empty)
	End Sub
	Private Sub tbrFiles_PreviewFile_Click(sender As Object, e As EventArgs) Handles tbrFiles_PreviewFile.Click
		' Same pattern as the details toggle, but for the preview half of the pane.
		AppSettings.Simulation.ShowingFilePreview = Not tbrFiles_PreviewFile.Checked
		tbrFiles_PreviewFile.Checked = AppSettings.Simulation.ShowingFilePreview
		ToggleDetailsPane()

		lvwFiles_SelectedIndexChanged(lvwFiles, EventArgs.Empty)
	End Sub
	Private Sub tbrFiles_View_Details_Click(sender As Object, e As EventArgs) Handles tbrFiles_View_Details.Click
		lvwFiles.View = View.Details
	End Sub
	Private Sub tbrFiles_View_SmallIcons_Click(sender As Object, e As EventArgs) Handles tbrFiles_View_SmallIcons.Click
		lvwFiles.View = View.SmallIcon
	End Sub
	Private Sub tbrFiles_View_LargeIcons_Click(sender As Object, e As EventArgs) Handles tbrFiles_View_LargeIcons.Click
		lvwFiles.View = View.LargeIcon
	End Sub
	Private Sub tbrFiles_View_ColumnEditor_Click(sender As Object, e As EventArgs) Handles tbrFiles_View_ColumnEditor.Click
		' After OK the columns may differ, and AddFile builds sub-items from the current columns,
		' so the list is rebuilt by re-running the folder selection handler.
		If columnEditor.ShowDialog(Me) = DialogResult.OK Then
			' Save the current columns; but since OK was pressed, almost assuredly they will be modified
			columnEditor.Save()

			' Reload the files and columns by re-selecting the selected folder
			tvwFolders_AfterSelect(tvwFolders, New TreeViewEventArgs(tvwFolders.SelectedNode))
		End If
	End Sub
	Private Sub tvwFolders_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvwFolders.AfterSelect
		' The list is rebuilt from the node's own Files only; files in subfolders are not shown.
		' BeginUpdate/EndUpdate suppress repainting per item.
		lvwFiles.BeginUpdate()
		lvwFiles.Items.Clear()

		Dim node = CType(e.Node, SimulationEntry)

		For i = 0 To node.Files.Count - 1
			AddFile(node.Files(i))
		Next

		lvwFiles.EndUpdate()

		Dim hasFiles = (lvwFiles.Items.Count > 0)

		' graStatus doubles as the empty-folder banner and as the transient message banner used by
		' SetStatus.
		graStatus.Visible = Not hasFiles

		If hasFiles Then
			lvwFiles.SelectFirstItem()
		Else
			' With no items no selection change happens, so the handler is called directly to
			' clear the details and collapse the pane.
			lvwFiles_SelectedIndexChanged(lvwFiles, EventArgs.Empty)
		End If

		' Multi-select is switched off for an empty list.
		lvwFiles.MultiSelect = hasFiles
	End Sub
	Private Sub tvwFolders_DoubleClick(sender As Object, e As EventArgs) Handles tvwFolders.DoubleClick
	End Sub
	Private Sub lvwFiles_ColumnClick(sender As Object, e As ColumnClickEventArgs) Handles lvwFiles.ColumnClick
	End Sub
	Private Sub lvwFiles_DoubleClick(sender As Object, e As MouseEventArgs) Handles lvwFiles.DoubleClick
		' Double-clicking a file reuses the context menu's Open File action.
		ctxFiles_OpenFile.PerformClick()
	End Sub
	Private Async Sub lvwFiles_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwFiles.SelectedIndexChanged
		' With nothing selected the details are reset and the pane collapses. Otherwise only the
		' first selected item drives the details and preview, even in a multi-selection.
		If lvwFiles.SelectedItems.Count = 0 Then
			UpdateItemDetails(Nothing)
			ToggleDetailsPane()
			Exit Sub
		End If

		Dim selectedItem As SimulationEntry = CType(lvwFiles.SelectedItems(0).Tag, SimulationEntry)

		If (showingItemDetailsForEntry Is selectedItem) Then Exit Sub

		' Note: This *MUST* occur before the call is made to preview, because if it occurs after the first preview is done, it interferes with the preview job
		UpdateItemDetails(selectedItem)
		ToggleDetailsPane()

		' Preview loading happens only while the preview toggle is on; the await keeps the rest of
		' the handler on the UI thread.
		If tbrFiles_PreviewFile.Checked Then
			Await PreviewFile(selectedItem)
		End If
	End Sub
	Private Sub ctxFiles_Opening(sender As Object, e As CancelEventArgs) Handles ctxFiles.Opening
		' Each file action needs at least one selected item.
		Dim hasSelection = lvwFiles.SelectedIndices.Count > 0

		ctxFiles_OpenFile.Enabled = hasSelection
		ctxFiles_OpenFolder.Enabled = hasSelection

		ctxFiles_Copy_OldLocation.Enabled = hasSelection
		ctxFiles_Copy_NewLocation.Enabled = hasSelection

		ctxFiles_ExcludeFromProcessing.Enabled = hasSelection
	End Sub
	Private Async Sub ctxFiles_OpenFile_Click(sender As Object, e As EventArgs) Handles ctxFiles_OpenFile.Click
		If lvwFiles.SelectedIndices.Count = 0 Then Exit Sub

		' Opens the source file, not the planned destination, since only the source exists on
		' disk.
		Await CType(lvwFiles.SelectedItems(0).Tag, SimulationEntry).Item.OldFile.PathAndFilename.LaunchAsync()
	End Sub
	Private Async Sub ctxFiles_OpenFolder_Click(sender As Object, e As EventArgs) Handles ctxFiles_OpenFolder.Click
		If lvwFiles.SelectedIndices.Count = 0 Then Exit Sub

		Await CType(lvwFiles.SelectedItems(0).Tag, SimulationEntry).Item.OldFile.Path.ExploreDirectoryAsync(False)
	End Sub
	Private Sub ctxFiles_Copy_OldLocation_Click(sender As Object, e As EventArgs) Handles ctxFiles_Copy_OldLocation.Click
		If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

		Dim output As New StringBuilder()

		For i = 0 To lvwFiles.SelectedItems.Count - 1
			' One line per selected item, holding the source path and file name.
			output.AppendLine(CType(lvwFiles.SelectedItems(i).Tag, SimulationEntry).Item.OldFile.PathAndFilename)
		Next

		' Item1 of the result reports whether the clipboard write succeeded. The banner shows the
		' outcome and is cleared after 1000 ms by SetStatus with no text, which hides it.
		Dim result = output.ToString.ToClipboard(4)
		SetStatus(If(result.Item1, "copied!", "error; please try again"), If(result.Item1, Status.Success, Status.Error))

		Me.RunAfter(1000, Sub() SetStatus(), Nothing, Nothing)
	End Sub
	Private Sub ctxFiles_Copy_NewLocation_Click(sender As Object, e As EventArgs) Handles ctxFiles_Copy_NewLocation.Click
		If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

		' Destinations are the profile's encoded destination joined to each entry's new relative
		' path and name. A separator already used in the destination is appended when missing, so
		' "D:\Out" plus "Photos\a.jpg" gives "D:\Out\Photos\a.jpg".
		Dim destination As String = Profile.DestinationEncoded

		If destination.Contains("\") AndAlso Not destination.EndsWith("\") Then destination &= "\"
		If destination.Contains("/") AndAlso Not destination.EndsWith("/") Then destination &= "/"

		Dim output As New StringBuilder()

		For i = 0 To lvwFiles.SelectedItems.Count - 1
			output.Append(destination)
			output.AppendLine(CType(lvwFiles.SelectedItems(i).Tag, SimulationEntry).Item.NewFile.PathAndFileName)
		Next

		Dim result = output.ToString.ToClipboard(4)
		SetStatus(If(result.Item1, "copied!", "error; please try again"), If(result.Item1, Status.Success, Status.Error))

		Me.RunAfter(1000, Sub() SetStatus(), Nothing, Nothing)
	End Sub
	Private Sub ctxFiles_ExcludeFromProcessing_Click(sender As Object, e As EventArgs) Handles ctxFiles_ExcludeFromProcessing.Click
		' Each selected file is turned into an Ignore regex pattern on its source item, so later
		' runs skip it; the profile is then saved and the view rebuilt.
		If lvwFiles.SelectedIndices.Count = 0 OrElse Profile Is Nothing Then Exit Sub

		Dim parentNode As SimulationEntry = CType(tvwFolders.SelectedNode, SimulationEntry)

		With lvwFiles
			.BeginUpdate()

			' Walking backwards keeps the indices of items not yet visited valid while items are
			' removed.
			For i = lvwFiles.Items.Count - 1 To 0 Step -1
				If lvwFiles.Items(i).Selected Then
					Dim item As SimulationEntry = CType(.Items(i).Tag, SimulationEntry)
					' A drive prefix is removed when the second character is ':', and the rest is
					' regex-escaped: "C:\Music\a.mp3" becomes "Music\a.mp3", escaped to
					' "Music\\a\.mp3".
					Dim itemEncoded As String = (If(item.Item.OldFile.PathAndFilename.Substring(1, 1) = ":", item.Item.OldFile.PathAndFilename.RemoveLeft(3), item.Item.OldFile.PathAndFilename)).EscapeRegex

					' A pattern already present is not added twice, and in that case the file also
					' stays in the list.
					If Not item.Item.SourceItem.ContainsRegexPattern(itemEncoded) Then
						Dim pattern As New RegexPattern(RegexPattern.RegexPatternTypes.Ignore, itemEncoded)

						' Inserted at index 0 so the new ignore pattern comes first in the source
						' item's list.
						item.Item.SourceItem.RegexPatterns.Insert(0, pattern)
						parentNode.Files.Remove(item)

						lvwFiles.Items(i).Remove()
					End If
				End If
			Next

			.EndUpdate()
		End With

		' UpdateFolderFileCounts relabels the children of the node it is given, so passing the
		' parent is what refreshes the selected folder's own "[n]" label; the root has no parent
		' and is skipped.
		If AppSettings.Simulation.ShowFolderFileCount AndAlso tvwFolders.SelectedNode.Parent IsNot Nothing Then UpdateFolderFileCounts(CType(tvwFolders.SelectedNode.Parent, SimulationEntry))

		' Save the settings to disk
		Me.Profile.Save()

		' Update the simulation view: simply because for now; I don't think it would be smart to pick out just the folder node and populate it's files
		tvwFolders_AfterSelect(tvwFolders, New TreeViewEventArgs(tvwFolders.SelectedNode))
	End Sub
	Private Sub picFilePreview_DoubleClick(sender As Object, e As EventArgs) Handles picFilePreview.DoubleClick
		' Double-clicking the preview image clears it.
		picFilePreview.Clear()
	End Sub
#End Region


	''' <summary>
	''' Replaces the whole view with a new result set. The root keeps its identity, is relabelled
	''' with the encoded destination and becomes the only top-level tree node; every result is then
	''' placed under it by AddPath. After sorting, counting and optional auto-expanding, a top-level
	''' folder is selected if none is, and a depth-first search then selects the first folder under
	''' the root that holds files.
	''' </summary>
	Public Sub UpdateSimulation(profile As Profile, results As List(Of SimulationEntry))
		' Writes the auto-property's backing field, so the parameter, which differs from the
		' property only by case, does not shadow the assignment target.
		_Profile = profile

		' Now that we're ready; forget we ever loaded anything
		rootNode.Nodes.Clear()
		rootNode.Text = profile.DestinationEncoded
		rootNode.Tag = New SimulationEntry()

		' Clear out the folder view listview and re-populate the tree with the root; update the tree
		lvwFiles.BeginUpdate()
		lvwFiles.Items.Clear()
		lvwFiles.EndUpdate()

		tvwFolders.BeginUpdate()
		tvwFolders.Nodes.Clear()
		tvwFolders.Nodes.Add(rootNode)

		' Loop through each item in the result set and add it to the Folder tree
		For i = 0 To results.Count - 1
			AddPath(rootNode, results(i))
		Next

		' Sorting happens after all paths are added, so folder order does not depend on the order
		' of the results.
		tvwFolders.Sort()
		UpdateFolderFileCounts(rootNode)

		tvwFolders.EndUpdate()

		' This separate overlay covers the case of a result set with no entries at all.
		graNoItemsProcessed.Visible = results.Count = 0

		If AppSettings.Advanced.AutoExpandFolders Then rootNode.ExpandAll()

		If tvwFolders.SelectedNode Is Nothing Then
			tvwFolders.SelectFirstNode()
			If tvwFolders.SelectedNode IsNot Nothing Then tvwFolders.SelectedNode.Expand()
		End If

		If tvwFolders.SelectedNode IsNot Nothing Then
			With rootNode
				' The loop starts at the root's children, so files sitting directly on the root
				' never win this selection.
				For Each node In .Nodes
					If SelectNextNodeWithFiles(CType(node, SimulationEntry)) Then Exit For
				Next
			End With
		End If
	End Sub

	''' <summary>
	''' Splits the entry's new relative path on '/' if it contains one, otherwise on '\'. It then
	''' walks or creates one child node per segment, using the segment as both Name and Text, and
	''' adds the entry to the Files of the last segment's node; a blank path puts it on parentNode
	''' itself. "Music\Rock" reuses or creates "Music", then "Rock", and the entry lands in
	''' Rock.Files. It returns parentNode, not the leaf.
	''' </summary>
	Public Function AddPath(parentNode As SimulationEntry, entry As SimulationEntry) As SimulationEntry
		Dim slash = If(entry.Item.NewFile.Path.Contains("/"), "/"c, "\"c)

		If entry.Item.NewFile.Path.IsEmpty(True) Then
			parentNode.Files.Add(entry)
			Return parentNode
		End If

		Dim pathParts As String() = entry.Item.NewFile.Path.Split(slash)

		Dim currentNode As SimulationEntry = parentNode
		For i = 0 To pathParts.Length - 1
			Dim pathPart As String = pathParts(i)
			Dim newNode As SimulationEntry

			' Lookup is by the node Name key; TreeNodeCollection keys compare without case, so
			' "Music" and "music" share one node.
			If Not currentNode.Nodes.ContainsKey(pathPart) Then
				' A new folder node's Tag is the entry that first created it; later entries
				' reusing the node do not change it.
				newNode = New SimulationEntry(entry.Item) With {.Text = pathPart, .Name = pathPart, .Tag = entry}
				If i = pathParts.Length - 1 Then newNode.Files.Add(entry)

				currentNode.Nodes.Add(newNode)
			Else
				newNode = CType(currentNode.Nodes(pathPart), SimulationEntry)

				If i = pathParts.Length - 1 Then newNode.Files.Add(entry)
			End If

			currentNode = newNode
		Next

		Return parentNode
	End Function
	''' <summary>
	''' Returns Nothing, adding no row, when the entry has no Item. Column 0 holds the new file
	''' name; each other column is filled by matching its lower-cased Name to the ids that
	''' SetupColumnEditor registers.
	''' </summary>
	Private Function AddFile(entry As SimulationEntry) As ListViewItem
		If entry.Item Is Nothing Then Return Nothing

		Dim itemInfo As New ListViewItem(entry.Item.NewFile.FileName) With {.Tag = entry}

		For i = 1 To lvwFiles.Columns.Count - 1
			Dim colName As String = lvwFiles.Columns(i).Name.ToLower

			Select Case colName
				Case "dest-attributes"
					itemInfo.SubItems.Add(entry.Item.NewFile.Attributes.ToAbbreviatedString("-"))
				Case "size"
					' Size comes from the source file, because the new file only exists as a plan.
					itemInfo.SubItems.Add(entry.Item.OldFile.FileSize.ToFormattedFilesize)
				Case "sourceitem-name"
					itemInfo.SubItems.Add(entry.Item.SourceItem.Name)
				Case "source-attributes" : itemInfo.SubItems.Add(entry.Item.OldFile.Attributes.ToAbbreviatedString("-"))
				Case "source-filename" : itemInfo.SubItems.Add(entry.Item.OldFile.FileName)
				Case "source-path" : itemInfo.SubItems.Add(entry.Item.OldFile.Path)
				Case "source-pathandfilename" : itemInfo.SubItems.Add(entry.Item.OldFile.PathAndFilename)
			End Select
		Next

		' The icon is looked up from the source path; iconManager stores it in the shared image
		' list and returns its index.
		itemInfo.ImageIndex = iconManager.GetIcon(entry.Item.OldFile.PathAndFilename, Shell32.FileIcon.SHGetFileInfoConstants.SHGFI_ICON Or Shell32.FileIcon.SHGetFileInfoConstants.SHGFI_SMALLICON, Nothing)
		itemInfo.ToolTipText = entry.Item.OldFile.PathAndFilename

		lvwFiles.Items.Add(itemInfo)

		Return itemInfo
	End Function
	''' <summary>
	''' Recursively relabels every folder below the given node, not the node itself. A label becomes
	''' "Name [n]", where n counts only that folder's direct files: "Rock" with 3 files reads "Rock
	''' [3]". With counts turned off, or with no files, the plain Name is restored.
	''' </summary>
	Private Sub UpdateFolderFileCounts(node As SimulationEntry)
		For Each child As SimulationEntry In node.Nodes
			If child.Files.Count > 0 AndAlso AppSettings.Simulation.ShowFolderFileCount Then
				child.Text = $"{child.Name} [{child.Files.Count}]"
			Else
				child.Text = child.Name
			End If

			If child.Nodes.Count > 0 Then UpdateFolderFileCounts(child)
		Next
	End Sub
	''' <summary>
	''' The three group nodes are created once and kept in fields so UpdateItemDetails can reach
	''' their children by NodeKeys name; the placeholders show "-" until a file is selected.
	''' </summary>
	Private Sub SetupItemDetails()
		' Set up the Flags, Original File and New File nodes
		If flagsNode Is Nothing Then flagsNode = New TreeNode("Flags") With {.Name = NodeKeys.FlagsNode.ToString()}
		If oldNode Is Nothing Then oldNode = New TreeNode("Original File") With {.Name = NodeKeys.OldNode.ToString()}
		If newNode Is Nothing Then newNode = New TreeNode("New File") With {.Name = NodeKeys.NewNode.ToString()}

		With tvwFileDetails
			flagsNode.Nodes.Add(New TreeNode("Deletion Mode: -") With {.Name = NodeKeys.Flags_DeletionMode.ToString()})
			flagsNode.Nodes.Add(New TreeNode("Is Processed: -") With {.Name = NodeKeys.Flags_IsProcessed.ToString()})
			flagsNode.Nodes.Add(New TreeNode("Status: -") With {.Name = NodeKeys.Flags_Status.ToString()})
			flagsNode.Nodes.Add(New TreeNode("Status Message: -") With {.Name = NodeKeys.Flags_StatusMessage.ToString()})
			flagsNode.Nodes.Add(New TreeNode("ErrorGettingFileInfo: -") With {.Name = NodeKeys.Flags_ErrorGettingFileInfo.ToString()})
			oldNode.Nodes.Add(New TreeNode("Attributes: -") With {.Name = NodeKeys.OldData_Attributes.ToString()})
			oldNode.Nodes.Add(New TreeNode("Creation Time: -") With {.Name = NodeKeys.OldData_CreationTime.ToString()})
			oldNode.Nodes.Add(New TreeNode("Last Access: -") With {.Name = NodeKeys.OldData_LastAccessTime.ToString()})
			oldNode.Nodes.Add(New TreeNode("Last Write: -") With {.Name = NodeKeys.OldData_LastWriteTime.ToString()})
			oldNode.Nodes.Add(New TreeNode("Drive: -") With {.Name = NodeKeys.OldData_Drive.ToString()})
			oldNode.Nodes.Add(New TreeNode("Extension: -") With {.Name = NodeKeys.OldData_Extension.ToString()})
			oldNode.Nodes.Add(New TreeNode("FileName: -") With {.Name = NodeKeys.OldData_FileName.ToString()})
			oldNode.Nodes.Add(New TreeNode("FileName, Alt: -") With {.Name = NodeKeys.OldData_FileNameAlternative.ToString()})
			oldNode.Nodes.Add(New TreeNode("FileSize: -") With {.Name = NodeKeys.OldData_FileSize.ToString()})
			oldNode.Nodes.Add(New TreeNode("Index: -") With {.Name = NodeKeys.OldData_Index.ToString()})
			oldNode.Nodes.Add(New TreeNode("Is Directory: -") With {.Name = NodeKeys.OldData_IsDirectory.ToString()})
			oldNode.Nodes.Add(New TreeNode("Is File: -") With {.Name = NodeKeys.OldData_IsFile.ToString()})
			oldNode.Nodes.Add(New TreeNode("Name: -") With {.Name = NodeKeys.OldData_Name.ToString()})
			oldNode.Nodes.Add(New TreeNode("Path: -") With {.Name = NodeKeys.OldData_Path.ToString()})
			oldNode.Nodes.Add(New TreeNode("Path Name: -") With {.Name = NodeKeys.OldData_PathName.ToString()})
			newNode.Nodes.Add(New TreeNode("Attributes: -") With {.Name = NodeKeys.NewData_Attributes.ToString()})
			newNode.Nodes.Add(New TreeNode("Creation: -") With {.Name = NodeKeys.NewData_CreationTime.ToString()})
			newNode.Nodes.Add(New TreeNode("Last Access: -") With {.Name = NodeKeys.NewData_LastAccessedTime.ToString()})
			newNode.Nodes.Add(New TreeNode("Last Write: -") With {.Name = NodeKeys.NewData_LastWriteTime.ToString()})
			newNode.Nodes.Add(New TreeNode("Destination: -") With {.Name = NodeKeys.NewData_Destination.ToString()})
			newNode.Nodes.Add(New TreeNode("Destination, Encoded: -") With {.Name = NodeKeys.NewData_DestinationEncoded.ToString()})
			newNode.Nodes.Add(New TreeNode("Path: -") With {.Name = NodeKeys.NewData_Path.ToString()})
			newNode.Nodes.Add(New TreeNode("FileName: -") With {.Name = NodeKeys.NewData_FileName.ToString()})

			.BeginUpdate()
			' Clearing first means the tree holds exactly the three group nodes.
			.Nodes.Clear()
			.Nodes.AddRange({flagsNode, oldNode, newNode})
			.ExpandAll()
			.EndUpdate()
		End With
	End Sub
	Private Sub UpdateItemDetails(item As SimulationEntry)
		' A Nothing entry only resets the tracked state; the detail texts keep their last values,
		' and the pane is collapsed by the caller instead.
		Dim itemDetails As Item = item?.Item

		rootNode.Tag = item
		showingItemDetailsForEntry = itemDetails

		If itemDetails IsNot Nothing Then
			With tvwFileDetails
				.BeginUpdate()

				' FLAGS
				flagsNode.Nodes(NodeKeys.Flags_DeletionMode.ToString()).Text = $"Deletion Mode: {itemDetails.DeletionMode}"
				flagsNode.Nodes(NodeKeys.Flags_IsProcessed.ToString()).Text = $"Is Processed: {itemDetails.IsProcessed}"
				flagsNode.Nodes(NodeKeys.Flags_Status.ToString()).Text = $"Status: {itemDetails.Status}"
				flagsNode.Nodes(NodeKeys.Flags_StatusMessage.ToString()).Text = $"Status Message: {itemDetails.StatusMessage.IfEmpty("-", Nothing)}"
				flagsNode.Nodes(NodeKeys.Flags_ErrorGettingFileInfo.ToString()).Text = $"ErrorGettingFileInfo: {itemDetails.OldFile.ErrorGettingFileInfo}"

				' FROM
				oldNode.Nodes(NodeKeys.OldData_Attributes.ToString()).Text = $"Attributes: {itemDetails.OldFile.Attributes}"
				oldNode.Nodes(NodeKeys.OldData_CreationTime.ToString()).Text = $"Creation Time: {itemDetails.OldFile.CreationTime}"
				oldNode.Nodes(NodeKeys.OldData_Drive.ToString()).Text = $"Drive: {itemDetails.OldFile.Drive}"
				oldNode.Nodes(NodeKeys.OldData_Extension.ToString()).Text = $"Extension: {itemDetails.OldFile.Extension}"
				oldNode.Nodes(NodeKeys.OldData_FileName.ToString()).Text = $"FileName: {itemDetails.OldFile.FileName}"
				oldNode.Nodes(NodeKeys.OldData_FileNameAlternative.ToString()).Text = $"FileName Alternate: {itemDetails.OldFile.FileNameAlternate.IfEmpty("-", Nothing)}"
				oldNode.Nodes(NodeKeys.OldData_FileSize.ToString()).Text = $"FileSize: {itemDetails.OldFile.FileSize:N0} bytes"
				oldNode.Nodes(NodeKeys.OldData_Index.ToString()).Text = $"Index: {itemDetails.OldFile.Index}"
				oldNode.Nodes(NodeKeys.OldData_IsDirectory.ToString()).Text = $"Is Directory: {itemDetails.OldFile.IsDirectory}"
				oldNode.Nodes(NodeKeys.OldData_IsFile.ToString()).Text = $"Is File: {itemDetails.OldFile.IsFile}"
				oldNode.Nodes(NodeKeys.OldData_LastAccessTime.ToString()).Text = $"Last Access Time: {itemDetails.OldFile.LastAccessTime}"
				oldNode.Nodes(NodeKeys.OldData_LastWriteTime.ToString()).Text = $"Last Write Time: {itemDetails.OldFile.LastWriteTime}"
				oldNode.Nodes(NodeKeys.OldData_Name.ToString()).Text = $"Name: {itemDetails.OldFile.Name}"
				oldNode.Nodes(NodeKeys.OldData_Path.ToString()).Text = $"Path: {itemDetails.OldFile.Path}"
				oldNode.Nodes(NodeKeys.OldData_PathName.ToString()).Text = $"Path Name: {itemDetails.OldFile.PathName}"

				' TO
				newNode.Nodes(NodeKeys.NewData_Attributes.ToString()).Text = $"Attributes: {If(itemDetails.NewFile.Attributes = 0, "-", itemDetails.NewFile.Attributes.ToString)}"
				newNode.Nodes(NodeKeys.NewData_LastAccessedTime.ToString()).Text = $"Accessed Time: {If(itemDetails.NewFile.SetLastAccessedTime.HasValue, itemDetails.NewFile.SetLastAccessedTime.Value.ToString, "-")}"
				newNode.Nodes(NodeKeys.NewData_CreationTime.ToString()).Text = $"Creation Time: {If(itemDetails.NewFile.SetCreationTime.HasValue, itemDetails.NewFile.SetCreationTime.Value.ToString, "-")}"
				newNode.Nodes(NodeKeys.NewData_LastWriteTime.ToString()).Text = $"Last Write Time: {If(itemDetails.NewFile.SetLastWriteTime.HasValue, itemDetails.NewFile.SetLastWriteTime.Value.ToString, "-")}"
				newNode.Nodes(NodeKeys.NewData_Destination.ToString()).Text = $"Destination: {itemDetails.NewFile.Profile.Destination}"
				newNode.Nodes(NodeKeys.NewData_DestinationEncoded.ToString()).Text = $"Destination, Encoded: {itemDetails.NewFile.Profile.DestinationEncoded}"
				newNode.Nodes(NodeKeys.NewData_Path.ToString()).Text = $"Path: {itemDetails.NewFile.Path}"
				newNode.Nodes(NodeKeys.NewData_FileName.ToString()).Text = $"FileName: {itemDetails.NewFile.FileName}"

				.EndUpdate()
			End With
		End If
	End Sub
	''' <summary>
	''' Collapses the outer pane when no file is selected or both toggles are off. Otherwise it sets
	''' each half of the inner splitter, so details off and preview on gives Panel1Collapsed True
	''' and Panel2Collapsed False. Handling the both-off case on the outer splitter means the inner
	''' one is never asked to hide both of its panels. Each property is compared before it is set,
	''' so an unchanged state does not redo the layout.
	''' </summary>
	Private Sub ToggleDetailsPane()
		Dim showDetails = tbrFiles_ShowDetails.Checked
		Dim showPreview = tbrFiles_PreviewFile.Checked

		If lvwFiles.SelectedItems.Count = 0 OrElse ((Not showDetails) AndAlso (Not showPreview)) Then
			splitContainerFileDetails.Panel2Collapsed = True
		Else
			If splitContainerFileDetailsPreview.Panel1Collapsed <> (Not showDetails) Then splitContainerFileDetailsPreview.Panel1Collapsed = Not showDetails
			splitContainerFileDetails.Panel2Collapsed = False
			If splitContainerFileDetailsPreview.Panel2Collapsed <> (Not showPreview) Then splitContainerFileDetailsPreview.Panel2Collapsed = Not showPreview
		End If
	End Sub

	Private Sub ExportTsv(fileName As String)
	End Sub

	''' <summary>
	''' Depth-first, parent before children: it selects the first node that has direct files and
	''' returns True so callers stop searching.
	''' </summary>
	Private Function SelectNextNodeWithFiles(node As SimulationEntry) As Boolean
		If node.Files.Count > 0 Then
			tvwFolders.SelectedNode = node
			Return True
		End If

		For Each child In node.Nodes
			If SelectNextNodeWithFiles(CType(child, SimulationEntry)) Then Return True
		Next

		Return False
	End Function

	Private Sub SetPreviewLoadErrorStatus(Optional errorText As String = Nothing)
		' With no error text it restores the default "no preview available" text and colour and
		' hides the label, because IsNotEmpty is false for Nothing. With error text the label
		' turns maroon and becomes visible.
		Dim newForeColor As Color = If(errorText Is Nothing, SystemColors.ActiveCaption, Color.Maroon)
		Dim newText As String = If(errorText, $"no preview{vbCrLf}available")

		If labFilePreview_NotAvailable.Text <> newText Then labFilePreview_NotAvailable.Text = newText
		If labFilePreview_NotAvailable.ForeColor.ToArgb <> newForeColor.ToArgb Then labFilePreview_NotAvailable.ForeColor = newForeColor
		labFilePreview_NotAvailable.Visible = errorText.IsNotEmpty
	End Sub
	''' <summary>
	''' With no text it only hides a visible banner, and returns early if the banner is already
	''' hidden. Colours are picked from the type. The border is updated only when the middle colour
	''' changes, and the text is replaced only when non-blank, so hiding keeps the old text.
	''' </summary>
	Private Sub SetStatus(Optional text As String = Nothing, Optional type As Status = Status.Info)
		Dim showMessage = text.IsNotEmpty

		If Not (showMessage OrElse graStatus.Visible) Then Exit Sub

		Dim newMiddleColor = SystemColors.InactiveBorder
		Dim newBorderColor = SystemColors.InactiveCaption
		Dim newTextColor = SystemColors.GrayText

		If type = Status.Success Then
			newMiddleColor = Color.Honeydew
			newTextColor = Color.Green
			newBorderColor = Color.DarkSeaGreen
		ElseIf type = Status.Warning Then
			newMiddleColor = SystemColors.Info
			newTextColor = SystemColors.Info.ChangeColorBrightness(-115)
			newBorderColor = SystemColors.Info.ChangeColorBrightness(-40)
		ElseIf type = Status.Error Then
			newMiddleColor = Color.MistyRose
			newTextColor = Color.IndianRed
			newBorderColor = Color.FromArgb(255, 190, 190)
		End If

		graStatus.Visible = showMessage
		If Not graStatus.MiddleColor.ToArgb.Equals(newMiddleColor.ToArgb) Then
			graStatus.MiddleColor = newMiddleColor
			graStatus.BorderColor = newBorderColor
		End If
		If Not graStatus.TextColor.ToArgb.Equals(newTextColor.ToArgb) Then graStatus.TextColor = newTextColor
		If (Not text.IsEmpty(True)) AndAlso graStatus.TextString <> text Then graStatus.TextString = text
	End Sub

	Private Sub SetupColumnEditor()
		' Column choices persist in the custom file "Simulation-Columns". The ids given here, such
		' as "size" and "source-path", must match the cases in AddFile for the columns to receive
		' values.
		columnEditor = New ColumnEditor(lvwFiles, AppFramework.Locations.File.Custom("Simulation-Columns"))
		columnEditor.DefaultColumns.Add(New ColumnEditor.Column("name", "Name", "Default", 480, True, False, "The name of the file."))
		columnEditor.DefaultColumns.Add(New ColumnEditor.Column("size", "Size", "Default", 100, True, True, "The size of the file."))
		columnEditor.DefaultColumns.Add(New ColumnEditor.Column("sourceitem-name", "Source Item", "Source", 100, False, True, "The Source Item the file originated from."))
		columnEditor.DefaultColumns.Add(New ColumnEditor.Column("source-attributes", "Source Attr", "Source", 80, False, True, "The attributes for the source file."))
		columnEditor.DefaultColumns.Add(New ColumnEditor.Column("source-filename", "Source File", "Source", 100, False, True, "The name of the original file."))
		columnEditor.DefaultColumns.Add(New ColumnEditor.Column("source-path", "Source Path", "Source", 100, False, True, "The path of the original file."))
		columnEditor.DefaultColumns.Add(New ColumnEditor.Column("source-pathandfilename", "Source Path/File", "Source", 100, False, True, "The path and name of the original file."))
		columnEditor.DefaultColumns.Add(New ColumnEditor.Column("dest-attributes", "Dest Attr", "Default", 80, False, True, "The attributes for the destination file."))

		' Load the saved columns and show them
		columnEditor.Load()
		columnEditor.DisplayColumns()
	End Sub

	''' <summary>
	''' Chooses image, text or no preview from the lower-cased extension of the new file name, but
	''' loads the content from the source path. Both async loads compare the captured request id
	''' afterwards. If file A (id 1) is still loading when B starts (id 2), A's result sees 1 ≠ 2
	''' and is dropped, so it never overwrites B's preview.
	''' </summary>
	Private Async Function PreviewFile(entry As SimulationEntry) As Task
		Dim extension As String = If(entry Is Nothing, Nothing, Path.GetExtension(entry.Item.NewFile.FileName).ToLower)
		Dim showingAnImage As Boolean = extension.IsNotEmpty AndAlso (supportedImageFormats.Contains(extension))
		Dim showingText As Boolean = extension.IsNotEmpty AndAlso (supportedTextFormats.Contains(extension))
		previewRequestId += 1
		Dim requestId As Integer = previewRequestId

		' Any previous error text is cleared before this request's outcome is known.
		SetPreviewLoadErrorStatus()

		' If not supported; we'll be showing the "no preview available" label... so stop here
		If Not showingAnImage AndAlso Not showingText Then
			If txtFilePreview.Visible Then
				txtFilePreview.Visible = False
				txtFilePreview.Clear()
				txtFilePreview.Dock = DockStyle.None
			End If
			If picFilePreview.Visible Then
				picFilePreview.Visible = False
				picFilePreview.Clear()
				picFilePreview.Dock = DockStyle.None
			End If

			' The fallback label fills the panel with the default text, which the label-reset call
			' above has just restored.
			labFilePreview_NotAvailable.Visible = True
			labFilePreview_NotAvailable.Dock = DockStyle.Fill
			txtFilePreview.Clear()
			picFilePreview.Clear()
			Exit Function
		Else
			' At this point; we know we can show either the Text or Image box
			picFilePreview.Visible = showingAnImage
			txtFilePreview.Visible = showingText
			labFilePreview_NotAvailable.Visible = False
		End If

		If showingAnImage Then
			' The result pairs a loaded image (Item1) with an error message (Item2) used when
			' loading fails.
			Dim imageResult = Await entry.Item.OldFile.PathAndFilename.LoadAsImageAsync(Imaging.PixelFormat.Undefined)
			If requestId <> previewRequestId Then Exit Function

			If imageResult.Item1 IsNot Nothing Then
				Try
					' Assignment failures are caught so a bad image shows its message in the label
					' instead of escaping this async method.
					picFilePreview.Image = imageResult.Item1
				Catch ex As Exception
					picFilePreview.Clear()
					SetPreviewLoadErrorStatus(ex.Message)
				End Try
			Else
				picFilePreview.Clear()
				SetPreviewLoadErrorStatus($"Error loading preview:{vbCrLf}{imageResult.Item2}")
			End If

			If picFilePreview.Dock <> DockStyle.Fill Then picFilePreview.Dock = DockStyle.Fill
		End If

		If showingText Then
			' Same pattern as the image path: Item1 holds the loaded text and Item2 the error
			' message shown when it is Nothing.
			Dim textResult = Await entry.Item.OldFile.PathAndFilename.LoadAsStringAsync(Nothing)
			If requestId <> previewRequestId Then Exit Function
			If textResult.Item1 IsNot Nothing Then
				Try
					txtFilePreview.Text = textResult.Item1
				Catch ex As Exception
					txtFilePreview.Clear()
					SetPreviewLoadErrorStatus(ex.Message)
				End Try
			Else
				txtFilePreview.Clear()
				SetPreviewLoadErrorStatus($"Error loading preview:{vbCrLf}{textResult.Item2}")
			End If

			If txtFilePreview.Dock <> DockStyle.Fill Then txtFilePreview.Dock = DockStyle.Fill
		End If
	End Function
End Class
End Namespace
