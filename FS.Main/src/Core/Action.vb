' Runs the steps that follow a finished profile job: an optional beep when the main window is not
' in front, then the profile's chosen completion action. ProfileJobComplete can be called from any
' thread. Before it touches forms, sound or the system, it reposts itself onto the main form's UI
' thread. It then hands the action to one of three helpers, grouped by what the action affects:
' the destination, this program's window, or the computer session. Each helper logs an action
' value it does not handle rather than throwing.
Imports FW.ExtensionMethods
Imports FW.AppFramework.Logging

Namespace Core


    <Xml.Serialization.XmlType("FS.Main.Core.Action")> _
    Friend Class Action


        ''' <summary>
        ''' Matches ProfileJobComplete's signature so the call can be marshalled through
        ''' BeginInvoke.
        ''' </summary>
        Private Delegate Sub ProfileJobCompleteDelegate(profile As FS.Plugins.Profile)
        Friend Shared Sub ProfileJobComplete(profile As FS.Plugins.Profile)
            ' On a worker thread the call is queued to the UI thread and returns at once. The
            ' queued call re-enters this method, finds InvokeRequired False and runs the Else
            ' branch.
            If FS.Main.Common.Forms.Main.InvokeRequired Then
                Dim d As New ProfileJobCompleteDelegate(AddressOf ProfileJobComplete)
                FS.Main.Common.Forms.Main.BeginInvoke(d, New Object() {profile})
            Else
                ' ActiveForm is Nothing when another application has focus, so the beep also
                ' sounds then, not only when another of this program's forms is active.
                If Startup.AppSettings.Processing.BeepIfWindowInactive AndAlso Not Form.ActiveForm Is FS.Main.Common.Forms.Main Then
                    Try
                        Startup.App.Logging.Add("Performing Post-Process Action: Beep", LogLevel.Verbose, "Process.PerformPostProcessActions")
                        My.Computer.Audio.PlaySystemSound(System.Media.SystemSounds.Asterisk)
                    Catch ex As Exception
                        Startup.App.Logging.Add(String.Format("Error attempting to play the Asterisk system sound: {0}", ex.Message), LogLevel.Information, "Process.PerformPostProcessActions")
                    End Try
                End If
                ' No completion action runs when the feature is off, when the job was a
                ' simulation, or when the profile asks for none.
                If Common.Features.WhenComplete AndAlso Not profile.CopyMode = FS.Plugins.Profile.CopyModes.Simulate AndAlso Not profile.CopyMode = FS.Plugins.Profile.CopyModes.Simulate AndAlso Not profile.CompleteAction = FS.Plugins.Profile.CompleteActions.None Then
                    ' Yields, waits 200 ms, then processes pending window messages, so queued UI
                    ' work is handled before an action that may minimise, hide or close the window
                    ' or end the session.
                    Threading.Thread.Sleep(0)
                    Threading.Thread.Sleep(200)
                    Application.DoEvents()
                    ' Values that match no case fall through to a log entry; each helper repeats
                    ' that fallback for values passed to it directly.
                    Select Case profile.CompleteAction
                        Case FS.Plugins.Profile.CompleteActions.Profile_OpenDestination
                            PerformAction_Profile(profile.CompleteAction)
                        Case FS.Plugins.Profile.CompleteActions.FileSieve_Minimise, FS.Plugins.Profile.CompleteActions.FileSieve_Show, FS.Plugins.Profile.CompleteActions.FileSieve_Hide
                            PerformAction_FileSieve(profile.CompleteAction)
                        Case FS.Plugins.Profile.CompleteActions.FileSieve_Exit
                            PerformAction_FileSieve(profile.CompleteAction)
                        Case FS.Plugins.Profile.CompleteActions.SystemLock, FS.Plugins.Profile.CompleteActions.SystemLogOff, FS.Plugins.Profile.CompleteActions.SystemRestart, FS.Plugins.Profile.CompleteActions.SystemSleep, FS.Plugins.Profile.CompleteActions.SystemHibernate, FS.Plugins.Profile.CompleteActions.SystemShutdown
                            PerformAction_Computer(profile.CompleteAction)
                        Case Else
                            Startup.App.Logging.Add(String.Format("Unknown Profile Completion Action: {0}", profile.CompleteAction), LogLevel.Information, "Action.ProfileJobComplete")
                    End Select
                End If
            End If
        End Sub
        ''' <summary>
        ''' Reads the destination from Profiles.Active.
        ''' </summary>
        Private Shared Sub PerformAction_Profile(action As FS.Plugins.Profile.CompleteActions)
            Select Case action
                Case FS.Plugins.Profile.CompleteActions.Profile_OpenDestination
                    ' DirectoryExistsOnDisk returns a tuple whose Item1 is the existence flag; a
                    ' destination that does not exist is logged instead of opened.
                    If Profiles.Active.DestinationEncoded.DirectoryExistsOnDisk().Item1 Then
                        Profiles.Active.DestinationEncoded.ExploreDirectory(False)
                    Else
                        Startup.App.Logging.Add("Profile Action of OpenDestination was unsuccessful due to the destination not existing.", LogLevel.Information, "PerformAction_Profile")
                    End If
                Case Else
                    Startup.App.Logging.Add(String.Format("Unknown Profile Completion Action: {0}", action), LogLevel.Information, "PerformAction_Profile")
            End Select
        End Sub
        Private Shared Sub PerformAction_FileSieve(action As FS.Plugins.Profile.CompleteActions)
            Select Case action
                Case FS.Plugins.Profile.CompleteActions.FileSieve_Minimise
                    FS.Main.Common.Forms.Main.WindowState = System.Windows.Forms.FormWindowState.Minimized
                Case FS.Plugins.Profile.CompleteActions.FileSieve_Show
                    ' Showing and hiding both go through the system tray, so each is skipped with
                    ' a log entry when the tray is disabled in Settings.
                    If Startup.App.Systray.Enabled Then
                        Startup.App.Systray.ShowWindow(0, 0)
                    Else
                        Startup.App.Logging.Add("Completion action is set to Show but system tray (within Settings) isn't enabled. Skipping.", LogLevel.Information, Nothing)
                    End If
                Case FS.Plugins.Profile.CompleteActions.FileSieve_Hide
                    If Startup.App.Systray.Enabled Then
                        Startup.App.Systray.HideWindow()
                    Else
                        Startup.App.Logging.Add("Completion action is set to Hide but system tray (within Settings) isn't enabled. Skipping.", LogLevel.Information, Nothing)
                    End If
                Case FS.Plugins.Profile.CompleteActions.FileSieve_Exit
                    ' Closes the main form the same way a user would, so its closing events run.
                    FS.Main.Common.Forms.Main.Close()
                Case Else
                    Startup.App.Logging.Add(String.Format("Unknown Profile Completion Action: {0}", action), LogLevel.Information, "PerformAction_FileSieve")
            End Select
        End Sub
        ''' <summary>
        ''' Each session action is requested with its None option and handed to the framework's
        ''' session helpers; this method neither waits for nor reports a result.
        ''' </summary>
        Private Shared Sub PerformAction_Computer(action As FS.Plugins.Profile.CompleteActions)
            Select Case action
                Case FS.Plugins.Profile.CompleteActions.SystemLock
                    FW.Hardware.Computer.Session.Lock(FW.Hardware.Computer.Session.LockOptions.None)
                Case FS.Plugins.Profile.CompleteActions.SystemLogOff
                    FW.Hardware.Computer.Session.LogOff(FW.Hardware.Computer.Session.LogOffOptions.None)
                Case FS.Plugins.Profile.CompleteActions.SystemHibernate
                    FW.Hardware.Computer.Session.Hibernate(FW.Hardware.Computer.Session.HibernateOptions.None)
                Case FS.Plugins.Profile.CompleteActions.SystemRestart
                    FW.Hardware.Computer.Session.Restart(FW.Hardware.Computer.Session.RestartOptions.None)
                Case FS.Plugins.Profile.CompleteActions.SystemShutdown
                    FW.Hardware.Computer.Session.Shutdown(FW.Hardware.Computer.Session.ShutdownOptions.None)
                Case FS.Plugins.Profile.CompleteActions.SystemSleep
                    FW.Hardware.Computer.Session.Sleep(FW.Hardware.Computer.Session.SleepOptions.None)
                Case Else
                    Startup.App.Logging.Add(String.Format("Unknown Profile Completion Action: {0}", action), LogLevel.Information, "PerformAction_Computer")
            End Select
        End Sub

    End Class


End Namespace
