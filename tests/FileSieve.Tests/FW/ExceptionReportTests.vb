Imports FW.AppFramework.ExceptionHandlers.Handlers
Imports Xunit

''' <summary>
''' The exception report: a caught exception listed in the report window and submitted to the
''' MantisBT tracker at App.Exceptions.SubmissionUrl.
''' </summary>
Public Class ExceptionReportTests

  <Fact>
  Public Async Function AThrownExceptionIsReportedAndSentToTheTracker() As Task
    Dim app As FW.AppFramework.App = TestApp.Instance()
    Dim previous As String = app.Exceptions.SubmissionUrl
    ' The projects lookup returns id 3 under the app's name, so the report finds its project. The
    ' issue post returns id 7, and every other path gets Nothing.
    Using server As New LoopbackServer(Function(path, body)
                                         If path = "/api/rest/projects" Then Return $"{{""projects"":[{{""id"":3,""name"":""{app.Settings.Application.Name}""}}]}}"
                                         If path = "/api/rest/issues" Then Return "{""issue"":{""id"":7,""summary"":""Exception""}}"
                                         Return Nothing
                                       End Function)
      app.Exceptions.SubmissionUrl = server.Url
      Try
        ' As the handlers do on catching it (MantisBT.CatchException), on the program's UI thread.
        Try
          Throw New InvalidOperationException("The profile could not be read.")
        Catch ex As InvalidOperationException
          ' The report and the submission are both built from Core.AppException, so it is set
          ' before either runs.
          Core.AppException = ex
        End Try
        Dim details As New List(Of String)
        TestApp.OnUi(Sub()
                       Using report As New FW.AppFramework.ExceptionHandlers.Forms.Main
                         MantisBT.BuildReport(report.lvwReportDetails_Details)
                         details.AddRange(report.lvwReportDetails_Details.Items.Cast(Of ListViewItem)().Select(Function(item) item.SubItems(1).Text))
                       End Using
                     End Sub)
        Assert.Contains("The profile could not be read.", details)

        Dim result = Await MantisBT.BuildAndSendMantisReport(False, "It happened while opening a profile.")

        Assert.True(result.IsSuccessful, result.ErrorMessage)
        ' The issue number returned is a link: the submission URL, then view.php?id= and the issue
        ' id, 7.
        Assert.Equal(server.Url & "view.php?id=7", result.IssueNumber)
        Dim issue = server.Requests.Last()
        Assert.Equal("/api/rest/issues", issue.Path)
        Assert.Contains("The profile could not be read.", issue.Body)
        ' The user's note is sent quoted, with "> " in front.
        Assert.Contains("> It happened while opening a profile", issue.Body)
      Finally
        ' The URL is restored so that later tests in the same process use the real address again.
        app.Exceptions.SubmissionUrl = previous
      End Try
    End Using
  End Function

End Class
