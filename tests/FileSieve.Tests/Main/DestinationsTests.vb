Imports System.IO
Imports FS.Main
Imports Xunit

''' <summary>
''' Mirrored destinations (Destination panel - Multiple destinations): a mirror added in the
''' Destinations window is saved with the profile and receives a copy of what a Copy run copies.
''' </summary>
Public Class DestinationsTests

  ''' <summary>Opens the Destinations window from the Destination panel and adds the folder as a mirror.</summary>
  Private Shared Function AddMirror(mirror As String) As FS.Main.Forms.Destinations
    ' Opening goes through the Multiple destinations link on the main window, so the window is
    ' reached the way a user reaches it, and the Destinations form the click shows is what comes
    ' back.
    Dim window As FS.Main.Forms.Destinations = Screens.Opened(Of FS.Main.Forms.Destinations)(Sub() Screens.ClickLink(Common.Forms.Main.lnkDestination_MultipleDestinations))
    ' Add and the path edit run together on the UI thread, so the path box is filled after Add;
    ' nothing is kept until a caller presses the footer's first button, as every test below does.
    TestApp.OnUi(Sub()
                   window.tbrDestinations_Add.PerformClick()
                   window.txtProperties_Path.Text = mirror
                 End Sub)
    Return window
  End Function

  <Fact>
  Public Sub AMirrorAddedInTheDestinationsWindowReceivesTheRunsCopies()
    Using scratch As New ScratchProfile("Mirror Test")
      Dim mirror As String = scratch.NewFolder("mirror")
      ' The mirror feature hangs on a shared flag, so it is set for this test only, and the
      ' Finally block clears it again even when an assertion fails.
      Common.Features._multipleDestinations = True
      Try
        Dim window As FS.Main.Forms.Destinations = AddMirror(mirror)
        ScratchProfile.Shot("destinations")
        ' Button1 of the footer keeps the window's changes; the profile checks below pass only
        ' after it.
        TestApp.OnUi(Sub() window.graFooter.Button1.PerformClick())
        Screens.Settle()

        ' Single() also fails if the mirror was stored twice or not at all.
        Assert.Equal(mirror, scratch.Profile.Destinations.Single().Path)
        ' With exactly one mirror, the main window's Destination panel label reads "One mirror".
        Assert.Equal("One mirror", Common.Forms.Main.labDestination_Mirrored.Text)
        ' The profile file holds the path with each backslash escaped, so C:\m is searched for as
        ' C:\\m.
        Assert.Contains(mirror.Replace("\", "\\"), File.ReadAllText(scratch.Profile.FileName))

        ScratchProfile.Run()

        ' The profile's own destination still gets its one copy; the mirror is added to it, not
        ' swapped in for it.
        Assert.Single(ScratchProfile.Copies(scratch.Destination))
        ' The mirror holds exactly one file, and its text is "first", so it carries the same
        ' content the run copies.
        Assert.Equal("first", File.ReadAllText(ScratchProfile.Copies(mirror).Single()))
      Finally
        Common.Features._multipleDestinations = False
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub TheDestinationsListIsExportedToAFileAndImportedBack()
    Using scratch As New ScratchProfile("Mirror List Test")
      Dim mirror As String = scratch.NewFolder("mirror")
      ' The list file sits inside the scratch folder, so it is cleaned up with the profile's
      ' files.
      Dim list As String = Path.Combine(scratch.Folder, "mirrors.fsd")
      Common.Features._multipleDestinations = True
      Try
        Dim window As FS.Main.Forms.Destinations = AddMirror(mirror)
        ' Export opens a save dialog, which ClickAnsweringDialogs answers with the list path.
        TestApp.OnUi(Sub() PluginsA.ClickAnsweringDialogs(window.tbrDestinations_Export, list))
        ' The exported list escapes backslashes the same way the profile file does.
        Assert.Contains(mirror.Replace("\", "\\"), File.ReadAllText(list))

        ' Removing the only row leaves the import as the one way the mirror can come back, so the
        ' check below proves the round trip.
        TestApp.OnUi(Sub() window.tbrDestinations_Remove.PerformClick())
        TestApp.OnUi(Sub() PluginsA.ClickAnsweringDialogs(window.tbrDestinations_Import, list))
        TestApp.OnUi(Sub() window.graFooter.Button1.PerformClick())
        Screens.Settle()

        ' Single() also shows that the import did not add the mirror a second time.
        Assert.Equal(mirror, scratch.Profile.Destinations.Single().Path)
      Finally
        Common.Features._multipleDestinations = False
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub PurgeDropsTheMissingPathAndKeepsTheDestinationsNotYetSaved()
    Using scratch As New ScratchProfile("Mirror Purge Test")
      Dim mirror As String = scratch.NewFolder("mirror")
      Common.Features._multipleDestinations = True
      Try
        Dim window As FS.Main.Forms.Destinations = AddMirror(mirror)
        Dim shown As String() = Nothing
        TestApp.OnUi(Sub()
                       window.tbrDestinations_Add.PerformClick()
                       ' The second row points at a folder that was never created, so only it can
                       ' be dropped by Purge.
                       window.txtProperties_Path.Text = Path.Combine(scratch.Folder, "missing")
                       window.tbrDestinations_Purge.PerformClick()
                       ' The second column holds each row's path; it is read before the footer
                       ' button closes the window.
                       shown = window.lvwDestinations.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(1).Text).ToArray()
                       window.graFooter.Button1.PerformClick()
                     End Sub)
        Screens.Settle()

        ' Only the existing mirror is still listed, though neither row had been saved yet.
        Assert.Equal({mirror}, shown)
        Assert.Equal(mirror, scratch.Profile.Destinations.Single().Path)
      Finally
        Common.Features._multipleDestinations = False
      End Try
    End Using
  End Sub

  <Fact>
  Public Sub DraggingANewDestinationPastTheLastItemKeepsBothDestinations()
    Using scratch As New ScratchProfile("Mirror Order Test")
      Dim first As String = scratch.NewFolder("first")
      Dim second As String = scratch.NewFolder("second")
      Common.Features._multipleDestinations = True
      Try
        Dim window As FS.Main.Forms.Destinations = AddMirror(first)
        TestApp.OnUi(Sub()
                       window.tbrDestinations_Add.PerformClick()
                       window.txtProperties_Path.Text = second
                       ' Drops the first item after the second, as a drag with the mouse does.
                       window.lvwDestinations.InsertionMark.Index = 1
                       window.lvwDestinations.InsertionMark.AppearsAfterItem = True
                       ' OnDragDrop is protected on Control, so it is called by reflection with
                       ' the first item as the dragged data; the drop lands where the insertion
                       ' mark set above points.
                       GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(window.lvwDestinations, {New DragEventArgs(New DataObject(window.lvwDestinations.Items(0)), 0, 0, 0, DragDropEffects.Move, DragDropEffects.Move)})
                       window.graFooter.Button1.PerformClick()
                     End Sub)
        Screens.Settle()

        ' The paths are sorted before comparing because the test checks that both survive the
        ' drop, not their order.
        Assert.Equal({first, second}, scratch.Profile.Destinations.Select(Function(d) d.Path).OrderBy(Function(p) p).ToArray())
      Finally
        Common.Features._multipleDestinations = False
      End Try
    End Using
  End Sub

End Class
