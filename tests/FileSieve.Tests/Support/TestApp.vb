Imports System.IO
Imports FW.AppFramework
Imports FW.AppFramework.Settings

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The one App the tests share, set up as the program sets up its own: portable settings beside
''' the test assembly, plugins scanned from the build's Plugins folder and initialised.
''' </summary>
Friend Module TestApp

  Private _app As App

  ''' <summary>The Plugins folder the build fills (bin/FileSieve4/Plugins at the repository's root).</summary>
  Friend ReadOnly Property PluginsFolder As String =
    Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", "..", "bin", "FileSieve4", "Plugins"))

  Friend Function Instance() As App
    If _app Is Nothing Then
      _app = New App("FileSieve.Tests", Nothing, New String() {}, Nothing, App.PortableMode.Portable, Nothing, Nothing, Nothing)
      _app.Locations.Path.Plugins = PluginsFolder
      _app.Settings.Application.EnablePlugins = ApplicationSettings.PluginMode.ScanInstantiate
      FS.Plugins.Settings.ActiveSettings = _app.Initialize(Of FS.Plugins.Settings)()
      _app.Plugins.Initialize()
    End If
    Return _app
  End Function

  ''' <summary>The loaded plugin whose assembly is Method.X.dll / Modifier.X.dll.</summary>
  Friend Function Plugin(assemblyName As String) As Plugins.Plugin
    Return Instance().Plugins.List.First(Function(p) String.Equals(Path.GetFileNameWithoutExtension(p.Path), assemblyName, StringComparison.OrdinalIgnoreCase))
  End Function

End Module
