Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' What the Plugins B tests share: fresh settings bound to a loaded plugin as the Methods and
''' Modifiers windows bind them, an editor hosted as those windows host it, and temp folders.
''' </summary>
Friend Module PluginsB

  ''' <summary>New settings of the plugin's own type, given to it through Initialize (Forms/Methods.vb).</summary>
  Friend Function FreshSettings(assemblyName As String) As Object
    Dim container = TestApp.Plugin(assemblyName)
    Dim plugin = PluginRun.Loaded(assemblyName)
    Dim settings As Object = Activator.CreateInstance(plugin.Settings.GetType)
    plugin.Initialize(TestApp.Instance, TestApp.Instance.PluginHost, container, settings, Nothing)
    Return settings
  End Function

  ''' <summary>
  ''' The plugin's editor in a shown form's panel, loaded, then re-initialised with
  ''' <paramref name="settings"/> and loaded again, as the Methods/Modifiers windows do.
  ''' </summary>
  Friend Function HostEditor(assemblyName As String, settings As Object) As FS.Plugins.Forms.Editors.SettingsEditor
    Dim container = TestApp.Plugin(assemblyName)
    Dim plugin = PluginRun.Loaded(assemblyName)
    Dim form As New Form With {.Width = 800, .Height = 600, .Text = assemblyName}
    Dim panel As New Panel With {.Dock = DockStyle.Fill}
    form.Controls.Add(panel)
    form.Show()
    panel.Controls.Add(plugin.SettingsEditor)
    plugin.SettingsEditor.SettingsLoaded()
    plugin.SettingsEditor.BringToFront()
    plugin.Initialize(TestApp.Instance, TestApp.Instance.PluginHost, container, settings, Nothing)
    plugin.SettingsEditor.SettingsLoaded()
    Application.DoEvents()
    Return plugin.SettingsEditor
  End Function

  Friend Sub CloseEditor(editor As Control)
    Dim form = editor.FindForm()
    editor.Parent.Controls.Remove(editor)
    form.Close()
  End Sub

  ''' <summary>An editor's control by its designer name.</summary>
  Friend Function Child(Of T As Control)(editor As Control, name As String) As T
    Return DirectCast(editor.Controls.Find(name, True).Single(), T)
  End Function

  ''' <summary>
  ''' The files sorted by Method.Extension (fresh settings; <paramref name="ignoreExtensionless"/> leaves
  ''' extensionless files unprocessed), then the modifier run on those items as Core/Modifiers.vb does:
  ''' Starting, then Process on each item (here also on the items the Method skipped, which the
  ''' modifiers must leave alone).
  ''' </summary>
  Friend Function MethodThenModifier(modifierName As String, dest As String, source As String, files As String(), Optional ignoreExtensionless As Boolean = False) As List(Of FS.Plugins.Item)
    FreshSettings("Method.Extension").IgnoreExtensionlessItems = ignoreExtensionless
    Dim items = PluginRun.Process(PluginRun.Loaded("Method.Extension"), dest, source, files)
    Dim modifier = PluginRun.Loaded(modifierName)
    modifier.Starting(items(0).NewFile.Profile)
    For Each item In items
      modifier.Process(item.SourceItem, item)
    Next
    modifier.Finishing(items(0).NewFile.Profile)
    modifier.Finished(items(0).NewFile.Profile)
    Return items
  End Function

  ''' <summary>
  ''' Answers the editor's file dialog <paramref name="dialogName"/> with <paramref name="fileName"/> once it
  ''' is shown (Mono's managed FileDialog: its file name box and Open/Save button), then clicks
  ''' <paramref name="button"/>, which shows it.
  ''' </summary>
  Friend Sub ClickThroughFileDialog(editor As Control, dialogName As String, fileName As String, button As ToolStripItem)
    Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Dim dialog = editor.GetType().GetProperty(dialogName, Hidden).GetValue(editor)
    Dim timer As New Timer With {.Interval = 100}
    AddHandler timer.Tick, Sub()
                             Dim form = DirectCast(GetType(FileDialog).GetField("form", Hidden).GetValue(dialog), Form)
                             If form Is Nothing OrElse Not form.Visible Then Return
                             timer.Stop()
                             DirectCast(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(dialog), ComboBox).Text = fileName
                             DirectCast(GetType(FileDialog).GetField("openSaveButton", Hidden).GetValue(dialog), Button).PerformClick()
                           End Sub
    timer.Start()
    button.PerformClick()
    timer.Dispose()
  End Sub

  Friend Function TempFolder() As String
    Dim folder = Path.Combine(Path.GetTempPath(), "fs-pluginsb-" & Guid.NewGuid().ToString("N"))
    Directory.CreateDirectory(folder)
    Return folder
  End Function

  Friend Function MakeFile(folder As String, name As String, Optional content As String = "data") As String
    Dim file = Path.Combine(folder, name)
    Directory.CreateDirectory(Path.GetDirectoryName(file))
    System.IO.File.WriteAllText(file, content)
    Return file
  End Function

End Module
