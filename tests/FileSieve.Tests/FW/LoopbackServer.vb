Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary>
''' A server on 127.0.0.1 for the tests of FW's reports (feedback, crash reports): it records each
''' request's path and body and answers with the JSON its answer function gives, or 404.
''' </summary>
Friend NotInheritable Class LoopbackServer
  Implements IDisposable

  Private ReadOnly _listener As New HttpListener()
  Private ReadOnly _answer As Func(Of String, String, String)

  Friend ReadOnly Property Url As String
  Friend ReadOnly Property Requests As New ConcurrentQueue(Of (Path As String, Body As String))

  ''' <param name="answer">Gives the JSON answer for a request's path and body, or Nothing for 404.</param>
  Friend Sub New(answer As Func(Of String, String, String))
    _answer = answer
    Dim probe As New TcpListener(IPAddress.Loopback, 0)
    probe.Start()
    Dim port As Integer = CType(probe.LocalEndpoint, IPEndPoint).Port
    probe.Stop()
    Url = $"http://127.0.0.1:{port}/"
    _listener.Prefixes.Add(Url)
    _listener.Start()
    Task.Run(AddressOf Serve)
  End Sub

  Private Sub Serve()
    Do While _listener.IsListening
      Dim context As HttpListenerContext
      Try
        context = _listener.GetContext()
      Catch
        Return
      End Try
      Dim body As String
      Using reader As New StreamReader(context.Request.InputStream)
        body = reader.ReadToEnd()
      End Using
      Dim path As String = context.Request.Url.AbsolutePath
      Requests.Enqueue((path, body))
      Dim json As String = _answer(path, body)
      If json Is Nothing Then
        context.Response.StatusCode = 404
      Else
        Dim data As Byte() = Text.Encoding.UTF8.GetBytes(json)
        context.Response.ContentType = "application/json"
        context.Response.OutputStream.Write(data, 0, data.Length)
      End If
      context.Response.Close()
    Loop
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _listener.Close()
  End Sub

End Class
