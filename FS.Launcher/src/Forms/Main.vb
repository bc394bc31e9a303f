' Lists saved profiles, lets the user pick a copy mode and a set of source folders, then turns
' that choice into command-line parameters and launches the main application with them. On load,
' ScanProfiles fills the profile list and sets ProfilesDisplayed, PopulateProfiles fills the list
' view and restores the last used profile, and HandleParameters adds source folders passed on this
' program's own command line. The userFired flag is shared by the selection and radio handlers so
' that changes made by code do not re-run profile selection or the accent animation. Selecting a
' profile goes through the SelectedProfile setter, which mirrors the profile's copy mode onto the
' radio buttons. Double-clicking a profile saves it, waits a configured delay, launches, and
' closes the form on success.
#Region "Imports"

Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.ExtensionMethods
Imports FSc = FS.Launcher.Common

#End Region

Namespace Forms

#Region " Class Declaration "

    <XmlType("FS.Launcher.Common.Main")>
    Partial Friend Class Main

#End Region

#Region " Globals "

        ''' <summary>
        ''' Filled by ScanProfiles, which clears and refills it on each scan; PopulateProfiles
        ''' builds the list view from it.
        ''' </summary>
        Private profiles As List(Of FS.Plugins.Profile)
        ''' <summary>
        ''' False until Main_Load sets it True, and briefly False again while SelectedProfile clears
        ''' the radio buttons; while False, the selection, radio and double-click handlers do
        ''' nothing.
        ''' </summary>
        Private userFired As Boolean
        ''' <summary>
        ''' Starts as NoProfilesAvailable without running the property setter, so the message panel
        ''' keeps its designer state until ScanProfiles assigns ProfilesDisplayed.
        ''' </summary>
        Private _profilesDisplayed As DisplayedProfiles = DisplayedProfiles.NoProfilesAvailable
        Private _selectedProfile As FS.Plugins.Profile

#End Region

#Region " Enumerations "

        ''' <summary>
        ''' Three display states: no profiles found, profiles found but none enabled for Explorer,
        ''' and profiles listed; the last one hides the message panel.
        ''' </summary>
        <XmlType("FS.Launcher.Forms.Main.DisplayedProfiles"), EditorBrowsable(EditorBrowsableState.Advanced)>
        Friend Enum DisplayedProfiles
            NoProfilesAvailable
            NoProfilesEnabledInExplorer
            ProfilesDisplayed
        End Enum

#End Region

#Region " Constructors "

        Public Sub New()
            InitializeComponent()
        End Sub

#End Region

#Region " Properties "

        Public Property ProfilesDisplayed() As DisplayedProfiles
            Get
                Return _profilesDisplayed
            End Get
            Set(ByVal value As DisplayedProfiles)

                Me._profilesDisplayed = value
                ' For ProfilesDisplayed the title and body are left as they were, because the
                ' panel is hidden below.
                Select Case Me._profilesDisplayed
                    Case DisplayedProfiles.NoProfilesAvailable
                        Me.graNoProfiles.Title = "No Profiles"
                        Me.graNoProfiles.Body = "There are no Profiles created in FileSieve.||" &
                                                "Please create at least one Profile within FileSieve and enable its Show in Explorer option."

                    Case DisplayedProfiles.NoProfilesEnabledInExplorer
                        Me.graNoProfiles.Title = "Enabled Profiles"
                        Me.graNoProfiles.Body = "While there are Profiles created in FileSieve, none of them have their Show in Windows Explorer option enabled.||" &
                                                "In FileSieve, use the Profile Manager to enable the option."
                End Select
                ' The message panel and the properties panel are mutually exclusive: properties
                ' can be edited only when profiles are listed.
                Me.graNoProfiles.Visible = (Me._profilesDisplayed <> DisplayedProfiles.ProfilesDisplayed)
                Me.panelProperties.Enabled = Not Me.graNoProfiles.Visible

            End Set
        End Property

        Private Property SelectedProfile() As FS.Plugins.Profile
            Get
                Return Me._selectedProfile
            End Get
            Set(ByVal value As FS.Plugins.Profile)

                Me._selectedProfile = value
                Dim enabled As Boolean = (Me._selectedProfile IsNot Nothing)
                If enabled = True Then

                    ' Checking a radio button raises its CheckedChanged event; when reached from a
                    ' list selection userFired is True, so the theme accent animates to the colour
                    ' of that mode. A copy mode outside these four cases leaves the radio buttons
                    ' unchanged.
                    Select Case Me._selectedProfile.CopyMode

                        Case FS.Plugins.Profile.CopyModes.Simulate
                            Me.radProperties_CopyMode_Simulate.Checked = True
                        Case FS.Plugins.Profile.CopyModes.Copy
                            Me.radProperties_CopyMode_Copy.Checked = True
                        Case FS.Plugins.Profile.CopyModes.Move
                            Me.radProperties_CopyMode_Move.Checked = True
                        Case FS.Plugins.Profile.CopyModes.Delete
                            Me.radProperties_CopyMode_Delete.Checked = True

                    End Select

                Else

                    ' userFired is dropped while all four radios are cleared so CheckedChanged
                    ' does not animate, then the accent is reset to the system accent directly.
                    Me.userFired = False
                    Me.radProperties_CopyMode_Simulate.Checked = False
                    Me.radProperties_CopyMode_Copy.Checked = False
                    Me.radProperties_CopyMode_Move.Checked = False
                    Me.radProperties_CopyMode_Delete.Checked = False
                    FW.MetroBackend.ActiveTheme.AnimateToAccent(FW.MetroBackend.ActiveTheme.Colors.AccentSystem, FW.Themes.BaseTheme.DEFAULT_ANIMATION_COLOR_STEPS)
                    Me.userFired = True

                End If

                ' Writes Enabled only when it differs from the current value.
                If Me.panelProperties.Enabled <> enabled Then Me.panelProperties.Enabled = enabled

                ' The profile window is refreshed only if it is already open and not disposed; a
                ' cleared selection passes Nothing to it.
                If FSc.Forms.Profile IsNot Nothing AndAlso
                   Not FSc.Forms.Profile.IsDisposed Then

                    FSc.Forms.ShowProfile(Me._selectedProfile)

                End If

            End Set
        End Property

#End Region

#Region " Main Handlers "

        ''' <summary>
        ''' Order matters: userFired is set True before PopulateProfiles so the selection it makes
        ''' flows through lvwProfiles_SelectedIndexChanged into SelectedProfile, and sources from
        ''' HandleParameters are added after the profiles are listed.
        ''' </summary>
        Private Sub Main_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

            'Icon...
            Me.Icon = My.Resources.Logo32.ToIcon

            'Styling...
            Me.graNoProfiles.BorderColor = FW.MetroBackend.ActiveTheme.Colors.AccentLightLight
            Me.graNoProfiles.MiddleColor = FW.MetroBackend.ActiveTheme.Colors.AccentLightest
            Me.graNoProfiles.TitleColor = FW.MetroBackend.ActiveTheme.Colors.Accent
            Me.graNoProfiles.TextColor = FW.MetroBackend.ActiveTheme.Colors.AccentLight
            ' Applies the active theme to both context menus so they match the styled message
            ' panel.
            FW.MetroBackend.ActiveTheme.Apply(Me.ctxMenu, Me.ctxProfiles)

            'Dragging...
            Me.AddFormDragger(Me.graNoProfiles, Me.panelProperties)

            Me.userFired = True

            Me.ScanProfiles()
            Me.PopulateProfiles()
            Me.HandleParameters()

        End Sub

        Private Sub Main_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
            ' Pairs with the AddFormDragger call in Main_Load on the same two controls.
            Me.RemoveFormDragger(Me.graNoProfiles, Me.panelProperties)
        End Sub

#End Region

#Region " Control Handlers "

        Private Sub ctxMenu_Settings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMenu_Settings.Click

            ' The Using block disposes the modal settings form once it closes.
            Using settingsForm As New Settings
                settingsForm.ShowDialog(Me)
            End Using

        End Sub

        Private Sub ctxMenu_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMenu_About.Click

            Startup.App.Forms.ShowAbout(Me)

        End Sub

        Private Sub ctxMenu_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxMenu_Exit.Click

            Me.Close()

        End Sub

        Private Sub ctxProfiles_Opening(
            ByVal sender As Object,
            ByVal e As CancelEventArgs) Handles ctxProfiles.Opening

            ' The copy item is usable only when a profile row is selected.
            Me.ctxProfiles_CopyCommandlineParameters.Enabled = (Me.lvwProfiles.SelectedItems.Count > 0)

        End Sub

        Private Sub ctxProfiles_CopyCommandlineParameters_Click(
            ByVal sender As Object,
            ByVal e As EventArgs) Handles ctxProfiles_CopyCommandlineParameters.Click

            ' The text reflects the current radio choice and checked source folders, not only what
            ' is stored in the profile.
            Dim profileParameters As String = Me.GetCommandlineParameters(Me._selectedProfile)

            ' ToClipboard returns a tuple: Item1 tells whether the copy succeeded and Item2
            ' carries the error text shown below.
            Dim result = profileParameters.ToClipboard(4)
            If result.Item1 = False Then

                Startup.App.Message(String.Format("There was an error copying the commandline parameters to the clipboard.||" &
                                                  "Parameters:|    {0}|" &
                                                  "Error:|    {1}", profileParameters, result.Item2),
                                    Nothing,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
                Return

            Else

                Try
                    ' A beep confirms the copy; any exception from playing the sound is swallowed
                    ' so a sound failure is not reported as a copy failure.
                    Media.SystemSounds.Beep.Play()

                Catch ex As Exception
                    ' ignore...

                End Try

            End If

        End Sub

        Private Sub lnkProfileSettings_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkProfileSettings.Click

            FSc.Forms.ShowProfile(Me._selectedProfile)

        End Sub

        ''' <summary>
        ''' One handler serves all four radios; the sender picks the accent: Simulate green, Move
        ''' orange, Delete tomato, and Copy falls through to the system accent.
        ''' </summary>
        Private Sub radProperties_CopyMode_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
            radProperties_CopyMode_Simulate.CheckedChanged, _
            radProperties_CopyMode_Copy.CheckedChanged, _
            radProperties_CopyMode_Move.CheckedChanged, _
            radProperties_CopyMode_Delete.CheckedChanged

            If Me.userFired = True Then

                Dim radioButton As FW.Forms.Controls.Metro.MetroRadioButton = DirectCast(sender, FW.Forms.Controls.Metro.MetroRadioButton)
                Dim accent As Color = FW.MetroBackend.ActiveTheme.Colors.AccentSystem

                If radioButton Is Me.radProperties_CopyMode_Simulate Then
                    accent = Color.LimeGreen
                ElseIf radioButton Is Me.radProperties_CopyMode_Move Then
                    accent = Color.Orange
                ElseIf radioButton Is Me.radProperties_CopyMode_Delete Then
                    accent = Color.Tomato
                End If

                FW.MetroBackend.ActiveTheme.AnimateToAccent(accent, FW.Themes.BaseTheme.DEFAULT_ANIMATION_COLOR_STEPS)

            End If

        End Sub

        Private Sub radProperties_CopyMode_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles _
            radProperties_CopyMode_Simulate.DoubleClick, _
            radProperties_CopyMode_Copy.DoubleClick, _
            radProperties_CopyMode_Move.DoubleClick, _
            radProperties_CopyMode_Delete.DoubleClick

            If Me.userFired = True Then
                ' Double-clicking a copy mode acts like double-clicking the selected profile, so
                ' it launches with that mode; the synthetic mouse arguments are ignored by the
                ' target handler.
                Me.lvwProfiles_DoubleClick(Me.lvwProfiles, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            End If

        End Sub

        Private Sub lvwSources_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwSources.SelectedIndexChanged

            ' Edit and Remove need at least one selected source row.
            Dim hasSelection As Boolean = (Me.lvwSources.SelectedItems.Count > 0)
            Me.cmdSources_Edit.Enabled = hasSelection
            Me.cmdSources_Remove.Enabled = hasSelection

        End Sub

        Private Sub lvwSources_DoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvwSources.DoubleClick

            ' Editing through PerformClick only happens while the Edit button is enabled, i.e.
            ' when a row is selected.
            If Me.cmdSources_Edit.Enabled = True Then Me.cmdSources_Edit.PerformClick()

        End Sub

        Private Sub lvwSources_DragEnter(
            ByVal sender As Object,
            ByVal e As DragEventArgs) Handles _
            lvwSources.DragEnter

            ' Every drag over the list shows the copy cursor; the dropped entries are filtered
            ' later in DragDrop.
            e.Effect = DragDropEffects.Copy

        End Sub

        Private Sub lvwSources_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles _
            lvwSources.DragLeave

        End Sub

        Private Sub lvwSources_DragDrop(
            ByVal sender As Object,
            ByVal e As DragEventArgs) Handles _
            lvwSources.DragDrop

            Dim folders As String()
            ' A failure reading the dropped file list is logged and the drop is ignored.
            Try
                folders = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())

            Catch ex As Exception
                Startup.App.Logging.Add(String.Format("Error getting drag and drop file data: {0}", ex.Message), _
                                        FW.AppFramework.Logging.LogLevel.Error, _
                                        "Main.lvwSources_List_DragDrop")
                Return

            End Try

            If folders.IsEmpty = False Then

                ' Dropped entries go through AddSourceItems, which keeps only existing directories
                ' not already listed.
                If Me.AddSourceItems(folders) = False Then e.Effect = DragDropEffects.None

            End If

        End Sub

        Private Sub lvwProfiles_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwProfiles.SelectedIndexChanged

            ' Selection changes made while userFired is False do not update SelectedProfile.
            If Me.userFired = True Then

                ' The first selected row's Tag holds the profile set in PopulateProfiles; no
                ' selection passes Nothing, which clears the copy-mode radios.
                Me.SelectedProfile = If(Me.lvwProfiles.SelectedItems.Count > 0,
                                        DirectCast(Me.lvwProfiles.SelectedItems(0).Tag, FS.Plugins.Profile),
                                        Nothing)

            End If

        End Sub

        Private Sub lvwProfiles_DoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lvwProfiles.DoubleClick

            If Me.lvwProfiles.SelectedItems.Count = 0 Then Return

            ' Launching needs at least one source row; otherwise the user is told and nothing is
            ' saved.
            If Me.lvwSources.Items.Count = 0 Then

                Startup.App.Message("Please specify at least one source directory that should be processed.",
                                    Nothing,
                                    MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
                Return

            End If

            Dim profile As FS.Plugins.Profile = DirectCast(Me.lvwProfiles.SelectedItems(0).Tag, FS.Plugins.Profile)
            ' Storing the Guid lets PopulateProfiles reselect this profile the next time the form
            ' loads.
            Startup.AppSettings.Profile.LastSelectedGuid = profile.Guid
            LaunchFileSieve(profile)

        End Sub

        Private Sub cmdSources_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSources_Add.Click

            Dim result As DialogResult
            Me.dlgFolder.Description = "Add a new location that FileSieve should process..."
            result = Me.dlgFolder.ShowDialog(Me)

            ' A cancelled dialog or a folder already listed (compared case-insensitively) adds
            ' nothing.
            If result = DialogResult.OK AndAlso
               Me.GetSourceListViewItem(Me.dlgFolder.SelectedPath) Is Nothing Then

                Me.AddSourceItem(Me.dlgFolder.SelectedPath)

            End If

        End Sub

        Private Sub cmdSources_Remove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSources_Remove.Click

            Me.lvwSources.BeginUpdate()
            ' Walking backwards means removing a row never shifts the index of a row still to be
            ' visited; BeginUpdate and EndUpdate batch the redraw.
            For i As Integer = (Me.lvwSources.Items.Count - 1) To 0 Step -1

                If Me.lvwSources.Items(i).Selected = True Then Me.lvwSources.Items(i).Remove()

            Next i
            Me.lvwSources.EndUpdate()

        End Sub

        Private Sub cmdSources_Edit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSources_Edit.Click

            ' The dialog is preset only when the selected row holds a non-empty path; otherwise it
            ' keeps whatever SelectedPath it last had.
            Dim path As String = ""
            If Me.lvwSources.SelectedItems.Count > 0 Then

                path = DirectCast(Me.lvwSources.SelectedItems(0).Tag, String)

            End If

            Dim result As DialogResult
            Me.dlgFolder.Description = "Select the folder to process in FileSieve..."
            If path.IsNotEmpty = True Then Me.dlgFolder.SelectedPath = path
            result = Me.dlgFolder.ShowDialog(Me)

            ' The selection is checked again after the dialog; both Tag and Text get the new path,
            ' with no duplicate check here, unlike Add.
            If result = DialogResult.OK AndAlso
               Me.lvwSources.SelectedItems.Count > 0 Then

                Me.lvwSources.SelectedItems(0).Tag = Me.dlgFolder.SelectedPath
                Me.lvwSources.SelectedItems(0).Text = Me.dlgFolder.SelectedPath

            End If

        End Sub

#End Region

#Region " Methods "

        ''' <summary>
        ''' Scans for Profiles and consumes collection.
        ''' </summary>
        Friend Sub ScanProfiles()

            ' The same list instance is kept across scans and only cleared.
            If Me.profiles Is Nothing Then
                Me.profiles = New List(Of FS.Plugins.Profile)
            Else
                Me.profiles.Clear()
            End If

            ' Profiles are loaded from the custom profile data folder with the InDocumentsList
            ' option; an empty result shows the no-profiles message and leaves the list empty.
            Dim includedProfiles As List(Of FS.Plugins.Profile) = FS.Plugins.Profile.LoadProfiles(Startup.App.Locations.Path.Custom("AppData-Profiles"),
                                                                                                   FS.Plugins.Profile.LoadProfilesOptions.InDocumentsList)
            If includedProfiles.IsEmpty Then

                Me.ProfilesDisplayed = DisplayedProfiles.NoProfilesAvailable
                Return

            End If

            For Each profile As FS.Plugins.Profile In includedProfiles

                Me.profiles.Add(profile)

            Next profile
            ' A non-empty list shows the profiles; an empty one reports that none are enabled for
            ' Explorer.
            Me.ProfilesDisplayed = If(Me.profiles.Count > 0, DisplayedProfiles.ProfilesDisplayed, DisplayedProfiles.NoProfilesEnabledInExplorer)

        End Sub

        Private Sub PopulateProfiles()

            ' Without listed profiles the list view is left untouched.
            If Me._profilesDisplayed <> DisplayedProfiles.ProfilesDisplayed Then Return

            Dim selected As ListViewItem = Nothing
            With Me.lvwProfiles

                .BeginUpdate()
                .Items.Clear()
                For Each profile As FS.Plugins.Profile In Me.profiles

                    Dim item As New ListViewItem(profile.Name) With {.ImageKey = "profile", .StateImageIndex = 0, .Tag = profile}
                    ' A profile is preselected only when a stored Guid exists and matches; if
                    ' several match, the last one wins.
                    If Startup.AppSettings.Profile.LastSelectedGuid.IsNotEmpty = True AndAlso
                       Startup.AppSettings.Profile.LastSelectedGuid = profile.Guid Then

                        selected = item

                    End If
                    .Items.Add(item)

                Next profile
                ' EndUpdate runs before selecting so the selected row is drawn and brought into
                ' view.
                .EndUpdate()
                If selected IsNot Nothing Then

                    ' Selecting the row raises SelectedIndexChanged, which sets SelectedProfile;
                    ' with no match the last row is selected instead.
                    selected.Select(False, True)

                Else

                    .SelectLastItem()

                End If

            End With

        End Sub

        Private Sub HandleParameters()

            If Startup.App.Parameters.List.Count = 0 Then Return

            For Each parameter As KeyValuePair(Of String, String) In Startup.App.Parameters.List
                ' Keys are matched case-insensitively and only SOURCES is handled; other
                ' parameters are ignored.
                Select Case parameter.Key.ToUpperInvariant
                    Case "SOURCES"
                        If parameter.Value.IsEmpty(True) = False Then

                            ' The value is split on the shared source delimiters with empty pieces
                            ' dropped, then each piece is trimmed and whitespace-only pieces
                            ' skipped; for example "C:\A", a blank piece and "D:\B" give two rows.
                            ' No directory or duplicate check is made here.
                            Dim sources() As String = parameter.Value.Split(
                                FS.Plugins.Common.CommandLine.SourceDelimiters,
                                StringSplitOptions.RemoveEmptyEntries)
                            If sources.IsEmpty = False Then

                                For Each s As String In sources

                                    s = s.Trim
                                    If s.IsEmpty(True) = True Then
                                        ' Skip empty string...

                                    Else

                                        Me.AddSourceItem(s)

                                    End If
                                Next s

                            End If

                        End If
                End Select
            Next parameter

        End Sub

        Private Function AddSourceItem(ByVal path As String) As ListViewItem

            ' Tag keeps the raw path for lookups and parameter building, and new rows start
            ' checked so they are included in the sources parameter; the last column is resized
            ' after each add.
            Dim item As ListViewItem = New ListViewItem(path) With {.ImageKey = "folder", .Checked = True, .Tag = path}
            Me.lvwSources.Items.Add(item)
            Me.lvwSources.SetLastColumnSize(FW.Forms.Controls.ListView.ColumnSizeFlag.Full, 0)
            Return item

        End Function

        Private Function AddSourceItems(ByVal folders As String()) As Boolean

            ' Only entries that are existing directories and not already listed are added, so
            ' dropped files are skipped.
            For Each folder As String In folders
                If folder.IsDirectory(False) = True Then
                    If Me.GetSourceListViewItem(folder) Is Nothing Then
                        Me.AddSourceItem(folder)
                    End If
                End If
            Next folder
            ' The result is True whichever folders were added or skipped.
            Return True

        End Function

        Private Function GetSourceListViewItem(ByVal path As String) As ListViewItem

            ' Both sides are upper-cased, so "c:\data" matches "C:\DATA", but "C:\DATA\" does not
            ' match "C:\DATA".
            path = path.ToUpperInvariant
            For Each item As ListViewItem In Me.lvwSources.Items
                If DirectCast(item.Tag, String).ToUpperInvariant = path Then Return item
            Next item
            Return Nothing

        End Function

        ''' <summary>
        ''' Builds e.g. /profile="Backup" /copymode=copy /sources="C:\A"&lt;delimiter&gt;"D:\B"
        ''' /start for profile Backup, Copy checked, two checked rows and auto-processing allowed.
        ''' No checked radio omits copymode, and unchecked rows are left out.
        ''' </summary>
        Private Function GetCommandlineParameters(ByVal profile As FS.Plugins.Profile) As String

            Dim param As New Text.StringBuilder
            param.Append("/profile=")
            param.Append(Chr(34))
            param.Append(profile.Name)
            param.Append(Chr(34))
            If Me.radProperties_CopyMode_Simulate.Checked = True Then
                param.Append(" /copymode=simulate")
            ElseIf Me.radProperties_CopyMode_Copy.Checked = True Then
                param.Append(" /copymode=copy")
            ElseIf Me.radProperties_CopyMode_Move.Checked = True Then
                param.Append(" /copymode=move")
            ElseIf Me.radProperties_CopyMode_Delete.Checked = True Then
                param.Append(" /copymode=delete")
            End If
            If Me.lvwSources.CheckedItems.Count > 0 Then

                With param
                    .Append(" /sources=")
                    For Each item As ListViewItem In Me.lvwSources.CheckedItems
                        .Append(Chr(34))
                        .Append(DirectCast(item.Tag, String))
                        .Append(Chr(34))
                        .Append(FS.Plugins.Common.CommandLine.SourceDelimiters(0))
                    Next item
                    ' Each source is followed by the first delimiter, so the final character, the
                    ' delimiter after the last source, is dropped.
                    .Remove(.Length - 1, 1)
                End With

            End If
            ' The /start switch is added unless the profile opts out of automatic processing from
            ' the launcher.
            If profile.DoNotAutoProcessViaLauncher = False Then
                param.Append(" /start")
            End If

            Return param.ToString

        End Function

        ''' <summary>
        ''' Async Sub: the caller does not wait, so the form stays responsive during the delay.
        ''' Parameters are built before saving and delaying, from the radios and sources as they are
        ''' at the click.
        ''' </summary>
        Private Async Sub LaunchFileSieve(ByVal profile As FS.Plugins.Profile)

            Dim params As String = Me.GetCommandlineParameters(profile)
            ' Saved to the file it was loaded from (FS.Main names new profiles' files by Guid).
            profile.Save()

            ' We do this intentionally to allow for the user to see the display change to the created commandline parameters...
            Await Task.Delay(Startup.AppSettings.Gui.FileSieveLaunchDelayInterval)

            ' Launch returns a success flag and a message; on failure the error is shown and the
            ' form stays open, on success the form closes.
            Dim result As (Result As Boolean, Message As String) = FW.Shell.Launch(Startup.App.Locations.File.Custom("App-FileSieve"), params, False)
            If result.Result = False Then

                Startup.App.Message(String.Format("There was an error launching FileSieve4.exe. Ensure it exists within the same directory as FileSieve.Launcher.exe.{0}{1}    Reason: {2}",
                                                  vbCrLf, vbCrLf, result.Message),
                                    Nothing,
                                    MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
                Return

            Else

                Me.Close()

            End If

        End Sub

#End Region

    End Class

End Namespace
