' Stand-in for the MantisSharp library (a client for the MantisBT bug tracker's REST API), which is
' not served. It holds only what FW's MantisBT exception handler calls: the projects list and
' creating an issue, sent to the tracker address given to the client.
Imports System.Net
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Namespace MantisSharp

  ''' <summary>
  ''' Talks to a MantisBT server's REST API (api/rest) with an API token. Failures throw
  ''' WebException, as the server's HTTP status reports them.
  ''' </summary>
  Public Class MantisClient

    Private ReadOnly _baseUri As Uri
    Private ReadOnly _apiToken As String

    ''' <param name="url">The tracker's address, e.g. "https://tracker.example/".</param>
    ''' <param name="apiToken">The API token sent in the Authorization header.</param>
    Public Sub New(url As String, apiToken As String)
      If url Is Nothing Then Throw New ArgumentNullException(NameOf(url))
      _baseUri = New Uri(If(url.EndsWith("/"), url, url & "/"))
      _apiToken = apiToken
    End Sub

    ''' <summary>
    ''' The projects the token may see.
    ''' </summary>
    Public Function GetProjects() As IEnumerable(Of Project)
      Dim response As JObject = JObject.Parse(Send("GET", "api/rest/projects", Nothing))
      Dim projects As New List(Of Project)
      Dim items As JArray = TryCast(response("projects"), JArray)
      If items Is Nothing Then Return projects
      For Each item As JToken In items
        projects.Add(New Project(item.Value(Of Integer)("id"), item.Value(Of String)("name")))
      Next
      Return projects
    End Function

    ''' <summary>
    ''' Creates an issue in the project and returns it with the id the server gave it.
    ''' </summary>
    ''' <param name="categoryId">The id of the issue's category within the project.</param>
    Public Function CreateIssue(summary As String, description As String, project As Project, categoryId As Integer) As Issue
      If project Is Nothing Then Throw New ArgumentNullException(NameOf(project))
      Dim body As New JObject(
        New JProperty("summary", summary),
        New JProperty("description", description),
        New JProperty("project", New JObject(New JProperty("id", project.Id))),
        New JProperty("category", New JObject(New JProperty("id", categoryId))))
      Dim response As JObject = JObject.Parse(Send("POST", "api/rest/issues", body.ToString(Formatting.None)))
      Dim created As JToken = response("issue")
      If created Is Nothing Then Return Nothing
      Return New Issue(created.Value(Of Integer)("id"), created.Value(Of String)("summary"), project)
    End Function

    Private Function Send(method As String, path As String, json As String) As String
      Dim request As HttpWebRequest = CType(WebRequest.Create(New Uri(_baseUri, path)), HttpWebRequest)
      request.Method = method
      request.Accept = "application/json"
      If Not String.IsNullOrEmpty(_apiToken) Then request.Headers(HttpRequestHeader.Authorization) = _apiToken
      If json IsNot Nothing Then
        Dim data As Byte() = Encoding.UTF8.GetBytes(json)
        request.ContentType = "application/json"
        request.ContentLength = data.Length
        Using stream = request.GetRequestStream()
          stream.Write(data, 0, data.Length)
        End Using
      End If
      Using response As WebResponse = request.GetResponse()
        Using reader As New IO.StreamReader(response.GetResponseStream(), Encoding.UTF8)
          Return reader.ReadToEnd()
        End Using
      End Using
    End Function

  End Class

  ''' <summary>
  ''' A MantisBT project.
  ''' </summary>
  Public Class Project
    Public Sub New(id As Integer, name As String)
      Me.Id = id
      Me.Name = If(name, "")
    End Sub
    Public ReadOnly Property Id As Integer
    Public ReadOnly Property Name As String
  End Class

  ''' <summary>
  ''' A MantisBT issue.
  ''' </summary>
  Public Class Issue
    Public Sub New(id As Integer, summary As String, project As Project)
      Me.Id = id
      Me.Summary = summary
      Me.Project = project
    End Sub
    Public ReadOnly Property Id As Integer
    Public ReadOnly Property Summary As String
    Public ReadOnly Property Project As Project
  End Class

End Namespace
