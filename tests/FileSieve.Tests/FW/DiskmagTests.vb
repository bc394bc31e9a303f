Imports FW.EasterEggs.Diskmag
Imports Xunit

''' <summary>
''' The diskmag (F9): its index lists the program's articles, and closing it lets it open again.
''' </summary>
Public Class DiskmagTests

  <Fact>
  Public Sub TheDiskmagListsTheProgramsArticles()
    Dim shown As New List(Of String)
    TestApp.OnUi(Sub()
                   ' As F9 opens it.
                   FS.Main.Common.Diskmag.Show()
                   Dim window As FW.EasterEggs.Diskmag.Form = Controller._diskmagForm
                   shown.AddRange(window.panelContent.Controls.OfType(Of Label)().Select(Function(label) label.Text))
                   window.Close()
                 End Sub)

    Assert.Contains("What are you doing here?!", shown)
    Assert.Contains("FileSieve 4 Development History", shown)
    Assert.Contains("Editorial", shown)
    Assert.Null(Controller._diskmagForm)
  End Sub

End Class
