Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports FS.Plugins
Imports FW.AppFramework
Imports Xunit

''' <summary>
''' FileSieve4.Launcher.exe as the user starts it: its App made and initialised as its Startup.Main
''' does (portable beside the tests, so it reads the profiles folder of the program the tests run) and
''' its main window shown. The launcher is a program of its own with a window of its own; it runs on
''' the tests' UI thread, since Mono's X11 code is not safe for a second UI thread.
''' </summary>
Friend NotInheritable Class LauncherWindow
  Implements IDisposable

  ''' <summary>A folder of scratch profiles inside the profiles folder (which the launcher searches with its subfolders).</summary>
  Friend ReadOnly Folder As String = Path.Combine(TestApp.Instance().Locations.Path.Custom("AppData-Profiles"), "launcher_" & Guid.NewGuid().ToString("N").Substring(0, 8))
  Friend Window As FS.Launcher.Forms.Main

  Private ReadOnly _exceptionsApp As App = FW.AppFramework.ExceptionHandlers.Handlers.Core._parent
  Private Const SharedFields As BindingFlags = BindingFlags.Static Or BindingFlags.NonPublic

  Friend Sub New()
    Directory.CreateDirectory(Folder)
  End Sub

  ''' <summary>Saves a new profile (Copy mode) into the scratch folder, as FileSieve4.exe does, shown in Explorer or not.</summary>
  Friend Function AddProfile(name As String, showInExplorer As Boolean) As Profile
    Dim made As Profile = Profile.CreateDefault(Folder, name)
    made.CopyMode = Profile.CopyModes.Copy
    made.ShowInWindowsExplorer = showInExplorer
    made.Save(Folder)
    Return made
  End Function

  ''' <summary>Starts the launcher with the command line <paramref name="args"/>: Startup.Main up to App.Run, whose message loop is the tests' UI thread's.</summary>
  Friend Sub Open(ParamArray args As String())
    TestApp.OnUi(Sub()
                   Dim launcherApp As New App("FileSieve", "GARVIRIO_FILESIEVE4LAUNCHER", args, Nothing, Nothing, FS.Launcher.Startup.AppExpiryDate, Nothing, Nothing)
                   GetType(FS.Launcher.Startup).GetField("_App", SharedFields).SetValue(Nothing, launcherApp)
                   launcherApp.Settings.Application.NameAppPath = "FileSieve4"
                   launcherApp.Settings.PrependFilenames = "Launcher"
                   GetType(FS.Launcher.Startup).GetField("_AppSettings", SharedFields).SetValue(Nothing, launcherApp.Initialize(Of LauncherSettings)())
                   ' As TestApp does for the program: an exception fails the test instead of opening the error report.
                   RemoveHandler Application.ThreadException, AddressOf FW.AppFramework.ExceptionHandlers.Handlers.MantisBT.CatchException
                   GetType(FS.Launcher.Startup).GetMethod("Setup_Locations", SharedFields).Invoke(Nothing, Nothing)
                   GetType(FS.Launcher.Startup).GetMethod("Setup_About", SharedFields).Invoke(Nothing, Nothing)
                   FS.Launcher.Common.Forms._main = New FS.Launcher.Forms.Main
                   Window = FS.Launcher.Common.Forms.Main
                   launcherApp.MainForm = Window
                   launcherApp.Forms.Register(Window, AppForms.RegisterFormOptions.Auto)
                   Window.Show()
                 End Sub)
    Screens.Settle()
  End Sub

  ''' <summary>Selects a profile in the profile list, as the user clicks it.</summary>
  Friend Sub SelectProfile(name As String)
    TestApp.OnUi(Sub() Window.lvwProfiles.Items.Cast(Of ListViewItem)().Single(Function(i) i.Text = name).Selected = True)
  End Sub

  ''' <summary>Clicks a Metro button with the mouse, as the user does: the pointer moves onto it, presses and releases (its own Click event is raised only so).</summary>
  Friend Shared Sub Click(button As Control)
    Dim centre As New MouseEventArgs(MouseButtons.Left, 1, button.Width \ 2, button.Height \ 2, 0)
    For Each handler As String In {"OnMouseMove", "OnMouseDown", "OnMouseUp"}
      GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(button, {centre})
    Next
  End Sub

  ''' <summary>Opens the profile list's context menu and clicks Copy Commandline Parameters; returns the clipboard's text.</summary>
  Friend Function CopyCommandLine() As String
    Dim copied As String = Nothing
    TestApp.OnUi(Sub()
                   Clipboard.Clear()
                   Window.ctxProfiles.Show(Window.lvwProfiles, New Drawing.Point(10, 10))
                   Window.ctxProfiles_CopyCommandlineParameters.PerformClick()
                 End Sub)
    Screens.Settle()
    TestApp.OnUi(Sub() copied = Clipboard.GetText())
    Return copied
  End Function

  ''' <summary>Closes the launcher as the user does and ends its App as Startup.Main does; removes the scratch profiles.</summary>
  Public Sub Dispose() Implements IDisposable.Dispose
    TestApp.OnUi(Sub()
                   Window?.Close()
                   FS.Launcher.Startup.App?.Dispose()
                 End Sub)
    ' The launcher's App took the exception handlers' and App.ActiveInstance's place; the program's App gets them back.
    FW.AppFramework.ExceptionHandlers.Handlers.Core._parent = _exceptionsApp
    GetType(App).GetField("_activeInstance", SharedFields).SetValue(Nothing, TestApp.Instance())
    Screens.Settle()
    Directory.Delete(Folder, True)
  End Sub

End Class

''' <summary>
''' The launcher's window, used as the user uses it: its profile list, the sources it is started
''' with, the Profile settings window and the command line it copies.
''' </summary>
Public Class LauncherWindowTests

  <Fact>
  Public Sub TheProfileListShowsOnlyTheProfilesMarkedShowInExplorer()
    Using launcher As New LauncherWindow()
      launcher.AddProfile("Launcher Shown", True)
      launcher.AddProfile("Launcher Hidden", False)
      launcher.Open()
      ScratchProfile.Shot("launcher")

      Dim names As String() = Nothing
      Dim overlay As Boolean
      TestApp.OnUi(Sub()
                     names = launcher.Window.lvwProfiles.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                     overlay = launcher.Window.graNoProfiles.Visible
                   End Sub)

      Assert.Contains("Launcher Shown", names)
      Assert.Contains(FS.Main.Core.Profiles.Active.Name, names)
      Assert.DoesNotContain("Launcher Hidden", names)
      Assert.False(overlay)
    End Using
  End Sub

  <Fact>
  Public Sub TheSourcesItIsStartedWithAreListedChecked()
    Using launcher As New LauncherWindow()
      ' Started with /sources="a"|"b b", it gets one argument without the quotes; a blank part is skipped.
      launcher.Open("/sources=/photos/a| |/photos/b b")

      Dim sources As String() = Nothing
      Dim allChecked As Boolean
      TestApp.OnUi(Sub()
                     sources = launcher.Window.lvwSources.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                     allChecked = launcher.Window.lvwSources.Items.Cast(Of ListViewItem)().All(Function(i) i.Checked)
                   End Sub)

      Assert.Equal({"/photos/a", "/photos/b b"}, sources)
      Assert.True(allChecked)
    End Using
  End Sub

  <Fact>
  Public Sub SpaceOnTheFocusedRemoveButton_RemovesTheSelectedSource()
    Using launcher As New LauncherWindow()
      launcher.Open("/sources=/photos/a|/photos/b")

      Dim sources As String() = Nothing
      TestApp.OnUi(Sub()
                     launcher.Window.lvwSources.Items(0).Selected = True
                     launcher.Window.cmdSources_Remove.Focus()
                     For Each handler As String In {"OnKeyDown", "OnKeyUp"}
                       GetType(Control).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(launcher.Window.cmdSources_Remove, {New KeyEventArgs(Keys.Space)})
                     Next
                     sources = launcher.Window.lvwSources.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
                   End Sub)

      Assert.Equal({"/photos/b"}, sources)
    End Using
  End Sub

  <Fact>
  Public Sub CopyCommandLine_PutsTheSelectedProfilesCommandLineOnTheClipboard()
    Using launcher As New LauncherWindow()
      launcher.AddProfile("Launcher Copied", True)
      launcher.Open("/sources=/photos/a")
      launcher.SelectProfile("Launcher Copied")

      Assert.Equal("/profile=""Launcher Copied"" /copymode=copy /sources=""/photos/a"" /start", launcher.CopyCommandLine())
    End Using
  End Sub

  <Fact>
  Public Sub TheProfileSettingsOption_LeavesStartOutOfTheCommandLine()
    Using launcher As New LauncherWindow()
      launcher.AddProfile("Launcher Manual", True)
      launcher.Open("/sources=/photos/a")
      launcher.SelectProfile("Launcher Manual")

      Dim settings As FS.Launcher.Forms.Profile = Screens.Opened(Of FS.Launcher.Forms.Profile)(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(launcher.Window.lnkProfileSettings, {EventArgs.Empty}))
      ScratchProfile.Shot("launcher_profile")
      TestApp.OnUi(Sub()
                     Assert.Equal("Profile: Launcher Manual", settings.Text)
                     settings.chkDoNotStartAutoProcessing.Checked = True
                     LauncherWindow.Click(settings.graFooter.ButtonOkay)
                   End Sub)
      Screens.Settle()

      Assert.True(settings.IsDisposed)
      Assert.Equal("/profile=""Launcher Manual"" /copymode=copy /sources=""/photos/a""", launcher.CopyCommandLine())
    End Using
  End Sub

End Class
