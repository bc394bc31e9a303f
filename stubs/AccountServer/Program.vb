' Stand-in for the servers FW reports to, which can't be had: the account server that FW.Services.Account
' posts feedback and API key checks to, and the MantisBT tracker's REST API that the exception report
' sends crash reports to (through stubs/MantisSharp). It listens on 127.0.0.1 (FW.Services.Account.Urls.Server
' and App.Exceptions.SubmissionUrl point there by default), appends every request it receives as one JSON
' line to a file and answers as the servers would: feedback is accepted with an OK status; API keys are
' never known, so their check answers ERROR; the tracker lists one project per name given (the program's
' name, "FileSieve") and gives each new issue the next number.
'   mono AccountServer.exe [prefix] [record file] [project names]
'   (defaults: http://127.0.0.1:8731/, received.jsonl beside the program, FileSieve)
Imports System.IO
Imports System.Net
Imports System.Linq
Imports System.Text
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq

Module Program

  Private _projects As String() = {"FileSieve"}
  Private _issues As Integer

  Sub Main(args As String())
    Dim prefix As String = If(args.Length > 0, args(0), "http://127.0.0.1:8731/")
    Dim record As String = If(args.Length > 1, args(1), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "received.jsonl"))
    If Not prefix.EndsWith("/") Then prefix &= "/"
    If args.Length > 2 Then _projects = args(2).Split(","c)

    Using listener As New HttpListener()
      listener.Prefixes.Add(prefix)
      listener.Start()
      Console.WriteLine($"Account server stand-in on {prefix}; requests are recorded in {record}")
      Do
        Answer(listener.GetContext(), record)
      Loop
    End Using
  End Sub

  ''' <summary>
  ''' Records one request (its path and form fields) and answers it.
  ''' </summary>
  Private Sub Answer(context As HttpListenerContext, record As String)
    Dim body As String
    Using reader As New StreamReader(context.Request.InputStream, Encoding.UTF8)
      body = reader.ReadToEnd()
    End Using

    Dim path As String = context.Request.Url.AbsolutePath.TrimEnd("/"c)
    Dim entry As New JObject(New JProperty("path", path), New JProperty("received", DateTime.Now))
    If body.StartsWith("{") Then
      entry("body") = JObject.Parse(body)
    Else
      For Each pair As String In body.Split("&"c)
        If pair.Length = 0 Then Continue For
        Dim parts As String() = pair.Split({"="c}, 2)
        entry(Uri.UnescapeDataString(parts(0).Replace("+", " "))) = If(parts.Length > 1, Uri.UnescapeDataString(parts(1).Replace("+", " ")), "")
      Next
    End If
    File.AppendAllText(record, entry.ToString(Formatting.None) & Environment.NewLine)
    Console.WriteLine($"{context.Request.HttpMethod} {path}: {entry.ToString(Formatting.None)}")

    Dim answer As JObject = Nothing
    If path.EndsWith("/services/app/feedback") Then
      answer = Status("OK", "Thank you, your feedback has been received.")
    ElseIf path.EndsWith("/services/app/verifyapikey") Then
      answer = Status("ERROR", "The API key is not known.")
    ElseIf path.EndsWith("/api/rest/projects") Then
      answer = New JObject(New JProperty("projects", New JArray(_projects.Select(Function(name, i) New JObject(New JProperty("id", i + 1), New JProperty("name", name))))))
    ElseIf path.EndsWith("/api/rest/issues") AndAlso entry("body") IsNot Nothing Then
      _issues += 1
      answer = New JObject(New JProperty("issue", New JObject(New JProperty("id", _issues), New JProperty("summary", entry("body")("summary")))))
    End If

    If answer Is Nothing Then
      context.Response.StatusCode = 404
    Else
      Dim data As Byte() = Encoding.UTF8.GetBytes(answer.ToString(Formatting.None))
      context.Response.ContentType = "application/json"
      context.Response.ContentLength64 = data.Length
      context.Response.OutputStream.Write(data, 0, data.Length)
    End If
    context.Response.Close()
  End Sub

  Private Function Status(code As String, text As String) As JObject
    Return New JObject(New JProperty("StatusCode", code), New JProperty("StatusText", text))
  End Function

End Module
