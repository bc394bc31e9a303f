Imports System.Web
Imports FW.Services.Account
Imports Xunit

''' <summary>
''' Feedback (FW.Services.Account): what the feedback form sends reaches the account server that
''' Urls.Server names.
''' </summary>
Public Class FeedbackTests

  ''' <summary>
  ''' Sends a suggestion through Service.Feedback to a local server that has replaced Urls.Server.
  ''' It then checks the reply and the form fields posted, and puts Urls.Server back afterwards.
  ''' </summary>
  <Fact>
  Public Sub Send_PostsTheFeedbackToTheAccountServer()
    Dim previous As String = Urls.Server
    ' Only the feedback path is answered; the reply's StatusCode "OK" is what result.StatusCode
    ' must show.
    Using server As New LoopbackServer(Function(path, body) If(path = "/services/app/feedback", "{""StatusCode"":""OK"",""StatusText"":""Thank you.""}", Nothing))
      Urls.Server = server.Url
      Try
        ' As FS.Main's Common.Account sets the service up from its settings.
        Dim service As New Service("FileSieve 4", "FileSieve", New Version(4, 0, 0, 0))
        ' There are no account credentials, only an email, as for a user who is not signed in.
        service.Credentials.Guid = ""
        service.Credentials.ApiKey = ""
        service.Credentials.Email = "user@example.org"

        Dim result As FeedbackData = service.Feedback.Send("The log window should remember its size.", "Method\Extension", Feedback.FeedbackType.Suggestion)

        Assert.False(result.HasError, result.ErrorText)
        Assert.Equal("OK", result.StatusCode)
        Dim request = Assert.Single(server.Requests)
        Assert.Equal("/services/app/feedback", request.Path)
        ' The body is form-encoded, so it is parsed as a query string to check each field.
        Dim fields = HttpUtility.ParseQueryString(request.Body)
        Assert.Equal("The log window should remember its size.", fields("text"))
        Assert.Equal("Suggestion", fields("type"))
        Assert.Equal("Method\Extension", fields("appSubName"))
        Assert.Equal("user@example.org", fields("userEmail"))
        Assert.Equal("FileSieve 4", fields("appIdentifier"))
      Finally
        ' The server URL is shared state, so it is restored even if an assertion fails.
        Urls.Server = previous
      End Try
    End Using
  End Sub

End Class
