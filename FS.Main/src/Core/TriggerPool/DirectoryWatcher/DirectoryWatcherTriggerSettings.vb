' Holds the persisted settings of the directory watcher trigger: a wait interval and a list of
' watchers. Each watcher describes one directory, its NotifyFilters flags, a file name pattern and
' whether subfolders count. Each Watcher also owns runtime state kept out of JSON and XML
' serialization: the FileSystemWatcher it drives and the EventsAttached flag the trigger uses to
' track its subscriptions. Calls are expected in this order: Initialise creates the
' FileSystemWatcher once, Start copies the current settings into it and begins raising events, and
' Stop pauses it without disposing. Dispose releases it.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports FW.Forms.Forms
Imports FS.Plugins
Imports FS.Plugins.Forms.Base
Imports FS.Plugins.Forms.Editors
Imports FW.ExtensionMethods
Imports Newtonsoft.Json

Namespace Core.TriggerPool.DirectoryWatcher
    Public Class DirectoryWatcherTriggerSettings
        Inherits FS.Plugins.TriggerSettings


#Region " Public Properties "

#Region " Watch Interval "

        Private _waitInterval As Integer = 5
        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(5)> _
        Public Property WaitInterval As Integer
            Get
                Return _waitInterval
            End Get
            Set(value As Integer)
                ' Values below 1 are clamped, so 0 and -3 both store 1; the trigger multiplies the
                ' stored value by 1000 for its Pulse interval.
                If value < 1 Then value = 1
                _waitInterval = value
            End Set
        End Property

#End Region

#Region " Watchers "

        ''' <summary>
        ''' The getter returns the live list, so adding or removing watchers through it changes
        ''' these settings directly; the setter replaces the whole list.
        ''' </summary>
        Private _watchers As New List(Of Watcher)
        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(GetType(List(Of Watcher)), Nothing)> _
        Public Property Watchers() As List(Of Watcher)
            Get
                Return _watchers
            End Get
            Set(ByVal value As List(Of Watcher))
                _watchers = value
            End Set
        End Property

#End Region

#End Region

#Region " Watcher Class "

        ''' <summary>
        ''' One watched directory. Path, IsEnabled, Filters, Filter and IncludeSubFolders are
        ''' persisted; IsRunning, FileSystemWatcher and EventsAttached are runtime-only and start as
        ''' Nothing or False after loading.
        ''' </summary>
        Public Class Watcher
            Implements IDisposable


#Region " Public Properties "

#Region " Settings "

#Region " Path "

            Private _Path As String = ""
            <Category("Behavior")> _
            <Description("")> _
            <Browsable(True)> _
            <DefaultValue("")> _
            Public Property Path() As String
                Get
                    Return _Path
                End Get
                Set(ByVal value As String)
                    _Path = value
                End Set
            End Property

#End Region

#Region " Is Enabled "

            ''' <summary>
            ''' Disabled watchers are skipped by Validate and never started by SetState, but
            ''' SetState still calls Stop on them when the trigger is disabled.
            ''' </summary>
            Private _IsEnabled As Boolean = True
            <Category("Behavior")> _
            <Description("")> _
            <Browsable(True)> _
            <DefaultValue(True)> _
            Public Property IsEnabled() As Boolean
                Get
                    Return _IsEnabled
                End Get
                Set(ByVal value As Boolean)
                    _IsEnabled = value
                End Set
            End Property

#End Region

#Region " Is Running "

            <JsonIgnore()> _
            <XmlIgnore()> _
            Public ReadOnly Property IsRunning() As Boolean
                Get
                    ' False until Initialise has created the watcher; after that it mirrors
                    ' EnableRaisingEvents, which Start sets and Stop and Dispose clear.
                    If _FileSystemWatcher Is Nothing Then Return False
                    Return _FileSystemWatcher.EnableRaisingEvents
                End Get
            End Property

#End Region

#Region " Filters "

            ''' <summary>
            ''' Flag enum whose values combine with Or, for example LastWrite Or FileName; a value
            ''' of 0 makes Validate warn for an enabled watcher.
            ''' </summary>
            Private _Filters As NotifyFilters = NotifyFilters.LastWrite
            <Category("Behavior")> _
            <Description("")> _
            <Browsable(True)> _
            <DefaultValue(GetType(NotifyFilters), "LastWrite")> _
            Public Property Filters() As NotifyFilters
                Get
                    Return _Filters
                End Get
                Set(ByVal value As NotifyFilters)
                    _Filters = value
                End Set
            End Property

#End Region

#Region " Filter "

            ''' <summary>
            ''' Name pattern handed to FileSystemWatcher.Filter on Start; an empty string makes
            ''' Validate warn for an enabled watcher.
            ''' </summary>
            Private _Filter As String = ""
            <Category("Behavior")> _
            <Description("")> _
            <Browsable(True)> _
            <DefaultValue("")> _
            Public Property Filter() As String
                Get
                    Return _Filter
                End Get
                Set(ByVal value As String)
                    _Filter = value
                End Set
            End Property

#End Region

#Region " Include Sub Folders "

            ''' <summary>
            ''' Copied to IncludeSubdirectories on each Start.
            ''' </summary>
            Private _IncludeSubFolders As Boolean = True
            <Category("Behavior")> _
            <Description("")> _
            <Browsable(True)> _
            <DefaultValue(True)> _
            Public Property IncludeSubFolders() As Boolean
                Get
                    Return _IncludeSubFolders
                End Get
                Set(ByVal value As Boolean)
                    _IncludeSubFolders = value
                End Set
            End Property

#End Region

#End Region

#Region " Security "

#Region " FileSystem Watcher "

            ''' <summary>
            ''' Hidden from the property grid and from serialization; Initialise creates it and
            ''' Dispose releases it.
            ''' </summary>
            Private _FileSystemWatcher As FileSystemWatcher
            <Category("Behavior")> _
            <Description("")> _
            <Browsable(False)> _
            <DefaultValue(GetType(FileSystemWatcher), Nothing)> _
            <JsonIgnore()> _
            <XmlIgnore()> _
            Public Property FileSystemWatcher() As FileSystemWatcher
                Get
                    Return _FileSystemWatcher
                End Get
                Set(ByVal value As FileSystemWatcher)
                    _FileSystemWatcher = value
                End Set
            End Property

#End Region

#Region " Events Attached "

            ''' <summary>
            ''' Maintained by the trigger's SetState, which sets it True after attaching its
            ''' handlers and False after detaching them. It is not serialized, so a reloaded watcher
            ''' reports False.
            ''' </summary>
            Private _EventsAttached As Boolean
            <Category("Behavior")> _
            <Description("")> _
            <Browsable(True)> _
            <DefaultValue(False)> _
            <JsonIgnore()> _
            <XmlIgnore()> _
            Public Property EventsAttached() As Boolean
                Get
                    Return _EventsAttached
                End Get
                Set(ByVal value As Boolean)
                    _EventsAttached = value
                End Set
            End Property

#End Region

#End Region

#End Region


#Region " Public Methods "

            ''' <summary>
            ''' Initialises the filesystem watcher
            ''' </summary>
            Public Sub Initialise()
                ' Creates the watcher only once; later calls keep the existing instance, so
                ' repeated enable cycles reuse it.
                If _FileSystemWatcher Is Nothing Then _FileSystemWatcher = New FileSystemWatcher()
            End Sub

            ''' <summary>
            ''' Starts the directory watcher
            ''' </summary>
            ''' <returns>Boolean.</returns>
            Public Function Start() As Boolean
                ' Settings are copied in on every Start, so edits to Path, Filter, Filters or
                ' IncludeSubFolders apply the next time the watcher starts. Any exception, such as
                ' a Path that no longer exists or a call made before Initialise, is logged and
                ' returns False without rethrowing.
                Try
                    _FileSystemWatcher.NotifyFilter = _Filters
                    _FileSystemWatcher.Filter = _Filter
                    _FileSystemWatcher.Path = _Path
                    _FileSystemWatcher.IncludeSubdirectories = _IncludeSubFolders
                    ' The buffer size is an application-wide advanced setting shared by all
                    ' watchers.
                    _FileSystemWatcher.InternalBufferSize = Startup.AppSettings.Advanced.DirectoryWatcherBufferSize
                    _FileSystemWatcher.EnableRaisingEvents = True
                Catch ex As Exception
                    Startup.App.Logging.Add(String.Format("DirectoryWatcher Trigger start error: {0}", ex.Message), FW.AppFramework.Logging.LogLevel.Error, Nothing)
                    Return False
                End Try
                ' True once EnableRaisingEvents has been set without an exception.
                Return _FileSystemWatcher.EnableRaisingEvents
            End Function

            Public Sub [Stop]()
                ' Only pauses event raising and does nothing when Initialise never ran; the
                ' instance stays for a later Start.
                If Not _FileSystemWatcher Is Nothing Then _FileSystemWatcher.EnableRaisingEvents = False
            End Sub

            ''' <summary>
            ''' Determines if the current watcher settings are valid
            ''' </summary>
            ''' <returns><c>true</c> if valid; otherwise, <c>false</c>.</returns>
            Public Function IsValid() As Boolean
                ' A blank path, or a directory that is missing when checked, makes the watcher
                ' invalid; SetState then leaves it unstarted.
                If Path.IsEmpty(True) Then Return False
                If Not Path.DirectoryExistsOnDisk().Item1 Then Return False
                Return True
            End Function

#End Region


#Region " IDisposable Support "

            Private disposedValue As Boolean
            Protected Overridable Sub Dispose(ByVal disposing As Boolean)
                If Not Me.disposedValue Then
                    ' Events are switched off before the watcher is disposed, and only when called
                    ' with disposing True.
                    If disposing AndAlso Not Me.FileSystemWatcher Is Nothing Then
                        Me.FileSystemWatcher.EnableRaisingEvents = False
                        _FileSystemWatcher.Dispose()
                    End If
                End If
                ' disposedValue is set even when called with disposing False, so any later Dispose
                ' call skips releasing the watcher.
                Me.disposedValue = True
            End Sub
            Public Sub Dispose() Implements IDisposable.Dispose
                Dispose(True)
                ' Suppresses finalization; the class declares no finalizer of its own.
                GC.SuppressFinalize(Me)
            End Sub

#End Region

        End Class

#End Region

    End Class
End Namespace
