' Edits the active profile's destinations, each a name, a path and an enabled flag. On load, each
' profile destination is copied as a snapshot, and the list view is filled with items whose Tag is
' the live destination object. The list, the check boxes and the name and path boxes therefore
' change those objects directly. Destinations that are added, pasted, dropped or imported exist
' only in the list view until the footer button validates every item and rebuilds the profile list
' from the list view in its shown order. Any close that isn't OK restores the snapshot, and
' userFired stops the change handlers from echoing writes that code makes.
Imports System.Xml.Serialization
Imports FW.ExtensionMethods

Namespace Forms
<XmlType("FS.Main.Forms.Destinations")>
Friend Class Destinations
    ''' <summary>
    ''' Add appends the current item count to this prefix, so with three items listed a new one is
    ''' named "New Destination3", and with none it is just "New Destination". Browsing renames only
    ''' a destination whose name is blank or still starts with this prefix.
    ''' </summary>
    Private Const NEW_DESTINATION_PREFIX As String = "New Destination"
    Private destinationsColumnSorter As FW.Forms.Controls.ListView.ListViewItemComparer
    ''' <summary>
    ''' False while code fills the property boxes or inserts items, so the TextChanged and
    ''' ItemChecked handlers don't copy those writes back onto destinations. It stays False until
    ''' Load has populated the list.
    ''' </summary>
    Private userFired As Boolean
    Private _selectedDestination As FS.Plugins.Destination
    ''' <summary>
    ''' Each profile destination paired with a copy of its values as they were when the window
    ''' opened. The handlers edit the destinations in place, so these are put back when the window
    ''' closes without Close.
    ''' </summary>
    Private originalDestinations As New List(Of KeyValuePair(Of FS.Plugins.Destination, FS.Plugins.Destination))
    ''' <summary>
    ''' Setting this loads the new selection's name and path into the text boxes, or empty strings
    ''' for Nothing, and refreshes states. The properties panel is disabled whenever this is
    ''' Nothing.
    ''' </summary>
    Private Property SelectedDestination As FS.Plugins.Destination
        Get
            Return _selectedDestination
        End Get
        Set(ByVal value As FS.Plugins.Destination)
            Me._selectedDestination = value

            ' Without this, filling the text boxes would raise TextChanged and write the loaded
            ' text over every selected destination.
            Me.userFired = False
            Me.txtProperties_Name.Text = If(Me._selectedDestination IsNot Nothing, Me._selectedDestination.Name, "")
            Me.txtProperties_Path.Text = If(Me._selectedDestination IsNot Nothing, Me._selectedDestination.Path, "")
            ' Set to True unconditionally, so a caller that had cleared the flag finds it on again
            ' after the setter runs.
            Me.userFired = True

            Me.UpdateStates()
        End Set
    End Property
#Region " Form Events "
    Private Sub Destinations_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.AcceptButton = graFooter.Button1
        tbrMain.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional

        Startup.App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.Auto)

        Theming.Theme.Apply(Me)

        Startup.App.Settings.System.Columns.Apply(Me.lvwDestinations)
        Me.destinationsColumnSorter = New FW.Forms.Controls.ListView.ListViewItemComparer(Me.lvwDestinations, True)

        ' The snapshot has to be taken before any handler can edit the live objects. Each key is
        ' the profile's own object, and each value is a fresh copy of its Name, Path and
        ' IsEnabled.
        For Each destination As FS.Plugins.Destination In Core.Profiles.Active.Destinations
            Me.originalDestinations.Add(New KeyValuePair(Of FS.Plugins.Destination, FS.Plugins.Destination)(destination, New FS.Plugins.Destination(destination.Name, destination.Path) With {.IsEnabled = destination.IsEnabled}))
        Next
        ' The items are tagged with the same live objects that were snapshotted above, which is
        ' how edits in this window reach the profile.
        Me.PopulateDestinations()
        Common.Gui.PopulateDestinationCodes(False)

        Me.cmdProperties_Path_Codes.ContextMenuStrip = Common.Forms.Main.ctxDestination_Codes

        ' Turned on only after population, so any ItemChecked raised while the checked items were
        ' added is ignored.
        Me.userFired = True

        ' The resulting selection runs the SelectedDestination setter, which fills the property
        ' boxes.
        lvwDestinations.SelectLastItem()
    End Sub
    Private Sub Destinations_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.F1, Keys.Help
                Common.Help.Show("https://help.example/documentation/usage/destination-window")
                e.Handled = True
            Case Keys.F5
                ' Rebuilds the list from the profile alone, which discards anything added in this
                ' session that was never saved into the profile.
                Me.PopulateDestinations()
                e.Handled = True
            Case Keys.F12
                ' Same as pressing the footer button: validate, save and close.
                Me.graFooter.Button1.PerformClick()
                e.Handled = True
            Case Keys.D ' Remove Selected Destination(s)
                    If e.Control Then
                        Me.tbrDestinations_Remove.PerformClick()
                        e.Handled = True
                    End If
            Case Keys.N ' Select Name
                    If e.Alt Then
                        Me.txtProperties_Name.Focus()
                        e.Handled = True
                    End If
            Case Keys.P ' Select path or browse for path
                    ' Ctrl+Alt+P opens the folder browser without marking the key as handled.
                    If e.Control AndAlso e.Alt Then
                        Me.cmdProperties_Path.PerformClick()
                    ElseIf e.Alt Then
                        Me.txtProperties_Path.Focus()
                        e.Handled = True
                    End If
            Case Keys.V ' Paste Files/Folder from Clipboard
                If e.Control Then
                    ' Clipboard files are tried first. Each path that differs (ignoring case) from
                    ' the profile's main destination and isn't already listed becomes a new,
                    ' selected destination named by GetLastPath. These paths aren't checked on
                    ' disk.
                    Dim cbf As FW.Clipboard.ClipboardFiles = FW.Clipboard.GetFiles()

                    If cbf IsNot Nothing AndAlso cbf.Files.Count > 0 Then
                        For Each path As String In cbf.Files
                            If path.ToLower <> Core.Profiles.Active.DestinationEncoded.ToLower AndAlso GetDestinationByPath(path) Is Nothing Then
                                Me.PopulateDestination(New FS.Plugins.Destination(FW.IO.Path.GetLastPath(path), path)).Select(False, True)
                            End If
                        Next

                        e.Handled = True
                    Else
                        ' Plain text is used only when no files are on the clipboard, and unlike
                        ' files it must name an existing directory.
                        Dim path As String = FW.Clipboard.GetText(TextDataFormat.Text)

                        If Not path.IsEmpty(True) AndAlso GetDestinationByPath(path) Is Nothing AndAlso path.DirectoryExistsOnDisk().Item1 Then
                            Me.PopulateDestination(New FS.Plugins.Destination(FW.IO.Path.GetLastPath(path), path)).Select(False, True)

                            e.Handled = True
                        End If
                    End If
                End If
        End Select
    End Sub
    Private Sub Destinations_HelpButtonClicked(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        Common.Help.Show("https://help.example/documentation/usage/destination-window")
    End Sub
    Private Sub Destinations_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The column layout is saved whatever the result.
        Startup.App.Settings.System.Columns.Update(Me.lvwDestinations)

        ' Cancel, the window's close box, or anything else not OK refills the profile with the
        ' original objects and their original values. This undoes in-place edits, reorders and
        ' purges. Objects created in this session are dropped because they were never snapshotted.
        If Me.DialogResult <> DialogResult.OK Then
            Core.Profiles.Active.Destinations.Clear()
            For Each pair In Me.originalDestinations
                pair.Key.Name = pair.Value.Name
                pair.Key.Path = pair.Value.Path
                pair.Key.IsEnabled = pair.Value.IsEnabled
                Core.Profiles.Active.Destinations.Add(pair.Key)
            Next
        End If

        Common.Forms.Destinations = Nothing
    End Sub
#End Region
#Region " Buttons and Toolstrip "
    Private Sub tbrDestinations_Add_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrDestinations_Add.Click
        ' The flag is off while the item is inserted. It is back on before Select, whose selection
        ' change runs the setter and loads the new name into the box.
        Me.userFired = False

        Dim destination As New FS.Plugins.Destination(String.Format("{0}{1}", NEW_DESTINATION_PREFIX, If(Me.lvwDestinations.Items.Count > 0, Me.lvwDestinations.Items.Count.ToString(), "")))
        Dim item As ListViewItem = Me.PopulateDestination(destination)

        Me.userFired = True
        item.Select(False, True)

        ' The default name is selected so the first keystroke replaces it. The destination reaches
        ' the profile only on Save.
        Me.txtProperties_Name.SelectAll()
        Me.txtProperties_Name.Focus()

        Me.UpdateStates()
    End Sub
    Private Sub tbrDestinations_Remove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrDestinations_Remove.Click
        ' The item leaves the list view only; the profile drops it when Save rebuilds the list.
        Me.lvwDestinations.RemoveSelected(FW.Forms.Controls.ListView.ItemDirection.Back)
        Me.UpdateStates()
    End Sub
    Private Sub tbrDestinations_Purge_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrDestinations_Purge.Click
        Dim deletes As Integer

        If Me.lvwDestinations.Items.Count = 0 Then Return

        Me.lvwDestinations.BeginUpdate()

        ' Walking backwards keeps indices valid: with items 0 to 3, removing 3 and then 2 leaves 0
        ' and 1 where they were.
        For x As Integer = Me.lvwDestinations.Items.Count - 1 To 0 Step -1 ' We go in reverse order to avoid the collection be modified
            Dim destination As FS.Plugins.Destination = CType(Me.lvwDestinations.Items.Item(x).Tag, FS.Plugins.Destination)

            ' Only enabled destinations without "%" path codes are tested. Of those, ones with a
            ' blank path or a folder missing on disk are removed.
            If destination.IsEnabled AndAlso Not destination.Path.Contains("%") Then
                If destination.Path.IsEmpty(True) OrElse Not destination.Path.DirectoryExistsOnDisk().Item1 Then
                    ' Purge removes the item from the profile immediately, not only from the list
                    ' view; closing without Close puts it back.
                    Core.Profiles.Active.Destinations.Remove(destination)

                    Me.lvwDestinations.Items(x).Remove()

                    deletes += 1
                End If
            End If
        Next

        Me.lvwDestinations.EndUpdate()

        ' The log entry and state refresh happen only when at least one item was removed.
        If deletes > 0 Then
            Startup.App.Logging.Add(String.Format("User purged {0} destination(s) from the {1} profile.", deletes, Core.Profiles.Active.Name), FW.AppFramework.Logging.LogLevel.Information, "Destinations.tbrDestinations_Purge_Click")

            Me.UpdateStates()
        End If
    End Sub
    Private Sub tbrDestinations_Import_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrDestinations_Import.Click
        Me.dlgOpen.Title = "Load destinations from file..."
        Me.dlgOpen.Filter = String.Format("FileSieve 4 Destination Lists (*.{0})|*.{1}|All Files (*.*)|*.*", "fsd", "fsd")

        If Me.dlgOpen.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Return

        ' A Nothing result is treated as a failed load, and no destinations are added.
        Dim destinations As List(Of FS.Plugins.Destination) = FW.IO.File.Serializer.LoadJson(Of List(Of FS.Plugins.Destination))(Me.dlgOpen.FileName, FW.IO.File.Serializer.SerializerOptions.None)
        If destinations Is Nothing Then
            Common.Messages.Msg("There was a problem loading the selected list.|Please ensure that it is a valid destinations list.", "Load Destinations", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
            Return
        End If

        ' Destinations whose path is already listed are skipped; the profile takes the list on Save.
        For Each destination As FS.Plugins.Destination In destinations
            If Me.GetDestinationByPath(destination.Path) Is Nothing Then Me.PopulateDestination(destination)
        Next

        Me.UpdateStates()
    End Sub
    Private Sub tbrDestinations_Export_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrDestinations_Export.Click
        Me.dlgSave.Title = "Save destinations to file..."
        Me.dlgSave.Filter = String.Format("FileSieve 4 Destination Lists (*.{0})|*.{1}|All Files (*.*)|*.*", "fsd", "fsd")

        If Me.dlgSave.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim destinations As New List(Of FS.Plugins.Destination)
            ' Export writes the tagged live objects in list order, including unsaved ones. Item1
            ' of the result tuple reports success and Item2 carries the error text.
            For Each item As ListViewItem In Me.lvwDestinations.Items
                destinations.Add(DirectCast(item.Tag, FS.Plugins.Destination))
            Next
            Dim result As (Boolean, String) = destinations.SaveAsJson(Me.dlgSave.FileName, FW.IO.File.Serializer.SerializerOptions.Indented)
            If Not result.Item1 Then Common.Messages.Msg("There was a problem saving the destinations list.||    Error: " & result.Item2, "Save Destinations", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
            Me.UpdateStates()
        End If
    End Sub
#End Region
#Region " Destinations List Events "
    Private Sub lvwDestinations_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwDestinations.SelectedIndexChanged
        ' Only the first selected item is shown in the properties panel, yet the text box handlers
        ' write to every selected item.
        Me.SelectedDestination = If(Me.lvwDestinations.SelectedItems.Count > 0, DirectCast(Me.lvwDestinations.SelectedItems(0).Tag, FS.Plugins.Destination), Nothing)
        ' SelectedDestination's setter has already run UpdateStates; this repeats its Remove and
        ' Export part.
        Me.UpdateSelectedState()
    End Sub
    Private Sub lvwDestinations_ItemDragged(ByVal sender As Object, ByVal e As FW.Forms.Controls.ListView.ListViewItemDraggedEventArgs) Handles lvwDestinations.ItemDragged
        ' The profile list is only reordered in the Before phase, so each drag moves the
        ' destination once. It is removed and then reinserted at NewIndex, or at the end when
        ' NewIndex lies past the profile list (a destination not yet saved, or a drop after the
        ' last item).
        If e.When <> FW.Forms.Controls.TreeView.ItemMoving.Before Then Return

        Dim destination As FS.Plugins.Destination = CType(e.SourceItem.Tag, FS.Plugins.Destination)

        Core.Profiles.Active.Destinations.Remove(destination)
        ' Example: a destination at index 0 of a three-item profile dropped at NewIndex 2 leaves
        ' two items after removal, and Min(2, 2) places it at the end.
        Core.Profiles.Active.Destinations.Insert(Math.Min(e.NewIndex, Core.Profiles.Active.Destinations.Count), destination)
    End Sub
    Private Sub lvwDestinations_AfterLabelEdit(ByVal sender As Object, ByVal e As LabelEditEventArgs) Handles lvwDestinations.AfterLabelEdit
        ' A blank label returns before anything is written, so the destination keeps its name.
        If e.Label.IsEmpty(True) Then Return

        Dim item As ListViewItem = Me.lvwDestinations.Items(e.Item)
        Dim name As String = If(e.Label.IsNotEmpty, e.Label, item.Text)

        ' Names must be unique regardless of case, so "Backup" clashes with "BACKUP". On a clash
        ' the edit is cancelled and reopened for another try.
        For Each duplicate As ListViewItem In Me.lvwDestinations.Items
            If Not item Is duplicate AndAlso duplicate.Text.ToUpper = name.ToUpper Then
                Startup.App.Message(String.Format("There is already a destination that has the '{0}' name.|Please change the name to something unique.", name), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\", "|")
                e.CancelEdit = True
                item.BeginEdit()
                Return
            End If
        Next

        ' Only the Tag is written here; the list view applies the accepted label to the item text
        ' itself.
        DirectCast(Me.lvwDestinations.Items(e.Item).Tag, FS.Plugins.Destination).Name = name
    End Sub
    Private Sub lvwDestinations_ItemChecked(ByVal sender As Object, ByVal e As ItemCheckedEventArgs) Handles lvwDestinations.ItemChecked
        ' Checking an item enables the destination; the check is ignored while userFired is False.
        If Me.userFired Then DirectCast(e.Item.Tag, FS.Plugins.Destination).IsEnabled = e.Item.Checked
    End Sub
    Private Sub lvwDestinations_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvwDestinations.DragEnter
        ' Internal reorders are left to the list view; only file drops are accepted, as links.
        If Me.lvwDestinations.IsItemBeingReordered Then
            Return
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Link
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    Private Sub lvwDestinations_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvwDestinations.DragDrop
        If Me.lvwDestinations.IsItemBeingReordered Then Return

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim data As String()

            ' If the drop data can't be read as a string array, the failure is logged and the drop
            ' abandoned.
            Try
                data = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            Catch ex As Exception
                Startup.App.Logging.Add(String.Format("Error getting drag and drop file data: {0}", ex.Message), FW.AppFramework.Logging.LogLevel.Error, "Main.txtDestination_Destination_DragDrop")
                Return
            End Try

            If Not data.IsEmpty Then
                For Each path As String In data
                    ' Only directories are taken. The profile's main destination and paths already
                    ' listed produce a message instead, and new items aren't selected.
                    If path.IsDirectory(False) Then
                        If path.ToLower = Core.Profiles.Active.DestinationEncoded.ToLower Then
                            Common.Messages.Destination_MirrorIsAlreadyMainDestination()
                        ElseIf GetDestinationByPath(path) IsNot Nothing Then
                            Common.Messages.Destination_MirrorAlreadyExists()
                        Else
                            Me.PopulateDestination(New FS.Plugins.Destination(FW.IO.Path.GetLastPath(path), path))
                        End If
                    End If
                Next
            End If
        End If
    End Sub
#End Region
#Region " Destination Properties Events "
    Private Sub cmdProperties_Path_Codes_Click(sender As Object, e As EventArgs) Handles cmdProperties_Path_Codes.Click
        ' Opens the shared codes menu against the path box.
        Common.Gui.ShowDestinationCodesMenu(Me.txtProperties_Path, Me.cmdProperties_Path_Codes)
    End Sub
    Private Sub txtProperties_Name_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtProperties_Name.TextChanged
        ' The name goes to every selected item, both the object and the item text. It is skipped
        ' while the setter is filling the box.
        If Me.userFired Then
            For x As Integer = 0 To Me.lvwDestinations.SelectedItems.Count - 1
                DirectCast(Me.lvwDestinations.SelectedItems(x).Tag, FS.Plugins.Destination).Name = Me.txtProperties_Name.Text
                Me.lvwDestinations.SelectedItems(x).Text = Me.txtProperties_Name.Text
            Next
        End If
    End Sub
    Private Sub txtProperties_Path_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtProperties_Path.TextChanged
        ' Same as the name handler, with the path shown in column 1.
        If Me.userFired Then
            For x As Integer = 0 To Me.lvwDestinations.SelectedItems.Count - 1
                DirectCast(Me.lvwDestinations.SelectedItems(x).Tag, FS.Plugins.Destination).Path = Me.txtProperties_Path.Text
                Me.lvwDestinations.SelectedItems(x).SubItems(1).Text = Me.txtProperties_Path.Text
            Next
        End If
    End Sub
    Private Sub cmdProperties_Path_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdProperties_Path.Click
        ' The browser starts at the current path when there is one.
        If Me.SelectedDestination.Path.IsNotEmpty Then Me.dlgPath.SelectedPath = Me.SelectedDestination.Path

        If Me.lvwDestinations.SelectedItems.Count = 1 Then
            Me.dlgPath.Description = "Select the location for this destination. Processed items will be mirrored to this location, depending on your settings."
        Else
            Me.dlgPath.Description = "Select the location for these destinations. Processed items will be mirrored to this location, depending on your settings."
        End If

        If Me.dlgPath.ShowDialog(Me) = DialogResult.OK Then
            ' Setting Text raises TextChanged, which applies the path to every selected
            ' destination.
            Me.txtProperties_Path.Text = Me.dlgPath.SelectedPath

            ' A name that is blank or still the default is replaced by GetLastPath of the chosen
            ' folder, unless that is blank; a name the user typed is kept.
            If Me.txtProperties_Name.Text.IsEmpty(True) OrElse Me.txtProperties_Name.Text.StartsWith(NEW_DESTINATION_PREFIX, StringComparison.OrdinalIgnoreCase) Then
                If Not FW.IO.Path.GetLastPath(Me.txtProperties_Path.Text).IsEmpty(True) Then Me.txtProperties_Name.Text = FW.IO.Path.GetLastPath(Me.txtProperties_Path.Text)
            End If
        End If
    End Sub
#End Region
    Private Sub graFooter_Button1Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button1Clicked
        ' Validation stops at the first problem and selects the item at fault. The checks run in
        ' order: the name must be non-blank, the path must be unique ignoring case, and an enabled
        ' destination must have a path. Two destinations with blank paths count as duplicates,
        ' since both add "".
        Dim validations As New List(Of String)

        For Each item As ListViewItem In lvwDestinations.Items
            Dim destination As FS.Plugins.Destination = DirectCast(item.Tag, FS.Plugins.Destination)

            If destination.Name.IsEmpty(True) Then
                Common.Messages.Msg("There is a destination that does not have a name specified.", "No Destination Name", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
                item.Select(False, True)

                Return
            Else
                If validations.Contains(destination.Path.ToUpperInvariant) Then
                    Common.Messages.Msg(String.Format("There are two or more destinations that have the same path; destinations should have unique paths.{0}{1}    Name: {2}{3}    Path: {4}", vbCrLf, vbCrLf, destination.Name, vbCr, destination.Path), "Duplicate Destination Paths", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
                    item.Select(False, True)

                    Return
                Else
                    validations.Add(destination.Path.ToUpperInvariant)
                End If

                If destination.IsEnabled AndAlso destination.Path.IsEmpty(True) Then
                    Common.Messages.Msg(String.Format("The {0} destination does not have a path specified.", destination.Name), "No Destination Path", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
                    item.Select(False, True)

                    Return
                End If
            End If
        Next

        ' Reached only after every item passes. The profile is rebuilt from the list view, so
        ' additions, removals, imports and the shown order all persist.
        Core.Profiles.Active.Destinations.Clear()

        For Each item As ListViewItem In Me.lvwDestinations.Items
            Core.Profiles.Active.Destinations.Add(DirectCast(item.Tag, FS.Plugins.Destination))
        Next

        ' OK tells FormClosing to keep the edits rather than restore the snapshot.
        DialogResult = DialogResult.OK
        Close()
    End Sub
#Region "Private Methods"
    ''' <summary>
    ''' Searches the list view, not the profile, comparing lowercased paths, and returns the first
    ''' match or Nothing.
    ''' </summary>
    Private Function GetDestinationByPath(ByVal path As String) As FS.Plugins.Destination
        path = path.ToLower

        For Each item As ListViewItem In Me.lvwDestinations.Items
            If DirectCast(item.Tag, FS.Plugins.Destination).Path.ToLower = path Then Return DirectCast(item.Tag, FS.Plugins.Destination)
        Next

        Return Nothing
    End Function
    ''' <summary>
    ''' A subset of UpdateStates that leaves Purge and the properties panel as they are.
    ''' </summary>
    Private Sub UpdateSelectedState()
        Dim hasSelected As Boolean = Me.lvwDestinations.SelectedItems.Count > 0

        Me.tbrDestinations_Remove.Enabled = hasSelected
        Me.tbrDestinations_Export.Enabled = Me.lvwDestinations.Items.Count > 0
    End Sub
    ''' <summary>
    ''' Remove needs a selection, Purge and Export need at least one item, and the panel needs a
    ''' SelectedDestination.
    ''' </summary>
    Private Sub UpdateStates()
        Me.tbrDestinations_Remove.Enabled = Me.lvwDestinations.SelectedItems.Count > 0
        Me.tbrDestinations_Purge.Enabled = Me.lvwDestinations.Items.Count > 0
        Me.tbrDestinations_Export.Enabled = Me.lvwDestinations.Items.Count > 0
        Me.panelProperties.Enabled = Me._selectedDestination IsNot Nothing
    End Sub
#End Region
#Region "Destinations Methods"
    ''' <summary>
    ''' Rebuilds the items from the profile in its order, with repainting held off until the rebuild
    ''' ends.
    ''' </summary>
    Private Sub PopulateDestinations()
        With Me.lvwDestinations
            .BeginUpdate()
            .Items.Clear()

            For x As Integer = 0 To Core.Profiles.Active.Destinations.Count - 1
                Me.PopulateDestination(Core.Profiles.Active.Destinations(x))
            Next

            .EndUpdate()
        End With

        Me.UpdateStates()
    End Sub
    ''' <summary>
    ''' The item shows the name, with the path in column 1, and its check follows IsEnabled. The Tag
    ''' holds the object itself, so handlers edit it in place. The item is returned so callers can
    ''' select it.
    ''' </summary>
    Private Function PopulateDestination(ByVal destination As FS.Plugins.Destination) As ListViewItem
        Dim item As ListViewItem = New ListViewItem(destination.Name)

        item.Checked = destination.IsEnabled
        item.Tag = destination

        item.SubItems.Add(destination.Path)

        Me.lvwDestinations.Items.Add(item)

        Return item
    End Function
#End Region
End Class
End Namespace
