Imports System.IO
Imports FS.Main
Imports FS.Main.Core.TriggerPool.DateTime
Imports FS.Main.Core.TriggerPool.DirectoryWatcher
Imports FS.Main.Core.TriggerPool.UserIdle
Imports Xunit

''' <summary>
''' Profile triggers (Source items panel - Triggers): a Directory Watcher trigger set up in the
''' Triggers window runs the profile when a file lands in the watched folder, a DateTime trigger
''' runs it at the time set, and a User Idle trigger keeps the idle time set in its editor and runs it
''' once the X server has had no input for that long.
''' </summary>
Public Class TriggersTests

  ''' <summary>Runs <paramref name="test"/> with the triggers feature on and the triggers started, as the start-up timer does when the feature is on.</summary>
  Private Shared Sub WithTriggersOn(test As Action)
    Common.Features._profileTriggers = True
    Try
      TestApp.OnUi(Sub() Core.Triggers.Enabled = True)
      test()
    Finally
      TestApp.OnUi(Sub() Core.Triggers.Enabled = False)
      Common.Features._profileTriggers = False
    End Try
  End Sub

  ''' <summary>The Triggers window opened from the Source items panel, with a trigger of the named kind added from its list.</summary>
  Private Shared Function OpenWithTrigger(kind As String) As FS.Main.Forms.ProfileTriggers
    Dim window As FS.Main.Forms.ProfileTriggers = Screens.Opened(Of FS.Main.Forms.ProfileTriggers)(Sub() Screens.ClickLink(Common.Forms.Main.lnkSourceItems_ProfileTriggers))
    TestApp.OnUi(Sub() window.tbrTriggers_List.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(m) m.Text = kind).PerformClick())
    Return window
  End Function

  Private Declare Function XOpenDisplay Lib "libX11.so.6" (name As IntPtr) As IntPtr
  Private Declare Function XResetScreenSaver Lib "libX11.so.6" (display As IntPtr) As Integer
  Private Declare Function XCloseDisplay Lib "libX11.so.6" (display As IntPtr) As Integer

  ''' <summary>Starts the X server's idle time from zero, as the user's input does.</summary>
  Private Shared Sub ResetIdleTime()
    Dim display As IntPtr = XOpenDisplay(IntPtr.Zero)
    XResetScreenSaver(display)
    XCloseDisplay(display)
  End Sub

  ''' <summary>Presses the window's Okay button, then reads the trigger's settings back from the profile file, as at the next start.</summary>
  Private Shared Function OkayAndReadBack(Of T)(window As FS.Main.Forms.ProfileTriggers, scratch As ScratchProfile) As T
    TestApp.OnUi(Sub() window.graFooter.Button1.PerformClick())
    Screens.Settle()
    Return DirectCast(CObj(FS.Plugins.Profile.Load(scratch.Profile.FileName).Triggers.Single().TriggerSettings), T)
  End Function

  <Fact>
  Public Sub ADirectoryWatcherTriggerRunsTheProfileWhenAFileLands()
    Using scratch As New ScratchProfile("Trigger Test")
      Dim watched As String = scratch.NewFolder("watched")
      WithTriggersOn(Sub()
                       Dim window = OpenWithTrigger("Directory Watcher")
                       Dim editor As DirectoryWatcherTriggerSettingsEditor = DirectCast(scratch.Profile.Triggers.Single().Trigger.SettingsEditor, DirectoryWatcherTriggerSettingsEditor)
                       TestApp.OnUi(Sub()
                                      editor.tbrWatchers_Add.PerformClick()
                                      editor.txtPath.Text = watched
                                      editor.txtProperties_Filter.Text = "*.*"
                                      editor.tbrWatchers_Delay.Text = "1"
                                    End Sub)
                       ScratchProfile.Shot("triggers")
                       Dim saved = OkayAndReadBack(Of DirectoryWatcherTriggerSettings)(window, scratch)

                       Assert.True(scratch.Profile.Triggers.Single().IsRunning)
                       Assert.Equal(watched, saved.Watchers.Single().Path)

                       ScratchProfile.WaitForRuns(Sub() File.WriteAllText(Path.Combine(watched, "landed.txt"), "x"))

                       Assert.Equal("first", File.ReadAllText(ScratchProfile.Copies(scratch.Destination).Single()))
                     End Sub)
    End Using
  End Sub

  <Fact>
  Public Sub ADateTimeTriggerRunsTheProfileAtTheTimeSetInItsEditor()
    Using scratch As New ScratchProfile("DateTime Trigger Test")
      WithTriggersOn(Sub()
                       Dim window = OpenWithTrigger("DateTime")
                       Dim editor As DateTimeTriggerSettingsEditor = DirectCast(scratch.Profile.Triggers.Single().Trigger.SettingsEditor, DateTimeTriggerSettingsEditor)
                       ' A moment some seconds ahead, with seconds (the trigger then looks every second).
                       Dim moment As Date = Date.Now.AddSeconds(10)
                       moment = moment.AddTicks(-(moment.Ticks Mod TimeSpan.TicksPerSecond))
                       If moment.Second = 0 Then moment = moment.AddSeconds(1)
                       Dim at As New TimeSpan(moment.Hour, moment.Minute, moment.Second)
                       TestApp.OnUi(Sub()
                                      editor.cboDateTimeTypes.SelectItemByData(DateTimeTriggerSettings.Modes.Target)
                                      EditorControl(Of CheckBox)(editor, "chkModeTarget_Day" & moment.DayOfWeek.ToString()).Checked = True
                                      editor.tbrModeTarget_Times_Add.PerformClick()
                                      editor.txtModeTarget_Time.Text = at.ToString()
                                    End Sub)
                       ScratchProfile.Shot("triggers-datetime")
                       Dim saved = OkayAndReadBack(Of DateTimeTriggerSettings)(window, scratch)

                       Assert.True(scratch.Profile.Triggers.Single().IsRunning)
                       Assert.Equal(DateTimeTriggerSettings.Modes.Target, saved.Mode)
                       Assert.Equal(at, saved.Times.Single().TimeSpan)
                       Assert.Equal([Enum].Parse(GetType(DateTimeTriggerSettings.Days), moment.DayOfWeek.ToString()), saved.ActiveDays)

                       ScratchProfile.WaitForRuns(Sub()
                                                  End Sub)

                       Assert.True(Date.Now >= moment)
                       Assert.Equal("first", File.ReadAllText(ScratchProfile.Copies(scratch.Destination).Single()))
                     End Sub)
    End Using
  End Sub

  <Fact>
  Public Sub ADateTimeTriggerInElapsedModeRunsTheProfileOnceTheIntervalSetInItsEditorHasPassed()
    Using scratch As New ScratchProfile("DateTime Elapsed Trigger Test")
      WithTriggersOn(Sub()
                       Dim window = OpenWithTrigger("DateTime")
                       Dim editor As DateTimeTriggerSettingsEditor = DirectCast(scratch.Profile.Triggers.Single().Trigger.SettingsEditor, DateTimeTriggerSettingsEditor)
                       ' 0 h 0 m 5 s, the shortest interval the trigger accepts.
                       TestApp.OnUi(Sub()
                                      editor.cboDateTimeTypes.SelectItemByData(DateTimeTriggerSettings.Modes.Elapsed)
                                      editor.numTimeSpan_Hours.Value = 0
                                      editor.numTimeSpan_Minutes.Value = 0
                                      editor.numTimeSpan_Seconds.Value = 5
                                    End Sub)
                       ScratchProfile.Shot("triggers-datetime-elapsed")
                       Dim saved As DateTimeTriggerSettings = Nothing
                       Dim okayed As Date

                       ' Okay inside the wait, so a run that follows it at once is counted too.
                       ScratchProfile.WaitForRuns(Sub()
                                                    okayed = Date.Now
                                                    saved = OkayAndReadBack(Of DateTimeTriggerSettings)(window, scratch)
                                                    Assert.True(scratch.Profile.Triggers.Single().IsRunning)
                                                  End Sub)

                       Assert.Equal(DateTimeTriggerSettings.Modes.Elapsed, saved.Mode)
                       Assert.Equal(TimeSpan.FromSeconds(5), saved.ElapsedTimeSpan)
                       Assert.True(Date.Now >= okayed.AddSeconds(5))
                       Assert.Equal("first", File.ReadAllText(ScratchProfile.Copies(scratch.Destination).Single()))
                     End Sub)
    End Using
  End Sub

  <Fact>
  Public Sub AUserIdleTriggerKeepsTheIdleTimePickedInItsEditor()
    Using scratch As New ScratchProfile("User Idle Trigger Test")
      WithTriggersOn(Sub()
                       Dim window = OpenWithTrigger("User Idle")
                       Dim editor As UserIdleTriggerSettingsEditor = DirectCast(scratch.Profile.Triggers.Single().Trigger.SettingsEditor, UserIdleTriggerSettingsEditor)
                       ' The "30 Seconds" preset of the presets button's menu.
                       TestApp.OnUi(Sub() editor.ctxTimeSpan_Presets_01.PerformClick())
                       ' Input just now, so the trigger that Okay starts does not run the profile while the test ends.
                       ResetIdleTime()

                       Assert.Equal(TimeSpan.FromSeconds(30), OkayAndReadBack(Of UserIdleTriggerSettings)(window, scratch).Interval)
                     End Sub)
    End Using
  End Sub

  <Fact>
  Public Sub AUserIdleTriggerRunsTheProfileOnceNoInputHasComeForTheIdleTimeSetInItsEditor()
    Using scratch As New ScratchProfile("User Idle Run Test")
      WithTriggersOn(Sub()
                       Dim window = OpenWithTrigger("User Idle")
                       Dim editor As UserIdleTriggerSettingsEditor = DirectCast(scratch.Profile.Triggers.Single().Trigger.SettingsEditor, UserIdleTriggerSettingsEditor)
                       ' 0 m 3 s (the editor starts at 10 m).
                       TestApp.OnUi(Sub()
                                      editor.numTimeSpan_Minutes.Value = 0
                                      editor.numTimeSpan_Seconds.Value = 3
                                    End Sub)
                       Dim lastInput As Date

                       ' The last input just before Okay: the run comes once there has been none for 3 seconds, not before.
                       ScratchProfile.WaitForRuns(Sub()
                                                    lastInput = Date.Now
                                                    ResetIdleTime()
                                                    OkayAndReadBack(Of UserIdleTriggerSettings)(window, scratch)
                                                  End Sub)

                       Assert.True(Date.Now >= lastInput.AddSeconds(3))
                       Assert.Equal("first", File.ReadAllText(ScratchProfile.Copies(scratch.Destination).Single()))
                     End Sub)
    End Using
  End Sub

End Class
