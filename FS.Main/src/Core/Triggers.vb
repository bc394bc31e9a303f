' Keeps the shared catalogue of available profile triggers, turns the active profile's triggers on
' and off, and decides what happens when one of them fires. Initialize fills List with one
' ProfileTriggerData per built-in trigger, and GetITriggerByGuid looks triggers up in that list
' afterwards. Setting Enabled starts or stops every trigger of Profiles.Active through the private
' Start and Stop loops. Each of those loops initializes the trigger where needed and stores
' SetState's result in IsRunning. TriggerFired runs on the main form's thread, checks the run and
' the profile, and on success begins processing by clicking the form's start button. Enabled,
' TriggerFired, Start and Stop all do nothing, or return Error401, while the ProfileTriggers
' feature is off.
Option Strict On
Option Explicit On
Option Infer Off

Imports FW.ExtensionMethods
Imports FW.AppFramework

Namespace Core
    Friend Class Triggers
#Region " Private Members - Delegates "

        ''' <summary>
        ''' Matches TriggerFired's signature so that the method can pass itself to Control.Invoke
        ''' and run again on the main form's thread.
        ''' </summary>
        Private Delegate Function triggerFiredDelegate(ByVal profileTriggerData As FS.Plugins.ProfileTriggerData) _
            As TriggerFiredResults

#End Region

#Region " Public Enumarations "
        ''' <summary>
        ''' Outcome codes of TriggerFired; only OK means a run was started, and the other values say
        ''' why the firing was refused.
        ''' </summary>
        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Enum TriggerFiredResults
            OK
            [Error]
            Error401
            Error_AlreadySieving
            Error_ProfileNotFound
            Error_ProfileNotValid
            Error_ProfileInSimulationMode
            Error_ConditionNotMet
        End Enum
#End Region

#Region " Private Shared Properties "
        ''' <summary>
        ''' Shared catalogue built by Initialize; it is Nothing until then, so GetITriggerByGuid
        ''' must not be called before Initialize.
        ''' </summary>
        Private Shared _List As List(Of Plugins.ProfileTriggerData)
        Friend Shared Property List As List(Of Plugins.ProfileTriggerData)
            Get
                Return _List
            End Get
            Set(value As List(Of Plugins.ProfileTriggerData))
                _List = value
            End Set
        End Property

        Private Shared _enabled As Boolean
        Public Shared Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(value As Boolean)
                ' While the feature is off, the new value is not even stored, so Enabled keeps its
                ' old value.
                If Common.Features.ProfileTriggers = False Then Exit Property
                _enabled = value
                ' With no active profile the flag is stored, but nothing is started or stopped,
                ' because the Start and Stop loops work on Profiles.Active.
                If Profiles.Active Is Nothing Then Exit Property
                If _enabled Then
                    Start()
                Else
                    [Stop]()
                End If
            End Set
        End Property
#End Region

#Region " Friend Functions "

        ''' <summary>
        ''' Replaces any earlier list with new ProfileTriggerData wrappers, one around a fresh
        ''' instance of each built-in trigger, then logs their names on one line.
        ''' </summary>
        Friend Shared Sub Initialize()
            List = New List(Of Plugins.ProfileTriggerData)
            List.Add(New Plugins.ProfileTriggerData(New TriggerPool.DateTime.DateTimeTrigger))
            List.Add(New Plugins.ProfileTriggerData(New TriggerPool.DirectoryWatcher.DirectoryWatcherTrigger))
            List.Add(New Plugins.ProfileTriggerData(New TriggerPool.UserIdle.UserIdleTrigger))

            Dim msg As New Text.StringBuilder
            msg.Append("Available Triggers: ")
            For Each profileTriggerData As Plugins.ProfileTriggerData In List
                msg.Append(profileTriggerData.Trigger.Information.Name)
                msg.Append(", ")
            Next
            ' Each name is followed by the two-character ", " separator, which is why two
            ' characters are removed from the right of the joined text.
            Startup.App.Logging.Add(String.Format("{0}", msg).RemoveRight(2), Logging.LogLevel.Information, "Plugins")
        End Sub

        ''' <summary>
        ''' The guid is upper-cased with the current UI culture and then compared exactly, so a
        ''' stored TriggerGuid must be in upper case to be found. A Nothing guid throws on ToUpper.
        ''' No match logs a warning and returns Nothing.
        ''' </summary>
        Friend Shared Function GetITriggerByGuid(ByVal guid As String) As Plugins.Interfaces.ITrigger
            guid = guid.ToUpper(Globalization.CultureInfo.CurrentUICulture)
            For i As Integer = 0 To List.Count - 1
                With List.Item(i)
                    If .TriggerGuid = guid Then Return .Trigger
                End With
            Next
            Startup.App.Logging.Add(String.Format("Couldn't find Trigger with Guid: {0}", guid), Logging.LogLevel.Warning, "Triggers")
            Return Nothing
        End Function

        Public Shared Function TriggerFired(ByVal profileTriggerData As Plugins.ProfileTriggerData) _
            As TriggerFiredResults

            ' The body reads and clicks controls on the main form, so a call from another thread
            ' runs again synchronously through Invoke and returns that call's result.
            If Common.Forms.Main.InvokeRequired Then
                Dim d As New triggerFiredDelegate(AddressOf TriggerFired)
                Return CType(Common.Forms.Main.Invoke(d, New Object() {profileTriggerData}), TriggerFiredResults)
            End If
            ' Feature off returns Error401 without touching any trigger state.
            If Common.Features.ProfileTriggers = False Then Return TriggerFiredResults.Error401
            If profileTriggerData.Profile Is Nothing Then
                Startup.App.Logging.Add(String.Format("{0}'s .Profile property is null!",
                                                      profileTriggerData.Trigger.Information.Name),
                                        Logging.LogLevel.[Error], "Triggers")
                Return TriggerFiredResults.Error
            End If
            ' The busy check comes before the profile checks, so a firing during another run is
            ' only skipped and never disables its trigger.
            If Process.IsSieving Then
                Startup.App.Logging.Add(
                    String.Format(
                        "The {0} trigger for {1} fired but a(nother) profile is already processing. Skipped.",
                        profileTriggerData.Trigger.Information.Name,
                        profileTriggerData.Profile.Name),
                    Logging.LogLevel.Warning, "Triggers")
                Return TriggerFiredResults.Error_AlreadySieving
            End If
            ' A profile that can't be selected in the main form's profile box is treated as gone.
            ' The trigger is stopped and IsEnabled is cleared, so the Start loop skips it until it
            ' is enabled again, and the log is flagged as having an error.
            If Common.Forms.Main.cboSourceItems_Profile.SelectItemByData(profileTriggerData.Profile, -1) = False Then
                [Stop](profileTriggerData)
                profileTriggerData.IsEnabled = False
                Startup.App.Logging.Add(
                    String.Format(
                        "The {0} trigger fired, but the profile it's referencing couldn't be found. Trigger disabled.",
                        profileTriggerData.Trigger.Information.Name),
                    Logging.LogLevel.Warning, "Triggers")
                Common.Gui.LogHasError = True
                Return TriggerFiredResults.Error_ProfileNotFound
            End If

            ' CanProcess is called with True as its second argument. A profile that fails it gets
            ' the same stop, disable and flag treatment as a missing profile.
            If Process.CanProcess(profileTriggerData.Profile, True) = False Then
                [Stop](profileTriggerData)
                profileTriggerData.IsEnabled = False
                Startup.App.Logging.Add(
                    String.Format(
                        "The {0} trigger fired but the {1} Profile has an error. Trigger disabled.",
                        profileTriggerData.Trigger.Information.Name,
                        profileTriggerData.Profile.Name),
                    Logging.LogLevel.Warning, "Triggers")
                Common.Gui.LogHasError = True
                Return TriggerFiredResults.Error_ProfileNotValid
            End If
            ' Unmet conditions only stop the trigger. IsEnabled stays True and the message is
            ' Verbose, so the next Start loop brings the trigger back.
            If Conditions.ConditionsAreMet(profileTriggerData.Profile) = False Then
                [Stop](profileTriggerData)
                Startup.App.Logging.Add(
                    String.Format(
                        "Trigger {0} has fired but the {1} Profile didn't meet the condition Network Connection Present.",
                        profileTriggerData.Trigger.Information.Name,
                        profileTriggerData.Profile.Name),
                    Logging.LogLevel.Verbose, "Triggers")
                Return TriggerFiredResults.Error_ConditionNotMet
            End If

            Startup.App.Logging.Add(String.Format("Trigger {0} has fired and is running profile {1}",
                                                          profileTriggerData.Trigger.Information.Name,
                                                          profileTriggerData.Profile.Name),
                                            Logging.LogLevel.Warning, "Triggers")
            ' The source is set before PerformClick, which raises the start button's Click handler
            ' at once, so the source is already Trigger when processing begins.
            Process.SievingStartedSource = Plugins.Enumerations.SievingStartedSources.Trigger
            Common.Gui.ShowPanel(Plugins.Enumerations.Panels.Processing)
            Common.Forms.Main.cmdReviewSettings_Start.PerformClick()
            Return TriggerFiredResults.OK
        End Function

#End Region

#Region " Private Functions "

        ''' <summary>
        ''' Starts one trigger. Initialize receives the app and this ProfileTriggerData, then
        ''' SetState(Enabled) runs and its return value becomes IsRunning. A failure in Initialize
        ''' is logged, but SetState is still tried. A failure in SetState is logged and leaves
        ''' IsRunning unchanged. Unlike the loop below, this method doesn't check the profile's
        ''' CopyMode.
        ''' </summary>
        Private Shared Sub Start(ByVal ptd As Plugins.ProfileTriggerData)
            If Common.Features.ProfileTriggers = False Then Exit Sub
            If ptd.IsEnabled = False Then Exit Sub
            If ptd.Trigger Is Nothing Then Exit Sub
            Try
                ptd.Trigger.Initialize(Startup.App, Nothing, ptd, Nothing)
            Catch ex As Exception
                Startup.App.Logging.Add(
                    String.Format("Error initialising the {0} trigger for the {1} Profile.",
                                  ptd.Trigger.Information.Name,
                                  ptd.Profile.Name), Logging.LogLevel.[Error], "Triggers")
            End Try
            Try
                ptd.IsRunning =
                    ptd.Trigger.SetState(ptd.Profile, Plugins.ProfileTriggerData.States.Enabled,
                                                   Plugins.ProfileTriggerData.StateReasons.TriggersEnabled)
            Catch ex As Exception
                Startup.App.Logging.Add(
                    String.Format("Error starting the {0} trigger for the {1} Profile.",
                                  ptd.Trigger.Information.Name,
                                  ptd.Profile.Name), Logging.LogLevel.[Error], "Triggers")
            End Try
        End Sub

        ''' <summary>
        ''' Starts every enabled trigger of the active profile. Entries without a Trigger or a
        ''' Profile are skipped silently. Profiles in None or Simulate copy mode are skipped with a
        ''' warning. Each entry has its own Try blocks, so one failing trigger doesn't stop the
        ''' rest.
        ''' </summary>
        Private Shared Sub Start()
            If Common.Features.ProfileTriggers = False Then Exit Sub
            If Profiles.Active Is Nothing Then Exit Sub
            For Each ptd As Plugins.ProfileTriggerData In Profiles.Active.Triggers
                If ptd.IsEnabled = False Then Continue For
                If ptd.Trigger Is Nothing Then Continue For
                If ptd.Profile Is Nothing Then Continue For
                If ptd.Profile.CopyMode = Plugins.Profile.CopyModes.None OrElse
                   ptd.Profile.CopyMode = Plugins.Profile.CopyModes.Simulate Then
                    Startup.App.Logging.Add(
                        String.Format(
                            "Triggers haven't been started for {0} as it's set to {1} mode. Change the Mode and re-open/close the Triggers window to re-enable Triggers.",
                            ptd.Profile.Name, ptd.Profile.CopyMode), Logging.LogLevel.Warning, "Triggers")
                    Continue For
                End If
                Try
                    ptd.Trigger.Initialize(Startup.App, Nothing, ptd, Nothing)
                Catch ex As Exception
                    Startup.App.Logging.Add(
                        String.Format("Error initialising the {0} trigger for the {1} Profile.",
                                      ptd.Trigger.Information.Name,
                                      ptd.Profile.Name), Logging.LogLevel.[Error], "Triggers")
                End Try
                Try
                    ptd.IsRunning =
                        ptd.Trigger.SetState(ptd.Profile, Plugins.ProfileTriggerData.States.Enabled,
                                                       Plugins.ProfileTriggerData.StateReasons.TriggersEnabled)
                Catch ex As Exception
                    Startup.App.Logging.Add(
                        String.Format("Error starting the {0} trigger for the {1} Profile.",
                                      ptd.Trigger.Information.Name,
                                      ptd.Profile.Name), Logging.LogLevel.[Error], "Triggers")
                End Try
            Next
        End Sub

        ''' <summary>
        ''' Acts only when IsRunning is True, then sets IsRunning to whatever SetState returns for
        ''' Disabled. IsEnabled is left untouched, so a later Start can run the trigger again.
        ''' </summary>
        Private Shared Sub [Stop](ByVal ptd As Plugins.ProfileTriggerData)
            If Common.Features.ProfileTriggers = False Then Exit Sub
            If ptd.Trigger Is Nothing Then Exit Sub
            If ptd.IsRunning = False Then Exit Sub
            Try
                ptd.IsRunning =
                    ptd.Trigger.SetState(ptd.Profile, Plugins.ProfileTriggerData.States.Disabled,
                                                   Plugins.ProfileTriggerData.StateReasons.TriggersDisabled)
            Catch ex As Exception
                Startup.App.Logging.Add(
                    String.Format("Error stopping the {0} trigger for the {1} Profile.",
                                  ptd.Trigger.Information.Name,
                                  ptd.Profile.Name), Logging.LogLevel.[Error], "Triggers")
            End Try
        End Sub

        ''' <summary>
        ''' Stops every running trigger of the active profile whatever its IsEnabled value, so a
        ''' trigger that was disabled after it started is still shut down. Each entry is wrapped
        ''' separately, so one failure is logged and the loop continues.
        ''' </summary>
        Private Shared Sub [Stop]()
            If Common.Features.ProfileTriggers = False Then Exit Sub
            If Profiles.Active Is Nothing Then Exit Sub
            For Each ptd As Plugins.ProfileTriggerData In Profiles.Active.Triggers
                If ptd.Trigger Is Nothing Then Continue For
                If ptd.IsRunning = False Then Continue For
                Try
                    ptd.IsRunning =
                        ptd.Trigger.SetState(ptd.Profile, Plugins.ProfileTriggerData.States.Disabled,
                                                       Plugins.ProfileTriggerData.StateReasons.TriggersDisabled)
                Catch ex As Exception
                    Startup.App.Logging.Add(
                        String.Format("Error stopping the {0} trigger for the {1} Profile.",
                                      ptd.Trigger.Information.Name,
                                      ptd.Profile.Name), Logging.LogLevel.[Error], "Triggers")
                End Try
            Next
        End Sub

#End Region
    End Class
End Namespace
