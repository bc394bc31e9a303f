' Fires a profile's trigger once the user has given no input for a configured length of time,
' using an idle-detection component. Initialize must run first: it keeps the profile's trigger
' data, adopts its settings and creates the component. SetState then arms the component with the
' current interval or disarms it, and the component's idle event reports back through
' Triggers.TriggerFired with the kept trigger data. Dispose stops and releases the component and
' any settings editor that was built.
Imports FS.Plugins.Forms.Editors
Imports FS.Plugins.Interfaces
Imports FW.AppFramework
Imports FW.Forms.Components
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Core.TriggerPool.UserIdle
    <XmlType("FS.Main.Core.TriggerPool.UserIdle.UserIdleTrigger")>
    Friend Class UserIdleTrigger
        Implements IDisposable
        Implements ITrigger

#Region "Fields"

        Private _information As New Plugins.TriggerInformation("User Idle", New Version("1.1.0.0"), "D4E43E47-3454-481F-94F3-14481AE195B7", FS.Plugins.PluginType.Trigger, "System", "Alex Morgan")
        Private _capabilities As New Plugins.TriggerCapabilities(False)
        Private _profileTriggerData As Plugins.ProfileTriggerData
        ''' <summary>
        ''' Until Initialize swaps in the container's settings, this default instance is what
        ''' Validate and SetState read.
        ''' </summary>
        Private _settings As New UserIdleTriggerSettings()
        Private _settingsEditor As UserIdleTriggerSettingsEditor

        ''' <summary>
        ''' Declared WithEvents so the Handles clauses below attach to whatever instance Initialize
        ''' assigns here.
        ''' </summary>
        Private WithEvents userIdleComponent As FW.Forms.Components.UserIdle

        Private disposedValue As Boolean

#End Region

#Region " Constructors "

        Public Sub New()
            _information.Summary = "Waits until there has been no user input for a specified amount of time."
            _information.Author = "Alex Morgan"
            _information.AuthorEmail = "alex.morgan@example.com"
            _information.Website = "https://vendor.example/"
            _information.Documentation = "https://filesieve.example/documentation/trigger/useridle"
            _information.Logo16 = My.Resources.user_time
        End Sub

#End Region

#Region " ITrigger Implementation "

        Public ReadOnly Property Information As Plugins.TriggerInformation Implements ITrigger.Information
            Get
                Return _information
            End Get
        End Property

        Public ReadOnly Property Capabilities As Plugins.TriggerCapabilities Implements ITrigger.Capabilities
            Get
                Return _capabilities
            End Get
        End Property

        Public ReadOnly Property Settings As Plugins.TriggerSettings Implements ITrigger.Settings
            Get
                Return _settings
            End Get
        End Property

        Public ReadOnly Property SettingsEditor As TriggerSettingsEditor Implements ITrigger.SettingsEditor
            Get
                ' Built on first access from the trigger data held at that moment, so reading this
                ' before Initialize hands the editor Nothing.
                If _settingsEditor Is Nothing Then _settingsEditor = New UserIdleTriggerSettingsEditor(_profileTriggerData)
                Return _settingsEditor
            End Get
        End Property

        Public Sub Initialize(app As App, host As IHost, container As Plugins.ProfileTriggerData, Optional data As Object = Nothing) Implements ITrigger.Initialize
            _profileTriggerData = container
            ' CType throws InvalidCastException if the container holds settings of another type.
            _settings = CType(container.TriggerSettings, UserIdleTriggerSettings)

            userIdleComponent = New FW.Forms.Components.UserIdle()
        End Sub

        Public Function Validate(profile As Plugins.Profile) As Plugins.ValidateResult Implements ITrigger.Validate
            ' Negative spans are rejected while zero passes, e.g. an Interval of -00:00:05 gives
            ' TotalSeconds -5 and fails.
            If _settings.Interval.TotalSeconds < 0 Then Return New Plugins.ValidateResult(Plugins.ValidateResult.ValidateStatuses.Failed, "User idle time interval must be zero (0) or higher.")
            Return Plugins.ValidateResult.OK
        End Function

        Public Function SetState(profile As Plugins.Profile, state As Plugins.ProfileTriggerData.States, reason As Plugins.ProfileTriggerData.StateReasons) As Boolean Implements ITrigger.SetState
            ' Duration is copied on every enable, so an edited Interval takes effect the next time
            ' the trigger is enabled. This needs Initialize first, since the component is Nothing
            ' before it.
            If state = Plugins.ProfileTriggerData.States.Enabled Then
                userIdleComponent.Duration = _settings.Interval
                userIdleComponent.Enabled = True
            ElseIf state = Plugins.ProfileTriggerData.States.Disabled Then
                userIdleComponent.Enabled = False
            End If

            Return userIdleComponent.Enabled
        End Function

        Private Sub userIdle_UserIdle(sender As Object, e As FW.Forms.Components.UserIdle.UserIdleEventArgs) Handles userIdleComponent.UserIdle
            ' Passes the stored container so the caller can tell which profile trigger fired.
            Triggers.TriggerFired(_profileTriggerData)
        End Sub

        Private Sub userIdle_UserWakeUp(sender As Object, e As FW.Forms.Components.UserIdle.UserWakeEventArgs) Handles userIdleComponent.UserWakeUp

        End Sub

#End Region

#Region "IDisposable Implementation"

        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    If userIdleComponent IsNot Nothing Then
                        ' The component is switched off before it is disposed, so it is no longer
                        ' enabled when it is released.
                        userIdleComponent.Enabled = False
                        userIdleComponent.Dispose()
                    End If

                    If _settingsEditor IsNot Nothing Then _settingsEditor.Dispose()
                End If
            End If
            ' Set even when disposing is False, so any later call skips the cleanup.
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
        End Sub

#End Region

    End Class
End Namespace
