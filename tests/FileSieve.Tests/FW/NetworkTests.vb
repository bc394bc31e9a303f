Imports System.Collections.Concurrent
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports FW.Network.MagicPacket
Imports Xunit

''' <summary>
''' FW's network helpers against servers on 127.0.0.1: the FTP upload of several files and the Wake
''' on LAN packet.
''' </summary>
Public Class NetworkTests
  Inherits TestWithTempFolder

  <Fact>
  Public Sub UploadFiles_UploadsEveryNamedFileAndReportsSuccess()
    ' Two files with different texts, so the order in which the server stores them can be checked
    ' too.
    Dim first As String = Path.Combine(_folder, "first.txt")
    Dim second As String = Path.Combine(_folder, "second.txt")
    File.WriteAllText(first, "first file")
    File.WriteAllText(second, "second file")
    Using server As New FtpServer()
      ' The local paths go in as one string joined with ";", with the server's URL plus a file
      ' name as the target; the call returns True on success.
      Dim uploaded As Boolean = Global.FW.Network.Ftp.UploadFiles(server.Url & "upload.txt", "user", "secret", $"{first};{second}")

      Assert.True(uploaded)
      ' Stored keeps each STOR's bytes in the order the transfers finished, so both content and
      ' order are compared.
      Assert.Equal({"first file", "second file"}, server.Stored.Select(Function(s) Text.Encoding.UTF8.GetString(s)).ToArray())
    End Using
  End Sub

  <Fact>
  Public Sub WakeUp_AppendsTheSecureOnPasswordAsSixBytes()
    ' Port 0 lets the system choose a free port; the device is then aimed at that port on
    ' 127.0.0.1.
    Using receiver As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
      Dim device As New Device("00-11-22-33-44-55", CType(receiver.Client.LocalEndPoint, IPEndPoint).Port) With {.Host = "127.0.0.1", .SecureOnPassword = "01-23-45-67-89-AB"}

      Assert.Equal(Status.Successful, device.WakeUp().Status)
      Dim sender As IPEndPoint = Nothing
      Dim packet As Byte() = receiver.Receive(sender)
      ' The magic packet is 6 bytes of header plus the MAC repeated 16 times (6 + 96 = 102); the
      ' SecureOnPassword adds 6 more, 108 in all.
      Assert.Equal(6 + 16 * 6 + 6, packet.Length)
      ' Skip(102) jumps over header and MAC repeats, so what remains are the password's six hex
      ' pairs as bytes, in order.
      Assert.Equal(New Byte() {&H1, &H23, &H45, &H67, &H89, &HAB}, packet.Skip(102).ToArray())
    End Using
  End Sub

  <Fact>
  Public Sub WakeUp_ReportsASendThatFailed()
    ' A port nobody listens on: the second of the sends is refused.
    Dim closed As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
    ' The port number is read while the client holds it, and the client is then closed, so the
    ' number is known but nothing listens there.
    Dim port As Integer = CType(closed.Client.LocalEndPoint, IPEndPoint).Port
    closed.Close()
    Dim device As New Device("00-11-22-33-44-55", port) With {.Host = "127.0.0.1", .TotalSends = 3}

    ' With three sends asked for, a refused one must surface as Error_UdpConnect, not as a
    ' success.
    Assert.Equal(Status.Error_UdpConnect, device.WakeUp().Status)
  End Sub

  ''' <summary>An FTP server on 127.0.0.1 (passive mode) that keeps the data of each STOR, in order.</summary>
  Private NotInheritable Class FtpServer
    Implements IDisposable

    ''' <summary>
    ''' Port 0: the control connection's port is picked by the system and read back into Url.
    ''' </summary>
    Private ReadOnly _listener As New TcpListener(IPAddress.Loopback, 0)

    Friend ReadOnly Property Url As String
    Friend ReadOnly Property Stored As New ConcurrentQueue(Of Byte())

    Friend Sub New()
      _listener.Start()
      ' Url ends in "/", so a test appends only the remote file's name.
      Url = $"ftp://127.0.0.1:{CType(_listener.LocalEndpoint, IPEndPoint).Port}/"
      Task.Run(AddressOf Serve)
    End Sub

    Private Sub Serve()
      Do
        Dim client As TcpClient
        Try
          ' AcceptTcpClient throws once Dispose has stopped the listener; the Catch ends the loop
          ' and with it the task.
          client = _listener.AcceptTcpClient()
        Catch
          Return
        End Try
        ' Each control connection runs in its own task, so the accept loop is free for the next
        ' client at once.
        Task.Run(Sub() Session(client))
      Loop
    End Sub

    Private Sub Session(client As TcpClient)
      Using client
        Dim reader As New StreamReader(client.GetStream(), Text.Encoding.ASCII)
        ' AutoFlush sends each reply straight away, and vbCrLf ends the lines as FTP expects.
        Dim writer As New StreamWriter(client.GetStream(), Text.Encoding.ASCII) With {.AutoFlush = True, .NewLine = vbCrLf}
        ' The data listener exists only between a PASV and the STOR that follows it; a STOR must
        ' come after a PASV.
        Dim data As TcpListener = Nothing
        writer.WriteLine("220 Ready")
        Do
          Dim line As String = reader.ReadLine()
          If line Is Nothing Then Exit Do
          ' Only the first word, in upper case, picks the command, so arguments and letter case
          ' don't matter.
          Select Case line.Split(" "c)(0).ToUpperInvariant()
            Case "USER" : writer.WriteLine("331 Password required")
            Case "PASS" : writer.WriteLine("230 Logged in")
            Case "PWD" : writer.WriteLine("257 ""/"" is the current directory")
            Case "PASV"
              data = New TcpListener(IPAddress.Loopback, 0)
              data.Start()
              Dim port As Integer = CType(data.LocalEndpoint, IPEndPoint).Port
              ' The port goes out as two bytes, high then low: for port 50000 that is 195 (50000 \
              ' 256) and 80 (50000 - 195 × 256).
              writer.WriteLine($"227 Entering Passive Mode (127,0,0,1,{port \ 256},{port Mod 256})")
            Case "STOR"
              writer.WriteLine("150 Opening data connection")
              ' The data connection is read until the client closes it, which marks the file's
              ' end; all the bytes are then queued as one item.
              Using connection As TcpClient = data.AcceptTcpClient(), received As New MemoryStream()
                connection.GetStream().CopyTo(received)
                Stored.Enqueue(received.ToArray())
              End Using
              ' The data listener is stopped after each file, and the next PASV opens a new one.
              data.Stop()
              writer.WriteLine("226 Transfer complete")
            Case "QUIT"
              writer.WriteLine("221 Bye")
              Exit Do
            ' Any other command (TYPE, for one) is simply accepted with 200.
            Case Else : writer.WriteLine("200 OK")
          End Select
        Loop
      End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
      ' Stopping the listener makes the pending AcceptTcpClient in Serve throw, which ends the
      ' accept loop.
      _listener.Stop()
    End Sub

  End Class

End Class
