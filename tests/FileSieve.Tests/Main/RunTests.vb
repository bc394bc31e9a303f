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

    <Fact>
    Public Sub CopySortsTheSourceFilesIntoExtensionFoldersAndLeavesTheSources()
      MakeFiles("report.txt", "notes.txt", "photo.jpg", "sub/song.mp3")
      Run(NewProfile(Profile.CopyModes.Copy))

      Assert.Equal({"jpg/photo.jpg", "mp3/song.mp3", "txt/notes.txt", "txt/report.txt"}, Tree(_destination))
      Assert.Equal(4, Tree(_source).Length)
      Assert.Equal(4L, Core.Process.Statistics.FileProgressCurrent)
      Assert.Equal(4L, Core.Process.Statistics.AddedItems)
      Assert.Equal(3, Core.Process.Statistics.CreatedFolders)
      Assert.Equal(0L, Core.Process.Statistics.ErroredItems)
    End Sub

    <Fact>
    Public Sub MoveTakesTheFilesOutOfTheSourceAndTheModifierChangesTheNames()
      MakeFiles("Report.TXT", "photo.jpg", "sub/My Song.mp3")
      Dim casing As Object = NewSettings("Modifier.Casing")
      casing.FilenameCase = [Enum].Parse(casing.FilenameCase.GetType, "UpperCase")
      casing.ExtensionCase = [Enum].Parse(casing.ExtensionCase.GetType, "LowerCase")
      Dim profile As Profile = NewProfile(Profile.CopyModes.Move, modifier:="Modifier.Casing", modifierSettings:=casing)
      profile.SourceItems(0).DeleteEmptySubFolders = True
      Run(profile)

      Assert.Equal({"TXT/REPORT.txt", "jpg/PHOTO.jpg", "mp3/MY SONG.mp3"}, Tree(_destination))
      Assert.Empty(Tree(_source))
    End Sub

    <Fact>
    Public Sub SimulateChangesNothingAndListsThePlannedResultsInTheSimulationWindow()
      MakeFiles("a.txt", "b.png")
      Run(NewProfile(Profile.CopyModes.Simulate))

      Assert.False(Directory.Exists(_destination))
      Assert.Equal({"a.txt", "b.png"}, Tree(_source))
      Assert.Equal(2, Core.Simulation.List.Count)
      Assert.True(SpinWait.SpinUntil(Function() Common.Forms.Simulation IsNot Nothing AndAlso Common.Forms.Simulation.Visible, 10000))
      Dim folders As String() = Nothing
      TestApp.OnUi(Sub()
                     Dim tree As TreeView = Common.Forms.Simulation.Controls.Find("tvwFolders", True).OfType(Of TreeView).Single()
                     folders = tree.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Name).OrderBy(Function(n) n).ToArray()
                     Common.Forms.Simulation.Close()
                   End Sub)
      Assert.Equal({"png", "txt"}, folders)
    End Sub

    <Fact>
    Public Sub AnExistingTargetWithTheSameNameIsADuplicateAndIsSkipped()
      MakeFiles("report.txt")
      PluginsB.MakeFile(_destination, Path.Combine("txt", "report.txt"), "older")
      Run(NewProfile(Profile.CopyModes.Copy))

      Assert.Equal({"txt/report.txt"}, Tree(_destination))
      Assert.Equal("older", System.IO.File.ReadAllText(Path.Combine(_destination, "txt", "report.txt")))
      Assert.Equal(1L, Core.Process.Statistics.SkippedItems)
    End Sub

    <Fact>
    Public Sub AnExistingTargetOfAnotherSizeIsReplacedByTheOverwriteRule()
      MakeFiles("report.txt")
      PluginsB.MakeFile(_destination, Path.Combine("txt", "report.txt"), "older")
      Dim profile As Profile = NewProfile(Profile.CopyModes.Copy)
      profile.OverwriteOptions.ComparisonMetadataFields = ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileName Or ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileSize
      profile.OverwriteRules(0).Action = Rule.Actions.Overwrite
      Run(profile)

      Assert.Equal("report.txt", System.IO.File.ReadAllText(Path.Combine(_destination, "txt", "report.txt")))
      Assert.Equal(0L, Core.Process.Statistics.SkippedItems)
    End Sub

    <Fact>
    Public Sub TheFreeEditionStopsAfter200Items()
      For i As Integer = 1 To 205
        MakeFiles($"file{i:000}.txt")
      Next
      Run(NewProfile(Profile.CopyModes.Copy), whileRunning:=Sub() AnswerFreeEditionMessage())

      Assert.Equal(200, Tree(_destination).Length)
    End Sub

    <Fact>
    Public Sub DeleteModeChosenOnTheOptionsPanelDeletesTheMatchedSourcesWithTheFeature()
      MakeFiles("report.txt", "photo.jpg")
      Dim profile As Profile = NewProfile(Profile.CopyModes.Copy)
      profile.DeleteCopyModeToRecycleBin = False
      Common.Features._deleteCopyMode = True
      Try
        TestApp.OnUi(Sub()
                       Dim previous As Profile = Core.Profiles.Active
                       Core.Profiles.Active = profile
                       Common.Forms.Main.radOptions_CopyMode_Delete.Enabled = Common.Features.DeleteCopyMode
                       Common.Forms.Main.radOptions_CopyMode_Delete.Checked = True
                       Core.Profiles.Active = previous
                     End Sub)
        Assert.Equal(Profile.CopyModes.Delete, profile.CopyMode)
        Run(profile)
      Finally
        Common.Features._deleteCopyMode = False
        TestApp.OnUi(Sub() Common.Forms.Main.radOptions_CopyMode_Delete.Enabled = Common.Features.DeleteCopyMode)
      End Try

      Assert.Empty(Tree(_source))
      Assert.False(Directory.Exists(_destination))
      Assert.Equal(2L, Core.Process.Statistics.DeletedItems)
    End Sub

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

      Assert.Equal({"jpg", "txt"}, Directory.GetDirectories(_destination).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(d) d))
      Assert.Empty(Tree(_destination))
      Assert.Equal(2, Tree(_source).Length)
    End Sub

    <Fact>
    Public Sub StopPressedRightAfterStartEndsTheRunBeforeAnyFileIsTouched()
      MakeFiles("report.txt", "photo.jpg")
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

      Assert.Equal({"photo.jpg", "report.txt"}, Tree(_source))
      Assert.False(Directory.Exists(_destination))
    End Sub

    <Fact>
    Public Sub PauseHoldsTheRunUntilResumeIsPressed()
      For i As Integer = 1 To 50
        MakeFiles($"file{i:00}.txt")
      Next
      TestApp.Instance()
      Dim previous As Profile = Core.Profiles.Active
      Try
        TestApp.OnUi(Sub()
                       PressStart(NewProfile(Profile.CopyModes.Copy))
                       Common.Forms.Main.cmdProcessing_PauseResume.PerformClick()
                     End Sub)
        Thread.Sleep(500)
        Dim held As Integer = Tree(_destination).Length
        Thread.Sleep(1500)
        Assert.True(Core.Process.IsSieving)
        Assert.Equal(held, Tree(_destination).Length)
        Assert.True(held < 50)

        TestApp.OnUi(Sub() Common.Forms.Main.cmdProcessing_PauseResume.PerformClick())
        Assert.True(SpinWait.SpinUntil(Function() Not Core.Process.IsSieving, 30000))
      Finally
        TestApp.OnUi(Sub() Core.Profiles.Active = previous)
      End Try

      Assert.Equal(50, Tree(_destination).Length)
    End Sub

  End Class

End Namespace
