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
