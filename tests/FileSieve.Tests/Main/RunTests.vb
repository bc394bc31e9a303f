Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports FS.Main
Imports FS.Plugins
Imports Xunit

Namespace MainProgram

  ''' <summary>
  ''' Runs a profile as the user does: Review Settings -> Start Processing in the running program,
  ''' through Core.Process (pre-scan, Method, codes, overwrite rules, Modifiers, copy mode).
  ''' </summary>
  Public Class RunTests
    Inherits ProfileRunTests

    ''' <summary>
    ''' Four source files go in, one of them in a subfolder. The default profile files each one into
    ''' a folder named after its extension. The expected "mp3/song.mp3" shows that the source's
    ''' "sub" folder is not carried into the destination.
    ''' </summary>
    <Fact>
    Public Sub CopySortsTheSourceFilesIntoExtensionFoldersAndLeavesTheSources()
      MakeFiles("report.txt", "notes.txt", "photo.jpg", "sub/song.mp3")
      Dim profile As Profile = NewProfile(Profile.CopyModes.Copy)
      ' A file that a second Include rule also matches is still taken once.
      profile.SourceItems(0).RegexPatterns.Add(New RegexPattern(RegexPattern.RegexPatternTypes.Allow, "\.txt$"))
      Run(profile)

      ' Expected paths are relative to the destination, use "/" and are listed in sorted order.
      Assert.Equal({"jpg/photo.jpg", "mp3/song.mp3", "txt/notes.txt", "txt/report.txt"}, Tree(_destination))
      ' Copy mode leaves all four sources where they were.
      Assert.Equal(4, Tree(_source).Length)
      ' The count is 4, not 6, even though the extra Allow rule matches report.txt and notes.txt a
      ' second time, so each file is taken once.
      Assert.Equal(4L, Core.Process.Statistics.FileProgressCurrent)
      Assert.Equal(4L, Core.Process.Statistics.AddedItems)
      ' Three folders are made (jpg, mp3, txt); txt is created once even though it receives two
      ' files.
      Assert.Equal(3, Core.Process.Statistics.CreatedFolders)
      Assert.Equal(0L, Core.Process.Statistics.SkippedItems)
      Assert.Equal(0L, Core.Process.Statistics.ErroredItems)
    End Sub

    ''' <summary>
    ''' Move mode with Modifier.Casing set to upper-case names and lower-case extensions.
    ''' </summary>
    <Fact>
    Public Sub MoveTakesTheFilesOutOfTheSourceAndTheModifierChangesTheNames()
      MakeFiles("Report.TXT", "photo.jpg", "sub/My Song.mp3")
      ' The settings come back as Object, so each enum value is parsed by its name against the
      ' property's own runtime type rather than naming the enum.
      Dim casing As Object = NewSettings("Modifier.Casing")
      casing.FilenameCase = [Enum].Parse(casing.FilenameCase.GetType, "UpperCase")
      casing.ExtensionCase = [Enum].Parse(casing.ExtensionCase.GetType, "LowerCase")
      Dim profile As Profile = NewProfile(Profile.CopyModes.Move, modifier:="Modifier.Casing", modifierSettings:=casing)
      ' The move empties "sub", and this option removes it, which the Assert.Empty on the source
      ' depends on.
      profile.SourceItems(0).DeleteEmptySubFolders = True
      Run(profile)

      ' The folder takes the original extension while the Modifier rewrites the name inside it:
      ' "Report.TXT" becomes "TXT/REPORT.txt", and "My Song.mp3" keeps its space as "MY SONG.mp3".
      Assert.Equal({"TXT/REPORT.txt", "jpg/PHOTO.jpg", "mp3/MY SONG.mp3"}, Tree(_destination))
      Assert.Empty(Tree(_source))
    End Sub

    ''' <summary>
    ''' Simulate mode writes nothing and records one planned entry per file.
    ''' </summary>
    <Fact>
    Public Sub SimulateChangesNothingAndListsThePlannedResultsInTheSimulationWindow()
      MakeFiles("a.txt", "b.png")
      Run(NewProfile(Profile.CopyModes.Simulate))

      ' The destination folder is not even created.
      Assert.False(Directory.Exists(_destination))
      Assert.Equal({"a.txt", "b.png"}, Tree(_source))
      Assert.Equal(2, Core.Simulation.List.Count)
      ' The Simulation window opens asynchronously, so the test waits up to 10 s for it to become
      ' visible.
      Assert.True(SpinWait.SpinUntil(Function() Common.Forms.Simulation IsNot Nothing AndAlso Common.Forms.Simulation.Visible, 10000))
      Dim folders As String() = Nothing
      ' Controls are read on the UI thread. The first node is the root, and its children are the
      ' planned folders, sorted here because their order is not part of the assertion.
      TestApp.OnUi(Sub()
                     Dim tree As TreeView = EditorControl(Of TreeView)(Common.Forms.Simulation, "tvwFolders")
                     folders = tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Name).OrderBy(Function(n) n).ToArray()
                     Common.Forms.Simulation.Close()
                   End Sub)
      Assert.Equal({"png", "txt"}, folders)
    End Sub

    ''' <summary>
    ''' The folder toolbar's Expand/Collapse All button toggles the year nodes, and Show File Counts
    ''' toggles a " [n]" suffix on the date folders.
    ''' </summary>
    <Fact>
    Public Sub TheSimulationWindowsFolderToolsExpandAndCollapseThePlannedFoldersAndShowTheirFileCounts()
      Dim window As Form = SimulateIntoDateFolders()
      ' ShowFolderFileCount is a program setting that the toggle changes, so it is saved here and
      ' put back in Finally. The expected labels start with counts shown.
      Dim counts As Boolean = Startup.AppSettings.Simulation.ShowFolderFileCount
      Try
        Dim seen As New List(Of String)
        TestApp.OnUi(Sub()
                       Dim root As TreeNode = EditorControl(Of TreeView)(window, "tvwFolders").Nodes(0)
                       ' labels lists each year node followed by its date nodes as "year/date",
                       ' for example "2020, 2020/12-24 [2]".
                       Dim labels As Func(Of String) = Function() String.Join(", ", root.Nodes.Cast(Of TreeNode).SelectMany(Function(y) {y.Text}.Concat(y.Nodes.Cast(Of TreeNode).Select(Function(d) y.Text & "/" & d.Text))))
                       ' Three clicks give collapse, expand, collapse. Each entry records whether
                       ' the root is expanded, then the expanded state of each year node.
                       For i As Integer = 1 To 3
                         SimulationTool(window, "tbrFolders_ExpandCollapseAll").PerformClick()
                         seen.Add(root.IsExpanded & ":" & String.Join(",", root.Nodes.Cast(Of TreeNode).Select(Function(n) n.IsExpanded)))
                       Next
                       seen.Add(labels())
                       ' Two clicks on Show File Counts turn the counts off and then back on, so
                       ' labels is taken three times.
                       SimulationTool(window, "tbrFolders_View_ShowFileCounts").PerformClick()
                       seen.Add(labels())
                       SimulationTool(window, "tbrFolders_View_ShowFileCounts").PerformClick()
                       seen.Add(labels())
                     End Sub)

        ' The selected 2020/12-24 had opened 2020, so the first click collapses the years; the root stays open.
        Assert.Equal({"True:False,False", "True:True,True", "True:False,False",
                      "2020, 2020/12-24 [2], 2021, 2021/03-05 [2]",
                      "2020, 2020/12-24, 2021, 2021/03-05",
                      "2020, 2020/12-24 [2], 2021, 2021/03-05 [2]"}, seen)
      Finally
        ' The saved setting is restored even when an assertion above has failed.
        Startup.AppSettings.Simulation.ShowFolderFileCount = counts
        TestApp.OnUi(Sub() window.Close())
      End Try
    End Sub

    ''' <summary>
    ''' Walks the Simulation window as a user would: pick a folder, pick files, toggle the details
    ''' and preview panes, and edit the file list's columns.
    ''' </summary>
    <Fact>
    Public Sub TheSimulationWindowListsThePickedFoldersFilesWithDetailsPreviewAndTheColumnsChosenInTheColumnEditor()
      Dim window As Form = SimulateIntoDateFolders()
      ' Both showing settings are changed by the pane toggles below, so they are saved for
      ' Finally.
      Dim shows As New Tuple(Of Boolean, Boolean)(Startup.AppSettings.Simulation.ShowingFileDetails, Startup.AppSettings.Simulation.ShowingFilePreview)
      Try
        Dim tree As TreeView = Nothing, files As ListView = Nothing
        ' pick clears the selection and selects the one row with that text. Single throws if the
        ' name is missing or appears twice.
        Dim pick As Action(Of String) = Sub(file As String)
                                          files.SelectedItems.Clear()
                                          files.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = file).Selected = True
                                        End Sub
        Dim listed As String() = Nothing, details As String() = Nothing
        TestApp.OnUi(Sub()
                       tree = EditorControl(Of TreeView)(window, "tvwFolders")
                       files = EditorControl(Of ListView)(window, "lvwFiles")
                       ' The path is root, then the second year node (2021), then its first date
                       ' folder (03-05), which holds a.txt and c.txt.
                       tree.SelectedNode = tree.Nodes(0).Nodes(1).Nodes(0)
                       ' Each entry is the row's name plus its Size column, for example "a.txt 5
                       ' bytes".
                       listed = files.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & " " & i.SubItems(1).Text).ToArray()
                     End Sub)
        ' The picked folder's first file is selected and previewed; then the user picks another.
        Assert.True(Eventually(Function() EditorControl(Of TextBox)(window, "txtFilePreview").Text = "a.txt"))
        TestApp.OnUi(Sub()
                       pick("c.txt")
                       ' The details tree has group nodes whose children are "Field: value" lines,
                       ' so it is flattened one level.
                       details = EditorControl(Of TreeView)(window, "tvwFileDetails").Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).Select(Function(n) n.Text).ToArray()
                     End Sub)
        Assert.Equal({"a.txt 5 bytes", "c.txt 5 bytes"}, listed)
        Assert.Contains("FileName: c.txt", details)
        ' The planned path is the DateStamp mask's result, with a backslash: 2021\03-05.
        Assert.Contains("Path: 2021\03-05", details)
        Assert.True(Eventually(Function() EditorControl(Of TextBox)(window, "txtFilePreview").Text = "c.txt"))
        TestApp.OnUi(Sub()
                       ' This moves to 2020 → 12-24, which holds d.bin and p.jpg. Picking the
                       ' photo must fill the picture preview rather than the text box.
                       tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes(0)
                       pick("p.jpg")
                     End Sub)
        Assert.True(Eventually(Function() EditorControl(Of FW.Forms.Controls.PictureBoxEx)(window, "picFilePreview").Image IsNot Nothing))

        ' Details off leaves the preview alone, preview off too hides the whole pane; both on show both again.
        Dim panes As New List(Of String)
        ' pane's Panel2 holds the details and preview. split's Panel1 is details and its Panel2 is
        ' preview.
        TestApp.OnUi(Sub()
                       Dim pane As SplitContainer = EditorControl(Of SplitContainer)(window, "splitContainerFileDetails")
                       Dim split As SplitContainer = EditorControl(Of SplitContainer)(window, "splitContainerFileDetailsPreview")
                       ' The trace starts with both shown. Details off gives "True False True".
                       ' Preview off hides the whole pane, giving "False False True". Details on
                       ' brings the pane back without the preview, giving "True True False".
                       ' Preview on gives all True.
                       For Each tool As String In {"tbrFiles_ShowDetails", "tbrFiles_PreviewFile", "tbrFiles_ShowDetails", "tbrFiles_PreviewFile"}
                         SimulationTool(window, tool).PerformClick()
                         panes.Add($"{Not pane.Panel2Collapsed} {Not split.Panel1Collapsed} {Not split.Panel2Collapsed}")
                       Next
                     End Sub)
        Assert.Equal({"True False True", "False False True", "True True False", "True True True"}, panes)

        Dim columns As String = Nothing
        ' shown records the column headers, then " = ", then p.jpg's cells in column order, read
        ' on the UI thread.
        Dim shown As Action = Sub() columns = String.Join(",", files.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text)) & " = " & String.Join(",", files.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "p.jpg").SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(c) c.Text))
        ' Ticking Source Path/File in the Column Editor and pressing OK adds it after Name and
        ' Size.
        EditSimulationColumns(window, Sub(editor) EditorControl(Of ListView)(editor, "lvwColumns").Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Source Path/File").Checked = True)
        TestApp.OnUi(shown)
        Assert.Equal($"Name,Size,Source Path/File = p.jpg,707 bytes,{Path.Combine(_source, "p.jpg")}", columns)
        ' Reset in the Column Editor brings the list back to Name and Size only.
        EditSimulationColumns(window, Sub(editor) EditorControl(Of Button)(editor, "cmdReset").PerformClick())
        TestApp.OnUi(shown)
        Assert.Equal("Name,Size = p.jpg,707 bytes", columns)
      Finally
        ' Both pane settings are put back, and the window is closed, whatever happened above.
        Startup.AppSettings.Simulation.ShowingFileDetails = shows.Item1
        Startup.AppSettings.Simulation.ShowingFilePreview = shows.Item2
        TestApp.OnUi(Sub() window.Close())
      End Try
    End Sub

    ''' <summary>
    ''' Under the default overwrite settings, a target with the same name counts as a duplicate. The
    ''' existing file keeps its "older" content, and the source is counted as skipped.
    ''' </summary>
    <Fact>
    Public Sub AnExistingTargetWithTheSameNameIsADuplicateAndIsSkipped()
      MakeFiles("report.txt")
      PluginsB.MakeFile(_destination, Path.Combine("txt", "report.txt"), "older")
      Run(NewProfile(Profile.CopyModes.Copy))

      Assert.Equal({"txt/report.txt"}, Tree(_destination))
      Assert.Equal("older", System.IO.File.ReadAllText(Path.Combine(_destination, "txt", "report.txt")))
      Assert.Equal(1L, Core.Process.Statistics.SkippedItems)
    End Sub

    ''' <summary>
    ''' Size is compared as well as name. "older" is 5 bytes and the source holds "report.txt",
    ''' which is 10 bytes, so the two differ, and the first overwrite rule, set to Overwrite,
    ''' replaces the target.
    ''' </summary>
    <Fact>
    Public Sub AnExistingTargetOfAnotherSizeIsReplacedByTheOverwriteRule()
      MakeFiles("report.txt")
      PluginsB.MakeFile(_destination, Path.Combine("txt", "report.txt"), "older")
      Dim profile As Profile = NewProfile(Profile.CopyModes.Copy)
      ' The comparison fields are flags, combined with Or.
      profile.OverwriteOptions.ComparisonMetadataFields = ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileName Or ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileSize
      profile.OverwriteRules(0).Action = Rule.Actions.Overwrite
      Run(profile)

      ' The target now holds the source's content, and nothing is counted as skipped.
      Assert.Equal("report.txt", System.IO.File.ReadAllText(Path.Combine(_destination, "txt", "report.txt")))
      Assert.Equal(0L, Core.Process.Statistics.SkippedItems)
    End Sub

    ''' <summary>
    ''' 205 files are more than the free edition's 200-item limit.
    ''' </summary>
    <Fact>
    Public Sub TheFreeEditionStopsAfter200Items()
      For i As Integer = 1 To 205
        ' The ":000" format pads the numbers, giving file001.txt to file205.txt.
        MakeFiles($"file{i:000}.txt")
      Next
      ' whileRunning answers the free-edition message that appears during the run. Exactly 200
      ' files reach the destination.
      Run(NewProfile(Profile.CopyModes.Copy), whileRunning:=Sub() AnswerFreeEditionMessage())

      Assert.Equal(200, Tree(_destination).Length)
    End Sub

    ''' <summary>
    ''' Start is pressed with a Method.Delimiter profile whose new settings have an empty delimiter.
    ''' </summary>
    <Fact>
    Public Sub StartIsRefusedWhenTheMethodAnswersErrorForItsSettings()
      MakeFiles("Artist - Song.mp3")
      ' PressStart makes the new profile active, so the previous one is put back in Finally.
      Dim previous As Profile = Core.Profiles.Active
      Try
        ' Method.Delimiter's new settings have an empty delimiter, which it answers with Error.
        Dim message As Form = Screens.OpenedNamed("MessageBoxForm", Sub() PressStart(NewProfile(method:="Method.Delimiter")))
        Assert.Equal("Delimiter", message.Text)
        message.Invoke(Sub() message.Close())
        Screens.Settle()
      Finally
        TestApp.OnUi(Sub() Core.Profiles.Active = previous)
      End Try

      ' No run starts and no destination is created.
      Assert.False(Core.Process.IsSieving)
      Assert.False(Directory.Exists(_destination))
    End Sub

    ''' <summary>
    ''' Delete mode is feature-gated. The flag is turned on only for this test, and the radio
    ''' button's Enabled is synced to it.
    ''' </summary>
    <Fact>
    Public Sub DeleteModeChosenOnTheOptionsPanelDeletesTheMatchedSourcesWithTheFeature()
      MakeFiles("report.txt", "photo.jpg")
      Dim profile As Profile = NewProfile(Profile.CopyModes.Copy)
      ' With the recycle-bin option off, the matched sources are deleted outright.
      profile.DeleteCopyModeToRecycleBin = False
      Common.Features._deleteCopyMode = True
      Try
        ' The radio button writes into the active profile, so the test's profile is made active
        ' only for the click, and the previous one is restored.
        TestApp.OnUi(Sub()
                       Dim previous As Profile = Core.Profiles.Active
                       Core.Profiles.Active = profile
                       Common.Forms.Main.radOptions_CopyMode_Delete.Enabled = Common.Features.DeleteCopyMode
                       Common.Forms.Main.radOptions_CopyMode_Delete.Checked = True
                       Core.Profiles.Active = previous
                     End Sub)
        ' Confirms that the click changed the profile's mode before the run.
        Assert.Equal(Profile.CopyModes.Delete, profile.CopyMode)
        Run(profile)
      Finally
        ' The shared feature flag and the radio's Enabled state are put back even on failure.
        Common.Features._deleteCopyMode = False
        TestApp.OnUi(Sub() Common.Forms.Main.radOptions_CopyMode_Delete.Enabled = Common.Features.DeleteCopyMode)
      End Try

      Assert.Empty(Tree(_source))
      Assert.False(Directory.Exists(_destination))
      ' Both sources are counted as deleted, and no destination is created.
      Assert.Equal(2L, Core.Process.Statistics.DeletedItems)
    End Sub

    ''' <summary>
    ''' The CreateFolders radio sets the profile's mode in the same way as the Delete test.
    ''' </summary>
    <Fact>
    Public Sub CreateFoldersModeChosenOnTheOptionsPanelMakesTheFoldersWithoutTheFiles()
      MakeFiles("report.txt", "photo.jpg")
      Dim profile As Profile = NewProfile(Profile.CopyModes.Copy)
      TestApp.OnUi(Sub()
                     Dim previous As Profile = Core.Profiles.Active
                     Core.Profiles.Active = profile
                     Common.Forms.Main.radOptions_CopyMode_CreateFolders.Checked = True
                     Core.Profiles.Active = previous
                   End Sub)
      Assert.Equal(Profile.CopyModes.CreateFolders, profile.CopyMode)
      Run(profile)

      ' Both extension folders exist, while Tree finds no files under them, and the sources stay
      ' in place.
      Assert.Equal({"jpg", "txt"}, Directory.GetDirectories(_destination).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(d) d))
      Assert.Empty(Tree(_destination))
      Assert.Equal(2, Tree(_source).Length)
    End Sub

    ''' <summary>
    ''' Start and Stop are pressed in one UI call, so Stop lands before the run can touch any file.
    ''' </summary>
    <Fact>
    Public Sub StopPressedRightAfterStartEndsTheRunBeforeAnyFileIsTouched()
      MakeFiles("report.txt", "photo.jpg")
      ' The app is started before the active profile is read and saved.
      TestApp.Instance()
      Dim previous As Profile = Core.Profiles.Active
      Try
        TestApp.OnUi(Sub()
                       PressStart(NewProfile(Profile.CopyModes.Move))
                       Common.Forms.Main.cmdProcessing_Stop.PerformClick()
                     End Sub)
        ' The stop empties the pre-scan, so the run ends as "No items found for processing. Aborted.".
        Assert.True(SpinWait.SpinUntil(Function() If(Core.Process.Statistics.Status, "").EndsWith("Aborted."), 30000), Core.Process.Statistics.Status)
        Assert.True(SpinWait.SpinUntil(Function() Not Core.Process.IsSieving, 5000))
      Finally
        TestApp.OnUi(Sub() Core.Profiles.Active = previous)
      End Try

      ' Even in Move mode, both sources remain and no destination was made.
      Assert.Equal({"photo.jpg", "report.txt"}, Tree(_source))
      Assert.False(Directory.Exists(_destination))
    End Sub

    ''' <summary>
    ''' 50 files, padded to file01.txt to file50.txt, give the run enough work to be paused midway.
    ''' </summary>
    <Fact>
    Public Sub PauseHoldsTheRunUntilResumeIsPressed()
      For i As Integer = 1 To 50
        MakeFiles($"file{i:00}.txt")
      Next
      TestApp.Instance()
      Dim previous As Profile = Core.Profiles.Active
      Try
        TestApp.OnUi(Sub()
                       ' Start and Pause are pressed in one UI call, so the pause takes effect
                       ' early in the run.
                       PressStart(NewProfile(Profile.CopyModes.Copy))
                       Common.Forms.Main.cmdProcessing_PauseResume.PerformClick()
                     End Sub)
        ' The count is taken after 0.5 s and checked again 1.5 s later. An unchanged count while
        ' IsSieving is still True shows the run is held, and held < 50 shows it was paused before
        ' finishing.
        Thread.Sleep(500)
        Dim held As Integer = Tree(_destination).Length
        Thread.Sleep(1500)
        Assert.True(Core.Process.IsSieving)
        Assert.Equal(held, Tree(_destination).Length)
        Assert.True(held < 50)

        ' Resume lets the run finish, and all 50 files arrive.
        TestApp.OnUi(Sub() Common.Forms.Main.cmdProcessing_PauseResume.PerformClick())
        Assert.True(SpinWait.SpinUntil(Function() Not Core.Process.IsSieving, 30000))
      Finally
        TestApp.OnUi(Sub() Core.Profiles.Active = previous)
      End Try

      Assert.Equal(50, Tree(_destination).Length)
    End Sub

    ''' <summary>
    ''' The same blocked target is used for Copy, then for Move. The error count is checked after
    ''' each run.
    ''' </summary>
    <Fact>
    Public Sub ACopyOrMoveThatFailsIsCountedAsAnError()
      MakeFiles("report.txt")
      ' A folder stands where the file should go, so the copy and the move both fail.
      Directory.CreateDirectory(Path.Combine(_destination, "txt", "report.txt"))
      For Each mode As Profile.CopyModes In {Profile.CopyModes.Copy, Profile.CopyModes.Move}
        Run(NewProfile(mode))
        Assert.Equal(1L, Core.Process.Statistics.ErroredItems)
      Next
      ' The failed move leaves the source in place.
      Assert.Equal({"report.txt"}, Tree(_source))
    End Sub

    ''' <summary>Simulates a Method.DateStamp profile (year\month-day) over a.txt, c.txt (2021-03-05), d.bin and the photo p.jpg (2020-12-24) and returns the Simulation window it opened.</summary>
    Private Function SimulateIntoDateFolders() As Form
      ' The mask builds year\month-day with leading zeros: 3/5/2021 becomes 2021\03-05, and
      ' 12/24/2020 becomes 2020\12-24.
      Dim settings As Object = NewSettings("Method.DateStamp")
      settings.NameMask_NameMask = "%WRITTEN_YEAR%\%WRITTEN_MONTH%-%WRITTEN_DAY%"
      settings.NameMask_UseLeadingZeroes = True
      ' VB date literals are month/day/year, so #3/5/2021# is 5 March 2021. Two files per date
      ' give the "[2]" counts.
      System.IO.File.SetLastWriteTime(MakeFile("a.txt"), #3/5/2021 2:07:09 PM#)
      System.IO.File.SetLastWriteTime(MakeFile("c.txt"), #3/5/2021 2:07:09 PM#)
      System.IO.File.SetLastWriteTime(MakeFile("d.bin"), #12/24/2020 6:00:00 PM#)
      System.IO.File.SetLastWriteTime(MediaFiles.MakePhoto(_source, "p.jpg"), #12/24/2020 6:00:00 PM#)
      Run(NewProfile(Profile.CopyModes.Simulate, "Method.DateStamp", settings))
      ' The window opens asynchronously after the run, so the test waits up to 10 s for it.
      Assert.True(SpinWait.SpinUntil(Function() Common.Forms.Simulation IsNot Nothing AndAlso Common.Forms.Simulation.Visible, 10000))
      Return Common.Forms.Simulation
    End Function

    ''' <summary>A button of the Simulation window's toolbars, or an item of their drop-down menus.</summary>
    Private Shared Function SimulationTool(window As Form, name As String) As ToolStripItem
      ' Both toolbars are searched, because the tools are spread across them.
      Dim bars = {"tbrFolders", "tbrFiles"}.Select(Function(bar) EditorControl(Of ToolStrip)(window, bar))
      ' Top-level items and one level of drop-down items are searched. Single throws if the name
      ' is missing or found twice.
      Return bars.SelectMany(Function(bar) bar.Items.Cast(Of ToolStripItem).Concat(bar.Items.OfType(Of ToolStripDropDownItem).SelectMany(Function(d) d.DropDownItems.Cast(Of ToolStripItem)))).Single(Function(i) i.Name = name)
    End Function

    ''' <summary>Opens the Column Editor from the Simulation window's View menu, lets <paramref name="edit"/> change it and presses OK.</summary>
    Private Shared Sub EditSimulationColumns(window As Form, edit As Action(Of Form))
      ' The Column Editor is modal, so it is opened through Screens, which does not wait for the
      ' click to return.
      Dim editor As Form = Screens.OpenedNamed("ColumnEditorForm", Sub() SimulationTool(window, "tbrFiles_View_ColumnEditor").PerformClick())
      TestApp.OnUi(Sub()
                     edit(editor)
                     ' OK is pressed on the UI thread, then Settle lets the Simulation window
                     ' apply the chosen columns.
                     EditorControl(Of Button)(editor, "cmdOkay").PerformClick()
                   End Sub)
      Screens.Settle()
    End Sub

    ''' <summary>Waits up to 10 s until the check, run on the UI thread, holds (the window loads its previews asynchronously).</summary>
    Private Shared Function Eventually(check As Func(Of Boolean)) As Boolean
      ' Each poll runs the check on the UI thread and carries its result out through holds, for up
      ' to 10 s.
      Return SpinWait.SpinUntil(Function()
                                  Dim holds As Boolean
                                  TestApp.OnUi(Sub() holds = check())
                                  Return holds
                                End Function, 10000)
    End Function

  End Class

End Namespace
