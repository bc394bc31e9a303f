Imports System.IO
Imports FS.Main
Imports FS.Main.Core.TriggerPool.DirectoryWatcher
Imports Xunit

''' <summary>
''' Profile triggers (Source items panel - Triggers): a Directory Watcher trigger set up in the
''' Triggers window runs the profile when a file lands in the watched folder.
''' </summary>
Public Class TriggersTests

  <Fact>
  Public Sub ADirectoryWatcherTriggerRunsTheProfileWhenAFileLands()
    Using scratch As New ScratchProfile("Trigger Test")
      Dim watched As String = scratch.NewFolder("watched")
      Common.Features._profileTriggers = True
      Try
        ' As the start-up timer does when the feature is on.
        TestApp.OnUi(Sub() Core.Triggers.Enabled = True)
        Dim window As FS.Main.Forms.ProfileTriggers = Screens.Opened(Of FS.Main.Forms.ProfileTriggers)(Sub() Screens.ClickLink(Common.Forms.Main.lnkSourceItems_ProfileTriggers))
        TestApp.OnUi(Sub() window.tbrTriggers_List.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(m) m.Text = "Directory Watcher").PerformClick())
        Dim editor As DirectoryWatcherTriggerSettingsEditor = DirectCast(scratch.Profile.Triggers.Single().Trigger.SettingsEditor, DirectoryWatcherTriggerSettingsEditor)
        TestApp.OnUi(Sub()
                       editor.tbrWatchers_Add.PerformClick()
                       editor.txtPath.Text = watched
                       editor.txtProperties_Filter.Text = "*.*"
                       editor.tbrWatchers_Delay.Text = "1"
                     End Sub)
        ScratchProfile.Shot("triggers")
        TestApp.OnUi(Sub() window.graFooter.Button1.PerformClick())
        Screens.Settle()

        Assert.True(scratch.Profile.Triggers.Single().IsRunning)
        Assert.Contains(watched.Replace("\", "\\"), File.ReadAllText(scratch.Profile.FileName))
        ' Read back from the file (as at the next start), the trigger keeps its own settings.
        Assert.Equal(watched, DirectCast(FS.Plugins.Profile.Load(scratch.Profile.FileName).Triggers.Single().TriggerSettings, DirectoryWatcherTriggerSettings).Watchers.Single().Path)

        ScratchProfile.WaitForRuns(Sub() File.WriteAllText(Path.Combine(watched, "landed.txt"), "x"))

        Assert.Equal("first", File.ReadAllText(ScratchProfile.Copies(scratch.Destination).Single()))
      Finally
        TestApp.OnUi(Sub() Core.Triggers.Enabled = False)
        Common.Features._profileTriggers = False
      End Try
    End Using
  End Sub

End Class
