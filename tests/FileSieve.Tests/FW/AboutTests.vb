Imports FS.Main
Imports FW.AppFramework.Forms
Imports Xunit

''' <summary>
''' The About window (App.Forms.ShowAbout).
''' </summary>
Public Class AboutTests

  ''' <summary>
  ''' Opens the About window on the UI thread, owned by the main form. It reads the title and
  ''' disclaimer into locals and checks them against the app's settings after leaving the UI thread.
  ''' </summary>
  <Fact>
  Public Sub TheAboutWindowShowsTheProgramsNameAndDisclaimer()
    Dim app As FW.AppFramework.App = TestApp.Instance()
    Dim title As String = Nothing, disclaimer As String = Nothing

    TestApp.OnUi(Sub()
                   Using about As New AboutMetroForm(app)
                     about.Show(Common.Forms.Main)
                     title = about.Text
                     disclaimer = about.labDisclaimer.Text
                     about.Close()
                   End Using
                 End Sub)

    Assert.Equal(app.Settings.Application.NameReadable, title)
    Assert.Equal(app.Settings.About.Disclaimer, disclaimer)
  End Sub

End Class
