Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.BatchedAtoZ: the first character of the name picks a mapping (exact, then the "?"
  ''' letter, ":" digit and "*" catch-all wildcards) whose path is the folder; an optional file
  ''' limit rolls over into numbered folders.
  ''' </summary>
  Public Class BatchedAtoZTests
    Inherits SourceFolderTests

    ''' <summary>Adds a mapping as the editor's Add button and property boxes do.</summary>
    Private Sub AddMapping(plugin As Interfaces.IPlugin, firstCharacter As String, mappedPath As String)
      ' The mapping type is looked up by name in the plugin's assembly and created by reflection,
      ' because the tests do not reference it directly.
      Dim mapping As Object = Activator.CreateInstance(plugin.GetType.Assembly.GetType("Method.BatchedAtoZ.MappedItem"))
      ' These members are set through late binding on an Object.
      mapping.FirstCharacter = firstCharacter
      mapping.MappedPath = mappedPath
      ' New mappings go at the end of the list, after any that are already there.
      plugin.Settings.Mappings.Add(mapping)
    End Sub

    <Fact>
    Public Sub TheDefaultMappingsBatchByFirstCharacter()
      Dim plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      Dim items = Run(plugin, MakeFiles("Apple.txt", "kiwi.txt", "7up.txt", "_notes.txt"))

      Assert.Equal({"a-e", "k-o", "0-9", "_other"}, items.Select(Function(i) i.NewFile.Path))
      Assert.All(items, Sub(i) Assert.True(i.IsProcessed))
    End Sub

    <Fact>
    Public Sub ExactCharactersComeBeforeTheLetterAndDigitWildcardsAndDisabledOrUnmatchedAreLeft()
      Dim plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      AddMapping(plugin, "?", "letters")
      AddMapping(plugin, ":", "digits")
      AddMapping(plugin, "z", "zed")
      AddMapping(plugin, "b", "bee")
      ' Index 3 is the "b" mapping added above, as the asserts show: with it off, bee.txt falls
      ' through to the "?" letter wildcard.
      plugin.Settings.Mappings(3).IsEnabled = False
      Dim items = Run(plugin, MakeFiles("zoo.txt", "apple.txt", "2024.txt", "bee.txt", "#tag.txt"))

      ' zoo.txt goes to the exact "z" mapping and not to "?"; apple.txt and bee.txt match "?", and
      ' 2024.txt matches ":".
      Assert.Equal({"zed", "letters", "digits", "letters"}, items.Take(4).Select(Function(i) i.NewFile.Path))
      ' "#" is neither a letter nor a digit, and with no "*" mapping added, #tag.txt is left
      ' unprocessed.
      Assert.False(items(4).IsProcessed)
    End Sub

    <Fact>
    Public Sub TheFileLimitRollsOverIntoNumberedFoldersWhenSimulating()
      Dim plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      ' With a limit of 2, a1 to a5 fill "a-e" with two files, then "a-e 1" with two, then "a-e 2"
      ' with one; f1 starts its own "f-j" count.
      plugin.Settings.FileLimitCount = 2
      Dim items = Run(plugin, MakeFiles("a1", "a2", "a3", "a4", "a5", "f1"))

      Assert.Equal({"a-e", "a-e", "a-e 1", "a-e 1", "a-e 2", "f-j"}, items.Select(Function(i) i.NewFile.Path))
    End Sub

    <Fact>
    Public Sub TheFileLimitRollsOverPastTheFoldersOnDiskWhenCopying()
      Dim plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      plugin.Settings.FileLimitCount = 1
      ' The mask shapes the numbered folders, so the first rollover of "a-e" is named "a-e (1)".
      plugin.Settings.FileLimitNamingMask = "{name} ({index})"
      Dim destination As String = Path.Combine(_source, "out")
      Dim profile As New Profile("Test", Path.Combine(destination, "test.fsp")) With {.Destination = destination, .CopyMode = Profile.CopyModes.Copy}
      Dim source As New SourceItem(_source)
      Dim paths As New List(Of String)

      ' As Core's stream processing, each file is written (its folder made) before the next.
      plugin.Starting(profile)
      For Each file As String In MakeFiles("b1", "b2", "b3", "g1")
        Dim item As New Item(profile, source, New FW.IO.Directory.FileItems.FileItem(file))
        plugin.Process(source, item)
        ' Creating the folder before the next file is processed means the rollover has to take
        ' account of folders that already exist on disk.
        Directory.CreateDirectory(item.NewFile.DestinationPath)
        paths.Add(item.NewFile.Path)
      Next
      plugin.Finishing(profile)

      ' With a limit of 1 each b file gets its own folder: b1 in "a-e", b2 in "a-e (1)", b3 in
      ' "a-e (2)"; g1 falls in "f-j".
      Assert.Equal({"a-e", "a-e (1)", "a-e (2)", "f-j"}, paths)
    End Sub

    <Fact>
    Public Sub AnEmptyFirstCharacterAReservedPathOrAMergeLimitBelowTwoIsAnError()
      Dim plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)

      AddMapping(plugin, "", "blank")
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)

      plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      ' CON is a reserved device name on Windows, so it cannot be used as a folder name.
      AddMapping(plugin, "c", "CON")
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)

      plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      ' Any merge limit below two is rejected.
      plugin.Settings.FolderMergeLimit = 1
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheMappingsAndItsSavedEditsAreUsedByTheNextRun()
      Dim plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      EditInMethodsWindow(plugin, Sub(editor)
                                    Dim list = EditorControl(Of ListView)(editor, "lvwMappings")
                                    ' The editor lists the 37 default mappings.
                                    Assert.Equal(37, list.Items.Count)
                                    ' Unchecking the first row disables it; in the run below,
                                    ' 0day.txt then falls to the catch-all "_other".
                                    list.Items(0).Checked = False
                                    EditorItem(editor, "tbrMappings_Add").PerformClick()
                                    EditorControl(Of TextBox)(editor, "txtProperties_FirstCharacter").Text = "#"
                                    EditorControl(Of TextBox)(editor, "txtProperties_MappedPath").Text = "hash"
                                    ' The added mapping is the 38th row, at index 37, and its
                                    ' second column shows the mapped path as it is typed.
                                    Assert.Equal("hash", list.Items(37).SubItems(1).Text)
                                    Assert.True(editor.IsModified)
                                  End Sub)

      ' The profile is saved and read back as the program does before the next run.
      Dim profile As New Profile("Saved", _source)
      profile.Methods.Add(New ProfileMethodData With {.Method = TestApp.Plugin("Method.BatchedAtoZ"), .MethodSettings = plugin.Settings})
      ' Save returns a tuple whose first item tells whether the file was written.
      Assert.True(profile.Save(_source).Item1)
      ' Once loaded from the file, the method settings come back as a JSON object and are turned
      ' back into the plugin's settings type.
      Dim loaded = DirectCast(Profile.Load(profile.FileName).Methods.Single.MethodSettings, Newtonsoft.Json.Linq.JObject).ToObject(plugin.Settings.GetType)
      ' The plugin is set up again with the settings read from the file, so the run below tests
      ' what was saved and not what is still in memory.
      plugin.Initialize(TestApp.Instance, TestApp.Instance.PluginHost, TestApp.Plugin("Method.BatchedAtoZ"), loaded, Nothing)

      Dim items = Run(plugin, MakeFiles("#tag.txt", "0day.txt", "1up.txt"))
      ' #tag.txt goes to the added "hash" mapping; 0day.txt goes to "_other" because the first row
      ' is off; 1up.txt still goes to "0-9".
      Assert.Equal({"hash", "_other", "0-9"}, items.Select(Function(i) i.NewFile.Path))
    End Sub

    <Fact>
    Public Sub MovingTheSecondToLastMappingDownChangesWhichOneTheRunUses()
      Dim plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      AddMapping(plugin, "a", "first")
      AddMapping(plugin, "a", "second")
      EditInMethodsWindow(plugin, Sub(editor)
                                    EditorControl(Of ListView)(editor, "lvwMappings").Items(0).Selected = True
                                    ' Moving the first "a" mapping down puts "second" ahead of it,
                                    ' so "second" is the one the run matches.
                                    EditorItem(editor, "tbrMappings_MoveDown").PerformClick()
                                  End Sub)

      Assert.Equal("second", RunFile(plugin, "apple.txt").NewFile.Path)
    End Sub

    <Fact>
    Public Sub TheEditorSavesTheMappingsToABamFileAndLoadsThemBack()
      Dim plugin = PluginRun.Fresh("Method.BatchedAtoZ")
      Dim bam As String = Path.Combine(_source, "mine.bam")
      EditInMethodsWindow(plugin, Sub(editor)
                                    Dim list = EditorControl(Of ListView)(editor, "lvwMappings")
                                    ' Row 10 is the mapping that apple.txt uses, so renaming its
                                    ' path to Apples changes where the run puts that file.
                                    list.Items(10).Selected = True
                                    EditorControl(Of TextBox)(editor, "txtProperties_MappedPath").Text = "Apples"

                                    ' The .bam file is written as JSON, so the edited path appears
                                    ' in it as a "MappedPath" property.
                                    ClickAnsweringDialogs(EditorItem(editor, "tbrMappings_Save"), bam)
                                    Assert.Contains("""MappedPath"":""Apples""", System.IO.File.ReadAllText(bam))

                                    EditorItem(editor, "tbrMappings_Clear").PerformClick()
                                    ' Clear empties the plugin's own settings as well as the list
                                    ' view.
                                    Assert.Empty(plugin.Settings.Mappings)
                                    ClickAnsweringDialogs(EditorItem(editor, "tbrMappings_Load"), bam)
                                    ' Loading the file restores all 37 mappings, with the edited
                                    ' path among them.
                                    Assert.Equal(37, list.Items.Count)
                                  End Sub)

      Assert.Equal("Apples", RunFile(plugin, "apple.txt").NewFile.Path)
    End Sub

  End Class

End Namespace
