Imports System.IO
Imports FS.Plugins

''' <summary>
''' Runs files through a plugin loaded by <see cref="TestApp"/>, as the program's processing does:
''' one Item per file, made with the profile and its source item, then Starting, Process and
''' Finishing on the plugin.
''' </summary>
Friend Module PluginRun

  ''' <summary>A loaded plugin's FS.Plugins side, by its assembly name (e.g. "Method.Extension").</summary>
  Friend Function Loaded(assemblyName As String) As Interfaces.IPlugin
    Return DirectCast(TestApp.Plugin(assemblyName).IPlugin, Interfaces.IPlugin)
  End Function

  ''' <summary>The plugin with new settings, as the Methods window gives a profile that has none.</summary>
  Friend Function Fresh(assemblyName As String) As Interfaces.IPlugin
    Dim container = TestApp.Plugin(assemblyName)
    Dim plugin As Interfaces.IPlugin = Loaded(assemblyName)
    container.Settings = Activator.CreateInstance(plugin.Settings.GetType)
    plugin.Initialize(TestApp.Instance, TestApp.Instance.PluginHost, container, container.Settings, Nothing)
    Return plugin
  End Function

  Friend Function Process(plugin As Interfaces.IPlugin, destination As String, sourceFolder As String, ParamArray files As String()) As List(Of Item)
    Dim profile As New Profile("Test", Path.Combine(destination, "test.fsp")) With {.Destination = destination}
    Dim source As New SourceItem(sourceFolder)
    Dim items As New List(Of Item)

    plugin.Starting(profile)
    For Each file As String In files
      Dim item As New Item(profile, source, New FW.IO.Directory.FileItems.FileItem(file))
      plugin.Process(source, item)
      items.Add(item)
    Next
    plugin.Finishing(profile)
    plugin.Finished(profile)

    Return items
  End Function

End Module

''' <summary>
''' A plugin test class's own temp source folder (new for each test, deleted after it), files
''' written into it, and runs of them through <see cref="PluginRun.Process"/> into its "out" folder.
''' </summary>
Public MustInherit Class SourceFolderTests
  Inherits TestWithTempFolder

  ''' <summary>The test's temp folder, which holds the files run.</summary>
  Protected ReadOnly _source As String = _folder

  ''' <summary>Files of these names in the source folder, each holding its name.</summary>
  Protected Function MakeFiles(ParamArray names As String()) As String()
    Return names.Select(Function(n) PluginsB.MakeFile(_source, n, n)).ToArray
  End Function

  Protected Function Run(plugin As Interfaces.IPlugin, ParamArray files As String()) As List(Of Item)
    Return PluginRun.Process(plugin, Path.Combine(_source, "out"), _source, files)
  End Function

  ''' <summary>A file of this name (holding its name) run alone.</summary>
  Protected Function RunFile(plugin As Interfaces.IPlugin, name As String) As Item
    Return Run(plugin, MakeFiles(name)).Single
  End Function

End Class
