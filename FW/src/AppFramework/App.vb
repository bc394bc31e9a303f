Imports System.ComponentModel
Imports System.Threading
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.AppFramework.ExceptionHandlers.Handlers
Imports FW.AppFramework.Forms.Editors
Imports FW.AppFramework.Plugins
Imports FW.AppFramework.Settings
Imports FW.AppFramework.Theming
Imports FW.AppFramework.Updates
Imports FW.ExtensionMethods

Namespace AppFramework

  ''' <summary>
  ''' The application framework: one instance per program. It holds the settings, locations, log,
  ''' statistics, forms, plugins and ports, starts the program (Initialize, Run) and saves
  ''' everything again on Dispose.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.AppFramework.App")>
  Public NotInheritable Class App
    Implements IDisposable

#Region "Fields"

    Private Shared _activeInstance As App

    Friend _settings As AppSettings
    Friend _locations As LocationsSettings
    Friend _logging As Logging
    Friend _statistics As StatisticalSettings
    Friend _exceptions As ExceptionsSettings
    Friend _forms As AppForms
    Friend _pluginHost As PluginHost
    Friend _plugins As AppPlugins
    Friend _ports As Ports
    Friend _parameters As Parameters
    Friend _languages As Languages.Languages
    Friend _systray As AppSystray
    Friend _updates As UpdateChecker

    Friend _isPortable As Boolean
    Friend _neverSaveAnything As Boolean

    Private _state As AppState = AppState.Starting
    Private _serializer As SerializerFlag = SerializerFlag.Json
    Private _portableMode As PortableMode?
    Private _mutex As Mutex
    Private _ownsMutex As Boolean
    Private _instanceLock As Global.System.IO.FileStream
    Private _splashForm As Form
    Private _initialized As Boolean
    Private _disposed As Boolean

#End Region

#Region "Events"

    ''' <summary>
    ''' Raised by CreatePathsCustom once the custom folders exist.
    ''' </summary>
    Public Event AppPathsCreated(sender As Object, e As AppPathsCreatedEventArgs)

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Sets up every component and checks whether the program may start: State is Expired when
    ''' an expiry date is given and has passed, and AlreadyRunning when another instance holds the
    ''' mutex. Nothing is read from disk here; Initialize does that.
    ''' </summary>
    ''' <param name="name">The application's name.</param>
    ''' <param name="mutexName">The single-instance mutex; empty or Nothing allows any number of instances.</param>
    ''' <param name="args">The command-line arguments, parsed into Parameters.</param>
    ''' <param name="splashFormType">A form type shown from here until Run shows the main window, or Nothing.</param>
    ''' <param name="portableMode">Forces portable or normal mode; Nothing looks for the portable marker file.</param>
    ''' <param name="expiryDate">The date after which this build refuses to start, or Nothing.</param>
    ''' <param name="serializer">The format of the settings files; Nothing is JSON.</param>
    ''' <param name="parameterSwitches">The switch characters of the command line; Nothing is / - \.</param>
    Public Sub New(name As String, mutexName As String, args As String(), splashFormType As Type, portableMode As PortableMode?, expiryDate As Date?, serializer As SerializerFlag?, parameterSwitches As Char())

      _activeInstance = Me
      _portableMode = portableMode
      If serializer.HasValue Then _serializer = serializer.Value

      _settings = New AppSettings(Me)
      _settings.Application._name = name
      _settings.Application.NameReadable = name
      _locations = New LocationsSettings(Me)
      _logging = New Logging(Me)
      _statistics = New StatisticalSettings(Me)
      _exceptions = New ExceptionsSettings(Me)
      _forms = New AppForms(Me)
      _plugins = New AppPlugins(Me)
      _ports = New Ports(Me)
      _languages = New Languages.Languages(Me)
      _systray = New AppSystray(Me)
      _updates = New UpdateChecker(Me)
      If parameterSwitches Is Nothing OrElse parameterSwitches.Length = 0 Then
        _parameters = New Parameters(If(args, New String() {}))
      Else
        _parameters = New Parameters(If(args, New String() {}), parameterSwitches)
      End If

      ' Only a date passed by the caller can expire the program.
      If expiryDate.HasValue AndAlso Date.Now > expiryDate.Value Then
        _state = AppState.Expired
        Exit Sub
      End If

      If mutexName.IsNotEmpty Then
        Dim createdNew As Boolean
        _mutex = New Mutex(True, mutexName, createdNew)
        _ownsMutex = createdNew
        If Not createdNew Then
          _state = AppState.AlreadyRunning
          Exit Sub
        End If
      End If

      If splashFormType IsNot Nothing Then
        Try
          _splashForm = CType(Activator.CreateInstance(splashFormType), Form)
          _splashForm.Show()
          _splashForm.Refresh()
        Catch ex As Exception
          _splashForm = Nothing
        End Try
      End If

    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The App constructed last.
    ''' </summary>
    Public Shared ReadOnly Property ActiveInstance As App
      Get
        Return _activeInstance
      End Get
    End Property

    Public ReadOnly Property State As AppState
      Get
        Return _state
      End Get
    End Property

    Public ReadOnly Property Settings As AppSettings
      Get
        Return _settings
      End Get
    End Property

    Public ReadOnly Property Locations As LocationsSettings
      Get
        Return _locations
      End Get
    End Property

    Public ReadOnly Property Logging As Logging
      Get
        Return _logging
      End Get
    End Property

    Public ReadOnly Property Statistics As StatisticalSettings
      Get
        Return _statistics
      End Get
    End Property

    Public ReadOnly Property Exceptions As ExceptionsSettings
      Get
        Return _exceptions
      End Get
    End Property

    Public ReadOnly Property Forms As AppForms
      Get
        Return _forms
      End Get
    End Property

    ''' <summary>
    ''' The host given to Initialize, or a plain PluginHost when none was given.
    ''' </summary>
    Public ReadOnly Property PluginHost As PluginHost
      Get
        Return _pluginHost
      End Get
    End Property

    Public ReadOnly Property Plugins As AppPlugins
      Get
        Return _plugins
      End Get
    End Property

    Public ReadOnly Property Ports As Ports
      Get
        Return _ports
      End Get
    End Property

    ''' <summary>
    ''' The command-line arguments given to the constructor.
    ''' </summary>
    Public ReadOnly Property Parameters As Parameters
      Get
        Return _parameters
      End Get
    End Property

    Public ReadOnly Property Languages As Languages.Languages
      Get
        Return _languages
      End Get
    End Property

    Public ReadOnly Property Systray As AppSystray
      Get
        Return _systray
      End Get
    End Property

    Public ReadOnly Property Updates As UpdateChecker
      Get
        Return _updates
      End Get
    End Property

    ''' <summary>
    ''' The format of the settings, system, statistics and plugins files.
    ''' </summary>
    Public Property Serializer As SerializerFlag
      Get
        Return _serializer
      End Get
      Set(value As SerializerFlag)
        _serializer = value
      End Set
    End Property

    ''' <summary>
    ''' True when the settings live beside the program (in its Settings folder) rather than in the
    ''' user's application data. Known once Initialize has set up the paths.
    ''' </summary>
    Public ReadOnly Property IsPortable As Boolean
      Get
        Return _isPortable
      End Get
    End Property

    ''' <summary>
    ''' When True, nothing (settings, statistics, log, plugin settings, folders) is written to disk.
    ''' </summary>
    Public Property NeverSaveAnything As Boolean
      Get
        Return _neverSaveAnything
      End Get
      Set(value As Boolean)
        _neverSaveAnything = value
      End Set
    End Property

    ''' <summary>
    ''' The form given to Run.
    ''' </summary>
    Public Property MainForm As Form

    ''' <summary>
    ''' The log window opened by Forms.ShowLog.
    ''' </summary>
    Public Property LoggingForm As Global.FW.AppFramework.Forms.Logging

    ''' <summary>
    ''' The theme editor opened by Forms.ShowThemeEditor.
    ''' </summary>
    Public Property ThemeEditorForm As ThemeEditor

    ''' <summary>
    ''' The language editor opened by Forms.ShowLanguageEditor.
    ''' </summary>
    Public Property LanguageEditorForm As LanguageEditor

#End Region

#Region "Startup"

    ''' <summary>
    ''' Sets up and creates the folders, loads the statistics, the system settings and the
    ''' program's own settings (type T; a new T when no file exists), attaches the exception
    ''' handlers, and scans the plugins folder and languages as the application settings ask. When
    ''' another process holds the settings folder's lock, State is AlreadyRunning and Nothing returns.
    ''' </summary>
    ''' <returns>The program's settings, also held in Settings.Custom.</returns>
    Public Function Initialize(Of T)(Optional host As PluginHost = Nothing) As T

      _pluginHost = If(host, New PluginHost(Me))

      If _settings.Application.EnableVisualStyles Then Application.EnableVisualStyles()

      SetupPaths(False)
      CreatePaths()
      ' Under Mono the mutex holds only within one process; a lock on a file in the settings folder,
      ' held until Dispose, holds between processes (programs with other settings folders run side by side).
      If _mutex IsNot Nothing AndAlso Not _neverSaveAnything Then
        Try
          _instanceLock = New Global.System.IO.FileStream(_locations.File.Settings & ".lock", Global.System.IO.FileMode.OpenOrCreate, Global.System.IO.FileAccess.ReadWrite, Global.System.IO.FileShare.None)
          _instanceLock.Lock(0, 1)
        Catch ex As Global.System.IO.IOException
          _state = AppState.AlreadyRunning
          Return Nothing
        End Try
      End If
      RestoreBackup()
      ' The Backup/Restore window backs up the settings folder unless the program named its own locations.
      If _settings.BackupRestore.Locations.Count = 0 Then _settings.BackupRestore.Locations.Add(New BackupRestoreSettings.LocationPath("", Nothing, "Settings", $"The settings of {_settings.Application.NameReadable}", _locations.Path.ApplicationData))

      AddLogEntryIfEnabled($"{_settings.Application.NameReadable} is starting.", Logging.LogLevel.Information, Logging.Categories.SYSTEM)
      AddLogEntryIfEnabled($"Application data: {_locations.Path.ApplicationData}{If(_isPortable, " (portable)", "")}", Logging.LogLevel.Debug, Logging.Categories.SYSTEM)

      ' Statistics
      Dim statistics As StatisticalSettings = Nothing
      If Global.System.IO.File.Exists(_locations.File.Statistics) Then
        Try
          statistics = StatisticalSettings.Load(_locations.File.Statistics, _serializer)
        Catch ex As Exception
          AddLogEntryIfEnabled($"Error loading statistics: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
          _logging._hasStartupErrors = True
        End Try
      End If
      If statistics IsNot Nothing Then _statistics = statistics
      _statistics._parent = Me
      _statistics.LastLaunched = DateTime.Now
      _statistics.LaunchCount += 1

      ' System settings (metrics, columns, properties)
      Dim system As SystemSettings = Nothing
      If Global.System.IO.File.Exists(_locations.File.System) Then
        Try
          system = SystemSettings.Load(Me, _locations.File.System, _serializer)
        Catch ex As Exception
          AddLogEntryIfEnabled($"Error loading system settings: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
          _logging._hasStartupErrors = True
        End Try
      End If
      If system IsNot Nothing Then
        system._parent = Me
        _settings.System = system
      End If

      ' The program's own settings
      Dim custom As Object = Nothing
      If Global.System.IO.File.Exists(_locations.File.Settings) Then
        Try
          custom = AppSettings.Load(Of T)(Me)
          _settings._isCustomFromDisk = custom IsNot Nothing
        Catch ex As Exception
          AddLogEntryIfEnabled($"Error loading settings: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
          _logging._hasStartupErrors = True
        End Try
      End If
      If custom Is Nothing Then custom = Activator.CreateInstance(GetType(T))
      _settings.Custom = custom

      SetupExceptionHandlers()

      If _settings.Application.EnablePlugins <> ApplicationSettings.PluginMode.Disabled Then
        _plugins.UpdatePlugins()
        _plugins.ScanPlugins()
      End If

      If _settings.Application.EnableLanguages Then _languages.Setup()

      _initialized = True
      Return CType(custom, T)

    End Function

    ''' <summary>
    ''' Fills every Path and File location. The settings folder is the Settings folder beside the
    ''' program in portable mode, else NameAppPath (or Name) under the user's application data.
    ''' </summary>
    ''' <param name="redetectPortable">Looks for the portable marker file again, as after the settings were moved.</param>
    Public Sub SetupPaths(redetectPortable As Boolean)

      Dim path As LocationsPathSettings = _locations.Path
      Dim file As LocationsFileSettings = _locations.File
      Dim appName As String = If(_settings.Application.NameAppPath.IsNotEmpty, _settings.Application.NameAppPath, _settings.Application.Name)
      Dim safeName As String = appName.MakeFilesystemLegal(False)

      path._application = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Global.System.IO.Path.DirectorySeparatorChar, Global.System.IO.Path.AltDirectorySeparatorChar)
      file._portable = Global.System.IO.Path.Combine(path._application, $"{safeName}.portable")

      If _portableMode.HasValue AndAlso Not redetectPortable Then
        _isPortable = (_portableMode.Value = PortableMode.Portable)
      Else
        _isPortable = Global.System.IO.File.Exists(file._portable)
      End If

      If _isPortable Then
        path._applicationDataBase = path._application
        path._applicationData = Global.System.IO.Path.Combine(path._application, "Settings")
      Else
        path._applicationDataBase = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        path._applicationData = Global.System.IO.Path.Combine(path._applicationDataBase, safeName)
      End If

      path._applicationFonts = Global.System.IO.Path.Combine(path._application, "Fonts")
      path._logs = Global.System.IO.Path.Combine(path._applicationData, "Logs")
      path._updates = Global.System.IO.Path.Combine(path._applicationData, "Updates")
      path._updatesTemp = Global.System.IO.Path.Combine(path._updates, "Temp")
      path._pgo = Global.System.IO.Path.Combine(path._applicationData, "PGO")
      ' A plugins folder set from outside is kept.
      If path._plugins.IsEmpty(True) Then path._plugins = Global.System.IO.Path.Combine(path._application, "Plugins")
      path._pluginSettings = Global.System.IO.Path.Combine(path._applicationData, "PluginSettings")
      path._languages = Global.System.IO.Path.Combine(path._application, "Languages")
      path._themes = Global.System.IO.Path.Combine(path._application, "Themes")
      path._tools = Global.System.IO.Path.Combine(path._application, "Tools")

      ' Files. PrependFilenames lets two programs share one folder, e.g. "Launcher.Settings.jso".
      Dim prefix As String = If(_settings.PrependFilenames.IsNotEmpty, $"{_settings.PrependFilenames}.", "")
      Dim extension As String = If(_serializer = SerializerFlag.Xml, "xml", "jso")
      Dim entry As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()

      file._application = If(entry IsNot Nothing, entry.Location, Application.ExecutablePath)
      file._settings = Global.System.IO.Path.Combine(path._applicationData, $"{prefix}Settings.{extension}")
      file._system = Global.System.IO.Path.Combine(path._applicationData, $"{prefix}System.{extension}")
      file._statistics = Global.System.IO.Path.Combine(path._applicationData, $"{prefix}Statistics.{extension}")
      file._plugins = Global.System.IO.Path.Combine(path._applicationData, $"{prefix}Plugins.{extension}")
      file._lock = Global.System.IO.Path.Combine(path._application, $"{safeName}.lock")
      file._log = Global.System.IO.Path.Combine(path._logs, $"{prefix}{DateTime.Now:yyyy-MM-dd HH-mm-ss}.log")
      file._license = Global.System.IO.Path.Combine(path._applicationData, $"{prefix}License.{extension}")
      file._restarting = Global.System.IO.Path.Combine(path._applicationData, $"{prefix}Restarting")
      file._archiver = Global.System.IO.Path.Combine(path._tools, "7z.exe")
      ' Without Tools\7z.exe, the 7-Zip program on the PATH (7z) is used.
      If Not Global.System.IO.File.Exists(file._archiver) Then file._archiver = If((Environment.GetEnvironmentVariable("PATH") & "").Split(Global.System.IO.Path.PathSeparator).SelectMany(Function(folder) {Global.System.IO.Path.Combine(folder, "7z"), Global.System.IO.Path.Combine(folder, "7z.exe")}).FirstOrDefault(AddressOf Global.System.IO.File.Exists), file._archiver)
      file.SetupFontLocations(path._applicationFonts)

    End Sub

    ''' <summary>
    ''' Creates the folders SetupPaths named that the framework writes to.
    ''' </summary>
    Private Sub CreatePaths()
      If _neverSaveAnything Then Exit Sub
      For Each folder As String In {_locations.Path.ApplicationData, _locations.Path.Logs, _locations.Path.PluginSettings, _locations.Path.Updates}
        Try
          If Not Global.System.IO.Directory.Exists(folder) Then Global.System.IO.Directory.CreateDirectory(folder)
        Catch ex As Exception
          _logging.Add($"Error creating the folder {folder}: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
          _logging._hasStartupErrors = True
        End Try
      Next
    End Sub

    ''' <summary>
    ''' Completes a restore that the Backup/Restore window staged as Updates\Restore.afb: the
    ''' backed-up folders are extracted beside the settings folder (over it), then the file is removed.
    ''' </summary>
    Friend Sub RestoreBackup()
      Dim restoreFile As String = Global.System.IO.Path.Combine(_locations.Path.Updates, "Restore.afb")
      If _neverSaveAnything OrElse Not Global.System.IO.File.Exists(restoreFile) Then Exit Sub
      Dim archive As New FW.IO.File.Archive(_locations.File.Archiver) With {.Filename = restoreFile, .DecompressionDestination = Global.System.IO.Path.GetDirectoryName(_locations.Path.ApplicationData)}
      If archive.Decompress() Then
        Global.System.IO.File.Delete(restoreFile)
        AddLogEntryIfEnabled("The backup has been restored.", Logging.LogLevel.Information, Logging.Categories.SYSTEM)
      Else
        _logging.Add($"Error restoring the backup: {archive.OutputError}{archive.OutputStandard}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
        _logging._hasStartupErrors = True
      End If
    End Sub

    ''' <summary>
    ''' Creates each folder in Locations.Path.Custom that does not exist yet, then raises
    ''' AppPathsCreated with the folders that were created.
    ''' </summary>
    Public Sub CreatePathsCustom()
      Dim created As New List(Of String)
      If Not _neverSaveAnything Then
        For Each item As KeyValuePair(Of String, String) In _locations.Path.Custom
          If item.Value.IsEmpty(True) Then Continue For
          Try
            If Not Global.System.IO.Directory.Exists(item.Value) Then
              Global.System.IO.Directory.CreateDirectory(item.Value)
              created.Add(item.Value)
            End If
          Catch ex As Exception
            _logging.Add($"Error creating the folder {item.Key} ({item.Value}): {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
            _logging._hasStartupErrors = True
          End Try
        Next
      End If
      RaiseEvent AppPathsCreated(Me, New AppPathsCreatedEventArgs(created))
    End Sub

    ''' <summary>
    ''' Attaches the handlers chosen by Exceptions.Handler and CatchFirstChanceExceptions.
    ''' </summary>
    Private Sub SetupExceptionHandlers()
      Core._parent = Me
      Select Case _exceptions.Handler
        Case ExceptionsSettings.HandlingMode.MantisBT
          AddHandler Application.ThreadException, AddressOf MantisBT.CatchException
          AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf MantisBT.CatchDomainException
        Case ExceptionsSettings.HandlingMode.CaptureWithNoReporting
          AddHandler Application.ThreadException, AddressOf Viewer.CatchException
          AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Viewer.CatchDomainException
        Case ExceptionsSettings.HandlingMode.CaptureToLog
          AddHandler Application.ThreadException, AddressOf Log.CatchException
          AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Log.CatchDomainException
      End Select
      If _exceptions.CatchFirstChanceExceptions Then AddHandler AppDomain.CurrentDomain.FirstChanceException, AddressOf Core.CatchFirstChanceException
    End Sub

    Private Sub RemoveExceptionHandlers()
      RemoveHandler Application.ThreadException, AddressOf MantisBT.CatchException
      RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf MantisBT.CatchDomainException
      RemoveHandler Application.ThreadException, AddressOf Viewer.CatchException
      RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Viewer.CatchDomainException
      RemoveHandler Application.ThreadException, AddressOf Log.CatchException
      RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Log.CatchDomainException
      RemoveHandler AppDomain.CurrentDomain.FirstChanceException, AddressOf Core.CatchFirstChanceException
    End Sub

    ''' <summary>
    ''' Registers the main form, closes the splash form and runs the message loop until the main
    ''' form closes.
    ''' </summary>
    Public Sub Run(mainForm As Form, Optional options As AppForms.RegisterFormOptions = AppForms.RegisterFormOptions.Auto)
      Me.MainForm = mainForm
      _forms.Register(mainForm, options)

      If _splashForm IsNot Nothing Then
        _splashForm.Close()
        _splashForm.Dispose()
        _splashForm = Nothing
      End If

      _state = AppState.Running
      _ports.Start()
      AddLogEntryIfEnabled($"{_settings.Application.NameReadable} is running.", Logging.LogLevel.Debug, Logging.Categories.SYSTEM)

      Application.Run(mainForm)

      _state = AppState.Terminating
    End Sub

#End Region

#Region "Utility"

    ''' <summary>
    ''' Adds a log entry only when logging is enabled; without text it adds a blank entry.
    ''' </summary>
    Public Function AddLogEntryIfEnabled(Optional text As String = Nothing, Optional level As Logging.LogLevel = Logging.LogLevel.Information, Optional category As String = Nothing) As Logging.Entry
      If Not _settings.Logging.EnableLogging Then Return Nothing
      If text Is Nothing Then Return _logging.Add()
      Return _logging.Add(text, level, category)
    End Function

    ''' <summary>
    ''' Shows a message box. In the text, tabToken becomes a tab, lineToken a line break and
    ''' "{app}" the application's name; without a caption the application's name is used.
    ''' </summary>
    Public Function Message(text As String, Optional caption As String = Nothing, Optional buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional icon As MessageBoxIcon = MessageBoxIcon.None, Optional tabToken As String = "\t\", Optional lineToken As String = "|") As DialogResult
      Dim name As String = If(_settings.Application.NameReadable.IsNotEmpty, _settings.Application.NameReadable, _settings.Application.Name)
      If text Is Nothing Then text = ""
      If tabToken.IsNotEmpty Then text = text.Replace(tabToken, vbTab)
      If lineToken.IsNotEmpty Then text = text.Replace(lineToken, vbNewLine)
      text = text.Replace("{app}", name)
      If caption.IsEmpty(True) Then caption = name

      If MainForm IsNot Nothing AndAlso Not MainForm.IsDisposed AndAlso MainForm.Visible AndAlso Not MainForm.InvokeRequired Then
        Return MessageBox.Show(MainForm, text, caption, buttons, icon)
      End If
      Return MessageBox.Show(text, caption, buttons, icon)
    End Function

#End Region

#Region "Shutdown"

    ''' <summary>
    ''' Tells the plugins, saves the plugin settings, statistics, system settings, program
    ''' settings and log, cleans up, releases the mutex, and starts the program again when
    ''' Settings.System.RestartRequired is set. An App that never started (expired or already
    ''' running) saves nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
      If _disposed Then Exit Sub
      _disposed = True

      If _initialized Then
        _state = AppState.Terminating
        AddLogEntryIfEnabled($"{_settings.Application.NameReadable} is shutting down.", Logging.LogLevel.Information, Logging.Categories.SYSTEM)

        Try
          _plugins.NotifyOfShutdown()
        Catch ex As Exception
          AddLogEntryIfEnabled($"Error notifying plugins of shutdown: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.PLUGINS)
        End Try

        _statistics.LastExited = DateTime.Now
        If _statistics.LastLaunched.HasValue Then _statistics.LastDuration = _statistics.LastExited.Value - _statistics.LastLaunched.Value
        _statistics.TotalDuration += _statistics.LastDuration

        If Not _neverSaveAnything Then
          SaveAll()
        End If

        RemoveExceptionHandlers()
      End If

      Try
        _ports.Dispose()
      Catch ex As Exception
      End Try
      _systray.Dispose()

      If _splashForm IsNot Nothing Then
        _splashForm.Dispose()
        _splashForm = Nothing
      End If

      If _mutex IsNot Nothing Then
        Try
          If _ownsMutex Then _mutex.ReleaseMutex()
        Catch ex As Exception
        End Try
        _mutex.Dispose()
        _mutex = Nothing
      End If
      If _instanceLock IsNot Nothing Then _instanceLock.Dispose()

      If _activeInstance Is Me Then _activeInstance = Nothing

      ' A restart asked for (Settings.System.RestartRequired) starts the program anew once this one
      ' has saved everything and let go of the single-instance check.
      If _settings.System.RestartRequired Then Global.System.Diagnostics.Process.Start(_locations.File.Application)
    End Sub

    Private Sub SaveAll()
      Try
        _plugins.SavePluginsSettings()
        _plugins.Save()
      Catch ex As Exception
        AddLogEntryIfEnabled($"Error saving plugin settings: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.PLUGINS)
      End Try

      Try
        _statistics.Save(Of StatisticalSettings)(_locations.File.Statistics)
      Catch ex As Exception
        AddLogEntryIfEnabled($"Error saving statistics: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
      End Try

      Try
        _settings.PerformMaintenance()
        _settings.System.Save(Of SystemSettings)(_locations.File.System)
      Catch ex As Exception
        AddLogEntryIfEnabled($"Error saving system settings: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
      End Try

      Try
        If _settings.SaveSettings AndAlso _settings.Custom IsNot Nothing Then _settings.Save()
      Catch ex As Exception
        AddLogEntryIfEnabled($"Error saving settings: {ex.Message}", Logging.LogLevel.Warning, Logging.Categories.SYSTEM)
      End Try

      For Each cleanUp As LocationsSettings.CleanUpEntry In _locations.CleanUps
        Try
          If cleanUp.Type = LocationsSettings.CleanUpEntry.CleanUpEntryType.File Then
            If Global.System.IO.File.Exists(cleanUp.Path) Then Global.System.IO.File.Delete(cleanUp.Path)
          ElseIf Global.System.IO.Directory.Exists(cleanUp.Path) Then
            Global.System.IO.Directory.Delete(cleanUp.Path, True)
          End If
        Catch ex As Exception
        End Try
      Next

      If _settings.Logging.EnableLogging Then
        _logging.Save()
        _settings.Logging.CleanLogFiles()
      End If
    End Sub

#End Region

#Region "Types"

    ''' <summary>
    ''' The state of the application. AlreadyRunning, InvalidExecutable and Expired mean the
    ''' program must not start (see EnumExtensions.ShouldExit).
    ''' </summary>
    <Flags>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.App.AppState")>
    Public Enum AppState As Integer
      Starting = 1
      Running = 2
      Terminating = 4
      Expired = 8
      InvalidExecutable = 16
      AlreadyRunning = 256
    End Enum

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.App.SerializerFlag")>
    Public Enum SerializerFlag As Integer
      Xml
      Json
    End Enum

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.App.PortableMode")>
    Public Enum PortableMode As Integer
      Normal = 0
      Portable = 1
    End Enum

    ''' <summary>
    ''' Carries the custom folders CreatePathsCustom created.
    ''' </summary>
    <XmlType("VellaZa.Framework.AppFramework.App.AppPathsCreatedEventArgs")>
    Public Class AppPathsCreatedEventArgs
      Inherits EventArgs

      Public Sub New(created As IList(Of String))
        _Created = New ObjectModel.ReadOnlyCollection(Of String)(created)
      End Sub

      Public ReadOnly Property Created As ObjectModel.ReadOnlyCollection(Of String)
    End Class

#End Region

  End Class

End Namespace
