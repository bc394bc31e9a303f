' Plugin trigger that runs a profile either after a fixed wait or at chosen times of day on chosen
' weekdays, using two System.Timers timers. Initialize takes the settings from the profile's
' trigger data and creates the timers. SetState stops both timers, checks the profile through
' Validate, and starts the timer that matches the settings' Mode. Each timer handler calls
' Triggers.TriggerFired with the stored trigger data, and Dispose stops and releases both timers.
Imports FW.AppFramework.Logging
Imports FS.Plugins
Imports FS.Plugins.Forms
Imports FS.Plugins.Forms.Editors
Imports FS.Plugins.Interfaces

Namespace Core.TriggerPool.DateTime

	Friend Class DateTimeTrigger : Implements ITrigger : Implements IDisposable

#Region "Properties"

#Region "Public"

		Public ReadOnly Property Information As TriggerInformation Implements ITrigger.Information
			Get
				Return _information
			End Get
		End Property

		Public ReadOnly Property Capabilities As TriggerCapabilities Implements ITrigger.Capabilities
			Get
				Return _capabilities
			End Get
		End Property

		Public ReadOnly Property Settings As TriggerSettings Implements ITrigger.Settings
			Get
				Return settingsCustom
			End Get
		End Property

		Public ReadOnly Property SettingsEditor As TriggerSettingsEditor Implements ITrigger.SettingsEditor
			Get
				' Built on first access and reused afterwards; it receives whatever trigger data
				' Initialize stored, so reading it before Initialize passes Nothing.
				If settingsCustomEditor Is Nothing Then settingsCustomEditor = New DateTimeTriggerSettingsEditor(_profileTriggerData)
				Return settingsCustomEditor
			End Get
		End Property

#End Region

#Region "Private"

		Private _information As TriggerInformation
		Private _capabilities As TriggerCapabilities

		Private _profileTriggerData As ProfileTriggerData

		''' <summary>
		''' Replaced in Initialize by the settings object held in the container, so this field and
		''' the container refer to the same settings.
		''' </summary>
		Private settingsCustom As DateTimeTriggerSettings
		Private settingsCustomEditor As DateTimeTriggerSettingsEditor

		''' <summary>
		''' Target-mode timer: it ticks every second or every minute and compares the clock on each
		''' tick, whereas tmrElapsedTime waits one whole interval.
		''' </summary>
		Private WithEvents tmrTargetTime As Timers.Timer
		Private WithEvents tmrElapsedTime As Timers.Timer

#End Region

#End Region

#Region "Subs"

		Public Sub New()
			_information = New TriggerInformation("DateTime", New Version(1, 1, 0, 0), "7A2DB145-5D17-4474-97F8-2E143245FA2B", PluginType.Trigger, "General", "Alex Sample") With {
				.Summary = "Waits for a specific date and time.",
				.Author = "Alex Sample",
				.AuthorEmail = "alex.sample@mail.example",
				.Website = "https://author.example/",
				.Documentation = "https://docs.example/documentation/trigger/datetime",
				.Logo16 = My.Resources.calendar
			}
			_capabilities = New TriggerCapabilities
			settingsCustom = New DateTimeTriggerSettings
		End Sub

		Public Sub Initialize(app As FW.AppFramework.App, host As IHost, container As ProfileTriggerData, Optional data As Object = Nothing) Implements ITrigger.Initialize
			_profileTriggerData = container
			' DirectCast throws if the container holds settings of another type; the default
			' settings created in New are dropped here.
			settingsCustom = DirectCast(container.TriggerSettings, DateTimeTriggerSettings)
			' Timers are created only on the first call, so repeated Initialize calls reuse the
			' same timers and handlers.
			If tmrElapsedTime Is Nothing Then tmrElapsedTime = New Timers.Timer
			If tmrTargetTime Is Nothing Then tmrTargetTime = New Timers.Timer
			' The tick rate is fixed from the Times present now; later changes to Times do not
			' alter it until Initialize runs again.
			tmrTargetTime.Interval = GetTargetTimeGranularity()
		End Sub

		Public Function Validate(profile As Profile) As ValidateResult Implements ITrigger.Validate

#Region "Subs | public"

			' is the config valid?
			' is it going to work?

#End Region

#Region "Code"

			If profile.CopyMode = Profile.CopyModes.None Then Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "Profile has no Copy Mode set.")
			If profile.CopyMode = Profile.CopyModes.Simulate Then Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "Simulate mode not supported for Triggering; set to Copy or Move instead.")
			If settingsCustom.Mode = DateTimeTriggerSettings.Modes.Elapsed Then
				' The limit is checked on total seconds: 4.5 s fails and 5 s passes.
				If settingsCustom.ElapsedTimeSpan.TotalSeconds < 5 Then Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "Elapsed time is set to 5 seconds or lower; please increase.")
			ElseIf settingsCustom.Mode = DateTimeTriggerSettings.Modes.Target Then
				If settingsCustom.ActiveDays = DateTimeTriggerSettings.Days.None Then Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "No days are specified; please select at least one day to trigger upon.")
				If settingsCustom.Times.Count = 0 Then Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "Please enter at least one time to trigger upon for the selected days.")
				' Enabled times are compared by total seconds to find duplicates, and disabled
				' ones are ignored. Example: two enabled entries of 08:30:00 both give 30600 and
				' fail.
				Dim times As New List(Of Double)
				For Each tc As DateTimeTriggerSettings.TimeComponent In settingsCustom.Times
					If tc.IsEnabled Then
						If Not times.Contains(tc.TimeSpan.TotalSeconds) Then times.Add(tc.TimeSpan.TotalSeconds) Else Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, $"There is at least one duplicate time of '{tc.TimeSpan.ToString()}'.")
					End If
				Next
			End If
			Return ValidateResult.OK

#End Region

		End Function

		Public Function SetState(profile As Profile, state As ProfileTriggerData.States, reason As ProfileTriggerData.StateReasons) As Boolean Implements ITrigger.SetState

#Region "Subs | public"

			' set the trigger's state as per state's value

#End Region

#Region "Code"

			' Both timers stop and the repeat count resets first. As a result, a call that
			' disables the trigger or fails validation leaves it idle.
			tmrTargetTime.Enabled = False
			tmrElapsedTime.Enabled = False
			settingsCustom.RepeatCount = 0
			If state = ProfileTriggerData.States.Disabled Then Return False
			If Not Validate(profile).Status = ValidateResult.ValidateStatuses.OK Then
				Startup.App.Logging.Add($"Trigger aborted due to {profile.Name} profile not being valid.", LogLevel.Warning, "Triggers")
				Return False
			End If
			If profile.CopyMode = Profile.CopyModes.None OrElse profile.CopyMode = Profile.CopyModes.Simulate Then
				Startup.App.Logging.Add($"Trigger aborted due to {profile.Name} copy mode being set to Simulate or None.", LogLevel.Warning, "Triggers")
				Return False
			End If
			If settingsCustom.Mode = DateTimeTriggerSettings.Modes.Elapsed Then
				' The interval comes straight from the time span in milliseconds; a 10-minute span
				' gives 600000.
				tmrElapsedTime.Interval = settingsCustom.ElapsedTimeSpan.TotalMilliseconds
				tmrElapsedTime.Enabled = True
			ElseIf settingsCustom.Mode = DateTimeTriggerSettings.Modes.Target Then
				tmrTargetTime.Enabled = True
			End If
			Return True

#End Region

		End Function

		Private Sub tmrElapsedTime_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles tmrElapsedTime.Elapsed
			tmrElapsedTime.Enabled = False
			' The timer is stopped before firing and restarted only when TriggerFired reports
			' Error. After any other result, the wait does not repeat until SetState runs again.
			If Triggers.TriggerFired(_profileTriggerData) = Triggers.TriggerFiredResults.[Error] Then tmrElapsedTime.Enabled = True
		End Sub

		Private Sub tmrTargetTime_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles tmrTargetTime.Elapsed
			' Each line leaves the handler when today is that weekday and its flag is missing from
			' ActiveDays. The timer stays running, so the next tick checks again.
			If Date.Now.DayOfWeek = DayOfWeek.Monday AndAlso Not (settingsCustom.ActiveDays And DateTimeTriggerSettings.Days.Monday) = DateTimeTriggerSettings.Days.Monday Then Exit Sub
			If Date.Now.DayOfWeek = DayOfWeek.Tuesday AndAlso Not (settingsCustom.ActiveDays And DateTimeTriggerSettings.Days.Tuesday) = DateTimeTriggerSettings.Days.Tuesday Then Exit Sub
			If Date.Now.DayOfWeek = DayOfWeek.Wednesday AndAlso Not (settingsCustom.ActiveDays And DateTimeTriggerSettings.Days.Wednesday) = DateTimeTriggerSettings.Days.Wednesday Then Exit Sub
			If Date.Now.DayOfWeek = DayOfWeek.Thursday AndAlso Not (settingsCustom.ActiveDays And DateTimeTriggerSettings.Days.Thursday) = DateTimeTriggerSettings.Days.Thursday Then Exit Sub
			If Date.Now.DayOfWeek = DayOfWeek.Friday AndAlso Not (settingsCustom.ActiveDays And DateTimeTriggerSettings.Days.Friday) = DateTimeTriggerSettings.Days.Friday Then Exit Sub
			If Date.Now.DayOfWeek = DayOfWeek.Saturday AndAlso Not (settingsCustom.ActiveDays And DateTimeTriggerSettings.Days.Saturday) = DateTimeTriggerSettings.Days.Saturday Then Exit Sub
			If Date.Now.DayOfWeek = DayOfWeek.Sunday AndAlso Not (settingsCustom.ActiveDays And DateTimeTriggerSettings.Days.Sunday) = DateTimeTriggerSettings.Days.Sunday Then Exit Sub
			' Stopped while the times are checked, so the next tick is not raised during a
			' TriggerFired call.
			tmrTargetTime.Enabled = False
			For Each tc As DateTimeTriggerSettings.TimeComponent In settingsCustom.Times
				If tc.IsEnabled Then
					' SECONDS
					If tc.TimeSpan.Seconds > 0 AndAlso tc.TimeSpan.Seconds <> Date.Now.Second Then Continue For
					If tc.TimeSpan.Hours = Date.Now.Hour AndAlso tc.TimeSpan.Minutes = Date.Now.Minute Then
						If Triggers.TriggerFired(_profileTriggerData) Then Exit Sub
						' When RepeatLimit is set, the handler leaves once RepeatCount has reached
						' RepeatTotal, before incrementing it; SetState resets RepeatCount to 0.
						If settingsCustom.RepeatLimit AndAlso settingsCustom.RepeatCount >= settingsCustom.RepeatTotal Then Exit Sub
						settingsCustom.RepeatCount += 1
					End If
				End If
			Next
			' Resumes ticking after a full pass through the times.
			tmrTargetTime.Enabled = True
		End Sub

		''' <summary>
		''' Any enabled time with nonzero seconds needs a 1-second tick to catch that exact second;
		''' otherwise a 1-minute tick is enough. Example: times 08:30:00 and 12:00:45 give 1000 ms,
		''' and 08:30:00 alone gives 60000 ms.
		''' </summary>
		Private Function GetTargetTimeGranularity() As Integer
			For Each tc As DateTimeTriggerSettings.TimeComponent In settingsCustom.Times
				If tc.IsEnabled Then
					If tc.TimeSpan.Seconds > 0 Then Return 1000
				End If
			Next
			Return 60000
		End Function

#Region "IDisposable Support"

		Private disposedValue As Boolean ' To detect redundant calls

		''' <summary>
		''' Each timer is stopped and then disposed, but only if it was created; disposedValue makes
		''' later calls skip this work.
		''' </summary>
		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not Me.disposedValue Then
				If disposing Then
					' -- stop timer
					' -- dispose timer
					' dispose managed state (managed objects).
					If tmrElapsedTime IsNot Nothing Then
						tmrElapsedTime.Enabled = False
						tmrElapsedTime.Dispose()
					End If
					If tmrTargetTime IsNot Nothing Then
						tmrTargetTime.Enabled = False
						tmrTargetTime.Dispose()
					End If
				End If
			End If
			Me.disposedValue = True
		End Sub

		' This code added by Visual Basic to correctly implement the disposable pattern.
		Public Sub Dispose() Implements IDisposable.Dispose
			' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
			Dispose(True)
		End Sub
#End Region

#End Region

	End Class

End Namespace
