' Implements a profile trigger that fires when files change under one or more configured
' directories. Initialize binds the trigger to its profile container and takes that container's
' settings object, so Initialize must run before Validate, SetState or the first read of
' SettingsEditor. Validate reports the first incomplete enabled watcher. SetState starts or stops
' each watcher and routes its Created, Changed and Renamed events to one handler. That handler
' beats a shared Pulse, and only the Pulse's TimedOut event calls Triggers.TriggerFired.
Imports System.ComponentModel
Imports System.IO
Imports FS.Plugins
Imports FS.Plugins.Forms.Editors
Imports FS.Plugins.Interfaces
Imports FW.Forms.Components
Imports FW.AppFramework
Imports FW.ExtensionMethods

Namespace Core.TriggerPool.DirectoryWatcher
Friend Class DirectoryWatcherTrigger
    Implements ITrigger

#Region " Information "

    Private _information As TriggerInformation = New TriggerInformation("Directory Watcher", New Version(1, 1, 0, 0), "C25DB100-BD6E-4F8B-82D2-B5F97EA03C41", PluginType.Trigger, "System", "Sample Author") With {
        .Summary = "Waits until a source item or a directory has changed.",
        .Author = "Sample Author",
        .AuthorEmail = "author@mail.example",
        .Website = "https://www.author.example/",
        .Documentation = "https://docs.product.example/documentation/trigger/directory-watcher",
        .Logo16 = My.Resources.folder1
    }
    Public ReadOnly Property Information() As TriggerInformation Implements ITrigger.Information
        Get
            Return _information
        End Get
    End Property

#End Region

#Region " Capabilities "

    ''' <summary>
    ''' Default capabilities; nothing in this class changes them.
    ''' </summary>
    Private _capabilities As New TriggerCapabilities
    Public ReadOnly Property Capabilities() As TriggerCapabilities Implements ITrigger.Capabilities
        Get
            Return _capabilities
        End Get
    End Property

#End Region

#Region " Settings "

    ''' <summary>
    ''' Set only by Initialize, then passed to the settings editor and to Triggers.TriggerFired to
    ''' identify this profile's trigger.
    ''' </summary>
    Private _profileTriggerData As ProfileTriggerData
    ''' <summary>
    ''' Initialize replaces this default instance with the container's own settings object, so
    ''' Validate and SetState read whatever the container holds.
    ''' </summary>
    Private _settings As New DirectoryWatcherTriggerSettings
    Public ReadOnly Property Settings() As TriggerSettings Implements ITrigger.Settings
        Get
            Return _settings
        End Get
    End Property

#End Region

#Region " Settings Editor "

    Private _settingsEditor As DirectoryWatcherTriggerSettingsEditor
    Public ReadOnly Property SettingsEditor() As TriggerSettingsEditor Implements ITrigger.SettingsEditor
        Get
            ' Created on first read and reused afterwards; if read before Initialize, the editor
            ' receives Nothing as its container.
            If _settingsEditor Is Nothing Then _settingsEditor = New DirectoryWatcherTriggerSettingsEditor(_profileTriggerData)
            Return _settingsEditor
        End Get
    End Property

#End Region

#Region " Initialize "

    Public Sub Initialize(app As App, host As IHost, container As ProfileTriggerData, Optional data As Object = Nothing) Implements ITrigger.Initialize
        _profileTriggerData = container
        ' CType throws InvalidCastException when the container holds settings of another trigger
        ' type.
        _settings = CType(container.TriggerSettings, DirectoryWatcherTriggerSettings)
    End Sub

#End Region

#Region " Validate "

    ''' <summary>
    ''' Only enabled watchers are checked, in list order, and the first problem found is returned as
    ''' a warning; an empty list, or one where every watcher is disabled, yields OK. Directory
    ''' existence is not checked here, but SetState skips any watcher whose IsValid fails.
    ''' </summary>
    Public Function Validate(profile As Profile) As ValidateResult Implements ITrigger.Validate
        For Each watcher As DirectoryWatcherTriggerSettings.Watcher In _settings.Watchers
            If Not watcher.IsEnabled Then Continue For
            If watcher.Path.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "Path is empty.")
            ' Filters is a NotifyFilters flag set, so 0 means no kind of change is selected.
            If watcher.Filters = 0 Then Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "No filters are enabled.")
            If watcher.Filter.IsEmpty(True) Then Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "No filtering string entered.")
        Next
        Return ValidateResult.OK
    End Function

#End Region

#Region " SetState "

    ''' <summary>
    ''' Disabled stops every watcher and detaches its handlers. Enabled initialises, subscribes and
    ''' starts each enabled, valid watcher that is not yet attached. Any other state leaves the
    ''' watchers untouched. Returns True only for Enabled, whether or not any watcher actually
    ''' started.
    ''' </summary>
    Public Function SetState(profile As Profile, state As ProfileTriggerData.States, reason As ProfileTriggerData.StateReasons) As Boolean Implements ITrigger.SetState

        ' WaitInterval is scaled by 1000, so the default 5 gives 5000; it is reread on every
        ' enable, so edited settings apply.
        If state = ProfileTriggerData.States.Enabled Then pulseWait.Interval = _settings.WaitInterval * 1000
        If state = ProfileTriggerData.States.Enabled Then _pulseSuppressed = False
        ' This flag keeps a TimedOut that is still pending at disable time from firing the
        ' profile.
        If state = ProfileTriggerData.States.Disabled Then _pulseSuppressed = True
        For Each watcher As DirectoryWatcherTriggerSettings.Watcher In _settings.Watchers
            If state = ProfileTriggerData.States.Disabled Then
                watcher.Stop()
                ' Handlers are detached but the FileSystemWatcher instance is kept, so the next
                ' enable reuses it through Initialise.
                If watcher.EventsAttached Then
                    RemoveHandler watcher.FileSystemWatcher.Created, AddressOf FileSystemWatcher_Event
                    RemoveHandler watcher.FileSystemWatcher.Changed, AddressOf FileSystemWatcher_Event
                    RemoveHandler watcher.FileSystemWatcher.Renamed, AddressOf FileSystemWatcher_Event
                    watcher.EventsAttached = False
                End If
            Else
                If watcher.IsEnabled AndAlso watcher.IsValid() AndAlso state = ProfileTriggerData.States.Enabled Then
                    ' EventsAttached keeps the AddHandler and RemoveHandler calls paired; without
                    ' it, a repeated enable would subscribe the handler twice and raise it twice
                    ' per change.
                    If watcher.EventsAttached = False Then
                        watcher.Initialise()
                        ' Deleted is not subscribed, so removing files does not trigger the
                        ' profile.
                        AddHandler watcher.FileSystemWatcher.Created, AddressOf FileSystemWatcher_Event
                        AddHandler watcher.FileSystemWatcher.Changed, AddressOf FileSystemWatcher_Event
                        AddHandler watcher.FileSystemWatcher.Renamed, AddressOf FileSystemWatcher_Event
                        watcher.EventsAttached = True
                        ' Start's result is not checked: a failed start is only logged by the
                        ' watcher, and EventsAttached stays True until the next disable.
                        watcher.Start()
                    End If
                End If
            End If
        Next
        Return (state = ProfileTriggerData.States.Enabled)
    End Function

    Private WithEvents pulseWait As New Pulse
    Private _pulseSuppressed As Boolean
    Private fileSystemArgs As FileSystemEventArgs

    ''' <summary>
    ''' Every watcher feeds this one handler, so events from any directory beat the same Pulse and
    ''' share one wait.
    ''' </summary>
    Private Sub FileSystemWatcher_Event(ByVal sender As Object, e As FileSystemEventArgs)
        fileSystemArgs = e
        pulseWait.Beat()
    End Sub

    ''' <summary>
    ''' Hooked through WithEvents on pulseWait; the suppression flag is the only gate before the
    ''' profile fires.
    ''' </summary>
    Private Sub pulseWait_TimedOut(sender As Object, e As Pulse.TimedOutEventArgs) Handles pulseWait.TimedOut
        If _pulseSuppressed Then Return
        Triggers.TriggerFired(_profileTriggerData)
    End Sub

#End Region

End Class
End Namespace
