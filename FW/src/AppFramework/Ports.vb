Imports System.ComponentModel
Imports System.IO
Imports System.IO.Pipes
Imports System.Security.Permissions
Imports System.Security.Principal
Imports System.Windows.Forms
Imports FW.ExtensionMethods
Imports Newtonsoft.Json



Namespace AppFramework


	''' <summary>
	'''   Represents the settings for custom ports to be used
	''' </summary>
	<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<Newtonsoft.Json.JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
	<Xml.Serialization.XmlType("VellaZa.AppFramework.Ports")>
	Public NotInheritable Class Ports
		Implements IDisposable

#Region "Constructors"
		''' <summary>
		''' Parent is set only here. The parameterless constructor leaves it Nothing for
		''' serializers.
		''' </summary>
		Public Sub New(ByVal app As App)
			MyBase.New()
			_parent = app
		End Sub

		Public Sub New()
			MyBase.New()
		End Sub


#End Region

#Region "Fields"

		<Xml.Serialization.XmlIgnore()>
		Friend _parent As App

		Private _pipeServer As NamedPipeServerStream

		Private _pipeServerThread As System.Threading.Thread
#End Region

#Region "Properties"


		''' <summary>
		'''   Gets a reference to the current instance of the
		'''   <see
		'''    cref="Classes.App">
		''' </summary>
		<Xml.Serialization.XmlIgnore()>
		Public ReadOnly Property Parent() As App
			Get
				Return _parent
			End Get
		End Property

#Region "Mode"

		''' <summary>
		'''   Gets or sets the mode that the ports will be handled.
		''' </summary>
		<System.ComponentModel.Category("")>
		<System.ComponentModel.DefaultValue(GetType(ModeFlag), "Disabled")>
		<System.ComponentModel.Description("")>
		<System.ComponentModel.Browsable(True)>
		Public Property Mode As ModeFlag = ModeFlag.Disabled

#End Region

#Region "Name"

		''' <summary>
		'''   Gets or sets the name of the port. (Only accessible when the  <see cref="Mode"></see>    is set to 'Private'
		'''   )
		''' </summary>
		<System.ComponentModel.Category("")>
		<System.ComponentModel.DefaultValue("")>
		<System.ComponentModel.Description("")>
		<System.ComponentModel.Browsable(True)>
		Public Property Name As String = ""

#End Region

#Region "IsListening"

		''' <summary>
		'''   Gets whether the ports are currently receiving any incoming traffic.
		''' </summary>
		<System.ComponentModel.Category("")>
		<System.ComponentModel.Description("")>
		<System.ComponentModel.Browsable(True)>
		<System.ComponentModel.DefaultValue(False)>
		Public ReadOnly Property IsListening As Boolean

#End Region
#End Region

#Region "Methods"

		Public Sub Start()
			' Disabled mode returns silently, before the Name check, so no thread or pipe exists
			' afterwards.
			If _Mode = ModeFlag.Disabled Then Exit Sub

			' error check

			If _Name.IsEmpty(True) Then Throw New ArgumentNullException("Name", String.Format("The {0} property needs to be set before starting.", NameOf(Name)))

			' A background thread cannot keep the process alive, and WaitForConnection blocks it.
			' Each call to Start stops any previous server, then creates a new thread and pipe.
			[Stop]()
			' A max instance count of -1 means the maximum allowed instances. The pipe is created
			' before the worker thread starts, so IsListening is True when Start returns.
			_pipeServer = New NamedPipeServerStream(_Name, PipeDirection.InOut, -1, PipeTransmissionMode.Message, PipeOptions.None)
			_IsListening = True
			_pipeServerThread = New Threading.Thread(AddressOf doStart) With {
				.Name = "IPC Server",
				.IsBackground = True,
				.Priority = Threading.ThreadPriority.BelowNormal
			}
			_pipeServerThread.Start()
		End Sub

		Private Sub doStart()

			' Exceptions are swallowed, for example when Stop disposes the pipe while it is still
			' waiting for a client.
			Try
				_pipeServer.WaitForConnection()
			Catch ex As Exception
			End Try
			Try
				' Serves one connection only: it writes one framed string and reads one reply,
				' then the thread ends. The pipe stays open until Stop or Dispose.
				Dim serverString As New StreamString(_pipeServer)
				serverString.WriteString("I am the one true server!")
				serverString.ReadString()
			Catch ex As Exception
			End Try
		End Sub

		''' <summary>
		'''   Sends a message to the  'Private' port identified by the  <see cref="Name"></see>    property.
		''' </summary>
		''' <param name="message">The message to send.</param>
		''' <returns></returns>
		Public Function SendMessage(ByVal message As String) As Boolean
			' "." is the local machine. Connect has no timeout, so it blocks until a server with
			' this Name exists.
			Using pipeClient = New NamedPipeClientStream(".", Name, PipeDirection.InOut, PipeOptions.None, TokenImpersonationLevel.None)
				pipeClient.Connect()

				If Not pipeClient.IsConnected Then Return False

				Dim clientString = New StreamString(pipeClient)
				Dim greeting As String = clientString.ReadString()
				MsgBox(greeting)
				If greeting = "I am the one true server!" Then
					clientString.WriteString(message)
					Return True
				End If
			End Using
			Return False
		End Function

		''' <summary>
		''' The flag is cleared first, then the client is disconnected, the pipe disposed and the
		''' thread aborted. If the pipe was never created, nothing happens.
		''' </summary>
		Public Sub [Stop]()
			If _pipeServer IsNot Nothing Then
				_IsListening = False
				If _pipeServer.IsConnected Then _pipeServer.Disconnect()
				_pipeServer.Dispose()
				_pipeServerThread.Abort()
			End If
		End Sub

		Private disposedValue As Boolean ' To detect redundant calls

		' IDisposable
		Protected Sub Dispose(ByVal disposing As Boolean)
			' Unlike Stop, this releases only the pipe. It leaves the thread and IsListening
			' untouched.
			If Not Me.disposedValue Then
				If disposing Then
					If _pipeServer IsNot Nothing Then _pipeServer.Dispose()
				End If
			End If
			Me.disposedValue = True
		End Sub


#Region " IDisposable Support "
		Public Sub Dispose() Implements IDisposable.Dispose
			' Put cleanup code in Dispose(disposing As Boolean) above.
			Dispose(True)
		End Sub
#End Region

#End Region

#Region "Classes"

		''' <summary>
		''' Frames each string as a 2-byte big-endian length followed by UTF-16 bytes. Both ends
		''' must use this class for the framing to match.
		''' </summary>
		<Serializable()>
		<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
		<Xml.Serialization.XmlType("VellaZa.AppFramework.Ports.StreamString")>
		Public Class StreamString

#Region "Constructors"
			Public Sub New(ByVal ioStream As Stream)
				Me.ioStream = ioStream
				' Little-endian with no byte-order mark, so the byte count is exactly twice the
				' character count.
				streamEncoding = New System.Text.UnicodeEncoding(False, False)
			End Sub

#End Region

#Region "Fields"

			Private ioStream As Stream
			Private streamEncoding As System.Text.UnicodeEncoding

#End Region

#Region "Methods"

			Public Function ReadString() As String
				Dim len As Integer = 0

				' High byte first: bytes 0x01, 0x2C give 300 bytes, which is 150 characters. At
				' end of stream ReadByte returns -1, giving a negative length, and CreateInstance
				' throws.
				len = ioStream.ReadByte() * 256
				len += ioStream.ReadByte()
				Dim inBuffer = Array.CreateInstance(GetType(Byte), len)
				ioStream.Read(inBuffer, 0, len)

				Return streamEncoding.GetString(inBuffer)
			End Function

			Public Function WriteString(ByVal outString As String) As Integer
				Dim outBuffer As Byte() = streamEncoding.GetBytes(outString)
				Dim len As Integer = outBuffer.Length
				' The prefix can hold at most 65535.
				If len > UInt16.MaxValue Then
					len = CInt(UInt16.MaxValue)
				End If
				' Big-endian split: 300 becomes 1 and 44.
				ioStream.WriteByte(CByte((len \ 256)))
				ioStream.WriteByte(CByte(len Mod 256))
				ioStream.Write(outBuffer, 0, len)
				ioStream.Flush()
				' The count includes the 2-byte prefix: "hello" is 10 bytes, so 12 are returned.
				Return len + 2
			End Function
#End Region

		End Class

		<Serializable()>
		<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
		<Xml.Serialization.XmlType("VellaZa.AppFramework.Ports.ReceivedMessageEventArgs")>
		Public Class ReceivedMessageEventArgs
			Inherits EventArgs

#Region "Constructors"
			Public Sub New()
				MyBase.New()
			End Sub
#End Region

		End Class

		<Serializable()>
		<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
		<Xml.Serialization.XmlType("VellaZa.AppFramework.Ports.ModeFlag")>
		Public Enum ModeFlag

#Region "Fields"
			''' <summary>
			''' Start only checks for Disabled; the code shown treats Private and Public alike.
			''' </summary>
			Disabled = 0
			[Private] = 1
			[Public] = 2
#End Region

		End Enum

#End Region
	End Class
End Namespace
