Imports System.IO
Imports FS.Main
Imports FS.Plugins
Imports Xunit

''' <summary>
''' The profile's pickers and editors on the Options and Source Items panels: Method and Modifier
''' pickers with the plugin's own settings editor hosted, Plugin details, Profile settings, the
''' Invalid filename editor, and the Missing plugins window.
''' </summary>
Public Class PickersTests

  ''' <summary>
  ''' The profile is read from its file on disk, so the checks test what the save wrote and not only
  ''' what is held in memory.
  ''' </summary>
  Private Shared Function SavedProfile() As String
    Return File.ReadAllText(Core.Profiles.Active.FileName)
  End Function

  ''' <summary>Opens the Method picker from the Options panel and selects the method in its list.</summary>
  Private Shared Function PickMethod(method As FW.AppFramework.Plugins.Plugin) As FS.Main.Forms.Methods
    ' The picker opens through a click on the Options panel. The loop selects only the item whose
    ' Tag is this exact plugin object and deselects every other item.
    Dim picker As FS.Main.Forms.Methods = Screens.Opened(Of FS.Main.Forms.Methods)(Sub() Screens.ClickOnPanel(FS.Plugins.Enumerations.Panels.Options, Common.Forms.Main.cmdOptions_Method))
    TestApp.OnUi(Sub()
                   For Each li As ListViewItem In picker.lvwMethods.Items
                     li.Selected = li.Tag Is method
                   Next
                 End Sub)
    ' The picker comes back still open, and the caller accepts or closes it.
    Return picker
  End Function

  ''' <summary>Sets the profile's method back and saves the profile.</summary>
  Private Shared Sub RestoreMethod(before As ProfileMethodData)
    ' Putting the method back and saving on the UI thread makes the profile file match the state
    ' it had before the test.
    TestApp.OnUi(Sub()
                   Core.Profiles.Active.ActiveMethod = before
                   Core.Profiles.Save()
                 End Sub)
  End Sub

  <Fact>
  Public Sub AMethodPickedWithItsSettingsEditedIsUsedByTheNextProfileSave()
    TestApp.Instance()
    Dim extension As FW.AppFramework.Plugins.Plugin = TestApp.Plugin("Method.Extension")
    Dim before As ProfileMethodData = Core.Profiles.Active.ActiveMethod
    ' A random suffix makes the folder name unique, so finding it in the saved file cannot come
    ' from an earlier run.
    Dim folder As String = "_noext_" & Guid.NewGuid().ToString("N").Substring(0, 6)
    Try
      Dim picker As FS.Main.Forms.Methods = PickMethod(extension)
      TestApp.OnUi(Sub()
                     ' EditorControl finds the plugin's hosted settings editor text box by name
                     ' inside panelEditors. The first footer button accepts the picker.
                     EditorControl(Of TextBox)(picker.panelEditors, "txtCatchAllDirectory").Text = folder
                     picker.graFooter.Button1.PerformClick()
                   End Sub)
      Screens.Settle()

      Assert.Same(extension, Core.Profiles.Active.ActiveMethod.Method)
      ' The settings object comes from the plugin's assembly, so its property is read late-bound
      ' by name.
      Assert.Equal(folder, CallByName(Core.Profiles.Active.ActiveMethod.MethodSettings, "CatchAllDirectory", CallType.Get))
      Assert.Contains(folder, SavedProfile())
      ' The Method label on the main window shows the plugin's extended name.
      Assert.Equal(extension.IPluginFS().Information.NameExtended, Common.Forms.Main.labOptions_Method.Text)
    Finally
      ' The method is restored in Finally, so a failed assertion does not leave the profile
      ' changed.
      RestoreMethod(before)
    End Try
  End Sub

  <Fact>
  Public Sub PluginDetailsOpenFromTheMethodPickerForTheSelectedMethod()
    TestApp.Instance()
    Dim extension As FW.AppFramework.Plugins.Plugin = TestApp.Plugin("Method.Extension")
    Dim before As ProfileMethodData = Core.Profiles.Active.ActiveMethod
    Try
      Dim picker As FS.Main.Forms.Methods = PickMethod(extension)
      ' The Plugin details link on the picker opens the details window for the method selected
      ' there.
      Dim details As FS.Main.Forms.PluginDetails = Screens.Opened(Of FS.Main.Forms.PluginDetails)(Sub() Screens.ClickLink(picker.lnkPluginDetails))
      Dim shown As String = Nothing
      TestApp.OnUi(Sub()
                     ' All controls named labDetails_Name are searched, including nested ones, and
                     ' their texts are joined with the window title. The plugin name may appear in
                     ' any of these places.
                     shown = String.Join("|", details.Controls.Find("labDetails_Name", True).Select(Function(c) c.Text)) & "|" & details.Text
                     details.Close()
                   End Sub)
      ' The details window is closed and settled before the picker is closed, so the two closings
      ' do not overlap.
      Screens.Settle()
      TestApp.OnUi(Sub() picker.Close())
      Screens.Settle()

      Assert.Contains(extension.Name, shown)
    Finally
      RestoreMethod(before)
    End Try
  End Sub

  <Fact>
  Public Sub AModifierTickedWithItsSettingsEditedIsSavedWithTheProfile()
    TestApp.Instance()
    Dim casing As FW.AppFramework.Plugins.Plugin = TestApp.Plugin("Modifier.Casing")
    ' The random suffix keeps the word from matching text left in the profile by another run.
    Dim word As String = "lowerme" & Guid.NewGuid().ToString("N").Substring(0, 6)
    Try
      Dim picker As FS.Main.Forms.Modifiers = Screens.Opened(Of FS.Main.Forms.Modifiers)(Sub() Screens.ClickOnPanel(FS.Plugins.Enumerations.Panels.Options, Common.Forms.Main.cmdOptions_Modifiers))
      TestApp.OnUi(Sub()
                     ' Selecting the item shows its editor in panelEditors, and ticking it makes
                     ' it an active modifier. Only the Casing item is changed.
                     For Each li As ListViewItem In picker.lvwModifiers.Items
                       If li.Tag Is casing Then
                         li.Selected = True
                         li.Checked = True
                       End If
                     Next
                     EditorControl(Of TextBox)(picker.panelEditors, "txtForceLower").Text = word
                     picker.graFooter.Button1.PerformClick()
                   End Sub)
      Screens.Settle()

      ' Assert.Single fails if the Casing modifier is missing or is listed more than once.
      Dim active As ProfileModifierData = Assert.Single(Core.Profiles.Active.ActiveModifiers, Function(m) m.Modifier Is casing)
      Assert.Equal(word, CallByName(active.ModifierSettings, "ForceLowerCase", CallType.Get))
      Assert.Contains(word, SavedProfile())
    Finally
      TestApp.OnUi(Sub()
                     ' GetModifierData returns Nothing when the test failed before the tick, so
                     ' the modifier is only removed if it is there. The profile is saved either
                     ' way.
                     Dim data As ProfileModifierData = Core.Profiles.Active.GetModifierData(casing.Guid)
                     If data IsNot Nothing Then Core.Profiles.Active.RemoveModifier(data.ModifierGuid)
                     Core.Profiles.Save()
                   End Sub)
    End Try
  End Sub

  <Fact>
  Public Sub ProfileSettingsOfferOnlyTheFreeEditionsPreScanThreadsAndSaveTheChoice()
    TestApp.Instance()
    Dim before As Integer = Core.Profiles.Active.PreScanThreads
    Try
      Dim form As FS.Main.Forms.ProfileSettings = Screens.Opened(Of FS.Main.Forms.ProfileSettings)(Sub() Screens.ClickLink(Common.Forms.Main.lnkSourceItems_AdvancedProjectSettings))
      Dim offered As Integer
      TestApp.OnUi(Sub()
                     ' The items are counted before anything is selected.
                     offered = form.cboPreScanThreads.Items.Count
                     form.cboPreScanThreads.SelectItemByData(1, 0)
                     form.graFooter.Button2.PerformClick()
                   End Sub)
      Screens.Settle()

      ' "Automatic" and 1 thread: the free edition's limit.
      Assert.Equal(1 + Common.Features.MaximumPreScanThreads, offered)
      Assert.Equal(1, Core.Profiles.Active.PreScanThreads)
      ' The pattern allows spaces around the colon, so the check works however the JSON is laid
      ' out.
      Assert.Matches("""PreScanThreads""\s*:\s*1", SavedProfile())
    Finally
      Core.Profiles.Active.PreScanThreads = before
      TestApp.OnUi(Sub() Core.Profiles.Save())
    End Try
  End Sub

  <Fact>
  Public Sub AnInvalidFilenameSubstitutionAddedInTheEditorIsSavedWithTheProfile()
    TestApp.Instance()
    ' A new list is made from the entries, so Clear in the Finally does not also empty this copy.
    Dim before As New List(Of InvalidSubstitution)(Core.Profiles.Active.InvalidPathFilenameSubstitutions)
    Try
      Dim editor As FS.Main.Forms.InvalidFilenameEditor = Screens.Opened(Of FS.Main.Forms.InvalidFilenameEditor)(Sub() Screens.ClickLink(Common.Forms.Main.lnkSourceItems_InvalidFilenames))
      TestApp.OnUi(Sub()
                     ' Add makes a new entry, and the Find and Replace boxes then edit that entry.
                     editor.tbrItems_Add.PerformClick()
                     editor.txtProperties_Find.Text = "#"
                     editor.txtProperties_Replace.Text = "_hash_"
                     editor.graFooter.Button1.PerformClick()
                   End Sub)
      Screens.Settle()

      Assert.Contains(Core.Profiles.Active.InvalidPathFilenameSubstitutions, Function(s) s.Find = "#" AndAlso s.Replace = "_hash_")
      Assert.Contains("_hash_", SavedProfile())
    Finally
      TestApp.OnUi(Sub()
                     ' Clear followed by AddRange puts back the original substitutions in their
                     ' original order.
                     Core.Profiles.Active.InvalidPathFilenameSubstitutions.Clear()
                     Core.Profiles.Active.InvalidPathFilenameSubstitutions.AddRange(before)
                     Core.Profiles.Save()
                   End Sub)
    End Try
  End Sub

  <Fact>
  Public Sub TheMissingPluginsWindowCountsThePluginDllsInThePluginsFolder()
    TestApp.Instance()
    ' Only DLLs named Pack., Plugin., Method. or Modifier. followed by more text are counted, in
    ' every subfolder. For example, Method.Extension.dll counts and Newtonsoft.Json.dll does not.
    Dim dlls As Integer = IO.Directory.GetFiles(TestApp.PluginsFolder, "*.dll", SearchOption.AllDirectories).Count(Function(f) Text.RegularExpressions.Regex.IsMatch(Path.GetFileName(f), "^(Pack|Plugin|Method|Modifier)\..+\.dll$"))
    Dim form As FS.Main.Forms.MissingPlugins = Screens.Opened(Of FS.Main.Forms.MissingPlugins)(Sub() Common.Forms.ShowMissingPluginsWindow())
    Dim shown As String = Nothing, closed As Boolean
    TestApp.OnUi(Sub()
                   ' The label is read before the first footer button closes the window.
                   shown = form.labDoesAppDataPluginsLocationHasPlugins.Text
                   form.graFooter.Button1.PerformClick()
                 End Sub)
    Screens.Settle()
    ' Visible is read on the UI thread after Settle, once the close has been handled.
    TestApp.OnUi(Sub() closed = Not form.Visible)

    Assert.Contains($"There appears to be {dlls} plugin DLLs found.", shown)
    Assert.True(closed)
  End Sub

End Class
