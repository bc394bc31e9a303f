Imports System.IO
Imports System.Threading
Imports FS.Main
Imports FS.Plugins
Imports Xunit

''' <summary>
''' A profile of its own for a test: made in the profiles folder with a source folder (one file)
''' and a destination in a temp folder, the Extension method and Copy mode, and made the active
''' one through the main window's profile box. Dispose switches back and removes it.
''' </summary>
Friend NotInheritable Class ScratchProfile
  Implements IDisposable

  Friend ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "fs_" & Guid.NewGuid().ToString("N").Substring(0, 8))
  Friend ReadOnly Source As String
  Friend ReadOnly Destination As String
  Friend ReadOnly Original As Profile
  Friend ReadOnly Profile As Profile

  Friend Sub New(name As String)
    Source = NewFolder("source")
    Destination = NewFolder("destination")
    File.WriteAllText(Path.Combine(Source, "a.txt"), "first")
    TestApp.Instance()
    Original = Core.Profiles.Active
    Dim made As Profile = Nothing
    TestApp.OnUi(Sub()
                   made = Profile.CreateDefault(Startup.App.Locations.Path.Custom("AppData-Profiles"), name)
                   made.CopyMode = Profile.CopyModes.Copy
                   made.Destination = Destination
                   made.Save()
                   Core.Profiles.List.Add(made)
                   Core.Profiles.Display(Common.Forms.Main.cboSourceItems_Profile)
                 End Sub)
    Profile = made
    Switch(made)
    TestApp.OnUi(Sub()
                   Core.Profiles.AddSourceItem(Source, True)
                   ' A pattern that matches every file, as Review settings offers for an item without one.
                   Core.Profiles.Active.SourceItems(0).RegexPatterns.Add(New RegexPattern)
                   FS.Main.Automation.Commands.SetMethod(TestApp.Plugin("Method.Extension").Guid)
                   Core.Profiles.Save()
                   Core.Profiles.DisplayActive()
                 End Sub)
  End Sub

  ''' <summary>A new folder in the test's temp folder (removed with it).</summary>
  Friend Function NewFolder(name As String) As String
    Return Directory.CreateDirectory(Path.Combine(Folder, name)).FullName
  End Function

  ''' <summary>Picks the profile in the main window's profile box (Multiple Profiles on meanwhile).</summary>
  Friend Shared Sub Switch(p As Profile)
    Dim was As Boolean = Common.Features._multipleProfiles
    Common.Features._multipleProfiles = True
    Try
      TestApp.OnUi(Sub() Common.Forms.Main.cboSourceItems_Profile.SelectItemByData(p, 0))
    Finally
      Common.Features._multipleProfiles = was
    End Try
  End Sub

  ''' <summary>Waits for the run(s) that <paramref name="start"/> begins to finish.</summary>
  Friend Shared Sub WaitForRuns(start As Action, Optional runs As Integer = 1)
    Dim finished As Integer
    Dim handler As New Core.Process.ProcessingFinishedEventHandler(Sub(s, e) Interlocked.Increment(finished))
    AddHandler Core.Process.ProcessingFinished, handler
    Try
      start()
      Dim waited As Stopwatch = Stopwatch.StartNew()
      Do While Volatile.Read(finished) < runs
        If waited.Elapsed.TotalSeconds > 60 Then Throw New TimeoutException("The run did not finish.")
        Thread.Sleep(100)
      Loop
      Screens.Settle()
    Finally
      RemoveHandler Core.Process.ProcessingFinished, handler
    End Try
  End Sub

  ''' <summary>Runs the active profile as the user does (Review settings - Start) and waits for it.</summary>
  Friend Shared Sub Run()
    WaitForRuns(Sub() TestApp.OnUi(Sub() Common.Forms.Main.cmdReviewSettings_Start.PerformClick()))
  End Sub

  ''' <summary>The copies of a file under the destination (the Extension method makes a folder per extension).</summary>
  Friend Shared Function Copies(folder As String, Optional pattern As String = "*.txt") As String()
    If Not Directory.Exists(folder) Then Return {}
    Return Directory.GetFiles(folder, pattern, SearchOption.AllDirectories)
  End Function

  ''' <summary>A screenshot of the display into the FS_SHOTS folder, when that is set (to look at the windows).</summary>
  Friend Shared Sub Shot(name As String)
    Dim folder As String = Environment.GetEnvironmentVariable("FS_SHOTS")
    If String.IsNullOrEmpty(folder) Then Exit Sub
    TestApp.OnUi(Sub() Application.DoEvents())
    Using p As System.Diagnostics.Process = System.Diagnostics.Process.Start("import", $"-window root -display {Environment.GetEnvironmentVariable("DISPLAY")} {Path.Combine(folder, name)}.png")
      p.WaitForExit(20000)
    End Using
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    ' What the run does after it has finished (the window's last update) is let through first.
    Threading.Thread.Sleep(500)
    Screens.Settle()
    Switch(Original)
    TestApp.OnUi(Sub()
                   File.Delete(Profile.FileName)
                   Core.Profiles.List.Remove(Profile)
                   Core.Profiles.Display(Common.Forms.Main.cboSourceItems_Profile)
                 End Sub)
    Try
      Directory.Delete(Folder, True)
    Catch ex As IOException
    End Try
  End Sub

End Class

''' <summary>
''' Profiles: the Profile Manager (Manage... beside the profile box) adds profiles to the profiles
''' folder, and the profile box switches the main window to another profile.
''' </summary>
Public Class ProfilesTests

  ''' <summary>Turns the Multiple Profiles feature on, and its Manage... button, which the licence would enable with it.</summary>
  Private Shared Sub ManagerOn()
    Common.Features._multipleProfiles = True
    TestApp.OnUi(Sub() Common.Forms.Main.cmdSourceItems_ProfilesManager.Enabled = True)
  End Sub

  ''' <summary>Turns the feature and its button off again, and removes the profile the test made (if any) with its file.</summary>
  Private Shared Sub ManagerOff(made As Profile)
    TestApp.OnUi(Sub()
                   Common.Forms.Main.cmdSourceItems_ProfilesManager.Enabled = False
                   If made IsNot Nothing Then
                     made.Delete(False)
                     Core.Profiles.List.Remove(made)
                     Core.Profiles.Display(Common.Forms.Main.cboSourceItems_Profile)
                   End If
                 End Sub)
    Common.Features._multipleProfiles = False
  End Sub

  <Fact>
  Public Sub TheWindowTitleNamesTheMethodOfTheProfileSwitchedTo()
    TestApp.Instance()
    Dim attributes As String = Startup.AppSettings.Gui.MainWindowTitleAttributes
    Startup.AppSettings.Gui.MainWindowTitleAttributes = " [%profile%: %method%]"
    Dim title As String = Nothing
    Try
      Using scratch As New ScratchProfile("Titled")
        TestApp.OnUi(Sub() title = Common.Forms.Main.Text)
      End Using
    Finally
      Startup.AppSettings.Gui.MainWindowTitleAttributes = attributes
      TestApp.OnUi(Sub() Common.Gui.UpdateWindowTitle())
    End Try
    Assert.EndsWith($" [Titled: {TestApp.Plugin("Method.Extension").Name}]", title)
  End Sub

  <Fact>
  Public Sub AProfileMadeInTheProfileManagerIsSavedAndSwitchedToFromTheProfileBox()
    TestApp.Instance()
    Dim original As Profile = Core.Profiles.Active
    Dim made As Profile = Nothing
    ManagerOn()
    Try
      Dim manager As FS.Main.Forms.ProfileManager = Screens.Opened(Of FS.Main.Forms.ProfileManager)(Sub() Common.Forms.Main.cmdSourceItems_ProfilesManager.PerformClick())
      TestApp.OnUi(Sub()
                     manager.tbrProfiles_New.PerformClick()
                     made = Core.Profiles.List.Last()
                   End Sub)
      ScratchProfile.Shot("profilemanager")
      TestApp.OnUi(Sub() manager.Close())
      Screens.Settle()

      Assert.Equal("New Profile", made.Name)
      Assert.True(File.Exists(made.FileName))
      Assert.Contains(made, Core.Profiles.List)

      TestApp.OnUi(Sub() Common.Forms.Main.cboSourceItems_Profile.SelectItemByData(made, 0))

      Assert.Same(made, Core.Profiles.Active)
      Assert.Equal(made.Guid, Startup.AppSettings.Profile.ActiveProfile)
      Assert.Equal(0, Common.Forms.Main.lvwSourceItems_List.Items.Count)
    Finally
      TestApp.OnUi(Sub() Common.Forms.Main.cboSourceItems_Profile.SelectItemByData(original, 0))
      ManagerOff(made)
    End Try
    Assert.Same(original, Core.Profiles.Active)
  End Sub

  <Fact>
  Public Sub AProfileExportedFromTheProfileManagerIsImportedBackWithItsSettings()
    TestApp.Instance()
    Dim exported As String = Path.Combine(Path.GetTempPath(), $"fs_export_{Guid.NewGuid():N}.fsp")
    Dim name As String = "Exported " & Guid.NewGuid().ToString("N").Substring(0, 8)
    Dim sent As Profile = Nothing
    Dim imported As Profile = Nothing
    Dim selected As Object = Nothing
    ManagerOn()
    Try
      Using scratch As New ScratchProfile(name)
        sent = scratch.Profile
        ' The manager opens with the active profile, the scratch one, selected.
        Dim manager As FS.Main.Forms.ProfileManager = Screens.Opened(Of FS.Main.Forms.ProfileManager)(Sub() Common.Forms.Main.cmdSourceItems_ProfilesManager.PerformClick())
        TestApp.OnUi(Sub() PluginsA.ClickAnsweringDialogs(manager.tbrProfiles_Export, exported))
        TestApp.OnUi(Sub() manager.Close())
        Screens.Settle()
      End Using
      Dim written As String = File.ReadAllText(exported)
      Dim json As Newtonsoft.Json.Linq.JObject = Newtonsoft.Json.Linq.JObject.Parse(written)
      Assert.Equal((name, sent.Guid, sent.Destination), (json.Value(Of String)("Name"), json.Value(Of String)("Guid"), json.Value(Of String)("Destination")))

      ' The profile is gone from the program (as on another computer); its exported file brings it back.
      Dim again As FS.Main.Forms.ProfileManager = Screens.Opened(Of FS.Main.Forms.ProfileManager)(Sub() Common.Forms.Main.cmdSourceItems_ProfilesManager.PerformClick())
      TestApp.OnUi(Sub()
                     PluginsA.ClickAnsweringDialogs(again.tbrProfiles_Import, exported)
                     imported = Core.Profiles.List.Last()
                     selected = again.lvwProfiles.SelectedItems(0).Tag
                     again.Close()
                   End Sub)
      Screens.Settle()

      Assert.NotSame(sent, imported)
      Assert.Same(imported, selected)
      Assert.Equal((name, sent.Guid, sent.Destination), (imported.Name, imported.Guid, imported.Destination))
      Assert.Equal(Path.Combine(Startup.App.Locations.Path.Custom("AppData-Profiles"), name & ".fsp"), imported.FileName)
      Assert.True(File.Exists(imported.FileName))
      Assert.Equal(sent.SourceItems.Single().Path, imported.SourceItems.Single().Path)
      Assert.Same(TestApp.Plugin("Method.Extension"), imported.ActiveMethod.Method)
      ' The copy in the profiles folder is the one saved; the imported file stays as it was.
      Assert.Equal(written, File.ReadAllText(exported))
    Finally
      ManagerOff(imported)
      File.Delete(exported)
    End Try
  End Sub

  <Fact>
  Public Sub ADuplicateMadeInTheProfileManagerIsSavedWithAGuidOfItsOwn()
    TestApp.Instance()
    Dim copy As Profile = Nothing
    ManagerOn()
    Try
      Using scratch As New ScratchProfile("Duplicated " & Guid.NewGuid().ToString("N").Substring(0, 8))
        ' The manager opens with the active profile, the scratch one, selected.
        Dim manager As FS.Main.Forms.ProfileManager = Screens.Opened(Of FS.Main.Forms.ProfileManager)(Sub() Common.Forms.Main.cmdSourceItems_ProfilesManager.PerformClick())
        Dim saved As String = Nothing
        ' The copy's file is read before Close, which saves every listed profile.
        TestApp.OnUi(Sub()
                       manager.tbrProfiles_Duplicate.PerformClick()
                       copy = Core.Profiles.List.Last()
                       saved = File.ReadAllText(copy.FileName)
                       manager.Close()
                     End Sub)
        Screens.Settle()

        ' Jobs find their profile by Guid: the copy's Guid finds the copy, not the original.
        Assert.Same(copy, Core.Profiles.GetProfileByGuid(copy.Guid))
        Assert.Equal(copy.Guid, Newtonsoft.Json.Linq.JObject.Parse(saved).Value(Of String)("Guid"))
      End Using
    Finally
      ManagerOff(copy)
    End Try
  End Sub

End Class
