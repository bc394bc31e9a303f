' Provides shared network helpers and FTP upload routines. Common checks whether a URL answers
' with HTTP 200, reads the remote or local IP address from a TCP client or listener, and maps port
' numbers and file extensions to short labels and MIME types. Ftp reads local files into byte
' arrays through Utility.FileToByteArray and writes each one to an FtpWebRequest that carries a
' NetworkCredential built from the caller's user name and password. FTPConnection is a settable
' holder for one connection's URL, credentials, request, request stream and response. Common and
' Ftp keep no fields, so each call builds its own request and no call order is needed.
Imports System.ComponentModel
Imports System.Net
Imports System.Net.Sockets
Imports System.Runtime.CompilerServices
Imports System.Security.Permissions
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Xml.Serialization
Imports FW.ExtensionMethods


Namespace Network

#Region " Common "
  ''' <summary>
  ''' The XmlType attribute fixes the type name XmlSerializer uses for this class, whatever its
  ''' namespace in code.
  ''' </summary>
  <XmlType("VellaZa.Framework.Network.Common")>
  Public NotInheritable Class Common

#Region " Public Methods "

    ''' <summary>
    ''' Checks if the user has an active internet connection.
    ''' </summary>
    ''' <returns>
    ''' <c>True</c> if the user has an active internet connection; otherwise, <c>False</c>.
    ''' </returns>
    ''' <remarks>
    ''' This method attempts to contact the URI https://www.google.com to check if the user has
    ''' an active internet connection. If the user is behind a proxy, you will need to use
    ''' <see cref="IsConnected(String)"/> instead.
    ''' </remarks>
    Public Shared Function IsConnected() As Boolean
      ' Checks a fixed public HTTPS address, so the result also depends on that host answering and
      ' on no proxy blocking it.
      Return IsConnected("https://www.google.com/")
    End Function

    ''' <overloads>
    ''' Checks if the user has an active internet connection using a specified URL.
    ''' </overloads>
    ''' <summary>
    ''' Checks if the user has an active internet connection using a specified URL.
    ''' </summary>
    ''' <param name="url">
    ''' The URL to use when checking for an active internet connection.
    ''' </param>
    ''' <returns>
    ''' <c>True</c> if the user has an active internet connection; otherwise, <b>False</b>.
    ''' </returns>
    ''' <exception cref="System.ArgumentException">
    ''' Thrown if <paramref name="url"/> is invalid.
    ''' </exception>
    Public Shared Function IsConnected(ByVal url As String) As Boolean
      ' ToUri comes from FW.ExtensionMethods. The code relies only on it returning Nothing when
      ' the text cannot form a URI, which is checked next.
      Dim uri As Uri = url.ToUri(True, UriKind.RelativeOrAbsolute)


      ' An unusable URL is the one failure reported as an exception. Every network failure after
      ' this point becomes False.
      If uri Is Nothing Then
        Throw New ArgumentException("The specified URL does not appear to be valid.", "url")
      End If


      Try
        ' WebRequest.Create picks the request type from the URI scheme. A non-HTTP scheme such as
        ' ftp yields a request that is not an HttpWebRequest, so the conversion throws and the
        ' method returns False.
        Dim request As HttpWebRequest = WebRequest.Create(uri)
        ' GetResponse throws WebException for error statuses. For example, a 404 or 500 never
        ' reaches the status test below, and an unreachable host or DNS failure is caught the same
        ' way.
        Dim response As HttpWebResponse = request.GetResponse()


        ' Abort ends the request once a response has arrived. Only the status code already read is
        ' used afterwards.
        request.Abort()


        ' Return a value indicating whether the response status code was OK (200).
        Return (response.StatusCode = HttpStatusCode.OK)
      Catch ex As WebException
      Catch ex As Exception
      End Try


      ' Reached only when an exception was caught, so any failure reads as "not connected".
      Return False
    End Function

    ''' <summary>
    ''' Has three outcomes: the remote address text, "&lt;unknown&gt;" when no Client property is
    ''' found, or Nothing when any step throws. A Nothing client, a socket that is not connected, or
    ''' an endpoint that is not an IPEndPoint all end in Nothing.
    ''' </summary>
    Public Shared Function GetTcpClientIp(ByVal tcpClient As TcpClient) As String
      Try
        ' Attempt to get a reference to the socket.
        Dim propInfo As System.Reflection.PropertyInfo = tcpClient.[GetType]().GetProperty("Client", (System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic Or System.Reflection.BindingFlags.Public))


        ' The lookup includes non-public members, so a hidden Client property is found too. The
        ' value must be a Socket, or the cast throws and the method returns Nothing.
        If propInfo IsNot Nothing Then
          ' Attempt to access the remote IP address of the destination.
          Return CType(CType(propInfo.GetValue(tcpClient, Nothing), Socket).RemoteEndPoint, IPEndPoint).Address.ToString()
        Else
          ' The socket was not accessible.
          Return "<unknown>"
        End If
      Catch e As System.Exception
      End Try


      ' Reached only after an exception, which distinguishes failure (Nothing) from an
      ' inaccessible socket ("<unknown>").
      Return Nothing
    End Function

    Public Shared Function GetTcpListenerIp(ByVal tcpListener As TcpListener) As String
      Try
        ' The address text is parsed back into an IPAddress and formatted again, so the result is
        ' in IPAddress's standard text form.
        Return IPAddress.Parse(CType(tcpListener.LocalEndpoint, IPEndPoint).Address.ToString()).ToString()
      Catch ex As Exception
      End Try


      Return Nothing
    End Function

    ''' <summary>
    ''' Maps a port number to a descriptive label. Several ports can share one label, and a label
    ''' may list several names separated by commas. For example, 6668 returns "IRC", and so does
    ''' 192.
    ''' </summary>
    Public Shared Function ResolvePort(ByVal port As Integer) As String
      ' Return a description for the port.
      Select Case port
        ' Zero is the one value labelled invalid. Negative numbers and numbers above 65535 fall
        ' through to "Unknown".
        Case 0
          Return "<invalid>"
        Case 21
          Return "FTP"
        Case 22
          Return "SSH,iGet,NetWordz"
        Case 23
          Return "Telnet"
        Case 25
          Return "SMTP"
        Case 43
          Return "WhoIs"
        Case 53
          Return "DNS"
        Case 68
          Return "DHCP"
        Case 79
          Return "Finger"
        Case 80
          Return "HTTP" 'The World Wide Web (WWW)
        Case 110
          Return "POP3" 'Standard Mail
        Case 115
          Return "SFTP"
        Case 119
          Return "NTTP"
        Case 123
          Return "NTP"
        Case 137
          Return "NetBIOS-ns"
        Case 138
          Return "NetBIOS-dgm"
        Case 139
          Return "NetBIOS"
        Case 143
          Return "IMAP" 'Mail
        Case 161
          Return "SNMP"
        Case 192
          Return "IRC"
        Case 220 ' IMAP3: Interactive Mail Access Protocol version 3 (RFC 1203).
          Return "IMAP3"
        Case 389
          Return "LDAP"
        Case 443
          Return "SSL" 'HTTP over SSL
        Case 445
          Return "SMB"
        Case 591
          Return "FileMaker" 'HTTP Alternate (see port 80)
        Case 666
          Return "Doom"
        Case 873
          Return "RSync"
        Case 993
          Return "SIMAP" 'IMAP over SSL
        Case 995
          Return "SPOP" 'POP3 over SSL
        Case 1243, 27374
          Return "SubSeven (trojan)"
        Case 1352
          Return "Lotus Notes"
        Case 1337
          Return "Waste"
        Case 1433
          Return "Microsoft SQL Server"
        Case 1434
          Return "Microsoft SQL Monitor"
        Case 1494
          Return "Citrix ICA Protocol"
        Case 1723
          Return "Point-to-Point Tunneling Protocol"
        Case 1863
          Return "Microsoft Messenger"
        Case 1900
          Return "Microsoft SSDP"
        Case 1984
          Return "Big Brother"
        Case 2049
          Return "NFS"
        Case 2302
          Return "OneNote"
        Case 3306
          Return "mySQL"
        Case 3724
          Return "World of Warcraft"
        Case 4000
          Return "ICQ,Blizzard Realm Games"
        Case 5010
          Return "Yahoo! Messenger"
        Case 5190
          Return "AOL Instant Messenger,ICQ"
        Case 5432
          Return "PostgreSQL"
        Case 5632
          Return "PCAnywhere"
        Case 5800
          Return "VNC"
        Case 5900
          Return "VNC"
        Case 6000
          Return "X Windowing System"
        Case 6600
          Return "MPD"
        Case 6699
          Return "Napster"
        ' Several values on one Case line share its label. The Cases are not in numeric order, so
        ' search the whole list before adding a port: Select Case uses the first matching Case.
        Case 6667, 6668, 6669
          Return "IRC"
        Case 6776
          Return "SubSeven (trojan - beware!)"
        Case 6881, 6882, 6901, 6969
          Return "BitTorrent"
        Case 6891
          Return "MSN Messenger"
        Case 7070
          Return "RealServer,QuickTime" 'General streaming media server
        Case 7778
          Return "Unreal"
        Case 8000
          Return "WinAmp Audio Streaming"
        Case 8080
          Return "HTTPS" 'HTTP Proxy
        Case 26000
          Return "Quake"
        Case 27000, 27500
          Return "Quake World"
        Case 27010
          Return "Half-Life"
        Case 27960
          Return "Quake III,Wolfenstein Enemy Territory"
        Case 31337
          Return "BackOrifice (trojan)"
        Case 5222, 5223
          Return "XMPP/Jabber"
        Case 11371
          Return "OpenPGP"
        Case 4747
          Return "Apprentice"
        Case 500
          Return "Bay VPN"
        Case 6346
          Return "BearShare,Limewire,Shareaza"
        Case 28960
          Return "Call of Duty"
        Case 26214
          Return "Dark Reign 2"
        Case 1412
          Return "Direct Connect,DC++"
        Case 4662, 4672, 5737
          Return "eDonkey"
        Case 8887
          Return "I2P"
        Case 8888
          Return "Evil Islands"
        Case 1198
          Return "The Cajo Project"
        Case 1214
          Return "Kazaa/FastTrack"
        Case 1223
          Return "TGP"
        Case 10093, 10094
          Return "Football Manager 2005"
        Case 6500
          Return "Gamespy Arcade"
        Case 6700
          Return "Gamespy Tunnel"
        Case 6112
          Return "Guild Wars"
        Case 2090, 2091
          Return "Go2Call"
        Case 14899
          Return "Graal Online"
        Case 27015, 27020
          Return "Half-Life 2 Steam Server,Half-Life 2 Steam"
        Case 28910
          Return "Heretic II"
        Case 26900
          Return "Hexen II"
        Case 9940
          Return "iVisit"
        Case 1547
          Return "LapLink"
        Case 10308
          Return "Lock On"
        Case 113
          Return "mIRC IDENT"
        Case 2003
          Return "MultiTheftAuto"
        Case 3453
          Return "Myth"
        Case 9442
          Return "Need for Speed"
        Case 1030
          Return "Need for Speed 3"
        Case 16000
          Return "NexusDB"
        Case 5310
          Return "Outlaws"
        Case 50817
          Return "Rakion"
        Case 3389
          Return "Remote Desktop"
        Case 2346
          Return "Rogue Spear"
        Case 9555
          Return "Secure Planet VPN"
        Case 2233
          Return "Shiva VPN"
        Case 9000
          Return "SightSpeed"
        Case 3000
          Return "Silent Hunter II"
        Case 17997, 18000, 18001
          Return "Silent Hunter III"
        Case 5001
          Return "SlingBox"
        Case 20100
          Return "Soldier of Fortune"
        Case 27888
          Return "Kaillera"
        Case 9393
          Return "TalkSwitch"
        Case 3784, 3785
          Return "Ventrilo"
        Case 4009
          Return "WalkOver"
        Case 8767
          Return "Team Speak"
        Case 14534
          Return "Team Speak (Web Interface)"
        Case 51234
          Return "Team Speak (TCP Query)"
        Case 7171
          Return "Tibia"
        Case 3728
          Return "Tribal Web"
        Case 20931
          Return "WanCatan"
        Case 809
          Return "WinGate VPN"
        Case 8602
          Return "XBConnect"
        Case 3074
          Return "XBox Live"
        Case 30000
          Return "XLink Kai"
        ' Any port not listed returns "Unknown" rather than Nothing, so callers always get text.
        Case Else
          Return "Unknown"
      End Select
    End Function

    ''' <summary>
    ''' Throws for a missing name. Otherwise it always returns a MIME type, falling back to
    ''' application/octet-stream.
    ''' </summary>
    Public Shared Function GetMimeTypeForFile(ByVal fileName As String) As String
      ' IsEmpty(True) comes from FW.ExtensionMethods. A failing check is reported as
      ' ArgumentNullException even for an empty name.
      If fileName.IsEmpty(True) Then
        Throw New ArgumentNullException("fileName", "fileName is either null (Nothing in Visual Basic) or empty.")
      End If


      ' Accepts either a bare extension or a file name. ".png" becomes "png" directly, while
      ' "photo.JPG" goes through Path.GetExtension, which returns ".JPG". A name without an
      ' extension gives an empty string, which reaches the default case.
      Dim extension As String = If(fileName.StartsWith(".", StringComparison.OrdinalIgnoreCase), fileName.Substring(1), System.IO.Path.GetExtension(fileName))


      ' Path.GetExtension keeps the leading dot, and an input such as "..png" still has one after
      ' the first strip. This removes one more dot, so "..png" becomes "png".
      If extension.StartsWith(".", StringComparison.OrdinalIgnoreCase) Then
        extension = extension.Substring(1)
      End If


      ' Determine the MIME type based on the file extension.
      Select Case extension.ToUpper(System.Globalization.CultureInfo.CurrentCulture)
        ' The extension is upper-cased before matching, so "html", "Html" and "HTML" all map to
        ' text/html.
        Case "HTML", "HTM"
          Return "text/html"
        Case "JPEG", "JPG", "JPE"
          Return "image/jpeg"
        Case "PNG"
          Return "image/png"
        Case "GIF"
          Return "image/gif"
        Case "PSD"
          Return "image/psd"
        Case "BMP"
          Return "image/bmp"
        Case "MP3"
          Return "audio/mpeg"
        Case "ZIP", "TGZ", "GZ"
          Return "application/x-compressed"
        ' Unlisted extensions get the generic binary type, so a caller never receives Nothing.
        Case Else
          Return "application/octet-stream"
      End Select
    End Function

#End Region

  End Class

#End Region

#Region " Ftp "

  <XmlType("VellaZa.Framework.Network.Ftp")>
  Public NotInheritable Class Ftp

#Region " Public Methods "

    ''' <summary>
    ''' Uploads every name in a semicolon-separated list, one request per file, and returns True
    ''' once all finish. Any failure throws and stops the remaining uploads.
    ''' </summary>
    Public Shared Function UploadFiles(ByVal url As String, ByVal userName As String, ByVal password As String, ByVal fileNames As String) As Boolean

      If url.IsEmpty(True) Then
        Throw New ArgumentNullException("url", String.Format("{0} is null (Nothing in Visual Basic).", NameOf(url)))
      End If

      ' A Nothing list throws here before any request. Empty entries, for example from a trailing
      ' ";", are still passed on as file names.
      Dim sl As String() = fileNames.Split(";"c)

      For Each fileName As String In sl
        ' Every file is sent to the same URI built from url. The file name is not added to it.
        Dim request As FtpWebRequest = FtpWebRequest.Create(url.ToUri(True, UriKind.RelativeOrAbsolute))

        request.Credentials = New NetworkCredential(userName, password)

        request.Method = WebRequestMethods.Ftp.UploadFile
        ' Timeout is in milliseconds, so each request gets 10 seconds.
        request.Timeout = 10000
        request.UseBinary = True
        ' KeepAlive keeps the control connection open so the next file in the loop can reuse it.
        request.KeepAlive = True

        ' The whole file is read into memory before the request stream is opened.
        Dim fileContents() As Byte = Utility.FileToByteArray(fileName)

        Dim requestStream As System.IO.Stream = request.GetRequestStream

        requestStream.Write(fileContents, 0, fileContents.Length)
        ' Sleep(0) gives up the rest of the current time slice before the stream is flushed.
        System.Threading.Thread.Sleep(0)
        requestStream.Flush()
        requestStream.Close()
        ' Getting and closing the response completes this upload before the next file starts.
        CType(request.GetResponse(), FtpWebResponse).Close()
      Next
      ' Success is reported only by reaching this point. No status codes are checked in this
      ' method.
      Return True
    End Function

    ''' <summary>
    ''' Unlike UploadFiles, this returns True only when the server answers 226 (ClosingData) after
    ''' the transfer. Missing arguments and transfer errors throw.
    ''' </summary>
    Public Shared Function UploadFile(ByVal url As String, ByVal userName As String, ByVal password As String, ByVal fileName As String) As Boolean

      If url.IsEmpty(True) Then
        Throw New ArgumentNullException("url", String.Format("{0} is null (Nothing in Visual Basic).", NameOf(url)))
      End If

      ' Checked up front, so a missing local file name fails before any connection is made.
      If fileName.IsEmpty(True) Then
        Throw New ArgumentNullException("fileName", String.Format("{0} is null (Nothing in Visual Basic).", NameOf(fileName)))
      End If

      Dim request As FtpWebRequest = FtpWebRequest.Create(url.ToUri(True, UriKind.RelativeOrAbsolute))

      request.Credentials = New NetworkCredential(userName, password)

      request.Method = WebRequestMethods.Ftp.UploadFile
      request.Timeout = 10000
      request.UseBinary = True
      ' KeepAlive is off because only one file is sent, so the control connection closes after the
      ' response.
      request.KeepAlive = False

      ' Get the contents of the file from disk.
      Dim fileContents() As Byte = Utility.FileToByteArray(fileName)


      ' Write the contents of the file to the FTP request stream.
      Dim requestStream As System.IO.Stream = request.GetRequestStream
      requestStream.Write(fileContents, 0, fileContents.Length)
      ' Writes all bytes, yields, flushes, then closes the stream. The upload must be closed
      ' before GetResponse can return the server's final status.
      System.Threading.Thread.Sleep(0)
      requestStream.Flush()
      requestStream.Close()


      ' Get the FTP server's response.
      Using response As FtpWebResponse = request.GetResponse
        ' ClosingData is FTP reply 226, sent after a completed transfer. Any other final status
        ' gives False.
        Return (response.StatusCode = FtpStatusCode.ClosingData)
      End Using
    End Function

#End Region

#Region " FTPConnection Class "

    ''' <summary>
    ''' Holds the settings and objects of an FTP connection.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Network.Ftp.FTPConnection")>
    Public Class FTPConnection
      ''' <summary>
      ''' Starts Url as an empty string to match its DefaultValue(""). UserName and Password stay
      ''' Nothing until set.
      ''' </summary>
      Public Sub New()
        Me.Url = ""
      End Sub

      Private _Url As String
      Private _UserName As String
      Private _Password As String
      ''' <summary>
      ''' The request, stream and response are held as given. This class neither creates nor closes
      ''' them.
      ''' </summary>
      Private _FTPRequest As FtpWebRequest
      Private _RequestStream As System.IO.Stream
      Private _Response As FtpWebResponse

      ''' <summary>
      '''     Gets or sets the URL.</summary>
      <Category("")>
      <DefaultValue("")>
      <Description("")>
      <Browsable(True)>
      Public Property Url() As [String]
        Get
          Return _Url
        End Get
        Set(ByVal value As [String])
          _Url = value
        End Set
      End Property

      ''' <summary>
      '''     Gets or sets the user name.</summary>
      <Category("")>
      <DefaultValue("")>
      <Description("")>
      <Browsable(True)>
      Public Property UserName() As [String]
        Get
          Return _UserName
        End Get
        Set(ByVal value As [String])
          _UserName = value
        End Set
      End Property

      ''' <summary>
      '''     Gets or sets the password.</summary>
      <Category("")>
      <DefaultValue("")>
      <Description("")>
      <Browsable(True)>
      Public Property Password() As [String]
        Get
          Return _Password
        End Get
        Set(ByVal value As [String])
          _Password = value
        End Set
      End Property

      ''' <summary>
      ''' These three properties only pass values through. The caller must create, use and dispose
      ''' of the request, request stream and response itself.
      ''' </summary>
      Public Property FTPRequest As FtpWebRequest
        Set(value As FtpWebRequest)
          _FTPRequest = value
        End Set
        Get
          Return _FTPRequest
        End Get
      End Property

      Public Property RequestStream As System.IO.Stream
        Set(value As System.IO.Stream)
          _RequestStream = value
        End Set
        Get
          Return _RequestStream
        End Get
      End Property

      Public Property Response As FtpWebResponse
        Set(value As FtpWebResponse)
          _Response = value
        End Set
        Get
          Return _Response
        End Get
      End Property
    End Class

#End Region

  End Class

#End Region

End Namespace
