' Runs a one-instance named-pipe listener for an App on a background thread. Start returns without
' doing anything when Mode is Disabled, throws when Name is empty, and otherwise launches doStart,
' which creates a duplex message-mode pipe named by Name and blocks until a client connects. Stop
' disconnects and disposes that pipe and aborts the thread. The pipe and thread fields are shared
' between the caller's thread and the listener thread, and Stop does nothing until doStart has
' assigned the pipe.
Imports System.IO.Pipes
Imports System.Threading
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports Newtonsoft.Json

Namespace AppFramework
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
    Public NotInheritable Class Ports
        Private _pipeServerThread As Thread
        Private _pipeServer As NamedPipeServerStream
        <System.Xml.Serialization.XmlIgnore()>
        <JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Friend _parent As App
        ''' <summary>
        ''' Start handles Private and Public alike; in this class only Disabled changes behaviour.
        ''' </summary>
        <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
        Public Enum Modes
            Disabled
            [Private]
            [Public]
        End Enum
        Public Sub New(app As App)
            _parent = app
        End Sub
        ''' <summary>
        ''' Leaves _parent as Nothing; friend code in the assembly can assign it later.
        ''' </summary>
        Public Sub New()
        End Sub


        <System.Xml.Serialization.XmlIgnore()>
        <JsonIgnore()>
        <System.Runtime.Serialization.IgnoreDataMember()>
        Public ReadOnly Property Parent() As App
            Get
                Return _parent
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(GetType(Modes), "Disabled")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Mode() As Modes = Modes.Disabled

        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Name() As String = ""

        Public Sub Start()

            ' A Disabled port is a silent no-op, while any other mode with an empty Name throws
            ' before a thread is created.
            If Mode = Modes.Disabled Then Exit Sub
            If Name.IsEmpty Then Throw New ArgumentNullException("Name", "The Name property needs to be set.")
            _pipeServerThread = New Thread(AddressOf doStart)
            _pipeServerThread.Name = "IPC Server"
            ' As a background thread, the blocked listener never keeps the process alive at exit.
            _pipeServerThread.IsBackground = True
            _pipeServerThread.Priority = ThreadPriority.BelowNormal
            _pipeServerThread.Start()

        End Sub

        Public Sub [Stop]()

            ' Nothing when Start never ran, Mode was Disabled, or doStart has not yet created the
            ' pipe (or failed to).
            If _pipeServer Is Nothing Then Exit Sub
            ' Disconnect is only valid on a connected pipe, so it is guarded by IsConnected.
            If _pipeServer.IsConnected = True Then _pipeServer.Disconnect()
            _pipeServer.Dispose()
            _pipeServerThread.Abort()

        End Sub

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub doStart()
            Try
                ' _name binds to the backing field of the Name auto-property, because Visual Basic
                ' identifiers are case-insensitive.
                _pipeServer = New NamedPipeServerStream(_name,
                                                        PipeDirection.InOut,
                                                        1,
                                                        PipeTransmissionMode.Message,
                                                        PipeOptions.Asynchronous)
                ' Only one connection is awaited, and the thread returns after it. Any exception
                ' while creating the pipe (one of this name already exists) or waiting ends the
                ' thread without being reported.
                _pipeServer.WaitForConnection()
            Catch ex As System.Exception
            End Try
        End Sub

    End Class
End Namespace
