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
    Implements IDisposable

    Private ReadOnly _root As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fs_run_" & Guid.NewGuid.ToString("N"))).FullName
    Private ReadOnly _source As String = Directory.CreateDirectory(Path.Combine(_root, "source")).FullName
    Private ReadOnly _destination As String = Path.Combine(_root, "dest")

    Private Sub MakeFiles(ParamArray names As String())
      For Each name As String In names
        Dim file As String = Path.Combine(_source, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        System.IO.File.WriteAllText(file, name)
      Next
    End Sub

    ''' <summary>A profile over the source folder with Method.Extension and the given Modifiers, as the Options panel's windows set it up.</summary>
    Private Function NewProfile(mode As Profile.CopyModes, Optional destination As String = Nothing, Optional configure As Action(Of Object) = Nothing, Optional modifier As String = Nothing, Optional configureModifier As Action(Of Object) = Nothing) As Profile
      Dim profile As Profile = Profile.CreateDefault(Path.Combine(_root, "profiles"), "Run test")
      Dim source As New SourceItem(_source)
      source.RegexPatterns.Add(New RegexPattern())
      profile.SourceItems.Add(source)
      profile.Destination = If(destination, _destination)
      profile.CopyMode = mode

      Dim method = TestApp.Plugin("Method.Extension")
      Dim methodData As New ProfileMethodData With {.Method = method, .MethodSettings = Activator.CreateInstance(method.IPluginFS.Settings.GetType)}
      If configure IsNot Nothing Then configure(methodData.MethodSettings)
      profile.Methods.Add(methodData)
      profile.ActiveMethod = methodData

      If modifier IsNot Nothing Then
        Dim plugin = TestApp.Plugin(modifier)
        Dim modifierData As New ProfileModifierData With {.Modifier = plugin, .ModifierSettings = Activator.CreateInstance(plugin.IPluginFS.Settings.GetType)}
        If configureModifier IsNot Nothing Then configureModifier(modifierData.ModifierSettings)
        profile.Modifiers.Add(modifierData)
        profile.ActiveModifiers.Add(modifierData)
      End If
      Return profile
    End Function

    ''' <summary>Makes the profile active, presses Start Processing on the Review Settings panel and waits for the run to end; the previous profile is active again afterwards.</summary>
    Private Sub Run(profile As Profile, Optional whileRunning As Action = Nothing)
      TestApp.Instance()
      Dim finished As New ManualResetEventSlim(False)
      Dim handler As New Core.Process.ProcessingFinishedEventHandler(Sub(s, e) finished.Set())
      AddHandler Core.Process.ProcessingFinished, handler
      Dim previous As Profile = Core.Profiles.Active
      Try
        TestApp.OnUi(Sub()
                       Core.Profiles.Active = profile
                       Common.Gui.ShowPanel(Enumerations.Panels.ReviewSettings)
                       Common.Forms.Main.cmdReviewSettings_Start.PerformClick()
                     End Sub)
        If whileRunning IsNot Nothing Then whileRunning()
        Assert.True(finished.Wait(TimeSpan.FromSeconds(60)), "The run did not finish.")
        SpinWait.SpinUntil(Function() Not Core.Process.IsSieving, 5000)
      Finally
        RemoveHandler Core.Process.ProcessingFinished, handler
        TestApp.OnUi(Sub() Core.Profiles.Active = previous)
      End Try
    End Sub

    Private Function Tree(folder As String) As String()
      If Not Directory.Exists(folder) Then Return {}
      Return Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Select(Function(f) f.Substring(folder.Length + 1).Replace("\", "/")).OrderBy(Function(f) f, StringComparer.Ordinal).ToArray()
    End Function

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
      Dim profile As Profile = NewProfile(Profile.CopyModes.Move, modifier:="Modifier.Casing",
                                          configureModifier:=Sub(s)
                                                               s.FilenameCase = [Enum].Parse(s.FilenameCase.GetType, "UpperCase")
                                                               s.ExtensionCase = [Enum].Parse(s.ExtensionCase.GetType, "LowerCase")
                                                             End Sub)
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
      Directory.CreateDirectory(Path.Combine(_destination, "txt"))
      System.IO.File.WriteAllText(Path.Combine(_destination, "txt", "report.txt"), "older")
      Run(NewProfile(Profile.CopyModes.Copy))

      Assert.Equal({"txt/report.txt"}, Tree(_destination))
      Assert.Equal("older", System.IO.File.ReadAllText(Path.Combine(_destination, "txt", "report.txt")))
      Assert.Equal(1L, Core.Process.Statistics.SkippedItems)
    End Sub

    <Fact>
    Public Sub AnExistingTargetOfAnotherSizeIsReplacedByTheOverwriteRule()
      MakeFiles("report.txt")
      Directory.CreateDirectory(Path.Combine(_destination, "txt"))
      System.IO.File.WriteAllText(Path.Combine(_destination, "txt", "report.txt"), "older")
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
    Public Sub StopPressedRightAfterStartEndsTheRunBeforeAnyFileIsTouched()
      MakeFiles("report.txt", "photo.jpg")
      TestApp.Instance()
      Dim previous As Profile = Core.Profiles.Active
      Try
        TestApp.OnUi(Sub()
                       Core.Profiles.Active = NewProfile(Profile.CopyModes.Move)
                       Common.Gui.ShowPanel(Enumerations.Panels.ReviewSettings)
                       Common.Forms.Main.cmdReviewSettings_Start.PerformClick()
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

    ''' <summary>The run tells the user once that the Free edition stops at 200 items; answers No.</summary>
    Private Sub AnswerFreeEditionMessage()
      Dim message As Form = Nothing
      Assert.True(SpinWait.SpinUntil(Function()
                                       message = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f.Text = "Free Edition")
                                       Return message IsNot Nothing
                                     End Function, 60000), "No Free edition message.")
      message.Invoke(Sub() message.DialogResult = DialogResult.No)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      Try
        Directory.Delete(_root, True)
      Catch ex As IOException
      End Try
    End Sub

  End Class

End Namespace
