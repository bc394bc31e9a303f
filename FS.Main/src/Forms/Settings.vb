' Implements the settings dialog, which copies the current application settings into its tabs when
' it loads and writes them back only when Save is pressed. SettingsToGui fills the controls and
' takes a deep copy of the advanced settings before handing the live object to the property grid.
' GuiToSettings writes the controls back, changes the Explorer shell registration only when that
' choice differs from the state read at load, and re-initializes processing. FormClosing puts back
' the advanced copy unless DialogResult is OK, so Save must set OK before it calls Close.
Imports FW.AppFramework.AppForms
Imports FW.ExtensionMethods
Imports FW.Forms.Controls
Imports FW.Forms.ExtensionMethods
Imports FW.Services
Imports System.ComponentModel
Imports System.Net
Imports System.Xml.Serialization

Namespace Forms
''' <summary>
''' The XmlType attribute gives the class an explicit XML type name, independent of its namespace
''' and class name.
''' </summary>
<XmlType("FS.Main.Forms.Settings")>
Friend Class Settings
    Private Sub Settings_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Setup the common (ok/save/cancel) buttons:
        Me.graFooter.SetupDefaultButtons()

        ' Register the form and apply theme:
        App.Forms.Register(Me, RegisterFormOptions.Theming Or RegisterFormOptions.PositionToParentOnFirstOpen)
        ' The theme is applied once the form is registered, which was done with the Theming
        ' option.
        Theming.Theme.Apply(Me)

        ' Move our data into the gui:
        SettingsToGui()

        ' This check must come after SettingsToGui, because setting the integration checkbox there
        ' fires CheckedChanged, which would otherwise enable the shift-key checkbox again.
        If Not Common.Features.MultipleProfiles Then
            ' Disable Windows integration options if free version:
            Me.chkInterface_IntegrateWithWindowsExplorer.Enabled = False
            Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Enabled = False
        Else
            ' Write the label out every start
            Me.labInterface_WindowsIntegration.Text = "Requires Administrative Rights "
            ' The label gets 110 narrower and moves 105 to the right, so its right edge ends up 5
            ' pixels further left than in the designer. This runs on every load.
            Me.labInterface_WindowsIntegration.Width -= 110
            Me.labInterface_WindowsIntegration.Left += 105

        End If

    End Sub

    Private Sub Settings_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked

        ' Opens the help page for this window, the same page that F1 opens.
        Common.Help.Show("https://docs.product.example/documentation/usage/settings-window")

    End Sub

    Private Sub Settings_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        ' F2, F3, F4 and F6 switch tabs. F11 presses the footer's second button (Save) and F12
        ' presses the first (Cancel), which runs the same handlers as a mouse click.
        Select Case e.KeyCode

            Case Keys.F1, Keys.Help
                Common.Help.Show("https://docs.product.example/documentation/usage/settings-window")

            Case Keys.F2
                Me.tabMain.SelectedTab = Me.tabMain_Interface

            Case Keys.F3
                Me.tabMain.SelectedTab = Me.tabMain_Items

            Case Keys.F4
                Me.tabMain.SelectedTab = Me.tabMain_Processing

            Case Keys.F6
                Me.tabMain.SelectedTab = Me.tabMain_Advanced

            Case Keys.F11
                Me.graFooter.Button2.PerformClick()

            Case Keys.F12
                Me.graFooter.Button1.PerformClick()

        End Select
    End Sub

    ''' <summary>
    ''' Every way of closing comes through here, including the title-bar close box, where
    ''' DialogResult is not OK, so grid edits are rolled back.
    ''' </summary>
    Private Sub Settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Closing without Save puts back the advanced values as they were before the grid edited
        ' them.
        If Me.DialogResult <> DialogResult.OK Then AppSettings.Advanced = Me.originalAdvanced

        ' Clears the shared reference that Common.Forms holds to this window once it closes.
        Common.Forms.Settings = Nothing
    End Sub

#Region "Event Overrides"
    Private Sub chkInterface_IntegrateWithWindowsExplorer_CheckedChanged(sender As Object, e As EventArgs) Handles chkInterface_IntegrateWithWindowsExplorer.CheckedChanged

        ' The shift-key option only means something while Explorer integration is ticked, so it
        ' follows that checkbox's state.
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Enabled = Me.chkInterface_IntegrateWithWindowsExplorer.Checked

    End Sub
    Private Sub txtAccount_ApiKey_TextChanged(sender As Object, e As EventArgs) Handles txtAccount_ApiKey.TextChanged

        ' Only enable to verify button if an API key has been entered:
        Me.cmdAccount_ApiKeyVerify.Enabled = Me.txtAccount_ApiKey.TextLength > 0

    End Sub
    ''' <summary>
    ''' Verifies whatever key is in the box, saved or not, by putting the trimmed text into the
    ''' account service's credentials before the call.
    ''' </summary>
    Private Sub cmdAccount_ApiKeyVerify_Click(sender As Object, e As EventArgs) Handles cmdAccount_ApiKeyVerify.Click

        ' Initial setup:
        Common.Account.Service.Credentials.ApiKey = Me.txtAccount_ApiKey.Text.Trim

        Dim msgIcon As MessageBoxIcon = MessageBoxIcon.Information

        ' The feedback tells apart a reply from the server (HasError false, with a StatusCode) and
        ' a failed request (HasError true, with ErrorText and possibly a WebException).
        Dim subResult As FW.Services.Account.FeedbackData = Common.Account.Service.VerifyApiKey()
        Dim notificationText As String = subResult.StatusText

        If Not subResult.HasError Then

            ' Extract the status from the result:
            Select Case subResult.StatusCode
                ' Only a status code of exactly "OK" counts as success and gets the information
                ' icon; any other server reply shows its StatusText with a warning icon.
                Case "OK"
                    msgIcon = MessageBoxIcon.Information

                Case Else
                    msgIcon = MessageBoxIcon.Exclamation

            End Select

        Else

            ' An HTTP 500 in the error text, or a failure to connect, is shown as a message about
            ' the server being unreachable rather than the raw error.
            If subResult.ErrorText.Contains("(500)") OrElse (subResult.WebException IsNot Nothing AndAlso subResult.WebException.Status = WebExceptionStatus.ConnectFailure) Then
                notificationText = "The Account server may be undergoing maintenance, is offline, or FileSieve does not have internet access.||Please try again soon."

            ElseIf subResult.ErrorText.Contains("not be resolved") Then
                notificationText = "Couldn't connect to the Account server." & vbCrLf & vbCrLf & _
                    "Please ensure that you have an active and enabled internet connection and that " & Common.Account.Service.DiagnosticInformation.ApplicationName & " has access to to internet (eg. isn't blocked by a firewall)."

            Else
                ' Any other failure shows the service's error text unchanged.
                notificationText = subResult.ErrorText

            End If

            msgIcon = MessageBoxIcon.Error

        End If

        App.Message(notificationText, "Verify API Key", MessageBoxButtons.OK, msgIcon, "\t\", "|")

    End Sub
    Private Sub lnkAccount_AccountIxveMexCoUk_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAccount_AccountIxveMexCoUk.LinkClicked

        ' Opens the account website in the default browser.
        Call "https://account.vendor.example/".LaunchInBrowser()

    End Sub
    ''' <summary>
    ''' The grid edits AppSettings.Advanced directly, so a change to the update interval there must
    ''' refresh the update checkbox's text and tick.
    ''' </summary>
    Private Sub prpAdvanced_Settings_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles prpAdvanced_Settings.PropertyValueChanged

        Me.UpdateStartup_CheckInterval()

    End Sub

    ''' <summary>
    ''' Save: pushes the controls into the settings and persists them, then applies the tray setting
    ''' straight away.
    ''' </summary>
    Private Sub graFooter_Button2Clicked(sender As Object, e As EventArgs) Handles graFooter.Button2Clicked

        ' Move data to settings and save:
        GuiToSettings()
        App.Settings.Save()
        App.Systray.Enabled = AppSettings.Gui.EnableSystray

        ' Should we disable the log error color ramp?
        If Not AppSettings.Gui.IndicateProcessingErrorsWithIndicator Then
            Common.Forms.Main.LogHasErrorColorRamp.StopAnimation()
            Common.Forms.Main.labLogContainsErrors.Visible = False
        End If

        ' DialogResult must be OK before Close, or FormClosing would discard the grid's changes.
        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub
    Private Sub graFooter_Button1Clicked(sender As Object, e As EventArgs) Handles graFooter.Button1Clicked

        ' Cancel sets a non-OK result so that FormClosing restores the original advanced settings.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub
    Private Sub lnkOpenSettingsDirectory_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkOpenSettingsDirectory.LinkClicked

        ' ExploreDirectory returns a tuple whose first item reports success; on failure a prepared
        ' message is shown instead.
        Dim response As (Boolean, String) = App.Locations.Path.ApplicationData.ExploreDirectory(False)
        If Not response.Item1 Then
            Common.Messages.Settings_OpenAppDataFolder()

        End If

    End Sub
#End Region

#Region "Remainder"
    ''' <summary>
    ''' The Explorer integration state read from the shell at load. GuiToSettings compares against
    ''' these fields so the registry is only touched when the user changed something.
    ''' </summary>
    Private isIntegratedWithExplorerShell As Boolean
    Private isExplorerShellShiftRequired As Boolean
    ''' <summary>
    ''' A copy of AppSettings.Advanced as it was when the window opened.
    ''' </summary>
    Private originalAdvanced As FS.Plugins.SettingsClasses.Advanced
    ''' <summary>
    ''' SettingsToGui must run before the grid and the update checkbox are used, since it takes the
    ''' advanced-settings snapshot that FormClosing relies on.
    ''' </summary>
    Private Sub SettingsToGui()

        ' Interface tab:
        Me.chkInterface_ShowAnimatedErrorLog.Checked = AppSettings.Gui.IndicateProcessingErrorsWithIndicator
        Me.chkInterface_EnableSystray.Checked = AppSettings.Gui.EnableSystray
        Me.chkInterface_CtrlWtoClose.Checked = AppSettings.Gui.ExitOnCtrlW

        Me.UpdateStartup_CheckInterval()

        ' An extended integration means the entry needs Shift, so both checkboxes and both flags
        ' are set. Any other result leaves both flags False.
        Select Case FW.Shell.IsIntegratedWithExplorerShell("FileSieve", FW.Shell.ExplorerClass.AllFiles, FW.Shell.ExplorerShellOptions.None)
            Case FW.Shell.IntegrationType.Integrated
                Me.isIntegratedWithExplorerShell = True
                Me.chkInterface_IntegrateWithWindowsExplorer.Checked = True

            Case FW.Shell.IntegrationType.IntegratedWithExtended
                Me.isIntegratedWithExplorerShell = True
                Me.chkInterface_IntegrateWithWindowsExplorer.Checked = True
                Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Checked = True
                Me.isExplorerShellShiftRequired = True

            Case Else
                ' Ignore

        End Select

        ' The checkbox is set again from the flag, so that for an unintegrated shell it ends up
        ' unticked.
        Me.chkInterface_IntegrateWithWindowsExplorer.Checked = Me.isIntegratedWithExplorerShell

        ' Items tab:
        Me.chkItems_AllowDestinationAsSourceItem.Checked = AppSettings.Items.AllowDestinationAsSourceItem
        Me.chkItems_ShowFullPathInSourceList.Checked = AppSettings.Items.ShowFullPathInSourceList
        Me.chkItems_RememberLastSelectedPath.Checked = AppSettings.Items.RememberLastAddedSourceItemPath

        ' Processing tab:
        Me.chkProcessing_PreallocateDestinationSpace.Checked = AppSettings.Processing.PreallocateDestinationSpace
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.Checked = AppSettings.Processing.BeepIfWindowInactive
        Me.chkProcessing_LogStatistics.Checked = AppSettings.Processing.LogStatistics
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.Checked = AppSettings.Processing.PreventSystemShutdownDuringProcessing

        ' Account tab:
        Me.txtAccount_ApiKey.Text = AppSettings.Account.ApiKey

        ' The grid edits AppSettings.Advanced itself rather than a copy. Values changed there are
        ' already in memory before Save is pressed, and closing without Save puts back this copy.
        Me.originalAdvanced = Newtonsoft.Json.JsonConvert.DeserializeObject(Of FS.Plugins.SettingsClasses.Advanced)(Newtonsoft.Json.JsonConvert.SerializeObject(AppSettings.Advanced))
        Me.prpAdvanced_Settings.SelectedObject = AppSettings.Advanced

    End Sub
    ''' <summary>
    ''' GuiToSettings writes into the in-memory settings only; persisting them is left to the
    ''' caller.
    ''' </summary>
    Private Sub GuiToSettings()

        ' Interface tab:
        AppSettings.Gui.IndicateProcessingErrorsWithIndicator = Me.chkInterface_ShowAnimatedErrorLog.Checked
        AppSettings.Gui.EnableSystray = Me.chkInterface_EnableSystray.Checked
        AppSettings.Gui.ExitOnCtrlW = Me.chkInterface_CtrlWtoClose.Checked

        ' Ticking keeps a positive interval from the grid and otherwise uses 7. For example, 0
        ' becomes 7, 3 stays 3, and unticking sets 0.
        If Me.chkInterface_CheckForUpdatesWeekly.Checked Then
            AppSettings.Advanced.CheckForUpdateIntervalInDays = If(AppSettings.Advanced.CheckForUpdateIntervalInDays > 0, AppSettings.Advanced.CheckForUpdateIntervalInDays, 7)
        Else
            AppSettings.Advanced.CheckForUpdateIntervalInDays = 0
        End If

        ' Shell integration is only applied when the MultipleProfiles feature is on, matching the
        ' checkboxes that Load disables otherwise.
        If Common.Features.MultipleProfiles Then

            ' Not the free version.

            ' Windows integration:
            If Me.chkInterface_IntegrateWithWindowsExplorer.Checked <> Me.isIntegratedWithExplorerShell OrElse (Me.chkInterface_IntegrateWithWindowsExplorer.Checked AndAlso Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Checked <> Me.isExplorerShellShiftRequired) Then
                ' Any change, including only the Shift option, is applied by removing the old
                ' registration first and then adding the new one. For example, turning on Shift
                ' for an existing entry removes it and adds it back with ShiftKeyRequired.
                If Me.isIntegratedWithExplorerShell Then
                    Me.RemoveFromExplorerShell()
                End If

                If Me.chkInterface_IntegrateWithWindowsExplorer.Checked Then
                    Me.AddToExplorerShell()
                End If

            End If

        End If

        ' Items tab:
        AppSettings.Items.AllowDestinationAsSourceItem = Me.chkItems_AllowDestinationAsSourceItem.Checked
        AppSettings.Items.ShowFullPathInSourceList = Me.chkItems_ShowFullPathInSourceList.Checked
        AppSettings.Items.RememberLastAddedSourceItemPath = Me.chkItems_RememberLastSelectedPath.Checked

        ' Processing tab:
        AppSettings.Processing.PreallocateDestinationSpace = Me.chkProcessing_PreallocateDestinationSpace.Checked
        AppSettings.Processing.BeepIfWindowInactive = Me.chkProcessing_PlayBeepAfterProcessingIfInactive.Checked
        AppSettings.Processing.LogStatistics = Me.chkProcessing_LogStatistics.Checked
        ' After the remaining tabs are copied, processing is re-initialized and the account
        ' service credentials are set to the saved, trimmed key.
        AppSettings.Processing.PreventSystemShutdownDuringProcessing = Me.chkProcessing_PreventSystemShutdownDuringProcessing.Checked

        ' Account tab:
        AppSettings.Account.ApiKey = Me.txtAccount_ApiKey.Text.Trim

        ' Advanced changes through property grid

        ' Apply new settings parameters:
        Core.Process.Initialize()

        ' Account:
        Common.Account.Service.Credentials.ApiKey = AppSettings.Account.ApiKey

    End Sub
    ''' <summary>
    ''' The checkbox text follows the current interval, and the box is ticked when the interval is
    ''' above 0. At 0 the text shows 7 days, because ticking the box then sets 7. At 1 it reads
    ''' "every day"; at 14 it reads "every 14 days".
    ''' </summary>
    Private Sub UpdateStartup_CheckInterval()

        Select Case AppSettings.Advanced.CheckForUpdateIntervalInDays
            Case 0
                Me.chkInterface_CheckForUpdatesWeekly.Text = "Check for updates once every 7 days; no personal information is sent."
            Case 1
                Me.chkInterface_CheckForUpdatesWeekly.Text = "Check for updates once every day; no personal information is sent."
            Case Else
                Me.chkInterface_CheckForUpdatesWeekly.Text = "Check for updates every " & AppSettings.Advanced.CheckForUpdateIntervalInDays & " days; no personal information is sent."
        End Select

        Me.chkInterface_CheckForUpdatesWeekly.Checked = (AppSettings.Advanced.CheckForUpdateIntervalInDays > 0)

    End Sub
    Private Sub AddToExplorerShell()

        ' The folder options come from the advanced settings; ShiftKeyRequired is added on top
        ' when the shift checkbox is ticked.
        Dim options As FW.Shell.ExplorerShellOptions = AppSettings.Advanced.WindowShellFolderOptions

        If Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Checked Then
            options = options Or FW.Shell.ExplorerShellOptions.ShiftKeyRequired
        End If

        Try
            ' Registers the launcher path, the application path and the configured command line
            ' under the all-files class, using the combined options.
            FW.Shell.AddToExplorerShell("FileSieve",
                                        App.Locations.File.Custom("App-Launcher"), FW.Shell.ExplorerClass.AllFiles, options,
                                        App.Locations.File.Application, AppSettings.Advanced.WindowsShellCommandline)

        Catch ex As MissingMethodException
            If App.Message("FileSieve requires version 4.8 or higher of the Microsoft .NET Framework.||" &
                        "Because a lower version is installed on this system, FileSieve is unable to add itself to the Windows Explorer Shell context menu.||" & _
                        "Would you like to go to the Microsoft website to download the required version of the framework?", Nothing, MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\", "|") = DialogResult.Yes Then
                App.Locations.Web.Custom(".NET").LaunchInBrowser()
            End If

        Catch ex As Exception
            ' The first item of IsAdministrator's result decides whether the error message also
            ' tells the user to run as administrator.
            If FW.User.IsAdministrator().Item1 Then
                App.Message("Couldn't write to the registry to enable Windows Shell Integration. Ensure you have .NET 4.8 or higher installed; a lower version will result in this error.||" & _
                               "    Error: " & ex.Message, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
            Else
                App.Message("Couldn't write to the registry to enable Windows Shell Integration. Ensure you have .NET 4.8 or higher installed, and that FileSieve is run with administrative rights (right-click on the application's icon in Windows and select Run As Administrator).||" & _
                               "    Error: " & ex.Message, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
            End If

        End Try

    End Sub
    Private Sub RemoveFromExplorerShell()

        Try
            ' Removal passes only the folder options from the advanced settings, without the shift
            ' flag used when adding.
            FW.Shell.RemoveFromExplorerShell("FileSieve", FW.Shell.ExplorerClass.AllFiles, AppSettings.Advanced.WindowShellFolderOptions)

        Catch ex As MissingMethodException
            If App.Message("FileSieve requires version 4.8 or higher of the Microsoft .NET Framework.||" &
                        "Because a lower version is installed on this system, FileSieve is unable to remove itself from the Windows Explorer Shell context menu.||" & _
                        "Would you like to go to the Microsoft website to download the required version of the framework?", Nothing, MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\", "|") = DialogResult.Yes Then
                App.Locations.Web.Custom(".NET").LaunchInBrowser()
            End If

        Catch ex As Exception
            App.Message("Couldn't write to the registry to remove Windows Shell Integration.||Please run FileSieve with administrative rights (right-click on the application's icon in Windows and select Run As Administrator).||    Error: " & ex.Message, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")

        End Try

    End Sub
#End Region

End Class
End Namespace
