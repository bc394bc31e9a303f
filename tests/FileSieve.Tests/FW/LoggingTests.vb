Imports FS.Main
Imports FW.AppFramework.Logging
Imports Xunit

''' <summary>
''' The log window (F12): the entries of App.Logging, of every level.
''' </summary>
Public Class LoggingTests

  <Fact>
  Public Sub TheLogWindowListsTheEntriesOfEveryLevel()
    Dim app As FW.AppFramework.App = TestApp.Instance()
    app.Logging.Add("Log window test: a warning", LogLevel.Warning, "Tests")
    app.Logging.Add("Log window test: an error", LogLevel.Error, "Tests")

    Dim shown As New List(Of String)
    TestApp.OnUi(Sub()
                   ' As F12 and the Log link open it.
                   Common.Forms.ShowLog()
                   shown.AddRange(app.LoggingForm.lvwEntries.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text))
                   app.LoggingForm.Close()
                 End Sub)

    Assert.Contains("Log window test: a warning", shown)
    Assert.Contains("Log window test: an error", shown)
  End Sub

End Class
