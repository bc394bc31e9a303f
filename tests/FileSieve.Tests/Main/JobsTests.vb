Imports System.IO
Imports FS.Main
Imports FS.Plugins
Imports Xunit

''' <summary>
''' Jobs (the Jobs link of the menu): a job per profile, stored in Jobs.jso, run one after the
''' other.
''' </summary>
Public Class JobsTests

  <Fact>
  Public Sub TwoJobsAddedInTheJobsWindowRunInTurn()
    Using first As New ScratchProfile("Job One"), second As New ScratchProfile("Job Two")
      Dim added As New List(Of Job)
      ' The jobs feature hangs on a shared flag, so it is set for this test only and cleared in
      ' the Finally block.
      Common.Features._jobs = True
      Try
        Dim window As FS.Main.Forms.Jobs = Screens.Opened(Of FS.Main.Forms.Jobs)(Sub() Screens.ClickLink(Common.Forms.Main.lnkMenu_Jobs))
        TestApp.OnUi(Sub()
                       For Each p As Profile In {first.Profile, second.Profile}
                         ' The Add menu lists one item per profile, tagged with that profile;
                         ' clicking it adds a job for the profile.
                         window.tbrJobs_Add.DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(m) m.Tag Is p).PerformClick()
                       Next
                       ' The added jobs are collected for the checks below and for the cleanup.
                       added.AddRange(Core.Jobs.List.Where(Function(j) j.Profile Is first.Profile OrElse j.Profile Is second.Profile))
                     End Sub)
        ScratchProfile.Shot("jobs")

        Assert.Equal({first.Profile, second.Profile}, added.Select(Function(j) j.Profile).ToArray())
        ' The jobs file already holds the second profile's guid, so the list is saved as jobs are
        ' added.
        Assert.Contains(second.Profile.Guid, File.ReadAllText(Startup.App.Locations.File.Custom("Jobs")))

        ' The profile the user had active before the batch is active again after it, not the last job's.
        ScratchProfile.Switch(first.Profile)
        ' The run is started by the button and waited on until two runs finish, one per job.
        ScratchProfile.WaitForRuns(Sub() TestApp.OnUi(Sub() window.tbrJobs_Run.PerformButtonClick()), 2)

        Assert.Equal("first", File.ReadAllText(ScratchProfile.Copies(first.Destination).Single()))
        Assert.Equal("first", File.ReadAllText(ScratchProfile.Copies(second.Destination).Single()))
        Assert.Same(first.Profile, Core.Profiles.Active)
      Finally
        ' Removing the added jobs and saving puts the jobs file back the way it was for later
        ' tests.
        TestApp.OnUi(Sub()
                       For Each j As Job In added
                         Core.Jobs.List.Remove(j)
                       Next
                       Core.Jobs.Save()
                       If Common.Forms.Jobs IsNot Nothing Then Common.Forms.Jobs.Close()
                     End Sub)
        Common.Features._jobs = False
      End Try
    End Using
  End Sub

End Class
