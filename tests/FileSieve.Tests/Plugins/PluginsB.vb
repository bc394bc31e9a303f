Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' What the Plugins B tests share: fresh settings bound to a loaded plugin as the Methods and
''' Modifiers windows bind them, an editor hosted in those windows, and temp folders. Editors,
''' their controls and dialogs are used only on the program's UI thread (TestApp.OnUi).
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
  ''' The plugin's editor hosted by the program with <paramref name="settings"/> (which FreshSettings
  ''' gave the plugin): a Method's in the Methods window (PluginsA.ShowEditor), a Modifier's in the
  ''' Modifiers window, ticked and selected there as a user does, so the window re-initialises the
  ''' plugin with the settings and loads the editor. Call on the program's UI thread (TestApp.OnUi).
  ''' </summary>
  Friend Function HostEditor(assemblyName As String, settings As Object) As FS.Plugins.Forms.Editors.SettingsEditor
    Dim plugin = PluginRun.Loaded(assemblyName)
    If plugin.Information.Type <> FS.Plugins.PluginType.Modifier Then Return ShowEditor(plugin)
    Dim container = TestApp.Plugin(assemblyName)
    Dim profile = FS.Main.Core.Profiles.Active
    _previousModifiers = profile.Modifiers.ToList
    _previousActiveModifiers = profile.ActiveModifiers.ToList
    _previousModifierGuids = profile.ActiveModifierGuids.ToList
    profile.Modifiers.RemoveAll(Function(m) String.Equals(m.ModifierGuid, container.Guid, StringComparison.OrdinalIgnoreCase))
    profile.ActiveModifiers.RemoveAll(Function(m) String.Equals(m.ModifierGuid, container.Guid, StringComparison.OrdinalIgnoreCase))
    profile.Modifiers.Add(New FS.Plugins.ProfileModifierData With {.Modifier = container, .ModifierSettings = settings})
    Dim window As New FS.Main.Forms.Modifiers(profile)
    window.Show()
    Dim item = window.lvwModifiers.Items.Cast(Of ListViewItem).First(Function(i) i.Tag Is container)
    item.Checked = True
    window.lvwModifiers.SelectedItems.Clear()
    item.Selected = True
    Application.DoEvents()
    Return plugin.SettingsEditor
  End Function

  Private _previousModifiers As List(Of FS.Plugins.ProfileModifierData)
  Private _previousActiveModifiers As List(Of FS.Plugins.ProfileModifierData)
  Private _previousModifierGuids As List(Of String)

  ''' <summary>
  ''' Closes the window holding the editor (PluginsA.ReleaseEditor for the Methods window; the
  ''' Modifiers window with its Okay button when the settings validate, else as its close box does),
  ''' then leaves the active profile's modifiers as they were found. Call on the UI thread.
  ''' </summary>
  Friend Sub CloseEditor(editor As FS.Plugins.Forms.Editors.SettingsEditor)
    Dim window = TryCast(editor.FindForm, FS.Main.Forms.Modifiers)
    If window Is Nothing Then
      ReleaseEditor(editor)
      Return
    End If
    Dim profile = FS.Main.Core.Profiles.Active
    If editor.ParentPlugin.Validate(profile).Status = FS.Plugins.ValidateResult.ValidateStatuses.OK Then
      window.graFooter.Button1.PerformClick()
    Else
      window.Close()
    End If
    window.Dispose()
    profile.Modifiers.Clear()
    profile.Modifiers.AddRange(_previousModifiers)
    profile.ActiveModifiers.Clear()
    profile.ActiveModifiers.AddRange(_previousActiveModifiers)
    Dim guids = DirectCast(GetType(FS.Plugins.Profile).GetField("_activeModifierGuids", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(profile), List(Of String))
    guids.Clear()
    guids.AddRange(_previousModifierGuids)
  End Sub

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
  ''' <paramref name="button"/>, which shows it. Call on the UI thread, where the timer ticks inside
  ''' the dialog's modal loop.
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
