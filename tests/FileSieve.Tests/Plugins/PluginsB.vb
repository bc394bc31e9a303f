Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

''' <summary>
''' What the Plugins B tests share: an editor hosted in the program's Methods and Modifiers
''' windows, and temp folders. Editors,
''' their controls and dialogs are used only on the program's UI thread (TestApp.OnUi).
''' </summary>
Friend Module PluginsB

  ''' <summary>
  ''' The plugin's editor hosted by the program with <paramref name="settings"/> (which PluginRun.Fresh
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
  ''' Runs <paramref name="use"/> on the program's UI thread with the plugin's editor hosted by
  ''' HostEditor with <paramref name="settings"/>, then closes it with CloseEditor.
  ''' </summary>
  Friend Sub UseHostedEditor(assemblyName As String, settings As Object, use As Action(Of FS.Plugins.Forms.Editors.SettingsEditor))
    TestApp.OnUi(Sub()
                   Dim editor = HostEditor(assemblyName, settings)
                   Try
                     use(editor)
                   Finally
                     CloseEditor(editor)
                   End Try
                 End Sub)
  End Sub

  ''' <summary>
  ''' A FindReplace plugin's hosted editor (UseHostedEditor) saves its rule list to an .ffr file with
  ''' its Save button, clears it with Clear and loads the file back with Load; then
  ''' <paramref name="check"/> runs on the editor.
  ''' </summary>
  Friend Sub SaveClearAndLoadRuleList(assemblyName As String, settings As Object, check As Action(Of FS.Plugins.Forms.Editors.SettingsEditor))
    Dim list = Path.Combine(TempFolder(), "rules.ffr")
    UseHostedEditor(assemblyName, settings, Sub(editor)
                                              Dim toolbar = EditorControl(Of ToolStrip)(editor, "tbrEntries")
                                              ClickAnsweringDialogs(toolbar.Items("tbrEntries_Save"), list)
                                              Assert.True(System.IO.File.Exists(list))
                                              toolbar.Items("tbrEntries_Clear").PerformClick()
                                              Assert.Empty(settings.FindReplaceEntries)

                                              ClickAnsweringDialogs(toolbar.Items("tbrEntries_Load"), list)

                                              check(editor)
                                            End Sub)
  End Sub

  ''' <summary>
  ''' The files sorted by Method.Extension (fresh settings; <paramref name="ignoreExtensionless"/> leaves
  ''' extensionless files unprocessed), then the modifier run on those items as Core/Modifiers.vb does:
  ''' Starting, then Process on each item (here also on the items the Method skipped, which the
  ''' modifiers must leave alone).
  ''' </summary>
  Friend Function MethodThenModifier(modifierName As String, dest As String, source As String, files As String(), Optional ignoreExtensionless As Boolean = False) As List(Of FS.Plugins.Item)
    PluginRun.Fresh("Method.Extension").Settings.IgnoreExtensionlessItems = ignoreExtensionless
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
  ''' MethodThenModifier on a new file <paramref name="fileName"/> and a new extensionless file
  ''' <paramref name="skippedName"/>, which the Method is set to leave unprocessed; checks that the
  ''' modifier left that one so, under its own name, and returns the processed item.
  ''' </summary>
  Friend Function ModifiedBesideASkippedFile(modifierName As String, fileName As String, skippedName As String) As FS.Plugins.Item
    Dim source = TempFolder(), dest = TempFolder()
    Dim items = MethodThenModifier(modifierName, dest, source, {MakeFile(source, fileName), MakeFile(source, skippedName)}, ignoreExtensionless:=True)
    Assert.False(items(1).IsProcessed)
    Assert.Equal(skippedName, items(1).NewFile.FileName)
    Return items(0)
  End Function

  ''' <summary>Checks that the plugin's Validate fails with a message holding <paramref name="message"/>.</summary>
  Friend Sub AssertValidateFails(assemblyName As String, message As String)
    Dim result = PluginRun.Loaded(assemblyName).Validate(Nothing)
    Assert.Equal(FS.Plugins.ValidateResult.ValidateStatuses.Failed, result.Status)
    Assert.Contains(message, result.Message)
  End Sub

  ''' <summary>The member <paramref name="member"/> of the enum type of <paramref name="current"/> (a plugin's own enum, read late-bound).</summary>
  Friend Function EnumMember(current As Object, member As String) As Object
    Return [Enum].Parse(current.GetType, member)
  End Function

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
