Imports System.IO
Imports FS.Main
Imports Xunit

''' <summary>
''' The Settings window (F11 or the Settings link): its tabs are saved with the program's settings,
''' and the Explorer shell entry is written through FW.Shell.
''' </summary>
Public Class SettingsTests

  ''' <summary>
  ''' F11 opens Settings, and the footer's Button2 saves. The changed option must reach both the
  ''' live settings and the file on disk.
  ''' </summary>
  <Fact>
  Public Sub F11OpensSettingsAndSaveWritesTheChangedOptionToTheSettingsFile()
    Dim app As FW.AppFramework.App = TestApp.Instance()
    ' The original value is restored and saved again in Finally, so the settings file ends up as
    ' it started.
    Dim before As Boolean = Startup.AppSettings.Items.ShowFullPathInSourceList
    Try
      Dim settings As FS.Main.Forms.Settings = Screens.Opened(Of FS.Main.Forms.Settings)(Sub() Screens.PressKey(Keys.F11))
      TestApp.OnUi(Sub()
                     settings.chkItems_ShowFullPathInSourceList.Checked = Not before
                     settings.graFooter.Button2.PerformClick()
                   End Sub)
      Screens.Settle()

      Assert.Equal(Not before, Startup.AppSettings.Items.ShowFullPathInSourceList)
      ' Saving closes the window, which clears Common.Forms.Settings.
      Assert.Null(Common.Forms.Settings)
      ' The first Settings.* file in the app's data folder is read, and the key's value is matched
      ' as lowercase true or false.
      Dim saved As String = File.ReadAllText(Directory.GetFiles(app.Locations.Path.ApplicationData, "Settings.*").First())
      Assert.Matches("""ShowFullPathInSourceList""\s*:\s*" & (Not before).ToString().ToLowerInvariant(), saved)
    Finally
      Startup.AppSettings.Items.ShowFullPathInSourceList = before
      app.Settings.Save()
    End Try
  End Sub

  ''' <summary>
  ''' The Settings link opens the window. Saving with the tray option ticked must turn the tray icon
  ''' on at once.
  ''' </summary>
  <Fact>
  Public Sub SavingWithTheSystemTrayOptionTickedShowsTheTrayIcon()
    Dim app As FW.AppFramework.App = TestApp.Instance()
    Try
      Dim settings As FS.Main.Forms.Settings = Screens.Opened(Of FS.Main.Forms.Settings)(Sub() Screens.ClickLink(Common.Forms.Main.lnkMenu_Settings))
      TestApp.OnUi(Sub()
                     settings.chkInterface_EnableSystray.Checked = True
                     settings.graFooter.Button2.PerformClick()
                   End Sub)
      Screens.Settle()

      Assert.True(app.Systray.Enabled)
    Finally
      ' The tray is switched off both live and in the settings, then saved, so later tests start
      ' without it.
      TestApp.OnUi(Sub() app.Systray.Enabled = False)
      Startup.AppSettings.Gui.EnableSystray = False
      app.Settings.Save()
    End Try
  End Sub

  ''' <summary>
  ''' The footer's Button1 cancels. Neither a checkbox edit nor an edit on the Advanced tab may
  ''' reach the program's settings.
  ''' </summary>
  <Fact>
  Public Sub CancelLeavesTheSettingsAsTheyWere()
    TestApp.Instance()
    Dim before As Boolean = Startup.AppSettings.Gui.ExitOnCtrlW
    Dim limitBefore As Integer = Startup.AppSettings.Advanced.RenameMaskLoopLimit
    Dim settings As FS.Main.Forms.Settings = Screens.Opened(Of FS.Main.Forms.Settings)(Sub() Screens.ClickLink(Common.Forms.Main.lnkMenu_Settings))
    TestApp.OnUi(Sub()
                   settings.chkInterface_CtrlWtoClose.Checked = Not before
                   ' An edit on the Advanced tab's property grid, which writes into the grid's object.
                   System.ComponentModel.TypeDescriptor.GetProperties(settings.prpAdvanced_Settings.SelectedObject)("RenameMaskLoopLimit").SetValue(settings.prpAdvanced_Settings.SelectedObject, limitBefore + 1)
                   settings.graFooter.Button1.PerformClick()
                 End Sub)
    Screens.Settle()

    Assert.Equal(before, Startup.AppSettings.Gui.ExitOnCtrlW)
    Assert.Equal(limitBefore, Startup.AppSettings.Advanced.RenameMaskLoopLimit)
  End Sub

  ''' <summary>
  ''' The multiple-profiles feature is turned on for this test and cleared in Finally because the
  ''' flag is shared state.
  ''' </summary>
  <Fact>
  Public Sub TheExplorerShellOptionAddsAndRemovesTheShellEntry()
    TestApp.Instance()
    Common.Features._multipleProfiles = True
    Try
      Dim settings As FS.Main.Forms.Settings = Screens.Opened(Of FS.Main.Forms.Settings)(Sub() Common.Forms.ShowSettings())
      TestApp.OnUi(Sub()
                     settings.chkInterface_IntegrateWithWindowsExplorer.Checked = True
                     settings.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Checked = False
                     settings.graFooter.Button2.PerformClick()
                   End Sub)
      Screens.Settle()
      ' With Shift not required, the entry reads as plain Integrated.
      Assert.Equal(FW.Shell.IntegrationType.Integrated, FW.Shell.IsIntegratedWithExplorerShell("FileSieve", FW.Shell.ExplorerClass.AllFiles, FW.Shell.ExplorerShellOptions.None))

      ' The reopened window must show the option ticked before it is unticked and saved again.
      settings = Screens.Opened(Of FS.Main.Forms.Settings)(Sub() Common.Forms.ShowSettings())
      Dim shownTicked As Boolean
      TestApp.OnUi(Sub()
                     shownTicked = settings.chkInterface_IntegrateWithWindowsExplorer.Checked
                     settings.chkInterface_IntegrateWithWindowsExplorer.Checked = False
                     settings.graFooter.Button2.PerformClick()
                   End Sub)
      Screens.Settle()
      Assert.True(shownTicked)
      ' After removal, any state other than Integrated is accepted.
      Assert.NotEqual(FW.Shell.IntegrationType.Integrated, FW.Shell.IsIntegratedWithExplorerShell("FileSieve", FW.Shell.ExplorerClass.AllFiles, FW.Shell.ExplorerShellOptions.None))
    Finally
      Common.Features._multipleProfiles = False
    End Try
  End Sub

  <Fact>
  Public Sub ChangingOnlyTheShiftKeyOptionRewritesTheShellEntry()
    TestApp.Instance()
    Common.Features._multipleProfiles = True
    Try
      ' Each pass keeps integration ticked and changes only the Shift option. Because the sequence
      ' is False, True, False, the entry has to be rewritten each time: IntegratedWithExtended
      ' when Shift is required, otherwise Integrated.
      For Each shift As Boolean In {False, True, False}
        Dim settings As FS.Main.Forms.Settings = Screens.Opened(Of FS.Main.Forms.Settings)(Sub() Common.Forms.ShowSettings())
        TestApp.OnUi(Sub()
                       settings.chkInterface_IntegrateWithWindowsExplorer.Checked = True
                       settings.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Checked = shift
                       settings.graFooter.Button2.PerformClick()
                     End Sub)
        Screens.Settle()
        Assert.Equal(If(shift, FW.Shell.IntegrationType.IntegratedWithExtended, FW.Shell.IntegrationType.Integrated), FW.Shell.IsIntegratedWithExplorerShell("FileSieve", FW.Shell.ExplorerClass.AllFiles, FW.Shell.ExplorerShellOptions.None))
      Next
    Finally
      ' The entry is removed with the program's own folder options, so no shell entry is left
      ' behind.
      FW.Shell.RemoveFromExplorerShell("FileSieve", FW.Shell.ExplorerClass.AllFiles, Startup.AppSettings.Advanced.WindowShellFolderOptions)
      Common.Features._multipleProfiles = False
    End Try
  End Sub

End Class
