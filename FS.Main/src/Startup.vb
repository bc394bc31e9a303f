' Drives application startup and shutdown: Main builds the framework App object, stops early when
' it reports the instance as already running, terminating or expired, and otherwise configures
' settings, plugins, paths, profiles and the main form before running it. The typed settings
' returned by Initialize are kept in AppSettings and handed to the plugin host and the settings
' class, so later code such as theming reads one shared instance. An AssemblyResolve handler is
' registered first and removed on the way out, and it loads prefixed plugin assemblies from the
' framework's plugins folder. The Setup_ helpers register named web locations, folders and files
' that later steps rely on.
Option Explicit On
Option Strict On
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports FS.Main.Common
Imports FW.AppFramework
Imports FW.AppFramework.App
Imports FW.AppFramework.AppForms
Imports FW.ExtensionMethods

Public NotInheritable Class Startup

#Region " Local Constants and Variables "
  Friend Shared FILESIEVE_VERSION_WINDOW As String = $"FileSieve {Application.ProductVersion.Substring(0, 4)}"
  ''' <summary>
  ''' Fixed release date; Main copies it into the framework's About settings through AppReleaseDate.
  ''' </summary>
  Private Shared _AppReleaseDate As Date = #4/22/2022#

  ''' <summary>
  ''' Starts as True and is Friend so code elsewhere in the assembly can clear it; IsStarting only
  ''' reads it.
  ''' </summary>
  Friend Shared _isStarting As Boolean = True

  Private Shared _faDutotoneFontFamily As FontFamily
  Private Shared _faDutotoneFont As Font
  ''' <summary>
  ''' WithEvents lets _app_AppPathsCreated attach to this field with a Handles clause.
  ''' </summary>
  Private Shared WithEvents _app As App

  Private Shared _AppSettings As FS.Plugins.Settings
  Private Shared _AppExpiryDate As Date?

  Friend Shared _syncContext As SynchronizationContext

#End Region

#Region " Public Properties "
  ' *********************************************************************************************
  ''' <summary>		
  '''   Get the instance for the Dutoneone-font secondary font.
  ''' </summary>
  ''' <value>
  '''   <para>Type: <see cref="Font"/></para></value>
  ''' =================================================================================
  Public Shared ReadOnly Property FaDutotoneFont As Font
    Get
      Return _faDutotoneFont
    End Get
  End Property

  ' *********************************************************************************************
  ''' <summary>		
  '''   Get the instance for the Light-font secondary font.
  ''' </summary>
  ''' <value>
  '''   <para>Type: <see cref="Font"/></para></value>
  ''' =================================================================================
  Public Shared ReadOnly Property FaLightFont As Font
    Get
      Return _faLightFont
    End Get
  End Property

  Friend Shared ReadOnly Property App As App
    Get
      Return _app
    End Get
  End Property

  ''' <summary>
  ''' Main assigns this from Initialize, and the theming code reads its colors through this
  ''' property, so theming must not run before that step.
  ''' </summary>
  Public Shared Property AppSettings As FS.Plugins.Settings
    Get
      Return _AppSettings
    End Get
    Set
      _AppSettings = Value
    End Set
  End Property

  Public Shared ReadOnly Property AppReleaseDate As Date
    Get
      Return _AppReleaseDate
    End Get
  End Property

  Friend Shared ReadOnly Property AppExpiryDate As Date?
    Get
      Return _AppExpiryDate
    End Get
  End Property

  ' *********************************************************************************************
  ''' <summary>		
  '''   Get if the application has completed starting up or not.
  ''' </summary>
  ''' <value>
  '''   <para>Type: <see cref="Boolean"/></para></value>
  ''' =================================================================================
  Public Shared ReadOnly Property IsStarting As Boolean
    Get
      Return _isStarting
    End Get
  End Property

  ''' -----------------------------------------------------------------------------------------------
  ''' <summary>
  ''' 	The Threading.SynchronizationContext instance
  ''' </summary>
  ''' -----------------------------------------------------------------------------------------------
  Public Shared ReadOnly Property SyncContext As SynchronizationContext
    Get
      Return _syncContext
    End Get
  End Property

#End Region

#Region " Public Methods "
  ' *********************************************************************************************
  ''' <summary>
  ''' 	Application entry point.
  ''' </summary>
  ''' <param name="args">The args passed through to this application at launch.</param>
  ''' =================================================================================
  <STAThread>
  Public Shared Sub Main(ByVal args() As String)
    ' Registered before the App is constructed, so any plugin-prefixed assembly requested from
    ' here on can be found in the plugins folder.
    AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf CurrentDomain_AssemblyResolve

    ' The splash form type is passed in; State is read right after construction by the checks
    ' below.
    _app = New App("FileSieve", "GARVIRIO_FILESIEVE4", args, GetType(Forms.Splash), Nothing, Nothing, Nothing, Nothing)
    _app.Settings.Application.NameAppPath = "FileSieve4"

    ' Web locations are registered before the state checks because the expired branch opens the
    ' "Application" entry.
    Setup_Locations_Web()

    ' When the instance is already running or terminating, the App is released and Main leaves
    ' without showing anything.
    If _app.State = AppState.AlreadyRunning Then
      _app.Dispose()
      Return
    End If

    If _app.State = AppState.Terminating Then
      _app.Dispose()
      Return
    End If

    If _app.State = AppState.Expired Then
      ' Yes opens the "Application" web location in the browser; with either answer the handler is
      ' removed and the App disposed before returning.
      If _app.Message($"Sorry, but this version of {Application.ProductName} has expired.||Would you like to visit the {Application.ProductName} website to|download a newer version of the software?", Nothing, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, "\t\", "|") = DialogResult.Yes Then _app.Locations.Web.Custom("Application").LaunchInBrowser()
      RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf CurrentDomain_AssemblyResolve
      _app.Dispose()
      Return
    End If

    ' Plugin, language, release-date and update settings are put in place before Initialize is
    ' called below.
    _app.Settings.Application.EnablePlugins = FW.AppFramework.Settings.ApplicationSettings.PluginMode.ScanInstantiate
    _app.Settings.Application.EnableLanguages = True
    _app.Settings.About.ReleaseDate = AppReleaseDate

    _app.Updates.ApplicationId = "filesieve4"
    _app.Updates.DownloadedFileName = "FileSieve4.exe"

    ' The main form must exist first because the plugin host is constructed with it.
    Common.Forms.Main = New Forms.Main()

    Common.Plugins.Host = New Plugins.Host(_app, Common.Forms.Main)
    ' The settings object returned here is stored in three places (Startup, the host's _settings
    ' field and Settings.ActiveSettings), so all of them share one instance.
    _AppSettings = _app.Initialize(Of FS.Plugins.Settings)(Common.Plugins.Host)
    Common.Plugins.Host._settings = _AppSettings
    FS.Plugins.Settings.ActiveSettings = _AppSettings
    ' Another FileSieve4.exe with the same settings folder holds its lock; Initialize stopped at once.
    If _app.State = AppState.AlreadyRunning Then
      _app.Dispose()
      Return
    End If

    ' Paths are registered after Initialize, and CreatePathsCustom is called only once the custom
    ' entries are in place.
    Setup_Paths()
    Setup_Fonts()
    _app.CreatePathsCustom()

    ' Profiles are scanned before plugins are initialized, while linking profile metadata and
    ' creating default matches wait until Plugins.Handler is initialized.
    Core.Triggers.Initialize()
    Core.Profiles.Scan()

    _app.Plugins.Initialize({"0014DEE3-218B-4ACB-B989-92B97B466CAA"})

    Plugins.Handler.Initialize()
    Core.Profiles.LinkProfileMetadata(Nothing)
    Core.Matches.CreateDefaultItems()

    Common.Languages.Setup()

    ' The shutdown steps below run only after Run returns.
    _app.Run(Common.Forms.Main, RegisterFormOptions.Auto)

    ' Each shutdown step has its own Try with an empty Catch, so an exception from Dispose is
    ' swallowed and the handler is still removed.
    Try
      _app.Dispose()
    Catch ex As Exception
    End Try

    Try
      RemoveHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf CurrentDomain_AssemblyResolve
    Catch ex As Exception

    End Try
  End Sub

#End Region

  Private Shared Sub _app_AppPathsCreated(ByVal sender As Object, ByVal e As App.AppPathsCreatedEventArgs) Handles _app.AppPathsCreated

  End Sub

  ''' <summary>
  ''' Loads only assemblies whose simple names begin with "method.", "modifier." or "plugin." from the
  ''' plugins folder. For example, "plugin.Foo" maps to "&lt;Plugins&gt;\plugin.Foo.dll". Any other
  ''' name returns Nothing, and the runtime's normal failure applies.
  ''' </summary>
  Private Shared Function CurrentDomain_AssemblyResolve(ByVal sender As Object, ByVal args As ResolveEventArgs) As Assembly
    ' Full display names such as "plugin.Foo, Version=..." are reduced to the simple name. Empty names are declined.
    If args.Name.IsEmpty(True) Then Return Nothing

    If args.Name.ToLower.StartsWith("method.", StringComparison.OrdinalIgnoreCase) OrElse
       args.Name.ToLower.StartsWith("modifier.", StringComparison.OrdinalIgnoreCase) OrElse
       args.Name.ToLower.StartsWith("plugin.", StringComparison.OrdinalIgnoreCase) Then

      Dim location As String = Path.Combine(_app.Locations.Path.Plugins, $"{args.Name.Split(","c)(0).Trim()}.dll")
      ' Only a file reported present by ExistsOnDisk is loaded; otherwise the call falls through
      ' to Nothing.
      If location.ExistsOnDisk.Item1 Then
        Try
          ' LoadFrom errors are turned into Nothing, leaving the runtime to report the failure as
          ' it would for any unresolved name.
          Return Assembly.LoadFrom(location)
        Catch ex As Exception
          Return Nothing
        End Try
      End If
    End If

    Return Nothing
  End Function

#Region " Fonts "
  Private Shared _fontCollection As Drawing.Text.PrivateFontCollection

  Private Shared _faLightFontFamily As FontFamily
  Private Shared _faLightFont As Font

#End Region

#Region " App File-Paths and Web-Sites "
  ''' <summary>
  ''' Registers named folders under the application-data folder and named files; the two executables
  ''' are looked up in the application folder and the .jso files in application data.
  ''' </summary>
  Private Shared Sub Setup_Paths()
    _app.Locations.Path.Custom.Add("AppData-Themes", Path.Combine(_app.Locations.Path.ApplicationData, "Themes"))
    _app.Locations.Path.Custom.Add("AppData-Plugins", Path.Combine(_app.Locations.Path.ApplicationData, "Plugins"))
    _app.Locations.Path.Custom.Add("AppData-Profiles", Path.Combine(_app.Locations.Path.ApplicationData, "Profiles"))
    _app.Locations.Path.Custom.Add("AppData-Scripts", Path.Combine(_app.Locations.Path.ApplicationData, "Scripts"))
    _app.Locations.Path.Custom.Add("AppData-TransactionLogs", Path.Combine(_app.Locations.Path.ApplicationData, "TransactionLogs"))

    _app.Locations.File.Custom.Add("Tools-PluginManager", Path.Combine(_app.Locations.Path.Application, "FileSieve4.PluginManager.exe"))
    _app.Locations.File.Custom.Add("Updates", Path.Combine(_app.Locations.Path.ApplicationData, "Updates.jso"))
    _app.Locations.File.Custom.Add("RegexItems", Path.Combine(_app.Locations.Path.ApplicationData, "RegEx.Matches.jso"))
    _app.Locations.File.Custom.Add("AppData-RegExExamples", Path.Combine(_app.Locations.Path.ApplicationData, "RegEx.Examples.jso"))
    _app.Locations.File.Custom.Add("AppData-Branding", Path.Combine(_app.Locations.Path.ApplicationData, "FileSieve4.Branding.jso"))
    _app.Locations.File.Custom.Add("Jobs", Path.Combine(_app.Locations.Path.ApplicationData, "Jobs.jso"))
    _app.Locations.File.Custom.Add("Simulation-Columns", Path.Combine(_app.Locations.Path.ApplicationData, "Simulation.Columns.jso"))
    _app.Locations.File.Custom.Add("App-Launcher", Path.Combine(_app.Locations.Path.Application, "FileSieve4.Launcher.exe"))
  End Sub

  Private Shared Sub Setup_Fonts()
  End Sub

  ''' <summary>
  ''' Each entry is keyed by name and converted with ToUri; Main uses the "Application" key when
  ''' offering a newer download.
  ''' </summary>
  Private Shared Sub Setup_Locations_Web()
    _app.Locations.Web.Custom.Add("Application", "https://product.example/".ToUri(True, UriKind.RelativeOrAbsolute))
    _app.Locations.Web.Custom.Add("Application-Purchase", "https://product.example/purchase".ToUri(True, UriKind.RelativeOrAbsolute))
    _app.Locations.Web.Custom.Add("Application-Plugins", "https://product.example/plugins".ToUri(True, UriKind.RelativeOrAbsolute))
    _app.Locations.Web.Custom.Add("Application-Support", "https://code.example/project".ToUri(True, UriKind.RelativeOrAbsolute))
    _app.Locations.Web.Custom.Add("Application-Tracker", "https://code.example/project/issues".ToUri(True, UriKind.RelativeOrAbsolute))
    _app.Locations.Web.Custom.Add("Application-Tracker-Old", "https://tracker.example/set_project.php?project_id=1".ToUri(True, UriKind.RelativeOrAbsolute))
    _app.Locations.Web.Custom.Add("Application-Reddit", "https://www.reddit.com/r/FileSieve/".ToUri(True, UriKind.RelativeOrAbsolute))
    _app.Locations.Web.Custom.Add(".NET", "https://dotnet.microsoft.com/download/dotnet-framework/net48".ToUri(True, UriKind.RelativeOrAbsolute))
  End Sub

#End Region

End Class
