' Builds and sends Wake-on-LAN requests and hosts a few shared helpers: a file reader, a URL
' resolver, a command-line parser and an integer range. A Device normalizes its MAC address and
' SecureOn password when they are assigned, so WakeUp only assembles bytes from the cleaned
' strings. WakeUp either hands off to WakeViaSamba or builds a UDP Magic Packet, connects to a
' broadcast or direct address, sends it TotalSends times and reports the outcome in a Result whose
' Status starts at Waiting. WakeOptions chooses the method, the broadcast target and
' fragmentation. Parameters splits argument strings into a case-insensitive switch dictionary plus
' an ordered list of plain values.
Imports FW.ExtensionMethods

#Region "Network.MagicPacket"

Namespace Network.MagicPacket

#Region "Device"
    ''' <summary>
    ''' A device to wake, described by MAC address, optional host, UDP port, SecureOn password and
    ''' repeat counts; WakeUp reads the cleaned fields filled in by the property setters.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Network.MagicPacket.Device")>
    Public Class Device

        ''' <summary>
        ''' The port goes straight to the backing field; MacId uses its setter, so an invalid
        ''' address throws here.
        ''' </summary>
        Public Sub New(macId As String, port As Integer)
            Me.MacId = macId
            _Port = port
        End Sub

        Public Sub New(macId As String)
            Me.MacId = macId
        End Sub

        Public Sub New()
        End Sub

        <System.ComponentModel.Category("Security")> _
        <System.ComponentModel.Description("")> _
        <System.ComponentModel.Browsable(True)> _
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property NetworkCredential As System.Net.NetworkCredential
            Get
                Return _NetworkCredential
            End Get
        End Property

        <System.ComponentModel.Category("Security")> _
        <System.ComponentModel.Description("")> _
        <System.ComponentModel.Browsable(True)> _
        <Xml.Serialization.XmlIgnore()> _
        Public ReadOnly Property NetworkCredentialCache As System.Net.CredentialCache
            Get
                Return _NetworkCredentialCache
            End Get
        End Property
        Private _NetworkCredential As System.Net.NetworkCredential
        Private _NetworkCredentialCache As System.Net.CredentialCache

        ''' <summary>
        ''' Shared name-to-port table filled once by the shared constructor; its "Default" entry
        ''' matches the initial Port value of 9.
        ''' </summary>
        Public Shared ReadOnly Property DefaultPorts As Dictionary(Of String, Integer)
            Get
                Return _defaultPorts
            End Get
        End Property
        Private Shared _defaultPorts As System.Collections.Generic.Dictionary(Of String, Integer)

        Public Property MacId As String
            Get
                Return _macId
            End Get
            Set(value As String)
                ' The raw and cleaned strings are stored before validation, so after an
                ' ArgumentException they already hold the rejected value while the byte array may
                ' be only partly filled. A Nothing value fails at Replace outside the Try and is
                ' not wrapped.
                _macId = value
                ' Clean the MacId of separators such as -, :, non-visible characters, etc.
                _macIdCleaned = _macId.Replace("-", "").Replace(":", "").Replace(";", "").Replace(".", "").Replace(",", "").Replace("/", "")
                ' Upper bound is half the digit count minus one: 12 digits give 6 bytes, an empty
                ' string gives an empty array. With an odd count such as 13 the last Substring(12,
                ' 2) runs past the end and is reported as an ArgumentException.
                ReDim _macIdBytes(_macIdCleaned.Length \ 2 - 1)
                Dim byteIndex As Integer = 0
                Try
                    For index As Integer = 0 To _macIdCleaned.Length - 1 Step 2
                        ' Each pair of hex digits becomes one byte, e.g. "00-1A-2B-3C-4D-5E"
                        ' cleans to "001A2B3C4D5E" and yields 00, 1A, 2B, 3C, 4D, 5E.
                        _macIdBytes(byteIndex) = Convert.ToByte(_macIdCleaned.Substring(index, 2), 16)
                        byteIndex += 1
                    Next
                Catch ex As System.Exception
                    Throw New System.ArgumentException("The MacId is not valid. ", "MacId", ex)
                End Try
            End Set
        End Property
        Private _macId As String

        Public ReadOnly Property MacIdCleaned As String
            Get
                Return _macIdCleaned
            End Get
        End Property
        Private _macIdCleaned As String

        Public ReadOnly Property MacIdBytes As Byte()
            Get
                Return _macIdBytes
            End Get
        End Property
        Private _macIdBytes As Byte()

        <System.ComponentModel.Category("Behavior")> _
        <System.ComponentModel.DefaultValue("")> _
        <System.ComponentModel.Description("")> _
        <System.ComponentModel.Browsable(True)>
        Public Property Host As String
            Get
                Return _Host
            End Get
            Set(value As String)
                _Host = value
            End Set
        End Property
        Private _Host As String

        <System.ComponentModel.Category("Behavior")> _
        <System.ComponentModel.DefaultValue(9)> _
        <System.ComponentModel.Description("")> _
        <System.ComponentModel.Browsable(True)>
        <Xml.Serialization.XmlAttribute()>
        Public Property Port As Integer
            Get
                Return _Port
            End Get
            Set(value As Integer)
                _Port = value
            End Set
        End Property
        ''' <summary>
        ''' Port 9 is the initial value and the one the DefaultValue attribute advertises.
        ''' </summary>
        Private _Port As Integer = 9

        <System.ComponentModel.Category("")> _
         <System.ComponentModel.DefaultValue("")> _
         <System.ComponentModel.Description("")> _
         <System.ComponentModel.Browsable(True)>
        Public Property SecureOnPassword As String
            Get
                Return _secureOnPassword
            End Get
            Set(value As String)
                ' Clean the SecureOnPassword of separators such as -, :, non-visible characters, etc.
                _secureOnPasswordCleaned = If(value Is Nothing, value, value.Replace("-", "").Replace(":", "").Replace(";", "").Replace(".", "").Replace(",", "").Replace("/", ""))
                _secureOnPassword = value
            End Set
        End Property
        Private _secureOnPassword As String = ""

        <System.ComponentModel.Category("")> _
            <System.ComponentModel.DefaultValue("")> _
            <System.ComponentModel.Description("")> _
            <System.ComponentModel.Browsable(True)>
        Public ReadOnly Property SecureOnPasswordCleaned As String
            Get
                Return _secureOnPasswordCleaned
            End Get
        End Property
        Private _secureOnPasswordCleaned As String = ""

        <System.ComponentModel.Category("")> _
        <System.ComponentModel.Description("")> _
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(False)>
        Public Property EnableBroadcast As Boolean
            Get
                Return _EnableBroadcast
            End Get
            Set(value As Boolean)
                _EnableBroadcast = value
            End Set
        End Property
        Private _EnableBroadcast As Boolean

        ''' <summary>
        ''' Gets or sets the number of times the MacId Byte Array will be included in the Magic Packet.
        ''' </summary>
        <System.ComponentModel.Category("")> _
        <System.ComponentModel.DefaultValue(16)> _
        <System.ComponentModel.Description("")> _
        <System.ComponentModel.Browsable(True)>
        Public Property MacIdRepetitions As Integer
            Get
                Return _macIdRepetitions
            End Get
            Set(value As Integer)
                _macIdRepetitions = value
                ' Zero or negative counts fall back to 16, so the loop in WakeUp always adds at
                ' least one copy.
                If _macIdRepetitions <= 0 Then _macIdRepetitions = 16
            End Set
        End Property
        Private _macIdRepetitions As Integer = 16

        <System.ComponentModel.Category("")> _
           <System.ComponentModel.DefaultValue(1)> _
           <System.ComponentModel.Description("")> _
           <System.ComponentModel.Browsable(True)>
        Public Property TotalSends As Integer
            Get
                Return _totalSends
            End Get
            Set(value As Integer)
                _totalSends = value
                ' Zero or negative counts fall back to 1, so WakeUp sends the packet at least
                ' once.
                If _totalSends <= 0 Then _totalSends = 1
            End Set
        End Property
        Private _totalSends As Integer = 1

        <System.ComponentModel.Category("")> _
        <System.ComponentModel.Description("")> _
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue("")>
        Public Property SambaUserName As String
            Get
                Return _SambaUserName
            End Get
            Set(value As String)
                _SambaUserName = value
            End Set
        End Property
        Private _SambaUserName As String

        <System.ComponentModel.Category("")> _
        <System.ComponentModel.Description("")> _
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue("")>
        Public Property SambaPassword As String
            Get
                Return _SambaPassword
            End Get
            Set(value As String)
                _SambaPassword = value
            End Set
        End Property
        Private _SambaPassword As String

        ''' <summary>
        ''' Send a Magic Packet to this device with various options regarding Router Wake-Up.
        ''' </summary>
        ''' <param name="options">Wake Options to be used. Default uses the Magic Packet method and broadcasts without leaving the local subnet while avoids fragmentation.</param>
        ''' <returns>Status</returns>
        ''' <remarks></remarks>
        Public Function WakeUp(Optional options As WakeOptions = Nothing) As Result
            ' If SAMBA router wake is requested, execute it and exit
            If options IsNot Nothing AndAlso options.WakeMethod = WakeMethod.Samba Then
                ' The SAMBA path shares nothing with the UDP path below; its Result comes entirely
                ' from WakeViaSamba.
                Return WakeViaSamba(options)
            End If

            ' Create the magic package
            Dim result As New Result
            ' Collects the whole payload: 6 bytes of FF, then 6 MAC bytes per repetition, then any
            ' password bytes; with 16 repetitions and no password that is 6 + 96 = 102 bytes.
            Dim macIdData As New List(Of Byte)

            ' Add the Bytes prefix
            macIdData.AddRange(New Byte() {&HFF, &HFF, &HFF, &HFF, &HFF, &HFF})

            ' Add the MacId as many times as requested (16 by default)
            Try
                For checkIndex As Integer = 1 To _macIdRepetitions
                    ' Uses the cleaned string, not MacIdBytes; the VB string-to-Byte conversion
                    ' accepts the &H prefix, so each two-digit slice becomes one byte. Only the
                    ' first 12 hex digits are read; a shorter or unset MacId makes Substring fail
                    ' and returns Error_InvalidMacId.
                    macIdData.Add(CType(String.Format("&H{0}", _macIdCleaned.Substring(0, 2)), Byte))
                    macIdData.Add(CType(String.Format("&H{0}", _macIdCleaned.Substring(2, 2)), Byte))
                    macIdData.Add(CType(String.Format("&H{0}", _macIdCleaned.Substring(4, 2)), Byte))
                    macIdData.Add(CType(String.Format("&H{0}", _macIdCleaned.Substring(6, 2)), Byte))
                    macIdData.Add(CType(String.Format("&H{0}", _macIdCleaned.Substring(8, 2)), Byte))
                    macIdData.Add(CType(String.Format("&H{0}", _macIdCleaned.Substring(10, 2)), Byte))
                Next
            Catch ex As System.Exception
                result._status = Status.Error_InvalidMacId
                Return result
            End Try

            ' Check if there is a SecureOn Router Password and add it
            If _secureOnPasswordCleaned.IsNotEmpty Then
                ' Two hex digits make one byte, as for the MacId. This conversion is outside any
                ' Try, so a character that is not a hex digit, or an odd digit count, raises an
                ' exception to the caller instead of returning a Status.
                For index As Integer = 0 To _secureOnPasswordCleaned.Length - 1 Step 2
                    ' A six-byte SecureOn password such as "11-22-33-44-55-66" cleans to twelve
                    ' digits and adds six bytes after the repetitions.
                    macIdData.Add(Convert.ToByte(_secureOnPasswordCleaned.Substring(index, 2), 16))
                Next
            End If

            ' Connect
            Dim udpClient As New System.Net.Sockets.UdpClient With {
                .EnableBroadcast = _EnableBroadcast
            }
            ' The same broadcast flag is set on the UdpClient, its Socket and the socket option,
            ' so broadcast sends follow EnableBroadcast whichever target is chosen below.
            udpClient.Client.EnableBroadcast = _EnableBroadcast
            udpClient.Client.SetSocketOption(Net.Sockets.SocketOptionLevel.Socket, Net.Sockets.SocketOptionName.Broadcast, _EnableBroadcast)

            ' Avoid packet fragmentation. For example, if the packet is larger than the LAN’s MTU,
            ' it can cause the Ethernet Switch to reject the packet. This ensures that the packet is delivered complete,
            ' altough it may not be fast or reliable.
            udpClient.DontFragment = If(options IsNot Nothing, options.DoNotFragment, True)
            ' If broadcast is not required for the packet to reach the remote subnet (router),
            ' use a direct IP address. For example, when using WOL via the Internet.
            If options IsNot Nothing AndAlso options.WakeViaBroadcast IsNot Nothing Then
                ' WakeViaBroadcast is tri-state: True forces the broadcast address, False forces
                ' Host, and Nothing falls through to the Host check below.
                If options.WakeViaBroadcast = True Then
                    ' Force packet broadcast on the local subnet
                    Try
                        udpClient.Connect(System.Net.IPAddress.Broadcast, Me._Port)
                    Catch ex As System.Exception
                        ' A failed Connect only records the status. Execution continues to the
                        ' send loop, whose own failures record the same status.
                        result._status = Status.Error_UdpConnect
                    End Try
                Else
                    Try
                        ' Connect with a host string resolves the name, so an unknown or empty
                        ' Host lands in the Catch.
                        udpClient.Connect(Me._Host, Me._Port)
                    Catch ex As System.Exception
                        result._status = Status.Error_UdpConnect
                    End Try
                End If
            ElseIf _Host IsNot Nothing AndAlso _Host.Length > 0 Then
                ' Actual IP.
                Try
                    udpClient.Connect(Me._Host, Me._Port)
                Catch ex As System.Exception
                    result._status = Status.Error_UdpConnect
                End Try
            Else
                ' Broadcast the packet on the local subnet
                Try
                    ' Used when neither the options nor Host name a target.
                    udpClient.Connect(System.Net.IPAddress.Broadcast, Me._Port)
                Catch ex As System.Exception
                    result._status = Status.Error_UdpConnect
                End Try
            End If

            ' Send the magic packet to the remote device
            Try
                ' Each send rebuilds the array from the list; an exception on any pass stops the
                ' remaining sends and records Error_UdpConnect.
                For wakeCounter As Integer = 1 To _totalSends
                    udpClient.Send(macIdData.ToArray, macIdData.ToArray.Length)
                Next
            Catch ex As System.Exception
                result._status = Status.Error_UdpConnect
            End Try

            ' Close the connection
            Try
                ' Close errors are ignored so they cannot replace a status already recorded.
                udpClient.Close()
            Catch ex As System.Exception

            End Try

            ' If there's no available status by now, status is successful
            If result.Status = 0 Then result._status = Status.Successful

            ' Status is Successful only if no step wrote an error; any error written earlier
            ' survives because the success check only tests for 0 (Waiting).
            Return result
        End Function

        'http://linux.die.net/man/1/smbclient
        'http://linux.die.net/man/5/smb.conf
        'http://linux.die.net/man/5/samba
        ''' <summary>
        ''' Send a Magic Packet to this device by forcing a SAMBA session on the network router and certain options.
        ''' </summary>
        ''' <param name="options">Wake options to be used. Default uses the Magic Packet method and broadcasts without leaving the local subnet while avoids fragmentation.</param>
        ''' <returns>Returns Status.Successful if all went well.</returns>
        ''' <remarks>http://technet.microsoft.com/en-us/library/bb490985.aspx</remarks>
        Public Function WakeViaSamba(Optional options As WakeOptions = Nothing) As Result
            ' Unlike WakeUp, this path requires options, because the share path lives there.
            If options Is Nothing Then
                Throw New ArgumentNullException("options", $"{NameOf(options)} cannot be null (Nothing in Visual Basic) as it contains the SAMBA share path to be used for waking via SAMBA network access.")
            End If
            If options.SambaSharePath.IsEmpty(True) Then
                Throw New ArgumentNullException("SambaSharePath", $"{NameOf(options.SambaSharePath)} is null (Nothing in Visual Basic) or empty. It should contain the SAMBA network path that should be accessed to wake up the remote machine.")
            End If

            ' Check to see if user name / password have been specified.
            ' Create credentials object and cache.
            If Not SambaUserName.IsEmpty(True) AndAlso Me.NetworkCredentialCache Is Nothing Then
                ' Credentials are built once per Device: when the cache already exists, later
                ' changes to SambaUserName, SambaPassword or Host are not picked up. With an empty
                ' user name no credentials are created.
                _NetworkCredential = New System.Net.NetworkCredential(SambaUserName, SambaPassword)
                _NetworkCredentialCache = New System.Net.CredentialCache
                If Host Is Nothing OrElse Host.Length = 0 Then
                    Return New Result(Status.Error_NoHostName)
                End If
                Try
                    ' A Host of "router" gives the text \\router, which System.Uri parses as a UNC
                    ' file URI; a host that cannot form a URI raises UriFormatException and gives
                    ' Error_InvalidHostName.
                    Me.NetworkCredentialCache.Add(New System.Uri($"\\{Me.Host}"), "Basic", Me.NetworkCredential)
                Catch ex As Exception
                    Return New Result(Status.Error_InvalidHostName)
                End Try
            End If

            ' Small Test To See if we can actually retrieve
            ' items from the SAMBA SHARE
            Try
                ' Only the access to the share matters here; the enumerated names are discarded.
                System.IO.Directory.EnumerateDirectories(options.SambaSharePath, "*.*", System.IO.SearchOption.TopDirectoryOnly)
            Catch ex As System.Exception
                Return New Result(Status.Successful)
            End Try

            Return New Result(Status.Successful)
        End Function

        ''' <summary>
        ''' Resets both the raw and the cleaned password, so WakeUp stops appending password bytes.
        ''' </summary>
        Public Sub ClearSecureOnPasswords()
            _secureOnPassword = ""
            _secureOnPasswordCleaned = ""
        End Sub

        ''' <summary>
        ''' Runs once before first use of Device, so DefaultPorts is never Nothing to callers.
        ''' </summary>
        Shared Sub New()
            PopulateDefaultPorts()
        End Sub

        Private Shared Sub PopulateDefaultPorts()
            ' Refills the table, clearing any previous entries so a repeat call cannot hit a
            ' duplicate-key exception from Add.
            If _defaultPorts Is Nothing Then
                _defaultPorts = New System.Collections.Generic.Dictionary(Of String, Integer)
            Else
                _defaultPorts.Clear()
            End If
            With _defaultPorts
                .Add("Default", 9)
                .Add("Common", 7)
                .Add("Common, Alternative", 8)
                .Add("Buffalo TeraStation", 2304)
            End With
        End Sub

    End Class
#End Region

#Region "Result"
    ''' <summary>
    ''' Outcome of a wake request; Status starts at Waiting and is set by WakeUp through the Friend
    ''' field or given at construction.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Network.MagicPacket.Result")>
    Public Class Result

        ''' <summary>
        ''' Protected Friend so WakeUp can update the status step by step while callers see it
        ''' read-only.
        ''' </summary>
        Protected Friend _status As Status = Status.Waiting

        Public Sub New(status As Status)
            _status = status
        End Sub

        Public Sub New()
        End Sub

        Public ReadOnly Property Status As Status
            Get
                Return _status
            End Get
        End Property

    End Class


#End Region

#Region "WakeOptions"

    ''' <summary>
    ''' Per-call wake settings; passing Nothing to WakeUp gives the same packet path with
    ''' fragmentation disabled and Host-or-broadcast targeting.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Network.MagicPacket.WakeOptions")>
    Public Class WakeOptions

        Public Sub New()
            ' MagicPacket is also the enum's zero value, so the result equals the field's default
            ' either way.
            Me.WakeMethod = WakeMethod.MagicPacket
        End Sub

        <System.ComponentModel.Category("Behavior")> _
            <System.ComponentModel.Description("")> _
            <System.ComponentModel.Browsable(True)> _
            <System.ComponentModel.DefaultValue(GetType(WakeMethod), "MagicPacket")>
        Public Property WakeMethod As WakeMethod

        <System.ComponentModel.Category("Behavior")> _
            <System.ComponentModel.Description("")> _
            <System.ComponentModel.Browsable(True)>
        Public Property WakeViaBroadcast As Boolean?

        <System.ComponentModel.Category("Behavior")> _
            <System.ComponentModel.Description("")> _
            <System.ComponentModel.Browsable(True)> _
            <System.ComponentModel.DefaultValue(True)>
        Public Property DoNotFragment As Boolean = True

        <System.ComponentModel.Category("Behavior")> _
            <System.ComponentModel.Description("")> _
            <System.ComponentModel.Browsable(True)> _
            <System.ComponentModel.DefaultValue("")>
        Public Property SambaSharePath As String

    End Class
#End Region

#Region "Status"
    ''' <summary>
    ''' The outcome of a wake-up. Waiting (0) is the value before anything was sent; WakeUp turns it into
    ''' Successful when no error was recorded.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Network.MagicPacket.Status")>
    Public Enum Status As Integer
        Waiting = 0
        Successful = 1
        ''' <summary>
        ''' Error codes start at 2, so any value above Successful means a failure.
        ''' </summary>
        Error_InvalidMacId = 2
        Error_UdpConnect = 3
        Error_NoHostName = 4
        Error_InvalidHostName = 5
    End Enum
#End Region

#Region "WakeMethod"
    ''' <summary>
    ''' How a device is woken: a UDP Magic Packet, or a request through a SAMBA share on the router.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Network.MagicPacket.WakeMethod")>
    Public Enum WakeMethod As Integer
        MagicPacket = 0
        Samba = 1
    End Enum
#End Region

End Namespace
#End Region

#Region "Network"
Namespace Network

#Region "Utility"
    ''' <summary>
    ''' Static helper for reading whole files into memory.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Network.Utility")>
    Public NotInheritable Class Utility

        Public Shared Function FileToByteArray(fileName As String) As Byte()
            ' Both an empty name and a missing file return Nothing rather than throwing.
            If fileName.IsEmpty(True) Then Return Nothing
            Dim exists = fileName.ExistsOnDisk
            If Not exists.Item1 Then Return Nothing
            Using fs As New System.IO.FileStream(fileName, System.IO.FileMode.Open)
                Using reader As New System.IO.BinaryReader(fs)
                    ' CInt limits this to files under Int32.MaxValue bytes; larger lengths raise
                    ' OverflowException.
                    Return reader.ReadBytes(CInt(fs.Length))
                End Using
            End Using
        End Function

    End Class
#End Region


#Region "Url"
    ''' <summary>
    ''' Turns a possibly relative link into an absolute URI against a base.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Network.Url")>
    Public NotInheritable Class Url
        Friend Shared Function CreateAbsolute(root As System.Uri, url As String) As System.Uri
            ' Conversion failure yields Nothing and the method returns Nothing instead of
            ' throwing.
            Dim uri = url.ToUri(True, System.UriKind.RelativeOrAbsolute)
            If uri Is Nothing Then Return Nothing
            ' Relative input is resolved like a browser would: a root ending in /a/b with "c"
            ' gives /a/c, because the root's last segment is replaced.
            If Not uri.IsAbsoluteUri Then uri = New System.Uri(root, uri)
            Return uri
        End Function

        Friend Shared Function CreateAbsolute(root As System.Uri, uri As System.Uri) As System.Uri
            ' Absolute URIs are returned unchanged and root is ignored.
            If Not uri.IsAbsoluteUri Then uri = New System.Uri(root, uri)
            Return uri
        End Function
    End Class
#End Region

End Namespace

#End Region


''' <summary>
''' Parses argument strings: items starting with a switch character become keys, with an optional
''' value after "=", and all others go to UnswitchedList in their original order.
''' </summary>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Parameters")>
Public Class Parameters
    Implements IDisposable

    Public Sub New(ByVal parameters() As String, ByVal switches As Char())
        If switches.IsEmpty Then Throw New System.ArgumentNullException(NameOf(switches), $"{NameOf(switches)} parameter cannot be empty or null (Nothing in Visual Basic).")
        ' Keys are compared case-insensitively in the current culture, so "/Port" and "/port" name
        ' the same entry.
        _list = New Dictionary(Of String, String)(StringComparer.CurrentCultureIgnoreCase)
        _unswitchedList = New List(Of String)
        _switches = switches
        ConvertParametersArrayToDictionary(parameters)
    End Sub

    Public Sub New(parameters() As String)
        ' Default switch characters are /, - and \.
        Me.New(parameters, New [Char]() {"/"c, "-"c, "\"c})
    End Sub


    Public ReadOnly Property Switches As Char()
        Get
            Return _switches
        End Get
    End Property

    Private _switches As Char()

    ''' <summary>
    ''' Keys have the switch character removed; a switch without "=" or with an empty value maps to
    ''' Nothing.
    ''' </summary>
    Public ReadOnly Property List As Dictionary(Of String, String)
        Get
            Return _list
        End Get
    End Property

    Private _list As Dictionary(Of String, String)

    ''' <summary>
    ''' A list of parameters whose values were passed directly (not switched)
    ''' </summary>
    Public ReadOnly Property UnswitchedList As List(Of String)
        Get
            Return _unswitchedList
        End Get
    End Property

    Private _unswitchedList As List(Of String)


    Public Function Contains(ByVal parameter As String) As Boolean
        If parameter.IsEmpty(True) Then Throw New System.ArgumentNullException("parameter", "Parameter cannot be empty or null (Nothing in Visual Basic).")
        If Switches.IsEmpty Then Throw New System.ArgumentNullException("Switches", "Parameter cannot be empty or null (Nothing in Visual Basic).")
        If List.IsEmpty Then Return False
        ' Only one leading switch character is removed, so "/x" and "x" both look up key "x".
        If StartsWithSwitch(parameter) Then parameter = parameter.Substring(1)
        Return _list.ContainsKey(parameter.ToLower(System.Globalization.CultureInfo.CurrentCulture))
    End Function

    Public Function Contains(ByVal ParamArray parameters As String()) As Boolean
        If parameters.IsEmpty Then Throw New System.ArgumentNullException("parameters", "Parameter cannot be empty or null (Nothing in Visual Basic).")
        If Switches.IsEmpty Then Throw New System.ArgumentNullException("Switches", "Parameter cannot be empty or null (Nothing in Visual Basic).")
        If List.IsEmpty Then Return False
        Dim parameter As String
        For Each parameterCandidate In parameters
            If Not parameterCandidate.IsEmpty(True) Then
                ' Lowercased invariantly here, but the dictionary's case-insensitive comparer
                ' makes the lookup succeed either way.
                parameter = parameterCandidate.ToLowerInvariant
                If StartsWithSwitch(parameter) Then parameter = parameter.Substring(1)
                ' Returns True on the first listed name present; empty candidates are skipped
                ' rather than rejected.
                If _list.ContainsKey(parameter) Then Return True
            End If
        Next
        Return False
    End Function

    Public Function DoesNotContain(ByVal parameter As String) As Boolean
        Return Not Contains(parameter)
    End Function

    Public Function DoesNotContain(ByVal ParamArray parameters As String()) As Boolean
        For Each parameter As String In parameters
            ' Calls the single-name Contains, which throws on an empty entry, unlike
            ' Contains(ParamArray), which skips it.
            If Contains(parameter) Then Return False
        Next
        Return True
    End Function

    Public Function HasValue(ByVal parameter As String) As Boolean
        If parameter.IsEmpty(True) Then Throw New System.ArgumentNullException("parameter", "Parameter cannot be empty or null (Nothing in Visual Basic).")
        ' False both when the switch is absent and when it was given without a value, since
        ' GetValue returns Nothing in both cases.
        Return GetValue(parameter).IsNotEmpty
    End Function

    Public Function GetValue(ByVal parameter As String, ByVal defaultValue As String) As String
        If parameter.IsEmpty(True) Then Throw New System.ArgumentNullException("parameter", "Parameter cannot be empty or null (Nothing in Visual Basic).")
        If StartsWithSwitch(parameter) Then parameter = parameter.Substring(1)
        parameter = parameter.ToLower(System.Globalization.CultureInfo.CurrentCulture)
        If _list.ContainsKey(parameter) Then
            ' A key stored with a Nothing value, such as a bare "/verbose", returns defaultValue,
            ' just like a missing key.
            Return If((_list.ContainsKey(parameter) AndAlso (_list.Item(parameter) IsNot Nothing)), _list.Item(parameter), defaultValue)
        Else
            Return defaultValue
        End If
    End Function

    Public Function GetValue(ByVal parameter As String) As String
        Return GetValue(parameter, Nothing)
    End Function

    Public Function GetParameter(ByVal index As Integer) As String
        ' Out-of-range indexes return Nothing; a negative index never matches the counter and also
        ' ends with Nothing.
        If index > _unswitchedList.Count - 1 Then Return Nothing
        Dim counter As Integer
        For Each Parameter As String In _unswitchedList
            If counter = index Then
                Return Parameter
            Else
                counter += 1
            End If
        Next
        Return Nothing
    End Function


    Public Function StartsWithSwitch(ByVal value As String) As Boolean
        If value.IsEmpty(True) Then Throw New System.ArgumentNullException(NameOf(value), $"Parameter cannot be empty or null (Nothing in Visual Basic).")
        If _switches Is Nothing Then Throw New System.ArgumentNullException(paramName:=NameOf(Switches), message:=$"The {NameOf(Switches)} collection cannot be empty or null (Nothing in Visual Basic).")
        For Each invokeSwitch As Char In _switches
            ' Text starting with "\\" is never a switch, so a UNC path such as \\server\share goes
            ' to UnswitchedList even though \ is a switch character.
            If (Not value.StartsWith("\\", StringComparison.OrdinalIgnoreCase)) AndAlso
                        value.ToLower(System.Globalization.CultureInfo.CurrentCulture).StartsWith(Char.ToLower(invokeSwitch, System.Globalization.CultureInfo.CurrentCulture), StringComparison.CurrentCultureIgnoreCase) Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub ConvertParametersArrayToDictionary(ByVal parameters As String())
        ' Empty input leaves both collections empty; no exception is raised.
        If _switches.IsEmpty OrElse parameters.IsEmpty Then Return
        Dim key As String = Nothing, value As String, index As Integer
        For Each parameter As String In parameters
            If Not parameter.IsEmpty(True) Then
                ' Unswitched parameters are added at the _unswitchedList list
                If (Not StartsWithSwitch(parameter)) Then _unswitchedList.Add(parameter) : Continue For
                ' The "=" search starts at index 1 to skip the switch character: "/port=9" gives
                ' key "port" and value "9", while "/=9" gives an empty key and is dropped.
                index = parameter.IndexOf("="c, 1)
                If index > 0 Then
                    key = parameter.Substring(1, index - 1)
                    value = parameter.Substring(index + 1)
                    If value.IsEmpty(True) Then value = Nothing
                Else
                    key = parameter.Substring(1)
                    value = Nothing
                End If
                ' Duplicate keys keep the first occurrence; later ones are ignored without error.
                If (Not _list.ContainsKey(key)) AndAlso (key.IsNotEmpty) Then _list.Add(key, value)
            End If
        Next
    End Sub


#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ''' <summary>
    ''' Releases unmanaged and - optionally - managed resources
    ''' </summary>
    ''' <param name="disposing"></param>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue makes a second call a no-op; the unswitched list is left untouched.
        If Not Me.disposedValue Then
            If disposing Then
                ' Dispose managed resources
                If _list IsNot Nothing Then
                    _list.Clear()
                    _list = Nothing
                End If
            End If
            ' Switches are dropped even when called with disposing False.
            If _switches IsNot Nothing Then
                _switches = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Releases unmanaged and managed resources
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Dispose(True) has already done the cleanup, so finalization is suppressed.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

''' <summary>
''' A pair of integers with From and To; no ordering between them is enforced.
''' </summary>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Range")>
Public Class Range

    Public Sub New(from As Integer, [to] As Integer)
        _From = from
        _To = [to]
    End Sub

    ''' <summary>
    ''' From keeps its default of 0, so New(5) is the range 0 to 5.
    ''' </summary>
    Public Sub New([to] As Integer)
        _To = [to]
    End Sub

    Public Sub New()
    End Sub

    <System.ComponentModel.Category("Behavior")> _
     <System.ComponentModel.Description("The start of the range.")> _
     <System.ComponentModel.Browsable(True)> _
     <System.ComponentModel.DefaultValue(0)>
    Public Property From As Integer
        Get
            Return _From
        End Get
        Set(value As Integer)
            _From = value
        End Set
    End Property
    Private _From As Integer

    <System.ComponentModel.Category("Behavior")> _
     <System.ComponentModel.Description("The end of the range.")> _
     <System.ComponentModel.Browsable(True)> _
     <System.ComponentModel.DefaultValue(0)>
    Public Property [To] As Integer
        Get
            Return _To
        End Get
        Set(value As Integer)
            _To = value
        End Set
    End Property
    Private _To As Integer

    Public Overrides Function ToString() As String
        ' Range(3, 7) prints "From: 3, To: 7"; when both ends are 0 the base Object text, the type
        ' name, is returned instead.
        If Not (From = 0 AndAlso [To] = 0) Then
            Return $"From: {From.ToString}, To: {[To].ToString}"
        End If
        Return MyBase.ToString()
    End Function

End Class
