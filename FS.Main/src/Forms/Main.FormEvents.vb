' Wires the main window's events. Load builds the starting state, KeyUp maps function keys and
' shortcuts to panels and actions, and FormClosing stops timers and tears down shared services.
' The remaining handlers route menu clicks, drag-and-drop and list edits to the Gui, Core and
' Common helpers. Load stores Startup._syncContext first and clears Startup._isStarting near its
' end. Many handlers return early when Core.Profiles.Active is Nothing. The banner panels forward
' their drag events to the list view's handlers, so a drop over any part of the source-items area
' behaves the same.
Imports FS.Main.Common
Imports FW.AppFramework
Imports FW.AppFramework.Logging
Imports FW.ExtensionMethods

Namespace Forms
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Starts False and is set True near the end of Main_Load. ItemChecked refreshes the
    ''' destination and saves the profile only while this is True, so check-state events raised
    ''' before that point change items without saving.
    ''' </summary>
    Friend Property UserFired As Boolean

    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Load runs on the UI thread, so this captures that thread's context in Startup before any
        ' later setup step runs.
        Startup._syncContext = Threading.SynchronizationContext.Current

        Icon = My.Resources.funnel_new.ToIcon

        Dim cpu As String = "AnyCPU"
        cpu = "x64"

        cmdIntroduction_Crash.Visible = False
        cmdIntroduction_LicenseLoadError.Visible = False

        ' Redesign is enabled only when the environment user name equals the literal below. An
        ' exception while reading the name leaves it False.
        Dim canRedesign As Boolean = False
        Try
            If Environment.UserName = "DevUser" Then
                canRedesign = True
            End If
        Catch ex As Exception

        End Try

        tbrSourceItems_Redesign.Enabled = canRedesign

        labIntroduction_BuildRelease.Text = labIntroduction_BuildRelease.Text.Replace("{cpu}", cpu).Replace("{build}", Application.ProductVersion.Substring(0, 4)).Replace(":"c, Chr(149)).Replace("{date}", Startup.AppReleaseDate.ToReadableDate())

        ' The admin banner needs both conditions: the setting does not hide it, and the first item
        ' of the tuple from IsAdministrator is True.
        graIntroduction_RunningAsAdmin.Visible = (Not Startup.AppSettings.Advanced.HideAdminNotification AndAlso FW.User.IsAdministrator().Item1)

        ' The easter-egg behaviour is switched off when the startup parameters contain the listed
        ' switch names. F9 and SetupGui_EasterEggs read this flag later.
        Gui.DisableEggs = Startup.App.Parameters.Contains({"noeggs", "disableeggs", "eggyfarts", "eggytrumps", "rickgrimesisegg"}) ' Do we want to turn on personality injection, or not?

        Gui.SetupGui() ' Setup initial pictures and colour schemes.

        Startup.App.Plugins.InitializeByGuid({"0014DEE3-218B-4ACB-B989-92B97B466CAA"})

        ' Applies the stored column layout to the source list. FormClosing writes the layout back
        ' with Columns.Update.
        Startup.App.Settings.System.Columns.Apply(lvwSourceItems_List)

        Core.Profiles.Display(cboSourceItems_Profile)

        ' Results and Process are initialised here. FormClosing disposes Process as its last step.
        Core.Results.Initialize()
        Core.Process.Initialize()
        ' The Delete copy mode is offered only with its feature.
        radOptions_CopyMode_Delete.Enabled = Features.DeleteCopyMode
        ctxReviewSettings_CopyModeState_Delete.Enabled = Features.DeleteCopyMode
        Core.RegEx.LoadExamples()

        Gui.UpdateWindowTitle()

        Plugins.Handler.DisplayInstalledPlugins(lvwIntroduction_InstalledPremiumPlugins)

        cmdIntroduction_NoPluginsFound.Visible = (Startup.App.Plugins.List.Count = 0)

        ' Inserts the freeware limits into the banner text with "N0" formatting. For example, 1000
        ' becomes "1,000" under a culture that groups thousands with commas.
        graSourceItems_FreewareLimitations.Body = graSourceItems_FreewareLimitations.Body.Replace("{sourceitems}", Common.Features.MaximumSourceItems.ToString("N0")).Replace("{items}", Common.Features.MaximumItems.ToString("N0"))

        ' With no default panel configured, the last selected panel is reopened. The one exception
        ' is Processing, which is replaced by ReviewSettings so the window never opens on the
        ' processing view.
        If Startup.AppSettings.Gui.DefaultPanelAtStartup Is Nothing Then
            Gui.ShowPanel(If(Startup.AppSettings.Gui.SelectedPanel = FS.Plugins.Enumerations.Panels.Processing, FS.Plugins.Enumerations.Panels.ReviewSettings, Startup.AppSettings.Gui.SelectedPanel))
        Else
            Gui.ShowPanel(Startup.AppSettings.Gui.DefaultPanelAtStartup.Value)
        End If

        Startup.App.Systray.Enabled = Startup.AppSettings.Gui.EnableSystray

        ' Builds a 32-step colour ramp from the menu's start colour to the error label's back
        ' colour. It animates back and forth every 90 ms and is stopped in FormClosing.
        LogHasErrorColorRamp = New FW.Forms.Components.ColorRamp(graMenu.StartColor, labLogContainsErrors.BackColor, 32) With {.AnimationMode = FW.Forms.Components.ColorRamp.AnimationModes.PingPongForwards, .AnimationInterval = 90}

        ' The theme is applied to the form and to graMenu in two separate calls.
        Theming.Theme.Apply(Me)
        Theming.Theme.Apply(graMenu)

        Gui.PopulateDestinationCodes(True)

        Gui.SetupGui_EasterEggs()

        ' Set here, after the list and profiles are populated. ItemChecked events raised before
        ' this line skip the refresh and the save.
        UserFired = True

        ' The timers enabled from here on have Tick handlers that are not in this file.
        ' FormClosing disables every one of them.
        tmrRegisteredPluginVersionCheck.Enabled = True

        tmrInitialiseAccount.Enabled = True

        Core.Jobs.Load()

        lnkDestination_OverwriteRules_Unavailable.Visible = Not Common.Features.OverwriteRules

        tmrOpenForms.Enabled = True

        ' Startup errors set LogHasError, which marks the log link. Hovering over or clicking that
        ' link clears it again.
        If Startup.App.Logging.HasStartupErrors Then Gui.LogHasError = True

        ' A check interval of zero or less leaves the update timer off.
        If Startup.AppSettings.Advanced.CheckForUpdateIntervalInDays > 0 Then tmrUpdateCheck.Enabled = True

        ' The trigger timer is armed only when the feature is available and a profile is active.
        If Common.Features.ProfileTriggers Then
            If Core.Profiles.Active IsNot Nothing Then
                tmrStartupEnableTriggers.Enabled = True
            End If
        End If

        ' Cleared only after all of the setup above, and before the command-line timer below is
        ' armed.
        Startup._isStarting = False

        ' The delay is used directly as the timer Interval, which a Windows Forms Timer reads in
        ' milliseconds. A delay of zero or less leaves command-line automation unarmed.
        If Startup.AppSettings.Advanced.AutomationStartupDelay > 0 Then
            tmrCommandLine.Interval = Startup.AppSettings.Advanced.AutomationStartupDelay
            tmrCommandLine.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' F2 to F7 open the panels in menu order. F10 and U are matched but do nothing.
    ''' </summary>
    Private Sub Main_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.Help, Keys.F1
                Common.Help.Show(Nothing)

            Case Keys.F2
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Introduction)

            Case Keys.F3
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.SourceItems)

            Case Keys.F4
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Destination)

            Case Keys.F5
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Options)

            Case Keys.F6
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.ReviewSettings)

            Case Keys.F7
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Processing)

            Case Keys.F8
                lnkIntroduction_CheckForUpdate_LinkClicked(lnkIntroduction_CheckForUpdate, Nothing)

            Case Keys.F9
                If Gui.DisableEggs = False Then
                    Diskmag.Show()
                End If

            Case Keys.F10

            Case Keys.F11
                lnkMenu_Settings_LinkClicked(lnkMenu_Settings, Nothing)

            Case Keys.F12
                lnkMenu_Log_LinkClicked(lnkMenu_Log, Nothing)

            Case Keys.Snapshot
                ' Captures the form as an image and copies it to the clipboard. The beep plays
                ' only when the clipboard result's first item is True.
                If Me.GetAsImage(False).ToClipboard.Item1 Then Media.SystemSounds.Beep.Play()

            Case Keys.T
                If e.Alt Then txtDestination_Destination.Focus()

            Case Keys.S
                ' The two checks are independent. Ctrl+Shift+S starts processing and also saves
                ' the active profile, because the second check needs only Control. Ctrl+S on its
                ' own only saves.
                If e.Control AndAlso e.Shift Then cmdReviewSettings_Start.PerformClick()
                If e.Control AndAlso Core.Profiles.Active IsNot Nothing Then Core.Profiles.Active.Save()

            Case Keys.M
                If e.Control Then Me.WindowState = FormWindowState.Minimized

            Case Keys.W
                ' Ctrl+W closes the window only when the ExitOnCtrlW setting allows it.
                If e.Control AndAlso Startup.AppSettings.Gui.ExitOnCtrlW Then Me.Close()

            Case Keys.V
                If e.Control AndAlso e.Shift Then lnkReviewSettings_Verify_LinkClicked(lnkReviewSettings_Verify, Nothing)

            Case Keys.U

        End Select
    End Sub

    ''' <summary>
    ''' The paused and running prompts are shown only when the shutdown-prevention setting is False.
    ''' Paused is checked first, so a paused job gets its own prompt. Answering No to either prompt
    ''' cancels the close before any teardown starts.
    ''' </summary>
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Startup.AppSettings.Processing.PreventSystemShutdownDuringProcessing = False Then
            If Core.Process.IsPaused AndAlso Processing_IsPaused_FormClosing() = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            ElseIf Core.Process.IsSieving AndAlso Processing_FormClosing() = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' All timers stop before the teardown below, so none of their handlers start while
        ' services are being closed.
        tmrCommandLine.Enabled = False
        tmrOpenForms.Enabled = False
        tmrStartupEnableTriggers.Enabled = False
        tmrStartButtonAnimation.Enabled = False
        tmrRegisteredPluginVersionCheck.Enabled = False
        tmrInitialiseAccount.Enabled = False
        tmrUpdateCheck.Enabled = False

        Core.Triggers.Enabled = False

        ' Each teardown step has its own Try with an empty Catch, so a failure in one step neither
        ' skips the later steps nor stops the form from closing.
        Try
            If LogHasErrorColorRamp IsNot Nothing Then LogHasErrorColorRamp.StopAnimation()
        Catch ex As Exception

        End Try

        Try
            ' Column widths are saved only if the list still exists and is not disposed.
            If lvwSourceItems_List IsNot Nothing AndAlso lvwSourceItems_List.IsDisposed = False Then Startup.App.Settings.System.Columns.Update(lvwSourceItems_List)
        Catch ex As Exception

        End Try

        Try
            Common.Forms.CloseAllExceptMain()
        Catch ex As Exception

        End Try

        Try
            ' Process is disposed last, after the other forms have been closed.
            Core.Process.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' XButton1, the mouse back button, returns to the previous panel. Several MouseUp handlers
    ''' below repeat this.
    ''' </summary>
    Private Sub graMenu_MouseUp(sender As Object, e As MouseEventArgs) Handles graMenu.MouseUp
        If e.Button = MouseButtons.XButton1 Then Gui.ShowLastPanel()
    End Sub

    ''' <summary>
    ''' A drag onto these two menu buttons is accepted only when a profile is active, the sender is
    ''' one of the two buttons and the data holds dropped files. In that case the matching panel is
    ''' opened while the drag is still in progress.
    ''' </summary>
    Private Sub cmdMenu_DragEnter(sender As Object, e As DragEventArgs) Handles cmdMenu_SourceItems.DragEnter,
                                                                                cmdMenu_Destination.DragEnter
        If Core.Profiles.Active Is Nothing Then
            e.Effect = DragDropEffects.None
            Exit Sub
        ElseIf sender IsNot cmdMenu_SourceItems AndAlso sender IsNot cmdMenu_Destination Then
            e.Effect = DragDropEffects.None
            Exit Sub
        ElseIf Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        e.Effect = DragDropEffects.Link

        If sender Is cmdMenu_SourceItems Then
            Gui.ShowPanel(FS.Plugins.Enumerations.Panels.SourceItems)
        ElseIf sender Is cmdMenu_Destination Then
            Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Destination)
        End If
    End Sub

    ''' <summary>
    ''' Only the left button switches panels. Choosing ReviewSettings also animates the start
    ''' button's arrow when that setting is on and a profile is active.
    ''' </summary>
    Private Sub cmdMenu_MouseUp(sender As Object, e As MouseEventArgs) Handles cmdMenu_Introduction.MouseUp,
                                                                               cmdMenu_SourceItems.MouseUp,
                                                                               cmdMenu_Destination.MouseUp,
                                                                               cmdMenu_Options.MouseUp,
                                                                               cmdMenu_Results.MouseUp,
                                                                               cmdMenu_Processing.MouseUp,
                                                                               cmdMenu_ReviewSettings.MouseUp
        If e.Button = MouseButtons.XButton1 Then
            Gui.ShowLastPanel()
        ElseIf e.Button = MouseButtons.Left Then
            If sender Is cmdMenu_Introduction Then
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Introduction)
            ElseIf sender Is cmdMenu_SourceItems Then
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.SourceItems)
            ElseIf sender Is cmdMenu_Destination Then
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Destination)
            ElseIf sender Is cmdMenu_Options Then
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Options)
            ElseIf sender Is cmdMenu_ReviewSettings Then
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.ReviewSettings)
                If Startup.AppSettings.Advanced.ShowAnimatedStartButton AndAlso Core.Profiles.Active IsNot Nothing Then AnimateReviewSettingsStartButtonArrow()
            ElseIf sender Is cmdMenu_Processing Then
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Processing)
            ElseIf sender Is cmdMenu_Results Then
                Gui.ShowPanel(FS.Plugins.Enumerations.Panels.Results)
            End If
        End If
    End Sub

    Private Sub lnkMenu_Extras_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMenu_Extras.LinkClicked
        ' Opens the context menu 3 px from the link's left edge and just above its bottom edge.
        ctxMenu_Extras.Show(lnkMenu_Extras, New Point(3, lnkMenu_Extras.Height - 1))
    End Sub

    Private Sub lnkMenu_Settings_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMenu_Settings.LinkClicked
        Common.Forms.ShowSettings()
    End Sub

    Private Sub lnkMenu_Log_MouseEnter(sender As Object, e As EventArgs) Handles lnkMenu_Log.MouseEnter
        Gui.LogHasError = False
    End Sub

    Private Sub lnkMenu_Log_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMenu_Log.LinkClicked
        Gui.LogHasError = False
        Common.Forms.ShowLog(False)
    End Sub

    Private Sub lnkMenu_Help_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkMenu_Help.LinkClicked
        ' Help opens at the topic of the last selected panel.
        Common.Help.Show(Gui.LastSelectedPanelHelp)
    End Sub

    Private Sub cmdIntroduction_Crash_Click(sender As Object, e As EventArgs) Handles cmdIntroduction_Crash.Click
        Throw New Exception("USER_INVOKED_EXCEPTION. This exception was caused on purpose, likely as a test of the exception submission system.")
    End Sub

    Private Sub cmdIntroduction_LicenseLoadError_Click(sender As Object, e As EventArgs) Handles cmdIntroduction_LicenseLoadError.Click
        Startup.App.Forms.ShowLicenseLoadError()
    End Sub

    Private Sub picHeader_EasterEgg_MouseEnter(sender As Object, e As EventArgs) Handles picHeader_EasterEgg.MouseEnter
        picHeader_EasterEgg.Image = My.Resources.emoticon_surprised
    End Sub

    Private Sub picHeader_EasterEgg_MouseLeave(sender As Object, e As EventArgs) Handles picHeader_EasterEgg.MouseLeave
        picHeader_EasterEgg.Image = My.Resources.emoticon_smile
    End Sub

    Private Sub PicHeader_EasterEgg_Click(sender As Object, e As EventArgs) Handles picHeader_EasterEgg.Click

        Dim moonjokes As String = My.Resources.moonface

        ' Pick is given vbCrLf and "|" to choose an entry from the resource text. If the result is
        ' empty (IsEmpty called with True), a fixed fallback message is shown instead.
        Dim joke As String = moonjokes.Pick(vbCrLf, "|")

        If joke.IsEmpty(True) Then joke = "Hmm, it appears I have nothing to say. Weird, considering I'm a gobby shitehawk."

        Startup.App.Message(joke, "Moonface says...", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
    End Sub

    Private Sub labIntroduction_Register2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles labIntroduction_Register2.LinkClicked
        Common.Help.Purchase()
    End Sub

    Private Sub lvwIntroduction_InstalledPremiumPlugins_MouseUp(sender As Object, e As MouseEventArgs) Handles lvwIntroduction_InstalledPremiumPlugins.MouseUp
        If e.Button = MouseButtons.XButton1 Then Gui.ShowLastPanel()
    End Sub

    Private Sub labIntroduction_Register1_MouseUp(sender As Object, e As MouseEventArgs) Handles labIntroduction_Register1.MouseUp
        If e.Button = MouseButtons.XButton1 Then Gui.ShowLastPanel()
    End Sub

    Private Sub labIntroduction_Introduction_MouseUp(sender As Object, e As MouseEventArgs) Handles labIntroduction_Introduction.MouseUp
        If e.Button = MouseButtons.XButton1 Then Gui.ShowLastPanel()
    End Sub

    Private Sub lnkIntroduction_Website_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntroduction_Website.LinkClicked
        Startup.App.Locations.Web.Custom("Application").LaunchInBrowser()
    End Sub

    Private Sub lnkIntroduction_Forum_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntroduction_Reddit.LinkClicked
        Startup.App.Locations.Web.Custom("Application-Reddit").LaunchInBrowser()
    End Sub

    Private Sub lnkIntroduction_Tracker_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntroduction_Tracker.LinkClicked
        Startup.App.Locations.Web.Custom("Application-Tracker").LaunchInBrowser()
    End Sub

    Private Sub lnkIntroduction_Feedback_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntroduction_Feedback.LinkClicked
        Common.Account.Feedback(Nothing)
    End Sub

    Private Sub lnkIntroduction_BackupRestore_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkIntroduction_BackupRestore.LinkClicked
        Startup.App.Forms.ShowBackupRestore(Me)
    End Sub

    Private Sub cmdIntroduction_NoPluginsFound_Click(sender As Object, e As EventArgs) Handles cmdIntroduction_NoPluginsFound.Click
        Common.Forms.ShowMissingPluginsWindow()
    End Sub

    ''' <summary>
    ''' Returns at once when nothing is selected. Otherwise the first selected item is read as a
    ''' Plugin. If that yields Nothing a warning appears; if not, the plugin's details are shown,
    ''' one field per line.
    ''' </summary>
    Private Sub lvwIntroduction_InstalledPremiumPlugins_DoubleClick(sender As Object, e As MouseEventArgs) Handles lvwIntroduction_InstalledPremiumPlugins.DoubleClick
        If lvwIntroduction_InstalledPremiumPlugins.SelectedItems.Count = 0 Then Exit Sub

        Dim plugin As FW.AppFramework.Plugins.Plugin = lvwIntroduction_InstalledPremiumPlugins.GetFirstSelectedItem(Of FW.AppFramework.Plugins.Plugin)

        If plugin Is Nothing Then
            Startup.App.Message("Somehow, the selected plugin doesn't have any information available? Whaaa?", "Plugin Information", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\", "|")
        Else
            Startup.App.Message($"Name: {plugin.Name}{vbCrLf}Version: {plugin.Version}{vbCrLf}Filename: {plugin.FileName}{vbCrLf}Guid: {plugin.Guid}{vbCrLf}Category: {plugin.Category}{vbCrLf}Type: {plugin.IPluginFS.Information.Type}{vbCrLf}Disableable: {plugin.UserCanDisable.ToYesNo}{vbCrLf}{vbCrLf}Capabilities: {plugin.IPluginFS.Capabilities.AsString}{vbCrLf}{vbCrLf}Author: {plugin.IPluginFS.Information.Author}{vbCrLf}Email: {plugin.IPluginFS.Information.AuthorEmail}{vbCrLf}Website: {plugin.IPluginFS.Information.Website}{vbCrLf}Summary: {plugin.IPluginFS.Information.Summary}", "Plugin Information", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
        End If
    End Sub

    Private Sub lvwIntroduction_InstalledPremiumPlugins_KeyUp(sender As Object, e As KeyEventArgs) Handles lvwIntroduction_InstalledPremiumPlugins.KeyUp
        Select Case e.KeyCode
            Case Keys.Enter
                ' Enter reuses the double-click handler with a synthetic single left click. F5 and
                ' BrowserRefresh rebuild the plugin list.
                lvwIntroduction_InstalledPremiumPlugins_DoubleClick(lvwIntroduction_InstalledPremiumPlugins, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))

            Case Keys.BrowserRefresh, Keys.F5
                Plugins.Handler.DisplayInstalledPlugins(lvwIntroduction_InstalledPremiumPlugins)

        End Select
    End Sub

    ''' <summary>
    ''' Does nothing when no profile is active.
    ''' </summary>
    Private Sub lnkSourceItems_ProfileTriggers_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSourceItems_ProfileTriggers.LinkClicked
        If Core.Profiles.Active Is Nothing Then
            Exit Sub
        Else
            Common.Forms.ShowProfileTriggers(Core.Profiles.Active)
        End If
    End Sub

    Private Sub lnkSourceItems_InvalidFilenames_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSourceItems_InvalidFilenames.LinkClicked
        If Core.Profiles.Active Is Nothing Then Exit Sub

        Common.Forms.ShowInvalidFilenamesEditor()
    End Sub

    Private Sub lvwSourceItems_List_MouseUp(sender As Object, e As MouseEventArgs) Handles lvwSourceItems_List.MouseUp
        If e.Button = MouseButtons.XButton1 Then Gui.ShowLastPanel()
    End Sub

    ''' <summary>
    ''' A selection change refreshes the source-item button states and the destination preview.
    ''' </summary>
    Private Sub lvwSourceItems_List_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwSourceItems_List.SelectedIndexChanged
        Core.Profiles.SetupSourceItemsGuiState()
        UpdateDestinationPreview()
    End Sub

    ''' <summary>
    ''' Runs only for the After stage of a reorder. It mirrors the list view's new row order in the
    ''' profile's SourceItems and then saves. With A,B,C and NewIndex 2, removing A leaves B,C, and
    ''' inserting at 2 gives B,C,A.
    ''' </summary>
    Private Sub lvwSourceItems_List_ItemDragged(sender As Object, e As FW.Forms.Controls.ListView.ListViewItemDraggedEventArgs) Handles lvwSourceItems_List.ItemDragged
        If e.When = FW.Forms.Controls.TreeView.ItemMoving.After Then
            'Ensure the row order is maintained.

            Dim si As FS.Plugins.SourceItem = CType(e.SourceItem.Tag, FS.Plugins.SourceItem)

            If si IsNot Nothing Then
                Core.Profiles.Active.SourceItems.Remove(si) 'Remove old row
                Core.Profiles.Active.SourceItems.Insert(e.NewIndex, si) 'Insert row in new position.
                Core.Profiles.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the check state to the source item's IsEnabled and greys the text of disabled items.
    ''' Once UserFired is set, it also calls the destination TextChanged handler with Nothing
    ''' arguments to refresh the preview, then saves the profile.
    ''' </summary>
    Private Sub lvwSourceItems_List_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwSourceItems_List.ItemChecked
        If e.Item IsNot Nothing Then
            Dim si As FS.Plugins.SourceItem = CType(e.Item.Tag, FS.Plugins.SourceItem)

            si.IsEnabled = e.Item.Checked

            e.Item.ForeColor = If(si.IsEnabled, SystemColors.WindowText, SystemColors.GrayText)

            If UserFired Then
                txtDestination_Destination_TextChanged(Nothing, Nothing)
                Core.Profiles.Save()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ignored while a row is being reordered inside the list, so an internal move is not treated
    ''' as a file drop. Dropped files get the Link effect and hide both banners. Any other data gets
    ''' None and brings the no-items banner back.
    ''' </summary>
    Private Sub lvwSourceItems_List_DragEnter(sender As Object, e As DragEventArgs) Handles lvwSourceItems_List.DragEnter
        If lvwSourceItems_List.IsItemBeingReordered = False Then
            If Core.Profiles.Active Is Nothing Then
                e.Effect = DragDropEffects.None
            Else
                If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                    e.Effect = DragDropEffects.Link
                    If graSourceItems_NoItems.Visible AndAlso Core.Profiles.Active IsNot Nothing Then
                        graSourceItems_NoItems.Visible = False
                        graSourceItems_FreewareLimitations.Visible = False
                    End If
                Else
                    e.Effect = DragDropEffects.None
                    Core.Profiles.DisplayNoSourceItemsBanner()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Leaving the list without dropping restores the no-items banner.
    ''' </summary>
    Private Sub lvwSourceItems_List_DragLeave(sender As Object, e As EventArgs) Handles lvwSourceItems_List.DragLeave
        Core.Profiles.DisplayNoSourceItemsBanner()
    End Sub

    ''' <summary>
    ''' A failure while reading the dropped file names is logged and restores the banner. An empty
    ''' array also restores it. When AddSourceItems returns False, the effect is set to None.
    ''' </summary>
    Private Sub lvwSourceItems_List_DragDrop(sender As Object, e As DragEventArgs) Handles lvwSourceItems_List.DragDrop
        If Core.Profiles.Active Is Nothing Then
            e.Effect = DragDropEffects.None
        ElseIf Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Core.Profiles.DisplayNoSourceItemsBanner()
        Else
            Dim s() As String

            Try
                s = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Catch ex As Exception
                Startup.App.Logging.Add($"Error getting drag and drop file data: {ex.Message}", LogLevel.Error, "Main.lvwSourceItems_List_DragDrop")
                Core.Profiles.DisplayNoSourceItemsBanner()
                Exit Sub
            End Try

            If s.IsEmpty Then
                Core.Profiles.DisplayNoSourceItemsBanner()
            ElseIf Not AddSourceItems(s) Then
                e.Effect = DragDropEffects.None
            End If
        End If
    End Sub

    ''' <summary>
    ''' The banners cover the list, so their drag events are forwarded to the list's handlers. The
    ''' forwarded sender is the banner, and those handlers do not read it.
    ''' </summary>
    Private Sub graSourceItems_NoItems_DragEnter(sender As Object, e As DragEventArgs) Handles graSourceItems_NoItems.DragEnter
        lvwSourceItems_List_DragEnter(sender, e)
    End Sub

    Private Sub graSourceItems_NoItems_DragDrop(sender As Object, e As DragEventArgs) Handles graSourceItems_NoItems.DragDrop
        lvwSourceItems_List_DragDrop(sender, e)
    End Sub

    Private Sub graSourceItems_NoItems_DragLeave(sender As Object, e As EventArgs) Handles graSourceItems_NoItems.DragLeave
        lvwSourceItems_List_DragLeave(sender, e)
    End Sub

    Private Sub graSourceItems_FreewareLimitations_DragEnter(sender As Object, e As DragEventArgs) Handles graSourceItems_FreewareLimitations.DragEnter
        lvwSourceItems_List_DragEnter(sender, e)
    End Sub

    Private Sub graSourceItems_FreewareLimitations_DragDrop(sender As Object, e As DragEventArgs) Handles graSourceItems_FreewareLimitations.DragDrop
        lvwSourceItems_List_DragDrop(sender, e)
    End Sub

    Private Sub graSourceItems_FreewareLimitations_DragLeave(sender As Object, e As EventArgs) Handles graSourceItems_FreewareLimitations.DragLeave
        lvwSourceItems_List_DragLeave(sender, e)
    End Sub

    ''' <summary>
    ''' A double click edits through the toolbar's Edit button, and only when an item is selected.
    ''' </summary>
    Private Sub lvwSourceItems_List_DoubleClick(sender As Object, e As MouseEventArgs) Handles lvwSourceItems_List.DoubleClick
        If lvwSourceItems_List.SelectedItems.Count = 0 Then Exit Sub
        tbrSourceItems_Edit.PerformClick()
    End Sub

End Class
End Namespace
