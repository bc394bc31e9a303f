Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports FS.Main
Imports AutoFile = FS.Main.Automation.AutoFile
Imports Handler = FS.Main.Automation.Handler
Imports Properties = FS.Main.Automation.Properties
Imports FS.Plugins
Imports FS.Plugins.Automation
Imports Xunit

Namespace MainProgram

  ''' <summary>
  ''' FileSieve4.exe's commands (/sources= /destination= /copymode= /start /close ...) run through the
  ''' running program's own Automation.Handler, as the command-line timer runs them, on a profile of
  ''' their own; the exit codes and /close through the program itself started as a process.
  ''' </summary>
  Public Class CommandLineTests
    Inherits ProfileRunTests

    ''' <summary>
    ''' The profile active before the test, made active again by Dispose.
    ''' </summary>
    Private ReadOnly _previous As Profile
    ''' <summary>
    ''' A profile of the test's own in its temp folder, so commands change no real profile.
    ''' </summary>
    Private ReadOnly _profile As Profile

    Public Sub New()
      ' The destination folder is created up front, since /destination takes an existing folder
      ' only.
      Directory.CreateDirectory(_destination)
      ' The program is started (or its running instance fetched) before Core.Profiles is used.
      TestApp.Instance()
      _previous = Core.Profiles.Active
      _profile = Profile.CreateDefault(Path.Combine(_folder, "profiles"), "Command line test")
      ' Set on the UI thread, since DisplayActive updates the main window.
      TestApp.OnUi(Sub()
                     Core.Profiles.Active = _profile
                     Core.Profiles.DisplayActive()
                   End Sub)
      ' ExitCode is shared by every command, so a code left over from an earlier test is cleared.
      Handler.ExitCode = 0
    End Sub

    ''' <summary>Runs one command as HandleParameters does and returns its result once it has ended.</summary>
    Private Function Command(name As String, value As String) As AutomationResults
      Dim task As Task(Of AutomationResults) = Nothing
      ' The command is started on the UI thread, but its task is waited for outside OnUi, which
      ' leaves the UI thread free while the command runs.
      TestApp.OnUi(Sub() task = Handler.ProcessCommand(name, value))
      ' A command that hangs fails the test after 90 seconds, with the command's name in the
      ' message.
      Assert.True(task.Wait(TimeSpan.FromSeconds(90)), name & " did not finish.")
      Return task.Result
    End Function

    ''' <summary>Runs a command that tells the user about the Free edition, answers No, and returns its result.</summary>
    Private Function CommandAnsweringFreeEdition(name As String, value As String) As AutomationResults
      Dim task As Task(Of AutomationResults) = Nothing
      ' BeginInvoke only queues the command and returns, so this thread can answer the message box
      ' the command opens on the UI thread.
      Common.Forms.Main.BeginInvoke(New Action(Sub() task = Handler.ProcessCommand(name, value)))
      ' Waits up to 30000 ms for the Free edition message and answers No.
      AnswerFreeEditionMessage(30000)
      ' The task is set only when the queued call runs, so SpinUntil polls for it, waiting 10 ms
      ' at a time, until it has ended, for at most 30 s.
      Assert.True(SpinWait.SpinUntil(Function() task IsNot Nothing AndAlso task.Wait(10), 30000), name & " did not finish.")
      Return task.Result
    End Function

    Private Sub AssertFails(expected As AutomationResults, exitCode As Integer, name As String, value As String)
      ' ExitCode is cleared first, so the code checked is the one this command set.
      Handler.ExitCode = 0
      Assert.Equal(expected, Command(name, value))
      Assert.Equal(exitCode, Handler.ExitCode)
    End Sub

    Private Function MakeFolder(name As String) As String
      ' Returns the full path of the new folder inside the test's temp folder.
      Return Directory.CreateDirectory(Path.Combine(_folder, name)).FullName
    End Function

    <Fact>
    Public Sub SourcesAddsEachPathAndClearSourcesEmptiesTheList()
      Dim second As String = MakeFolder("second")
      ' "SOURCES" in capitals and lower-case "sources" later both work, so names match whatever
      ' their case; "|" separates the paths.
      Assert.Equal(AutomationResults.Success, Command("SOURCES", _source & "|" & second))
      Assert.Equal({_source, second}, _profile.SourceItems.Select(Function(s) s.Path).ToArray())

      ' Already present: nothing added, a soft fail with 704; nothing but delimiters or no value (/sources): 701.
      AssertFails(AutomationResults.SoftFail, 704, "sources", _source)
      AssertFails(AutomationResults.HardFail, 701, "sources", "|")
      AssertFails(AutomationResults.HardFail, 701, "sources", Nothing)

      ' clearsources must empty both the profile's list and the main window's list view, which is
      ' read on the UI thread.
      Assert.Equal(AutomationResults.Success, Command("clearsources", Nothing))
      Assert.Empty(_profile.SourceItems)
      Dim shown As Integer = -1
      TestApp.OnUi(Sub() shown = Common.Forms.Main.lvwSourceItems_List.Items.Count)
      Assert.Equal(0, shown)
    End Sub

    <Fact>
    Public Sub TheFreeEditionTakesFourSources()
      ' Four sources fit the Free edition, each added with its own command.
      For i As Integer = 1 To 4
        Assert.Equal(AutomationResults.Success, Command("sources", MakeFolder("s" & i)))
      Next
      Handler.ExitCode = 0
      ' The fifth brings up the Free edition message; answered No, it is a soft fail with exit
      ' code 99 and the count stays at four.
      Assert.Equal(AutomationResults.SoftFail, CommandAnsweringFreeEdition("sources", MakeFolder("s5")))
      Assert.Equal(99, Handler.ExitCode)
      Assert.Equal(4, _profile.SourceItems.Count)
    End Sub

    <Fact>
    Public Sub PurgeSourcesRemovesTheSourcesThatNoLongerExist()
      Dim gone As String = MakeFolder("gone")
      Command("sources", _source & "|" & gone)
      ' The folder is removed only after it was added, so purgesources has one missing source to
      ' drop.
      Directory.Delete(gone)
      Assert.Equal(AutomationResults.Success, Command("purgesources", Nothing))
      Assert.Equal({_source}, _profile.SourceItems.Select(Function(s) s.Path).ToArray())
    End Sub

    <Fact>
    Public Sub LoadSourcesNeedsTheImportFeatureAndAddsTheListedItems()
      Dim list As String = Path.Combine(_folder, "list.fss")
      Dim items As New List(Of SourceItem) From {New SourceItem(_source), New SourceItem(MakeFolder("other"))}
      ' The list file is the JSON form of SourceItem objects that loadsources reads.
      FW.IO.File.Serializer.SaveJson(items, list)

      ' Without the import feature the command is a hard fail with 99 before the file is read.
      AssertFails(AutomationResults.HardFail, 99, "loadsources", list)
      ' The feature flag is set straight on Common.Features and reset in Finally, so later tests
      ' see the Free edition again.
      Common.Features._sourceItemsImportExporting = True
      Try
        Assert.Equal(AutomationResults.Success, Command("loadsources", list))
        Assert.Equal(2, _profile.SourceItems.Count)
        ' Loaded again: everything already present, nothing added.
        Assert.Equal(AutomationResults.SoftFail, Command("loadsources", list))
        ' A value of only delimiters and no value at all both give 710.
        AssertFails(AutomationResults.HardFail, 710, "loadsources", "|")
        AssertFails(AutomationResults.HardFail, 710, "loadsources", Nothing)
      Finally
        Common.Features._sourceItemsImportExporting = False
      End Try
    End Sub

    <Fact>
    Public Sub DestinationTakesAnExistingFolderOnly()
      Assert.Equal(AutomationResults.Success, Command("destination", _destination))
      Dim shown As String = Nothing
      TestApp.OnUi(Sub() shown = Common.Forms.Main.txtDestination_Destination.Text)
      Assert.Equal(_destination, shown)

      ' A folder that doesn't exist gives 602, and no value gives 601.
      AssertFails(AutomationResults.HardFail, 602, "destination", Path.Combine(_folder, "missing"))
      AssertFails(AutomationResults.HardFail, 601, "destination", Nothing)
    End Sub

    <Fact>
    Public Sub CopyModeSetsTheModeAndDeleteNeedsTheFeature()
      ' "move" and "Copy" show that mode names match whatever their case.
      Assert.Equal(AutomationResults.Success, Command("copymode", "move"))
      Assert.Equal(Profile.CopyModes.Move, _profile.CopyMode)
      Assert.Equal(AutomationResults.Success, Command("copymode", "Copy"))
      Assert.Equal(Profile.CopyModes.Copy, _profile.CopyMode)

      AssertFails(AutomationResults.HardFail, 309, "copymode", "nonsense")
      AssertFails(AutomationResults.HardFail, 301, "copymode", Nothing)
      ' "delete" without the feature is refused with 99, and the mode stays Copy.
      AssertFails(AutomationResults.HardFail, 99, "copymode", "delete")
      Assert.Equal(Profile.CopyModes.Copy, _profile.CopyMode)

      Common.Features._deleteCopyMode = True
      Try
        Assert.Equal(AutomationResults.Success, Command("copymode", "delete"))
        Assert.Equal(Profile.CopyModes.Delete, _profile.CopyMode)
      Finally
        Common.Features._deleteCopyMode = False
      End Try
    End Sub

    <Fact>
    Public Sub SetMethodChoosesTheMethodByName()
      Dim extension = TestApp.Plugin("Method.Extension")
      ' The method is chosen by its name in lower case, and the profile must hold that very plugin
      ' instance.
      Assert.Equal(AutomationResults.Success, Command("setmethod", "extension"))
      Assert.Same(extension, _profile.ActiveMethod.Method)

      AssertFails(AutomationResults.HardFail, 502, "setmethod", "No Such Method")
      AssertFails(AutomationResults.HardFail, 501, "setmethod", Nothing)
    End Sub

    <Fact>
    Public Sub SetModifiersAddsTheKnownModifiersAndClearModifiersRemovesThem()
      Dim casing = TestApp.Plugin("Modifier.Casing")
      ' A known name and an unknown one: the unknown one is skipped, and the known one alone is
      ' active.
      Assert.Equal(AutomationResults.Success, Command("setmodifiers", casing.IPluginFS.Information.Name & "|No Such Modifier"))
      Assert.Equal({casing}, _profile.ActiveModifiers.Select(Function(m) m.Modifier).ToArray())

      Assert.Equal(AutomationResults.Success, Command("clearmodifiers", Nothing))
      Assert.Empty(_profile.ActiveModifiers)
      ' Only unknown names on a profile without modifiers: nothing active, a hard fail.
      Assert.Equal(AutomationResults.HardFail, Command("setmodifiers", "No Such Modifier"))
      ' No value gives 601.
      AssertFails(AutomationResults.HardFail, 601, "setmodifiers", Nothing)
    End Sub

    <Fact>
    Public Sub StartRunsTheProfileAndReturnsWhenProcessingHasEnded()
      MakeFile("notes.txt", "n")
      MakeFile("photo.jpg", "p")
      Command("sources", _source)
      Command("destination", _destination)
      Command("setmethod", "Extension")
      Command("copymode", "copy")

      ' start returns only once sieving has ended, so IsSieving is False right after it and the
      ' files are already in place.
      Assert.Equal(AutomationResults.Success, Command("start", Nothing))
      Assert.False(Core.Process.IsSieving)
      ' The Extension method sorts into a folder per extension; in copy mode the original stays in
      ' the source.
      Assert.True(File.Exists(Path.Combine(_destination, "txt", "notes.txt")))
      Assert.True(File.Exists(Path.Combine(_destination, "jpg", "photo.jpg")))
      Assert.True(File.Exists(Path.Combine(_source, "notes.txt")))
    End Sub

    <Fact>
    Public Sub ProfileNeedsMultipleProfilesAndSelectsAProfileByNameOrGuid()
      ' A second profile in the profiles folder, listed in the profile box as a scan lists it.
      Dim other As Profile = Profile.CreateDefault(Path.GetDirectoryName(_previous.FileName), "Command line other " & Guid.NewGuid.ToString("N"))
      other.Save()
      TestApp.OnUi(Sub()
                     Core.Profiles.Active = _previous
                     Core.Profiles.DisplayActive()
                     Core.Profiles.List.Add(other)
                     Core.Profiles.Display(Common.Forms.Main.cboSourceItems_Profile)
                   End Sub)
      ' Without the multiple profiles feature, selecting a profile is refused with 99.
      AssertFails(AutomationResults.HardFail, 99, "profile", other.Name)
      Common.Features._multipleProfiles = True
      Try
        ' A name in lower case still finds the profile, and a Guid finds one as well.
        Assert.Equal(AutomationResults.Success, Command("profile", other.Name.ToLower))
        Assert.Same(other, Core.Profiles.Active)
        Assert.Equal(AutomationResults.Success, Command("profile", _previous.Guid))
        Assert.Same(_previous, Core.Profiles.Active)
        ' An unknown profile gives 203, and no value gives 201.
        AssertFails(AutomationResults.HardFail, 203, "profile", "No Such Profile")
        AssertFails(AutomationResults.HardFail, 201, "profile", Nothing)
      Finally
        Common.Features._multipleProfiles = False
        ' The profile is taken out of the list and the box, and its file deleted, even when the
        ' test fails.
        TestApp.OnUi(Sub()
                       Core.Profiles.List.Remove(other)
                       Core.Profiles.Display(Common.Forms.Main.cboSourceItems_Profile)
                     End Sub)
        If other.FileName IsNot Nothing AndAlso File.Exists(other.FileName) Then File.Delete(other.FileName)
      End Try
    End Sub

    <Fact>
    Public Sub WaitPausesForTheGivenMilliseconds()
      Dim watch As Stopwatch = Stopwatch.StartNew()
      Assert.Equal(AutomationResults.Success, Command("wait", "300"))
      ' A margin of 10 ms allows for timer resolution below the 300 asked for.
      Assert.True(watch.ElapsedMilliseconds >= 290)
      ' A bad interval is only logged (the handler keeps no result for WAIT).
      Command("wait", "0")
      Command("wait", "soon")
      ' The interval must be from 1 to 2147483646; 0 falls below that, and "soon" isn't a number.
      Assert.Contains(Startup.App.Logging.Entries, Function(e) e.Text = "Wait interval is out of range: 0. Minimum is 1, Maximum is 2147483646.")
      Assert.Contains(Startup.App.Logging.Entries, Function(e) e.Text = "Couldn't determine the wait interval: soon")
    End Sub

    <Fact>
    Public Sub WindowStateAndWindowLocationMoveTheMainWindow()
      Dim before As Drawing.Point
      ' The window's location is kept and put back in Finally, so the move doesn't outlast the
      ' test.
      TestApp.OnUi(Sub() before = Common.Forms.Main.Location)
      Try
        ' The value is "x,y", here 40 and 30.
        Assert.Equal(AutomationResults.Success, Command("setwindowlocation", "40,30"))
        Dim moved As Drawing.Point
        TestApp.OnUi(Sub() moved = Common.Forms.Main.Location)
        Assert.Equal(New Drawing.Point(40, 30), moved)
        ' A value that is not a point gives a soft fail with 103, and no value gives 102.
        AssertFails(AutomationResults.SoftFail, 103, "setwindowlocation", "left")
        AssertFails(AutomationResults.SoftFail, 102, "setwindowlocation", Nothing)

        ' Without a window manager the display can't iconify a window, so only the command's result is checked.
        Assert.Equal(AutomationResults.Success, Command("windowstate", "minimise"))
        Assert.Equal(AutomationResults.Success, Command("windowstate", "restore"))
        Dim state As FormWindowState
        TestApp.OnUi(Sub() state = Common.Forms.Main.WindowState)
        Assert.Equal(FormWindowState.Normal, state)
        ' An unknown state gives 109, and no value gives 101.
        AssertFails(AutomationResults.SoftFail, 109, "windowstate", "sideways")
        AssertFails(AutomationResults.SoftFail, 101, "windowstate", Nothing)
      Finally
        TestApp.OnUi(Sub()
                       Common.Forms.Main.WindowState = FormWindowState.Normal
                       Common.Forms.Main.Location = before
                     End Sub)
      End Try
    End Sub

    <Fact>
    Public Sub SetChangesTheNamedSettingAndKeepsItOnABadValue()
      ' Both settings are read first and restored in Finally, since SET changes the program's
      ' settings in place.
      Dim buffer As Integer = Startup.AppSettings.Advanced.CopyBufferSize
      Dim check As Boolean = Startup.AppSettings.Advanced.SourceItemRootDriveCheck
      Try
        ' The setting name after "SET:" matches whatever its case, as does the prefix.
        Assert.Equal(AutomationResults.Success, Command("SET:CopyBufferSize", "65536"))
        Assert.Equal(65536, Startup.AppSettings.Advanced.CopyBufferSize)
        ' A negative or non-numeric size is a soft fail, and the earlier 65536 stays.
        Assert.Equal(AutomationResults.SoftFail, Command("set:copybuffersize", "-1"))
        Assert.Equal(AutomationResults.SoftFail, Command("set:copybuffersize", "big"))
        Assert.Equal(65536, Startup.AppSettings.Advanced.CopyBufferSize)

        ' A Boolean setting takes "True" or "False", as ToString writes them; "1" is refused.
        Assert.Equal(AutomationResults.Success, Command("set:SourceItemRootDriveCheck", (Not check).ToString()))
        Assert.Equal(Not check, Startup.AppSettings.Advanced.SourceItemRootDriveCheck)
        Assert.Equal(AutomationResults.SoftFail, Command("set:SourceItemRootDriveCheck", "1"))
        ' No value is a soft fail as well.
        Assert.Equal(AutomationResults.SoftFail, Command("set:ProcessingPriority", Nothing))
        ' An unknown name is only logged.
        Assert.Equal(AutomationResults.Success, Command("set:NoSuchSetting", "1"))
      Finally
        Startup.AppSettings.Advanced.CopyBufferSize = buffer
        Startup.AppSettings.Advanced.SourceItemRootDriveCheck = check
      End Try
    End Sub

    <Fact>
    Public Sub AutoFileNeedsAutomationAndRunsTheCommandsOfAFile()
      Dim script As String = Path.Combine(_folder, "script.txt")
      ' The file holds a "#" line, a quoted value, spaces around "=" and a blank line; the
      ' assertions below show each of these is read.
      File.WriteAllLines(script, {"# sort into the destination", "destination=""" & _destination & """", "  copymode = move", "", "setmethod=Extension"})

      Handler.ExitCode = 0
      ' Without the automation feature, autofile shows the Free edition message; answered No, it
      ' is a hard fail with 99.
      Assert.Equal(AutomationResults.HardFail, CommandAnsweringFreeEdition("autofile", script))
      Assert.Equal(99, Handler.ExitCode)

      Common.Features._automation = True
      Try
        Assert.Equal(AutomationResults.Success, Command("autofile", script))
        Assert.Equal(_destination, _profile.Destination)
        Assert.Equal(Profile.CopyModes.Move, _profile.CopyMode)
        Assert.Equal("Extension", _profile.ActiveMethod.Method.IPluginFS.Information.Name)
        ' A script file that doesn't exist is a soft fail.
        Assert.Equal(AutomationResults.SoftFail, Command("autofile", Path.Combine(_folder, "missing.txt")))
      Finally
        Common.Features._automation = False
      End Try
    End Sub

    <Fact>
    Public Sub AnAutoFileCallingItselfStopsAtTheDepthLimit()
      Dim script As String = Path.Combine(_folder, "self.txt")
      ' Named twice: each call runs two nested ones until the depth passes the limit.
      File.WriteAllLines(script, {"autofile=" & script, "autofile=" & script})
      ' The depth limit is kept and restored in Finally, since the test lowers it to 3.
      Dim limit As Integer = Properties.AutoFileDepthLimit
      Common.Features._automation = True
      Try
        Assert.Equal(AutomationResults.Success, Command("set:AutoFileDepthLimit", "3"))
        ' Hitting the limit is logged, not failed; afterwards the depth has unwound back to 0.
        Assert.Equal(AutomationResults.Success, Command("autofile", script))
        Assert.Equal(0, AutoFile.AutoFileDepth)
        Assert.Contains(Startup.App.Logging.Entries, Function(e) e.Text.Contains("recursion limit of 3"))
      Finally
        Properties.AutoFileDepthLimit = limit
        Common.Features._automation = False
      End Try
    End Sub

    ''' <summary>
    ''' The program started as a process, as the launcher or a scheduled task starts it: it sorts
    ''' the files, closes itself after /close and ends with the documented exit code.
    ''' </summary>
    <Fact>
    Public Sub TheProgramSortsClosesAndExitsWithTheCommandsExitCode()
      MakeFile("notes.txt", "n")
      ' /close makes the program exit once the other commands are done, so the process ends
      ' without help.
      Dim sort As String() = {"/clearsources", "/sources=" & _source, "/destination=" & _destination, "/setmethod=Extension", "/copymode=copy", "/start", "/close"}

      ' A run with no failing command ends with exit code 0.
      Assert.Equal(0, RunProgram(sort))
      Assert.True(File.Exists(Path.Combine(_destination, "txt", "notes.txt")))

      ' The system keeps the low 8 bits of an exit code: 309 is seen as 53, 602 as 90.
      Assert.Equal(309 Mod 256, RunProgram(sort.Select(Function(a) If(a = "/copymode=copy", "/copymode=nonsense", a)).ToArray()))
      Assert.Equal(602 Mod 256, RunProgram(sort.Select(Function(a) If(a.StartsWith("/destination="), "/destination=" & Path.Combine(_folder, "missing"), a)).ToArray()))
    End Sub

    ''' <summary>
    ''' Runs FileSieve4.exe with the arguments from a copy of the program beside the tests (Plugins,
    ''' portable) without their settings, as the program the tests run holds those; its exit code.
    ''' </summary>
    Private Function RunProgram(args As String()) As Integer
      ' The trailing separator is trimmed, so Substring(beside.Length + 1) cuts off exactly the
      ' folder and its separator: "/t/bin/Plugins/x.dll" under "/t/bin" becomes "Plugins/x.dll".
      Dim beside As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd(Path.DirectorySeparatorChar)
      Dim copied As String = Path.Combine(_folder, "program")
      For Each file As String In Directory.GetFiles(beside, "*", SearchOption.AllDirectories)
        Dim copy As String = Path.Combine(copied, file.Substring(beside.Length + 1))
        ' The Settings folder is not copied, so the copy starts without the settings of the
        ' program the tests run.
        If copy.StartsWith(Path.Combine(copied, "Settings")) Then Continue For
        Directory.CreateDirectory(Path.GetDirectoryName(copy))
        System.IO.File.Copy(file, copy, True)
      Next
      ' Each argument is quoted, so a path with a space stays one argument; the program runs under
      ' mono in the copied folder.
      Dim info As New ProcessStartInfo("mono", "FileSieve4.exe " & String.Join(" ", args.Select(Function(a) """" & a & """"))) With {
        .WorkingDirectory = copied, .UseShellExecute = False}
      ' MONO_IOMAP=all makes Mono treat path letter case and backslashes as Windows does.
      info.EnvironmentVariables("MONO_IOMAP") = "all"
      Using program As System.Diagnostics.Process = System.Diagnostics.Process.Start(info)
        ' After two minutes the process is killed and the test fails, rather than hanging.
        If Not program.WaitForExit(120000) Then
          program.Kill()
          Assert.Fail("FileSieve4.exe did not end.")
        End If
        Return program.ExitCode
      End Using
    End Function

    Public Overrides Sub Dispose()
      ' The earlier profile becomes active and is shown again, and the shared exit code is cleared
      ' before the base class cleans up.
      TestApp.OnUi(Sub()
                     Core.Profiles.Active = _previous
                     Core.Profiles.DisplayActive()
                   End Sub)
      Handler.ExitCode = 0
      MyBase.Dispose()
    End Sub

  End Class

End Namespace
