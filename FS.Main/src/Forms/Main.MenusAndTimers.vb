' Event handlers and timer ticks for the main form: context-menu commands that set or clear the
' panel shown at startup, open tool windows, and one-shot startup timers that each disable
' themselves on first tick before running deferred work such as auto-opening windows, enabling
' profile triggers, account setup, command-line handling, plugin version checks and update checks.
' Helpers add folders to the active profile as source items, render a preview of the destination
' path, and fade out the start arrow on the review panel. Adding source items updates the GUI
' state and saves the profile only when at least one folder was accepted.
Imports System.IO
Imports System.Threading
Imports FS.Plugins.GenericConverter
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports FS
Imports FS.Plugins
Imports FS.Plugins.Enumerations
Imports FS.Options
Imports FS.Plugins.User_Interface
Imports FS.Plugins.User_Interface.Options
Imports FS.Plugins.Conversion
Imports FW.AppFramework.Theming.Helpers.Forms
Imports FW.AppFramework.Theming
Imports FW.AppFramework.Forms.Editors
Imports FW.Dialogs
Imports FW.ExtensionMethods
Imports FS.Plugins.Source_Item.FileSystem
Imports FW.AppFramework.Object
Imports FS.Plugins.Destination.FileSystem
Imports FS.Plugins.Source_Item


Namespace Forms
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One context menu is shared by the navigation buttons, so the button that opened it is
    ''' identified through the ContextMenuStrip's SourceControl and mapped to the matching panel; an
    ''' unrecognised control leaves the setting unchanged and shows a message.
    ''' </summary>
    Private Sub ctxMenu_SetAsDefaultStepAtStartup_Click(sender As Object, e As EventArgs) Handles ctxMenu_SetAsDefaultStepAtStartup.Click

        Dim item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        If item Is Nothing Then
            App.Message("Unknown ToolStripMenuItem? But that's unpossible!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Hand, "\t\", "|")
            Return
        End If

        Dim sourceControl As Control = DirectCast(item.GetCurrentParent, ContextMenuStrip).SourceControl
        If sourceControl Is Nothing Then
            App.Message("Unknown Button.SourceControl? But that's unpossible!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Hand, "\t\", "|")
            Return
        End If

        If sourceControl Is cmdMenu_Introduction Then
            AppSettings.Gui.DefaultPanelAtStartup = Panels.Introduction
        ElseIf sourceControl Is cmdMenu_SourceItems Then
            AppSettings.Gui.DefaultPanelAtStartup = Panels.SourceItems
        ElseIf sourceControl Is cmdMenu_Destination Then
            AppSettings.Gui.DefaultPanelAtStartup = Panels.Destination
        ElseIf sourceControl Is cmdMenu_Options Then
            AppSettings.Gui.DefaultPanelAtStartup = Panels.Options
        ElseIf sourceControl Is cmdMenu_ReviewSettings Then
            AppSettings.Gui.DefaultPanelAtStartup = Panels.ReviewSettings
        ElseIf sourceControl Is cmdMenu_Processing Then
            AppSettings.Gui.DefaultPanelAtStartup = Panels.Processing
        ElseIf sourceControl Is cmdMenu_Results Then
            AppSettings.Gui.DefaultPanelAtStartup = Panels.Results
        Else
            App.Message("An unknown panel was specified. Shouldn't ever happen, but ya can never know, eh?", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Hand, "\t\", "|")
        End If

    End Sub

    ''' <summary>
    ''' Removes any startup panel choice by assigning Nothing to the setting.
    ''' </summary>
    Private Sub ctxMenu_ClearDefaults_Click(sender As Object, e As EventArgs) Handles ctxMenu_ClearDefaults.Click

        AppSettings.Gui.DefaultPanelAtStartup = Nothing

    End Sub


    Private Sub ctxMenu_Extras_RegexEditor_Click(sender As Object, e As EventArgs) Handles ctxMenu_Extras_RegexEditor.Click

        FS.Plugins.Dialogs.ShowRegexEditor(Nothing)

    End Sub

    Private Sub ctxMenu_Extras_DateTimeEditor_Click(sender As Object, e As EventArgs) Handles ctxMenu_Extras_DateTimeEditor.Click

        Common.Forms.ShowDateTimeEditor(Nothing)

    End Sub

    Private Sub ctxMenu_Extras_FolderCreator_Click(sender As Object, e As EventArgs) Handles ctxMenu_Extras_FolderCreator.Click

        Common.Forms.ShowFolderCreator()

    End Sub

    Private Sub ctxMenu_Extras_FileAttributes_Click(sender As Object, e As EventArgs) Handles ctxMenu_Extras_FileAttributes.Click

        Common.Forms.ShowFileAttributes()

    End Sub

    Private Sub ctxMenu_Extras_LanguageEditor_Click(sender As Object, e As EventArgs) Handles ctxMenu_Extras_LanguageEditor.Click

        ' The register label and the header are passed separately so the language editor offers
        ' them for translation alongside the main form and its tooltip.
        Dim additionalTranslatableObjects As New List(Of Object)
        additionalTranslatableObjects.Add(labIntroduction_Register1)
        additionalTranslatableObjects.Add(graHeader)

        App.Forms.ShowLanguageEditor(New LanguageEditor.LanguageOptions({New LanguageEditor.TranslatableForm(Common.Forms.Main, Common.Forms.Main.ToolTip)}), Common.Forms.Main, additionalTranslatableObjects)

    End Sub

    Private Sub ctxMenu_Extras_InterfaceEditor_Click(sender As Object, e As EventArgs) Handles ctxMenu_Extras_InterfaceEditor.Click

        ' One modeless editor at a time; it clears Common.Forms.InterfaceEditor when it closes.
        If Common.Forms.InterfaceEditor Is Nothing Then
            Common.Forms.InterfaceEditor = New FS.Main.Forms.Extras.InterfaceEditor
            Common.Forms.InterfaceEditor.Show(Common.Forms.Main)
        Else
            Common.Forms.InterfaceEditor.BringToFront()
        End If

    End Sub


    Private Sub SystemMenu_AboutClick(sender As Object, e As EventArgs) Handles SystemMenu.AboutClick

        ' Navigation to the introduction is skipped while a run is sieving or paused, so the
        ' processing view stays on screen.
        If Not Core.Process.IsSieving AndAlso Not Core.Process.IsPaused Then Common.Gui.ShowPanel(Panels.Introduction)

    End Sub


    Private Sub tmrOpenForms_Tick(sender As Object, e As EventArgs) Handles tmrOpenForms.Tick

        ' Each startup timer switches itself off before doing its work, so its body runs exactly
        ' once per enable.
        tmrOpenForms.Enabled = False

        ' Both auto-open checks depend on the Jobs feature flag; the regex tester is gated by it
        ' too.
        If Common.Features.Jobs AndAlso App.Forms.ShouldAutoOpen("Jobs") Then
            Common.Forms.Jobs = New Jobs()
            Common.Forms.Jobs.Show(Common.Forms.Main)
        End If

        If Common.Features.Jobs AndAlso App.Forms.ShouldAutoOpen("RegexTester") Then Common.Forms.ShowRegexTester(Nothing)

    End Sub

    Private Sub tmrStartupEnableTriggers_Tick(sender As Object, e As EventArgs) Handles tmrStartupEnableTriggers.Tick

        tmrStartupEnableTriggers.Enabled = False

        ' Triggers are enabled only when the feature is available and a profile is active.
        If Common.Features.ProfileTriggers AndAlso Core.Profiles.Active IsNot Nothing Then Core.Triggers.Enabled = True

    End Sub

    ''' <summary>
    ''' Each tick lowers the arrow's opacity by 0.01, starting from 1 as set in
    ''' AnimateReviewSettingsStartButtonArrow, so the fade lasts roughly 100 ticks before the timer
    ''' stops and the picture is hidden.
    ''' </summary>
    Private Sub tmrStartButtonAnimation_Tick(sender As Object, e As EventArgs) Handles tmrStartButtonAnimation.Tick

        If startButtonOpacity > 0.01F Then
            startButtonOpacity -= 0.01F
        Else
            tmrStartButtonAnimation.Enabled = False
            picReviewSettings_Start.Visible = False
        End If
        picReviewSettings_Start.Image = My.Resources.arrow_down_green.Opacity(startButtonOpacity)

    End Sub

    Private Sub tmrRegisteredPluginVersionCheck_Tick(sender As Object, e As EventArgs) Handles tmrRegisteredPluginVersionCheck.Tick

        tmrRegisteredPluginVersionCheck.Enabled = False

        ' An invalid registered plugin version closes the main form.
        If Not Plugins.Handler.IsRegisteredVersionValid Then
            Close()
        End If

    End Sub

    Private Sub tmrInitialiseAccount_Tick(sender As Object, e As EventArgs) Handles tmrInitialiseAccount.Tick

        tmrInitialiseAccount.Enabled = False

        Common.Account.Initialize()

    End Sub

    Private Sub tmrCommandLine_Tick(sender As Object, e As EventArgs) Handles tmrCommandLine.Tick

        tmrCommandLine.Enabled = False

        Automation.Handler.HandleParameters()

    End Sub

    Private Sub tmrUpdateCheck_Tick(sender As Object, e As EventArgs) Handles tmrUpdateCheck.Tick

        tmrUpdateCheck.Enabled = False

        ' A stored value equal to Date.MinValue means no earlier check is recorded; the current
        ' time is then stored and this start skips the check, so the first real check waits a full
        ' interval.
        Dim dateTimeUpdateCheck As DateTime = App.Settings.System.Properties.Item(Of DateTime)("Date of Last Update Check")
        If dateTimeUpdateCheck.Equals(Date.MinValue) Then
            App.Settings.System.Properties.Add("Date of Last Update Check", Date.Now)
            Exit Sub
        End If

        ' Days counts whole days only: with an interval of 7, a gap of 6 days 23 hours gives 6 and
        ' no check, while 7 days 1 hour gives 7 and triggers one. The timestamp is stored before
        ' the check starts.
        If Date.Now.Subtract(dateTimeUpdateCheck).Days >= AppSettings.Advanced.CheckForUpdateIntervalInDays Then
            App.Settings.System.Properties.Add("Date of Last Update Check", Date.Now)
            App.Updates.Check()
        End If

    End Sub


    Private Sub logHasErrorColorRamp_ColorChanging(sender As Object, e As FW.Forms.Components.ColorRamp.ColorChangedEventArgs) Handles LogHasErrorColorRamp.ColorChanging

        ' The label's background follows the ramp colour as it changes.
        labLogContainsErrors.BackColor = e.Color

    End Sub


    ''' <summary>
    ''' The preview is blank for empty input, is the raw text when no % placeholder appears, and
    ''' otherwise is encoded against the active profile using the selected source item or, with none
    ''' selected, a random one from the profile.
    ''' </summary>
    Private Sub UpdateDestinationPreview()

        If txtDestination_Destination.TextLength = 0 Then
            labDestination_Destination_Preview.Text = ""
            Exit Sub
        End If

        If Not txtDestination_Destination.Text.Contains("%") Then
            labDestination_Destination_Preview.Text = txtDestination_Destination.Text
            Exit Sub
        End If

        Dim sourceItem As SourceItem
        If lvwSourceItems_List.SelectedItems.Count > 0 Then
            sourceItem = DirectCast(lvwSourceItems_List.SelectedItems(0).Tag, SourceItem)
        Else
            sourceItem = Core.Profiles.Active?.GetRandomSourceItem
        End If

        ' With no active profile, or no source item found, a Nothing path is passed to Encode.
        labDestination_Destination_Preview.Text = FS.Plugins.Profile.Encode(txtDestination_Destination.Text, Core.Profiles.Active, sourceItem?.Path)

    End Sub


    ''' <summary>
    ''' Folders that are not directories are skipped silently. Returns False only when the source
    ''' item limit is hit, which stops the loop at once; otherwise returns True even if nothing was
    ''' added.
    ''' </summary>
    Private Function AddSourceItems(ByVal folders As String()) As Boolean

        Dim atLeastOneSourceItemAdded As Boolean
        Dim userWasOfferedRootOfDriveInfo As Boolean

        For Each folder As String In folders
            If Not folder.IsDirectory(False) Then Continue For

            If Core.Profiles.Active.SourceItems.Count >= Common.Features.MaximumSourceItems Then
                Core.Profiles.DisplayNoSourceItemsBanner()
                Common.Messages.Demo_SourceItemLimitReached()
                Return False
            End If

            ' For example, "D:\" ends with ":\" and is rejected when the root drive check is on;
            ' the explanation is shown once per call however many roots are in the batch.
            If AppSettings.Advanced.SourceItemRootDriveCheck AndAlso folder.EndsWith(":\", StringComparison.OrdinalIgnoreCase) Then
                If Not userWasOfferedRootOfDriveInfo Then Common.Messages.Source_CannotAddRootOfDrive()
                userWasOfferedRootOfDriveInfo = True
                Continue For
            End If

            ' The second argument is True whenever the batch does not hold exactly one folder.
            Core.Profiles.AddSourceItem(folder, (folders.Length <> 1))
            atLeastOneSourceItemAdded = True
        Next

        ' GUI state is rebuilt and the profile saved only once after the loop, not per folder.
        If atLeastOneSourceItemAdded Then

            Core.Profiles.SetupSourceItemsGuiState()

            Core.Profiles.Save()

        End If

        ' The banner and add hint are refreshed on every call that reaches this point, including
        ' when nothing was added.
        Core.Profiles.DisplayNoSourceItemsBanner()

        Common.Gui.UpdateSourceItemsAddHint()

        Return True

    End Function

    ''' <summary>
    ''' Overloads funnel lists and single folders into the array version, and the Boolean result is
    ''' discarded.
    ''' </summary>
    Private Sub AddSourceItems(ByVal folders As List(Of String))

        AddSourceItems(folders.ToArray)

    End Sub

    Private Sub AddSourceItem(ByVal folder As String)

        AddSourceItems({folder})

    End Sub


    ''' <summary>
    ''' Resets the arrow to full opacity and the unfaded image before the fade timer starts, so a
    ''' restart mid-fade begins again from 1.
    ''' </summary>
    Private Sub AnimateReviewSettingsStartButtonArrow()

        startButtonOpacity = 1
        picReviewSettings_Start.Image = My.Resources.arrow_down_green
        picReviewSettings_Start.Visible = True
        tmrStartButtonAnimation.Enabled = True

    End Sub

    Private Sub labIntroduction_Introduction_Click(sender As Object, e As EventArgs) Handles labIntroduction_Introduction.Click

    End Sub

    Private Sub tbrSourceItems_Redesign_Click(sender As Object, e As EventArgs) Handles tbrSourceItems_Redesign.Click

        ' The redesigned editor receives the first selected source item, or Nothing when the list
        ' has no selection, and is disposed once its modal dialog closes.
        Dim selectedSourceItem As SourceItem = If(lvwSourceItems_List.SelectedItems.Count > 0, DirectCast(lvwSourceItems_List.SelectedItems(0).Tag, SourceItem), Nothing)

        Using sourceItemEditor2Form As New SourceItemEditor2(selectedSourceItem)
            sourceItemEditor2Form.ShowDialog(Me)
        End Using

    End Sub

    ''' <summary>
    ''' Disposes the designer-created components, with the base Dispose in Finally so it runs even
    ''' if that step throws.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
End Namespace
