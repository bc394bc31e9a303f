Imports System.Windows.Forms

''' <summary>
''' What the Plugins A editor tests share: a Method's editor in the program's Methods window, and
''' the file dialogs and message boxes it shows answered as a user would. Call these on the
''' program's UI thread (TestApp.OnUi).
''' </summary>
Friend Module PluginsA

  ''' <summary>
  ''' The program's Methods window opened on the active profile, which is given
  ''' <paramref name="plugin"/>'s current settings, with the plugin picked in the window's list: the
  ''' window hosts, initialises and loads the plugin's editor (Forms/Methods.vb).
  ''' </summary>
  Friend Function ShowEditor(plugin As FS.Plugins.Interfaces.IPlugin) As FS.Plugins.Forms.Editors.SettingsEditor
    Dim container = TestApp.Instance.Plugins.GetPluginByIPlugin(plugin)
    Dim profile = FS.Main.Core.Profiles.Active
    _previousActive = profile.ActiveMethod
    _previousMethods = profile.Methods.ToList
    profile.Methods.RemoveAll(Function(m) String.Equals(m.MethodGuid, container.Guid, StringComparison.OrdinalIgnoreCase))
    profile.Methods.Add(New FS.Plugins.ProfileMethodData With {.Method = container, .MethodSettings = plugin.Settings})
    Dim window As New FS.Main.Forms.Methods(profile)
    window.Show()
    window.lvwMethods.SelectedItems.Clear()
    window.lvwMethods.Items.Cast(Of ListViewItem).First(Function(i) i.Tag Is container).Selected = True
    Application.DoEvents()
    Return plugin.SettingsEditor
  End Function

  Private _previousActive As FS.Plugins.ProfileMethodData
  Private _previousMethods As List(Of FS.Plugins.ProfileMethodData)

  ''' <summary>
  ''' Closes the Methods window holding the editor: with its Okay button when the settings are valid
  ''' (the window validates them), else as the window's close box does; the active profile is
  ''' then left as it was found, for the tests that follow.
  ''' </summary>
  Friend Sub ReleaseEditor(editor As FS.Plugins.Forms.Editors.SettingsEditor)
    Dim window = DirectCast(editor.FindForm, FS.Main.Forms.Methods)
    If editor.ParentPlugin.Validate(FS.Main.Core.Profiles.Active).Status = FS.Plugins.ValidateResult.ValidateStatuses.OK Then
      window.graFooter.Button1.PerformClick()
    Else
      window.Close()
    End If
    window.Dispose()
    Dim profile = FS.Main.Core.Profiles.Active
    profile.Methods.Clear()
    profile.Methods.AddRange(_previousMethods)
    profile.ActiveMethod = _previousActive
  End Sub

  ''' <summary>
  ''' On the program's UI thread (called from the test thread): the plugin's editor shown in the
  ''' Methods window (ShowEditor), used by <paramref name="edit"/> as a user does, then released.
  ''' </summary>
  Friend Sub EditInMethodsWindow(plugin As FS.Plugins.Interfaces.IPlugin, edit As Action(Of FS.Plugins.Forms.Editors.SettingsEditor))
    TestApp.OnUi(Sub()
                   Dim editor = ShowEditor(plugin)
                   edit(editor)
                   ReleaseEditor(editor)
                 End Sub)
  End Sub

  ''' <summary>A control of an editor or a window by its designer name.</summary>
  Friend Function EditorControl(Of T As Control)(editor As Control, name As String) As T
    Return DirectCast(editor.Controls.Find(name, True).Single(), T)
  End Function

  ''' <summary>An editor's tool strip item (or menu item) by its designer name.</summary>
  Friend Function EditorItem(editor As Control, name As String) As ToolStripItem
    Return DirectCast(editor.GetType.GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(editor), ToolStripItem)
  End Function

  ''' <summary>
  ''' Clicks <paramref name="button"/>, typing <paramref name="fileName"/> into the file dialog it
  ''' shows (Mono's own dialog: the editable name box and its Open/Save button) and closing the
  ''' message boxes that follow.
  ''' </summary>
  Friend Sub ClickAnsweringDialogs(button As ToolStripItem, fileName As String)
    Dim timer As New Timer With {.Interval = 100}
    AddHandler timer.Tick, Sub()
                             For Each open As Form In Application.OpenForms.Cast(Of Form).ToList
                               If Not open.Visible Then Continue For
                               If open.GetType.Name = "MessageBoxForm" Then
                                 open.Close()
                               ElseIf open.GetType.Name = "DialogForm" Then
                                 Dim all = AllControls(open)
                                 all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                 all.OfType(Of Button).First(Function(b) b.Text.Replace("&", "") = "Open" OrElse b.Text.Replace("&", "") = "Save").PerformClick()
                               End If
                             Next
                           End Sub
    timer.Start()
    button.PerformClick()
    timer.Dispose()
  End Sub

  ''' <summary>The controls below <paramref name="parent"/>, each before its own children.</summary>
  Friend Function AllControls(parent As Control) As List(Of Control)
    Dim found As New List(Of Control)
    For Each child As Control In parent.Controls
      found.Add(child)
      found.AddRange(AllControls(child))
    Next
    Return found
  End Function

End Module
