Imports FS.Main
Imports FW.AppFramework.Logging
Imports Xunit

''' <summary>
''' The log window (F12): the entries of App.Logging, of every level.
''' </summary>
Public Class LoggingTests

  ''' <summary>
  ''' Two entries are added to the program's shared Logging, one Warning and one Error, so the
  ''' window must list more than a single level; the texts are unique, so they can be found among
  ''' whatever earlier tests logged.
  ''' </summary>
  <Fact>
  Public Sub TheLogWindowListsTheEntriesOfEveryLevel()
    Dim app As FW.AppFramework.App = TestApp.Instance()
    app.Logging.Add("Log window test: a warning", LogLevel.Warning, "Tests")
    app.Logging.Add("Log window test: an error", LogLevel.Error, "Tests")

    Dim shown As New List(Of String)
    ' The window and its list view are touched only inside OnUi, on the tests' UI thread; the
    ' texts are copied into a plain list there and checked afterwards.
    TestApp.OnUi(Sub()
                   ' As F12 and the Log link open it.
                   Common.Forms.ShowLog()
                   ' SubItems(1) is the second column of each row, the one compared with the
                   ' logged texts.
                   shown.AddRange(app.LoggingForm.lvwEntries.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text))
                   ' Closing the window here lets the next test open it afresh.
                   app.LoggingForm.Close()
                 End Sub)

    Assert.Contains("Log window test: a warning", shown)
    Assert.Contains("Log window test: an error", shown)
  End Sub

  <Fact>
  Public Sub AnEntryWithALineFeedIsShownWholeFromAPreviousLog()
    Dim app As FW.AppFramework.App = TestApp.Instance()
    ' A log as the program writes it at exit into its Logs folder, then picked under "Previous".
    Dim log As New FW.AppFramework.Logging(app)
    ' The vbLf sits inside one entry's text; the final assertion needs both lines within one row.
    log.Add("Log file test: first line" & vbLf & "second line", LogLevel.Warning, "Tests")
    Dim file As String = System.IO.Path.Combine(app.Locations.Path.Logs, "LoggingTests.log")
    Dim shown As New List(Of String)
    Try
      System.IO.Directory.CreateDirectory(app.Locations.Path.Logs)
      ' Save returns True once the file is written; the folder is created first, since Save gets
      ' only the file's path.
      Assert.True(log.Save(file))
      TestApp.OnUi(Sub()
                     Common.Forms.ShowLog()
                     With app.LoggingForm.cboDates
                       ' Each item of the Previous box whose Data is this file's path gets
                       ' selected, which makes the window show that file's entries; items of any
                       ' other type are passed over.
                       For i = 0 To .Items.Count - 1
                         If TypeOf .Items(i) Is FW.Forms.Controls.ComboBoxEx.ComboBoxExItem AndAlso Equals(DirectCast(.Items(i), FW.Forms.Controls.ComboBoxEx.ComboBoxExItem).Data, file) Then .SelectedIndex = i
                       Next
                     End With
                     shown.AddRange(app.LoggingForm.lvwEntries.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text))
                     app.LoggingForm.Close()
                   End Sub)
    Finally
      ' The saved log is deleted even when an assertion inside the Try fails, so no test file is
      ' left in the Logs folder.
      System.IO.File.Delete(file)
    End Try

    ' One row must start with the first line and also hold the second, so the entry was read back
    ' whole rather than cut at the line feed.
    Assert.Contains(shown, Function(text) text.StartsWith("Log file test: first line") AndAlso text.Contains("second line"))
  End Sub

End Class
