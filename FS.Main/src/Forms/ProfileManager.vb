Option Explicit On
Option Infer Off
Option Strict On
Option Compare Binary
Imports FW.ExtensionMethods.EnumExtensions
Imports FW.ExtensionMethods.ListViewItemExtensions
Imports FW.ExtensionMethods.ObjectExtensions
Imports FW.ExtensionMethods.StringExtensions
Imports FW.ExtensionMethods.TextBoxExtensions

Namespace Forms
Partial Friend Class ProfileManager

#Region "Variables"

    ''' <summary>
    ''' Holds the ListView sorter for the lvwProfiles ListView control.
    ''' </summary>
    Private profilesColumnSorter As FW.Forms.Controls.ListView.ListViewItemComparer

    ''' <summary>
    ''' Indicates if a new profile entry is being added to the current item list.
    ''' </summary>
    Private isNewProfile As Boolean

    ''' <summary>
    ''' Indicates if the change of a control was initiated by the program or user.
    ''' </summary>
    ''' <remarks>
    ''' This value will be set to False when the program itself is changing the 
    ''' state of a control (usually in response to a users action in the item
    ''' list box). If the user changes the state of any control in this form,
    ''' this value will be True.
    ''' </remarks>
    Private userFired As Boolean

#End Region
#Region "Methods/Functions"

    Private Sub ProfileManager_Load(sender As Object, e As EventArgs) _
    Handles Me.Load

        With Me.graFooter
            .SetupDefaultButtons()
        End With

        App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.Auto)

        ' Register and set up listview columns.
        App.Settings.System.Columns.Apply(Me.lvwProfiles)

        ' Setup a sorter for the list view.
        Me.profilesColumnSorter = New FW.Forms.Controls.ListView.ListViewItemComparer(Me.lvwProfiles, True)

        Me.tbrRules.RenderMode = ToolStripRenderMode.Professional

        ' Apply current theme to form.
        Theming.Theme.Apply(Me)

        Me.txtRunApp_BeforeProcessing.SetCueBanner("Leave blank to not run anything...")
        Me.txtRunApp_AfterProcessing.SetCueBanner("Leave blank to not run anything...")

        ' Fill in the Modifier with the possible options.
        With Me.cboConditions_NetworkConnectionPresent_Modifier
            .BeginUpdate()
            .Items.Clear()
            ' Each entry carries its enum value as item data, which SelectedItemData returns and
            ' SelectItemByData matches against.
            .Items.Add(Plugins.ProfileConditions.NetworkConnectionPresentModifiers.IsPresent, "is")
            .Items.Add(Plugins.ProfileConditions.NetworkConnectionPresentModifiers.IsNotPresent, "is not")
            .EndUpdate()
            ' userFired is still False (its default) during Load, so selecting "is" here and the
            ' other programmatic changes below do not write into any profile.
            .SelectedIndex = 0
        End With

        ' Display all profiles.
        FS.Main.Core.Profiles.Display(Me.lvwProfiles)

        ' Try and restore a previously selected profile.
        If Me.lvwProfiles.Items.Count > 0 AndAlso
           Not Core.Profiles.Active Is Nothing Then
            ' Get the previously selected item and select it in our new list.
            For Each li As ListViewItem In Me.lvwProfiles.Items
                ' Compared by reference, so only the same profile instance as the active one is
                ' reselected.
                If CType(li.Tag, Plugins.Profile) Is FS.Main.Core.Profiles.Active Then
                    li.[Select](False, True)
                    Exit For
                End If
            Next
        End If

        Me.UpdateSelectedState()

        ' Done. Now, allow the dynamic changing of various options.
        Me.userFired = True

    End Sub

    Private Sub ProfileManager_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) _
    Handles Me.HelpButtonClicked

        Common.Help.Show("https://docs.example/documentation/usage/profile-manager")

    End Sub

    Private Sub ProfileManager_KeyUp(sender As Object, e As KeyEventArgs) _
    Handles Me.KeyUp

        ' KeyPreview is set on the form, so these shortcuts also fire while a text box or the list
        ' has focus. Delete only removes profiles while no text is being edited (IsEditingText).
        ' PerformClick on a disabled ToolStripButton does nothing, so the profile shortcuts have
        ' no effect when nothing is selected.
        Select Case e.KeyCode

            ' Help.
            Case Keys.F1
                Common.Help.Show("https://docs.example/documentation/usage/profile-manager")

            ' Menu: Add New Profile.
            Case Keys.N
                If e.Control Then Call Me.tbrProfiles_New.PerformClick()
            ' Menu: Rename Profile.
            Case Keys.R
                If e.Control Then Call Me.tbrProfiles_Rename.PerformClick()
            ' Menu: Remove Profile.
            Case Keys.E
                If e.Control Then Call Me.tbrProfiles_Remove.PerformClick()
            ' Menu: Import Profile.
            Case Keys.I
                If e.Control Then Call Me.tbrProfiles_Import.PerformClick()
            ' Menu: Export Profile.
            Case Keys.P
                If e.Control Then Call Me.tbrProfiles_Export.PerformClick()

            Case Keys.S
                If e.Control Then
                    ' Toggling Checked raises CheckedChanged with userFired True, which applies
                    ' the new state to every selected profile.
                    Me.chkAllowedModes_Simulate.Checked = Not Me.chkAllowedModes_Simulate.Checked
                End If

            Case Keys.F
                If e.Control Then
                    Me.chkAllowedModes_CreateFolders.Checked = Not Me.chkAllowedModes_CreateFolders.Checked
                End If

            Case Keys.C
                If e.Control AndAlso Not Me.IsEditingText() Then
                    Me.chkAllowedModes_Copy.Checked = Not Me.chkAllowedModes_Copy.Checked
                End If

            Case Keys.M
                If e.Control Then
                    Me.chkAllowedModes_Move.Checked = Not Me.chkAllowedModes_Move.Checked
                End If

            Case Keys.D
                If e.Control Then
                    Me.chkAllowedModes_Delete.Checked = Not Me.chkAllowedModes_Delete.Checked
                End If

            Case Keys.Delete
                If Not Me.IsEditingText() Then Call Me.tbrProfiles_Remove.PerformClick()

            ' F12 behaves like the Close button, including its refresh of the main form's profile
            ' combo.
            Case Keys.F12
                Call Me.graFooter.Button1.PerformClick()

        End Select

    End Sub

    ''' <summary>
    ''' True while a text box has focus (a run-app path, or the box of a profile name being edited
    ''' in the list), where Delete and Ctrl+C act on the text.
    ''' </summary>
    Private Function IsEditingText() As Boolean
        Return TypeOf Me.ActiveControl Is TextBoxBase
    End Function

    Private Sub ProfileManager_FormClosing(sender As Object, e As FormClosingEventArgs) _
    Handles Me.FormClosing

        For Each li As ListViewItem In Me.lvwProfiles.Items
            ' Every listed profile is saved on close, not only the ones that were changed.
            CType(li.Tag, FS.Plugins.Profile).Save()
        Next

        ' Update the columns display order.
        App.Settings.System.Columns.Update(Me.lvwProfiles)

        ' Reset the local variable so the form can be re-opened.
        Common.Forms.ProfileManager = Nothing

    End Sub

#End Region

    ''' <summary>
    ''' Adds a new Profile to the Profile list.
    ''' </summary>
    Private Sub tbrProfiles_Add_Click(sender As Object, e As EventArgs) _
    Handles tbrProfiles_New.Click

        ' Add a new profile object to the list.
        Dim newProfile As Plugins.Profile = Plugins.Profile.CreateDefault(
            App.Locations.Path.Custom("AppData-Profiles"),
            "New Profile")
        ' The item text is taken while the name is still "New Profile". The name is set to the
        ' Guid on the next line, so the list never shows the Guid.
        Dim NewLi As New ListViewItem(newProfile.Name) With {
            .Checked = newProfile.IsEnabled,
            .Tag = newProfile
        }

        ' Change the name of the new profile (before calling Save())
        newProfile.Name = newProfile.Guid

        ' Change the real name of the profile displayed in the UI. Done in this manner to
        ' generate the new file name.
        newProfile.ChangeNameOnly("New Profile")

        ' Save the newly modified profile object.
        newProfile.Save()

        ' Add the new profile object to the Profile collection.
        Call FS.Main.Core.Profiles.List.Add(newProfile)

        ' Notify the registered Sieves of a new profile in the collection.
        Call FS.Main.Core.Profiles.RaiseEvent_ProfilesListChanged()

        ' Add the new profile to the Profiles list.
        Call Me.lvwProfiles.Items.Add(NewLi)

        ' Add the profile modes to the new listview item subitem.
        NewLi.SubItems.Add(newProfile.AllowedModes.ToString())

        ' Set the new profile as the selected one.
        NewLi.[Select](False, True)

        ' Update user available options.
        Call Me.UpdateSelectedState()

        ' Allow the user to edit the new profiles' name.
        Me.isNewProfile = True
        ' isNewProfile makes AfterLabelEdit continue even when the label comes back empty. The new
        ' profile then still goes through the uniqueness and file-name checks using its current
        ' text.
        Call NewLi.BeginEdit()

    End Sub

    Private Sub tbrProfiles_Duplicate_Click(sender As Object, e As EventArgs) _
    Handles tbrProfiles_Duplicate.Click

        If Me.lvwProfiles.SelectedItems.Count = 0 Then Exit Sub

        Dim duplicatedListItems As New List(Of ListViewItem)(Me.lvwProfiles.SelectedItems.Count)
        ' Selecting the duplicates below can raise SelectedIndexChanged, which runs
        ' UpdateCheckStates. That sets userFired back to True before this method ends.
        Me.userFired = False

        ' New items are added unselected, so SelectedItems keeps the same members and indexes
        ' while this loop adds to the list.
        For i As Integer = 0 To (Me.lvwProfiles.SelectedItems.Count - 1)

            Dim source As Plugins.Profile = CType(Me.lvwProfiles.SelectedItems(i).Tag, Plugins.Profile)

            ' Find what the new name of the duplicated profile will be.
            Dim newName As (strang As String, _
                            uniqueName As String, _
                            largestCount As Integer?) = FW.IO.File.GetNextUniqueName(App.Locations.Path.Custom("AppData-Profiles"),
                                                                                  $"{source.Name}?.fsp",
                                                                                  " %index%",
                                                                                  False)
            ' The unique file name without its extension becomes the display name of the
            ' duplicate.
            Dim uniqueNameStripped As String = newName.uniqueName.ChangeExtension(Nothing)
            Dim path As String = IO.Path.Combine(App.Locations.Path.Custom("AppData-Profiles"), newName.uniqueName)

            ' The duplicate is made by copying the source file on disk and loading the copy, not
            ' by cloning the object in memory. A failed copy or a load that returns Nothing skips
            ' that profile without a message.
            If FW.IO.File.CopySimple(source.FileName, path, True).Successful Then

                Dim duplicatedProfile As Plugins.Profile = path.LoadAsJson(Of Plugins.Profile)(FW.IO.File.Serializer.SerializerOptions.None)
                If Not duplicatedProfile Is Nothing Then

                    ' We have a new unique copy. Change the profile name, add it into the UI and list.
                    duplicatedProfile.ChangeNameOnly(uniqueNameStripped)
                    duplicatedProfile.RegenerateFileName(App.Locations.Path.Custom("AppData-Profiles"))
                    ' The copy gets a Guid of its own, as a new profile does, and is saved with it.
                    duplicatedProfile.Guid = System.Guid.NewGuid.ToString()
                    duplicatedProfile.Save()
                    Dim listItem As New ListViewItem(duplicatedProfile.Name) With {
                        .Checked = duplicatedProfile.IsEnabled,
                        .Tag = duplicatedProfile
                    }

                    ' Add to the list.
                    duplicatedListItems.Add(Me.lvwProfiles.Items.Add(listItem))

                    ' Add modes to sub-item, link metadata, and add to list.
                    listItem.SubItems.Add(duplicatedProfile.AllowedModes.ToString())
                    Call FS.Main.Core.Profiles.LinkProfileMetadata(duplicatedProfile)
                    Call FS.Main.Core.Profiles.List.Add(duplicatedProfile)
                End If
            End If
        Next

        ' Select all new items.
        Me.lvwProfiles.SelectedItems.Clear()
        ' The list-changed event is raised only when at least one duplicate was actually added.
        If duplicatedListItems.Count > 0 Then
            For Each li As ListViewItem In duplicatedListItems
                li.Select(False, False)
            Next
            Call FS.Main.Core.Profiles.RaiseEvent_ProfilesListChanged()
        End If

        Call Me.UpdateSelectedState()
        Me.userFired = True

    End Sub

    ''' <summary>
    ''' Renames the selected Profile in the Profile list.
    ''' </summary>
    Private Sub tbrProfiles_Rename_Click(sender As Object, e As EventArgs) _
    Handles tbrProfiles_Rename.Click

        ' If there are no ListView items to rename, then don't continue.
        If Me.lvwProfiles.SelectedItems.Count = 0 Then Exit Sub

        ' Switch the ListView item into "edit mode".
        Me.lvwProfiles.SelectedItems(0).BeginEdit()

    End Sub

    ''' <summary>
    ''' Removes the selected profile from the Profile list.
    ''' </summary>
    Private Sub tbrProfiles_Remove_Click(sender As Object, e As EventArgs) _
    Handles tbrProfiles_Remove.Click

        ' Text and pronoun are plural only when more than one profile is selected.
        Dim text As String = If(Me.lvwProfiles.SelectedItems.Count > 1, "s", "")
        Dim item As String = If(Me.lvwProfiles.SelectedItems.Count > 1, "they", "it")

        If App.Message(
            $"Are you absolutely sure you want to remove the selected Profile{text}?||This cannot be undone as {item} will be deleted from disk.||Continue removing and deleting the selected profile{text}?",
            $"Remove Selected Profile{text}",
            MessageBoxButtons.YesNo,
            MessageBoxIcon.Question,
            "\t\",
            "|") = DialogResult.No Then Exit Sub

        ' Walks backwards over all items because removing one shifts the indexes of the items
        ' after it.
        For i As Integer = (Me.lvwProfiles.Items.Count - 1) To 0 Step -1

            If Not Me.lvwProfiles.Items(i).Selected Then Continue For

            ' Remove the selected profiles from disk.
            Dim profileBeingDeleted As Plugins.Profile = CType(Me.lvwProfiles.Items(i).Tag, Plugins.Profile)
            ' The profile is taken out of the jobs, the profile list and the ListView only after
            ' its file is deleted. If deletion fails, the profile stays in all three and an error
            ' is shown for that profile alone.
            If profileBeingDeleted.Delete(True) Then

                ' Remove the profile from the list of Jobs.
                Call FS.Main.Core.Jobs.RemoveJobByProfile(profileBeingDeleted)

                ' Remove the profile from the Profile table.
                Call FS.Main.Core.Profiles.List.Remove(profileBeingDeleted)

                ' Remove the profile from the Profile ListView.
                Me.lvwProfiles.Items(i).Remove()

            Else

                ' Error deleting file.
                App.Message(String.Format(
                                            "There was a problem removing the {0} Profile from disk.",
                                            profileBeingDeleted.Name),
                            Nothing,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error,
                            "\t\",
                            "|")

            End If

        Next

        ' Buttons and the list-changed event are updated even if some deletions failed.
        Call Me.UpdateSelectedState()
        Call FS.Main.Core.Profiles.RaiseEvent_ProfilesListChanged()

    End Sub

    ''' <summary>
    ''' Imports (loads) a profile from an external file until the 
    ''' Profile list and ListView.
    ''' </summary>
    Private Sub tbrProfiles_Import_Click(sender As Object, e As EventArgs) _
    Handles tbrProfiles_Import.Click

        ' A separate dialog is used because the run-app buttons overwrite the Title and Filter of
        ' dlgOpen.
        Dim diag As New OpenFileDialog() With {
            .Title = "Select profile to import...",
            .Filter = "FileSieve 4 Profiles (*.fsp)|*.fsp|All Files (*.*)|*.*"
        }

        If diag.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' The profiles exists on-disk. Load it into memory. Make sure it is a valid profile before importing it.
        Dim preProfile As Plugins.Profile = Plugins.Profile.Load(diag.FileName)
        If preProfile Is Nothing Then
            App.Message("The selected file does not appear to be a valid FileSieve Profile file.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
            Exit Sub
        ElseIf preProfile.ProfileWasUpgraded Then
            App.Message("The selected profile has been upgraded to the new format as supported by this version of FileSieve. It may not be backwards compatible with prior versions of the software.||Please note that the original file that this profile was just imported from has not been modified; only the newly-imported copy has.",
                        Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
        End If

        ' Name uniqueness check. A profile of the same name keeps its file: the import takes the
        ' next free name, as a duplicate does (for example "Daily 1").
        For Each otherLi As ListViewItem In Me.lvwProfiles.Items
            If otherLi.Text.ToUpper() = preProfile.Name.ToUpper() Then
                Dim uniqueName As String = FW.IO.File.GetNextUniqueName(App.Locations.Path.Custom("AppData-Profiles"), $"{preProfile.Name}?.fsp", " %index%", True).UniqueName.ChangeExtension(Nothing)
                App.Message(String.Format("There is already a profile that has the '{0}' name.|The imported profile is named '{1}'.", preProfile.Name, uniqueName),
                            Nothing,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Information,
                            "\t\",
                            "|")
                preProfile.ChangeNameOnly(uniqueName)
                Exit For
            End If
        Next

        ' Import the Profile.
        Call preProfile.RegenerateFileName(App.Locations.Path.Custom("AppData-Profiles"))
        ' RegenerateFileName comes first so that Save writes a copy into the profiles folder and
        ' leaves the imported source file unchanged.
        Call preProfile.Save()

        ' Create the new ListViewItem entry for the newly-created profile.
        Call FS.Main.Core.Profiles.LinkProfileMetadata(preProfile)
        Call FS.Main.Core.Profiles.List.Add(preProfile)
        Dim NewLi As New ListViewItem(preProfile.Name) With {
            .Checked = preProfile.IsEnabled,
            .Tag = preProfile
        }

        ' Add the profile modes to the new listview item subitem.
        NewLi.SubItems.Add(preProfile.AllowedModes.ToString())

        ' Add the profile to the UI list.
        Call Me.lvwProfiles.Items.Add(NewLi)
        Call NewLi.Select(False, True)

        Call Me.UpdateSelectedState()

        ' Notify the registered Sieves of a new profile in the collection.
        Call FS.Main.Core.Profiles.RaiseEvent_ProfilesListChanged()

    End Sub

    ''' <summary>
    ''' Exports (saves) a profile to an external file.
    ''' </summary>
    Private Sub tbrProfiles_Export_Click(sender As Object, e As EventArgs) _
    Handles tbrProfiles_Export.Click

        ' Get the ListViewItem.
        Dim liProfile As ListViewItem = Me.lvwProfiles.SelectedItems(0)
        ' Only the first selected profile is exported, even when several are selected.
        Dim Profile As Plugins.Profile = CType(liProfile.Tag, Plugins.Profile)

        Dim diag As New SaveFileDialog() With {
            .Title = $"Save {Profile.Name}...",
            .FileName = Profile.Name.MakeFilesystemLegal(False),
            .Filter = "FileSieve 4 Profiles (*.fsp)|*.fsp|All Files (*.*)|*.*"
        }

        If diag.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        ' Export the profile.
        Dim exportResult As (Successful As Boolean, ErrorMessage As String) = Core.Profiles.Export(Profile, diag.FileName)

        If exportResult.Successful Then

            ' Update display.
            Call Me.UpdateSelectedState()
            ' Listeners are notified after a successful export as well.
            Call FS.Main.Core.Profiles.RaiseEvent_ProfilesListChanged()

        Else
            Common.Messages.Msg($"There was a problem exporting the {Profile.Name} profile.||    Error: {exportResult.ErrorMessage}",
                           "Export Profile", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
        End If

    End Sub

    Private Sub tbrProfiles_Clean_Click(sender As Object, e As EventArgs) _
    Handles tbrProfiles_Clean.Click

        ' Make sure the user wants do this, if configured.
        If AppSettings.Advanced.ConfirmCleaning AndAlso
           Not Common.Messages.ProfileManager_StartProfileCleaning() Then Exit Sub

        ' Run the clean function on all selected profiles in the listview.
        Dim totalCleaned As Integer
        Dim methodsCleaned As Integer
        Dim modifiersCleaned As Integer
        Dim originalSizeAllProfiles As Long
        Dim newSizeAllProfiles As Long
        Dim individualSavings As Long
        For Each li As ListViewItem In Me.lvwProfiles.SelectedItems

            Dim profile As FS.Plugins.Profile = CType(li.Tag, FS.Plugins.Profile)
            ' Clean runs with all options on every selected profile, with no check on its result.
            Dim result As Plugins.Profile.CleanResult = profile.Clean(Plugins.Profile.CleanOptions.All)

            ' Go add up all the numbers.
            methodsCleaned += result.TotalMethodSettingsRemoved
            modifiersCleaned += result.TotalModifierSettingsRemoved
            originalSizeAllProfiles += result.OriginalFilesizeOnDisk
            newSizeAllProfiles += result.NewFilesizeOnDisk
            totalCleaned += 1
        Next

        ' Update the display and progress to the user.
        individualSavings = (originalSizeAllProfiles - newSizeAllProfiles)
        ' The saving is the original size minus the new size summed over all cleaned profiles, for
        ' example 12,345 - 10,000 = 2,345 bytes. It is negative if the files grew.
        App.Message($"Profile(s) cleaned.||      Profiles cleaned: {totalCleaned:N0}||      Method settings removed: {methodsCleaned:N0}|      Modifier settings removed: {modifiersCleaned:N0}||      Pre-cleaning Profile(s) size: {originalSizeAllProfiles:N0} bytes|      Post-cleaning Profile(s) size: {newSizeAllProfiles:N0} bytes||      Bytes saved: {individualSavings:N0}",
                    Nothing,
                    MessageBoxButtons.OK,
                    MessageBoxIcon.Information,
                    "\t\",
                    "|")

    End Sub

    Private Sub lvwProfiles_SelectedIndexChanged(sender As Object, e As EventArgs) _
    Handles lvwProfiles.SelectedIndexChanged

        ' Update the current selection state of the config buttons.
        Call Me.UpdateSelectedState()

        ' Update the checked status of the various allowed copy modes.
        Call Me.UpdateCheckStates()

        ' Update the Startup/Closing events.
        Call Me.UpdateEventStates()

    End Sub

    ''' <summary>
    ''' Checks the Profile listview item label (actual Profile Name) for
    ''' uniqueness and also re-saves the profile to disk using the new 
    ''' namme.
    ''' </summary>
    Private Sub lvwProfiles_AfterLabelEdit(sender As Object, e As LabelEditEventArgs) _
    Handles lvwProfiles.AfterLabelEdit

        ' Make sure there is an ACTUAL name change to work with. This is needed
        ' because occasionally, if the user changes just the casing of a name,
        ' this event will fire.
        If Not Me.isNewProfile Then
            If e.Label.IsEmpty(True) Then Exit Sub
        Else
            ' The flag is cleared as soon as the first edit after an add finishes, so later
            ' renames of the same item use the normal empty-label exit.
            Me.isNewProfile = False
        End If

        Dim li As ListViewItem = Me.lvwProfiles.Items(e.Item)
        ' An empty label happens only for a new profile at this point, and it keeps the existing
        ' item text.
        Dim newName As String = If(e.Label.IsNotEmpty(), e.Label, li.Text)

        ' Name uniqueness check.
        For Each otherLi As ListViewItem In Me.lvwProfiles.Items
            If li Is otherLi Then Continue For
            ' Compares names without regard to case, so "Backup" and "BACKUP" collide. The file
            ' name is built from the name, so both would map to the same .fsp file on Windows.
            If otherLi.Text.ToUpper() = newName.ToUpper() Then
                ' Whoops, dupe name found. Don't let this name through.
                App.Message(String.Format("There is already a profile that has the '{0}' name.|Please change the name to something unique.", newName),
                            Nothing,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Exclamation,
                            "\t\",
                            "|")
                ' The edit is cancelled and then reopened, so the user stays in the label editor
                ' until a unique name is given or the edit is abandoned.
                e.CancelEdit = True
                ' Force the edit box to show again.
                li.BeginEdit()
                Exit Sub
            End If
        Next

        ' Make sure that the profile name doesn't just contain invalid file characters.
        If newName.MakeFilesystemLegal(False).IsEmpty(True) Then
            ' A name made only of characters that are illegal in file names would give an empty
            ' file name, so the edit is reverted.
            e.CancelEdit = True
            Exit Sub
        End If

        ' Rename the file on-disk and update the ListView.
        Dim profile As Plugins.Profile = CType(Me.lvwProfiles.Items(e.Item).Tag, Plugins.Profile)
        Dim expectedFile As String = IO.Path.Combine(App.Locations.Path.Custom("AppData-Profiles"), $"{newName.MakeFilesystemLegal(False)}.fsp")
        Dim actualFile As String = profile.FileName
        ' profile.Name is assigned only inside the successful-rename branch. If the file is
        ' missing, or the legal name maps to the current file, the label changes but the profile
        ' keeps its old name.
        If actualFile.ExistsOnDisk().Successful Then

            ' The file exists on-disk. Rename the Profile on disk to reflect the new Profile name.
            If expectedFile <> profile.FileName Then

                ' If the current filename the profile is loaded into and the proposed new filename is different, then
                ' rename it on-disk.
                If FW.IO.File.Rename(actualFile, $"{newName.MakeFilesystemLegal(False)}.fsp", True).Successful Then

                    ' Renaming the file on disk was successful. Update the profile.
                    profile.Name = newName
                    ' Follows the on-disk rename so that Save writes to the renamed file.
                    profile.RegenerateFileName(App.Locations.Path.Custom("AppData-Profiles"))
                    profile.Save()
                    Call FS.Main.Core.Profiles.RaiseEvent_ProfilesListChanged()
                Else
                    App.Message("There was an error renaming the selected Profile on-disk.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' (Un)Marks a Job listview item as isEnabled based on the state of the
    ''' associated checkbox. This will make sure that disabled jobs persist
    ''' on the list.
    ''' </summary>
    Private Sub lvwProfiles_ItemChecked(sender As Object, e As ItemCheckedEventArgs) _
    Handles lvwProfiles.ItemChecked

        ' There is no userFired guard here, so check changes made by the program also update
        ' IsEnabled and raise the list-changed event.
        CType(e.Item.Tag, Plugins.Profile).IsEnabled = e.Item.Checked

        Call FS.Main.Core.Profiles.RaiseEvent_ProfilesListChanged()

    End Sub

    ''' <summary>
    ''' Repositions the ListViewItem in the list of profiles.
    ''' </summary>
    Private Sub lvwProfiles_ItemDragged(sender As Object, e As FW.Forms.Controls.ListView.ListViewItemDraggedEventArgs) _
    Handles lvwProfiles.ItemDragged

        ' Drag notifications arrive for several stages; only the drop reorders the profile list.
        If Not e.When = FW.Forms.Controls.TreeView.ItemMoving.After Then Exit Sub

        Dim moveItem As Plugins.Profile = CType(e.SourceItem.Tag, Plugins.Profile)
        If Not moveItem Is Nothing Then

            ' Removing and then inserting at the ListView's new index keeps Profiles.List in the
            ' ListView's order only if both were in the same order before the drag.
            FS.Main.Core.Profiles.List.Remove(moveItem)
            FS.Main.Core.Profiles.List.Insert(e.NewIndex, moveItem)

            Call FS.Main.Core.Profiles.RaiseEvent_ProfilesListChanged()

        End If

    End Sub

    ''' <summary>
    ''' Hooks into lvwProfiles_KeyUp() to watch for F2 presses.
    ''' </summary>
    Private Sub lvwProfiles_KeyUp(sender As Object, e As KeyEventArgs) _
    Handles lvwProfiles.KeyUp

        Select Case e.KeyCode

            ' Rename Profile
            Case Keys.F2
                If Me.lvwProfiles.SelectedItems.Count > 0 Then
                    Me.lvwProfiles.SelectedItems(0).BeginEdit()
                End If

            ' Reload Profile List
            Case Keys.F5
                ' Rebuilds the list from the profile collection.
                Call FS.Main.Core.Profiles.Display(Me.lvwProfiles)

        End Select

    End Sub

    ''' <summary>
    ''' Updates Profiles with the new checked modes status.
    ''' </summary>
    Private Sub chkAllowedModes_Copy_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkAllowedModes_Copy.CheckedChanged

        If Not Me.userFired Then Exit Sub

        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems

            With CType(selectedProfile.Tag, Plugins.Profile)
                ' The single checkbox state is applied to every selected profile, so a mixed
                ' (Indeterminate) selection becomes uniform for this mode.
                If Me.chkAllowedModes_Copy.Checked Then
                    .AllowedModes = .AllowedModes.AddFlag(Plugins.Profile.CopyModes.Copy)
                Else
                    .AllowedModes = .AllowedModes.RemoveFlag(Plugins.Profile.CopyModes.Copy)
                End If
            End With

        Next

        ' Refreshes the Modes column for the changed profiles and then recomputes the tri-state
        ' boxes from the updated flags.
        Call Me.UpdateModesDisplay()
        Call Me.UpdateCheckStates()

    End Sub

    ''' <summary>
    ''' Updates Profiles with the new checked modes status.
    ''' </summary>
    Private Sub chkAllowedModes_Move_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkAllowedModes_Move.CheckedChanged

        If Not Me.userFired Then Exit Sub

        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems

            With CType(selectedProfile.Tag, Plugins.Profile)
                If Me.chkAllowedModes_Move.Checked Then
                    .AllowedModes = .AllowedModes.AddFlag(Plugins.Profile.CopyModes.Move)
                Else
                    .AllowedModes = .AllowedModes.RemoveFlag(Plugins.Profile.CopyModes.Move)
                End If
            End With

        Next

        Call Me.UpdateModesDisplay()
        Call Me.UpdateCheckStates()

    End Sub

    ''' <summary>
    ''' Updates Profiles with the new checked modes status.
    ''' </summary>
    Private Sub chkAllowedModes_Delete_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkAllowedModes_Delete.CheckedChanged

        If Not Me.userFired Then Exit Sub

        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems

            With CType(selectedProfile.Tag, Plugins.Profile)
                If Me.chkAllowedModes_Delete.Checked Then
                    .AllowedModes = .AllowedModes.AddFlag(Plugins.Profile.CopyModes.Delete)
                Else
                    .AllowedModes = .AllowedModes.RemoveFlag(Plugins.Profile.CopyModes.Delete)
                End If
            End With

        Next

        Call Me.UpdateModesDisplay()
        Call Me.UpdateCheckStates()

    End Sub

    ''' <summary>
    ''' Updates Profiles with the new checked modes status.
    ''' </summary>
    Private Sub chkAllowedModes_Simulate_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkAllowedModes_Simulate.CheckedChanged

        If Not Me.userFired Then Exit Sub

        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems

            With CType(selectedProfile.Tag, Plugins.Profile)
                If Me.chkAllowedModes_Simulate.Checked Then
                    .AllowedModes = .AllowedModes.AddFlag(Plugins.Profile.CopyModes.Simulate)
                Else
                    .AllowedModes = .AllowedModes.RemoveFlag(Plugins.Profile.CopyModes.Simulate)
                End If
            End With

        Next

        Call Me.UpdateModesDisplay()
        Call Me.UpdateCheckStates()

    End Sub

    ''' <summary>
    ''' Updates Profiles with the new checked modes status.
    ''' </summary>
    Private Sub chkAllowedModes_CreateFolders_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkAllowedModes_CreateFolders.CheckedChanged

        If Not Me.userFired Then Exit Sub

        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems

            With CType(selectedProfile.Tag, Plugins.Profile)
                If Me.chkAllowedModes_CreateFolders.Checked Then
                    .AllowedModes = .AllowedModes.AddFlag(Plugins.Profile.CopyModes.CreateFolders)
                Else
                    .AllowedModes = .AllowedModes.RemoveFlag(Plugins.Profile.CopyModes.CreateFolders)
                End If
            End With

        Next

        Call Me.UpdateModesDisplay()
        Call Me.UpdateCheckStates()

    End Sub

    Private Sub chkConditions_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkConditions_NetworkConnectionPresent.CheckedChanged

        ' Enable/disable Modifer based on the state of the selected condition.
        Me.cboConditions_NetworkConnectionPresent_Modifier.Enabled = Me.chkConditions_NetworkConnectionPresent.Checked

        If Not Me.userFired Then Exit Sub

        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems
            CType(selectedProfile.Tag, Plugins.Profile).Conditions.NetworkConnectionPresent = Me.chkConditions_NetworkConnectionPresent.Checked
        Next

    End Sub

    Private Sub cboConditions_NetworkConnectionPresent_Modifier_SelectedItemChanged(sender As Object, e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) _
    Handles cboConditions_NetworkConnectionPresent_Modifier.SelectedItemChanged

        If Not Me.userFired Then Exit Sub

        ' Get the selected modifier.
        Dim modifier As Plugins.ProfileConditions.NetworkConnectionPresentModifiers = CType(Me.cboConditions_NetworkConnectionPresent_Modifier.SelectedItemData, Plugins.ProfileConditions.NetworkConnectionPresentModifiers)

        ' Loop through each selected profile, and set the modifier value.
        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems
            CType(selectedProfile.Tag, Plugins.Profile).Conditions.NetworkConnectionPresentModifier = modifier
        Next

    End Sub

    Private Sub txtRunApp_TextChanged(sender As Object, e As EventArgs) _
    Handles txtRunApp_BeforeProcessing.TextChanged,
            txtRunApp_AfterProcessing.TextChanged

        If Not Me.userFired Then Exit Sub

        Dim profile As Plugins.Profile
        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems
            profile = CType(selectedProfile.Tag, Plugins.Profile)

            ' One handler serves both text boxes, and sender decides which event field is written.
            If sender Is Me.txtRunApp_BeforeProcessing Then
                profile.Events.RunBeforeProcessing = Me.txtRunApp_BeforeProcessing.Text
            ElseIf sender Is Me.txtRunApp_AfterProcessing Then
                profile.Events.RunAfterProcessing = Me.txtRunApp_AfterProcessing.Text
            End If

        Next

    End Sub

    Private Sub cmdRunApp_BeforeProcessing_Click(sender As Object, e As EventArgs) _
    Handles cmdRunApp_BeforeProcessing.Click

        Me.dlgOpen.Title = "Select the program to run before processing starts..."
        ' Each button sets its own Title and Filter because the two run-app buttons share dlgOpen.
        Me.dlgOpen.Filter = "Applications (*.exe;*.bat;*.cmd)|*.exe;*.bat;*.cmd|All Files (*.*)|*.*"

        If Me.dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            ' Setting Text raises TextChanged, which stores the path in every selected profile.
            Me.txtRunApp_BeforeProcessing.Text = Me.dlgOpen.FileName
        End If

    End Sub

    Private Sub cmdRunApp_AfterProcessing_Click(sender As Object, e As EventArgs) _
    Handles cmdRunApp_AfterProcessing.Click

        Me.dlgOpen.Title = "Select the program to run after processing finishes..."
        Me.dlgOpen.Filter = "Applications (*.exe;*.bat;*.cmd)|*.exe;*.bat;*.cmd|All Files (*.*)|*.*"

        If Me.dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            Me.txtRunApp_AfterProcessing.Text = Me.dlgOpen.FileName
        End If

    End Sub

    Private Sub chkWindowsShell_Integrate_CheckedChanged(sender As Object, e As EventArgs) _
    Handles chkWindowsShell_Integrate.CheckedChanged

        If Not Me.userFired Then Exit Sub

        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems
            CType(selectedProfile.Tag, Plugins.Profile).ShowInWindowsExplorer = Me.chkWindowsShell_Integrate.Checked
        Next

    End Sub

    Private Sub graFooter_Button1Clicked(sender As Object, e As EventArgs) _
    Handles graFooter.Button1Clicked

        ' Only the Close button (or F12) refreshes the main form's profile combo. Closing through
        ' the title bar skips this refresh.
        FS.Main.Core.Profiles.Display(FS.Main.Common.Forms.Main.cboSourceItems_Profile)
        Call Me.Close()

    End Sub

    ''' <summary>
    ''' Updates the UI to match the current state of the Profiles selection.
    ''' </summary>
    Private Sub UpdateSelectedState()

        ' Determine if anything is selected, overall.
        Dim isAnythingSelected As Boolean = (Me.lvwProfiles.SelectedItems.Count > 0)

        ' Enable/disable controls if no items are selected.
        Me.tbrProfiles_Duplicate.Enabled = isAnythingSelected
        Me.tbrProfiles_Rename.Enabled = isAnythingSelected
        Me.tbrProfiles_Remove.Enabled = isAnythingSelected
        Me.tbrProfiles_Export.Enabled = isAnythingSelected
        Me.tbrProfiles_Clean.Enabled = isAnythingSelected

        ' A profile is selected. Show the properties.
        Me.panelProfileProperties.Enabled = isAnythingSelected

    End Sub

    ''' <summary>
    ''' Updates the modes that each selected profile can perform.
    ''' </summary>
    Private Sub UpdateModesDisplay()

        ' With no selection there is no item whose Modes column needs refreshing.
        If Me.lvwProfiles.SelectedItems.Count = 0 Then Exit Sub

        Dim selectedProfile As Plugins.Profile

        Me.lvwProfiles.BeginUpdate()

        For Each selectedLI As ListViewItem In Me.lvwProfiles.SelectedItems

            ' Get a single profile for easy access.
            selectedProfile = CType(selectedLI.Tag, Plugins.Profile)

            ' A profile with no allowed modes shows "-". Otherwise the flags enum's ToString lists
            ' the set flags separated by commas. Items added by New, Duplicate and Import fill
            ' this column with ToString directly.
            selectedLI.SubItems(1).Text = If(selectedProfile.AllowedModes > 0, selectedProfile.AllowedModes.ToString(), "-")

        Next

        Me.lvwProfiles.EndUpdate()

    End Sub

    ''' <summary>
    ''' Updates the various checked states of the Profile controls to match the
    ''' selected Profile in the Profile list.
    ''' </summary>
    ''' <remarks>
    ''' For the check states to be changed, the Profile must already be selected.
    ''' </remarks>
    Private Sub UpdateCheckStates()

        ' Setting CheckState below raises each box's CheckedChanged; clearing userFired stops
        ' those handlers from writing the shown state back into every selected profile. This
        ' method sets userFired to True on exit whatever it was on entry, so callers that cleared
        ' it themselves get it back as True.
        Me.userFired = False

        Dim _copy, _move, _simulate, _createFolders, _delete, networkConnectionPresent, isInWindowsShell As Integer
        Dim profile As Plugins.Profile

        ' Keep a count of how how many selected profiles have an option.
        For Each selectedProfile As ListViewItem In Me.lvwProfiles.SelectedItems

            ' Get a single profile for easy access.
            profile = CType(selectedProfile.Tag, Plugins.Profile)

            ' Analyze each state flag.
            If (CInt(profile.AllowedModes) And CInt(Plugins.Profile.CopyModes.Copy)) = CInt(Plugins.Profile.CopyModes.Copy) Then _copy += 1
            If (CInt(profile.AllowedModes) And CInt(Plugins.Profile.CopyModes.Move)) = CInt(Plugins.Profile.CopyModes.Move) Then _move += 1
            If (CInt(profile.AllowedModes) And CInt(Plugins.Profile.CopyModes.Simulate)) = CInt(Plugins.Profile.CopyModes.Simulate) Then _simulate += 1
            If (CInt(profile.AllowedModes) And CInt(Plugins.Profile.CopyModes.CreateFolders)) = CInt(Plugins.Profile.CopyModes.CreateFolders) Then _createFolders += 1
            If (CInt(profile.AllowedModes) And CInt(Plugins.Profile.CopyModes.Delete)) = CInt(Plugins.Profile.CopyModes.Delete) Then _delete += 1
            If profile.Conditions.NetworkConnectionPresent Then networkConnectionPresent += 1
            ' Runs for every selected profile, so the combo ends up showing the modifier of the
            ' last profile in SelectedItems. Selecting here with userFired False keeps that value
            ' from being copied onto the other selected profiles.
            Me.cboConditions_NetworkConnectionPresent_Modifier.SelectItemByData(profile.Conditions.NetworkConnectionPresentModifier, -1)
            If profile.ShowInWindowsExplorer Then isInWindowsShell += 1

        Next

        ' Set the checked states.
        Me.chkAllowedModes_Copy.CheckState = If(_copy = 0, CheckState.Unchecked, If(_copy = Me.lvwProfiles.SelectedItems.Count, CheckState.Checked, CheckState.Indeterminate))
        Me.chkAllowedModes_Move.CheckState = If(_move = 0, CheckState.Unchecked, If(_move = Me.lvwProfiles.SelectedItems.Count, CheckState.Checked, CheckState.Indeterminate))
        Me.chkAllowedModes_Simulate.CheckState = If(_simulate = 0, CheckState.Unchecked, If(_simulate = Me.lvwProfiles.SelectedItems.Count, CheckState.Checked, CheckState.Indeterminate))
        Me.chkAllowedModes_CreateFolders.CheckState = If(_createFolders = 0, CheckState.Unchecked, If(_createFolders = Me.lvwProfiles.SelectedItems.Count, CheckState.Checked, CheckState.Indeterminate))
        Me.chkAllowedModes_Delete.CheckState = If(_delete = 0, CheckState.Unchecked, If(_delete = Me.lvwProfiles.SelectedItems.Count, CheckState.Checked, CheckState.Indeterminate))
        Me.chkConditions_NetworkConnectionPresent.CheckState = If(networkConnectionPresent = 0, CheckState.Unchecked, If(networkConnectionPresent = Me.lvwProfiles.SelectedItems.Count, CheckState.Checked, CheckState.Indeterminate))
        Me.chkWindowsShell_Integrate.CheckState = If(isInWindowsShell = 0, CheckState.Unchecked, If(isInWindowsShell = Me.lvwProfiles.SelectedItems.Count, CheckState.Checked, CheckState.Indeterminate))

        Me.userFired = True

    End Sub

    ''' <summary>
    ''' Updates the various event-related user options to match the current selected
    ''' item in the sources listview.
    ''' </summary>
    Private Sub UpdateEventStates()

        Me.userFired = False

        ' Grab the selected settings profile. We don't care about multiple selections here,
        ' only the first one... there isn't a way to set the value the same on fields anyways,
        ' so it doesn't hurt to just use the first one
        Dim profile As Plugins.Profile = If(Me.lvwProfiles.SelectedItems.Count > 0, CType(Me.lvwProfiles.SelectedItems(0).Tag, Plugins.Profile), Nothing)

        ' Only the first selected profile is shown, but txtRunApp_TextChanged writes to every
        ' selected profile. Typing with several profiles selected replaces their value with the
        ' full text of this box.
        Me.txtRunApp_BeforeProcessing.Text = If(Not profile Is Nothing, profile.Events.RunBeforeProcessing, "")
        Me.txtRunApp_AfterProcessing.Text = If(Not profile Is Nothing, profile.Events.RunAfterProcessing, "")

        Me.userFired = True

    End Sub

End Class
End Namespace
