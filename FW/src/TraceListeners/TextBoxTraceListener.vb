' Sends trace output into a Windows Forms TextBox. The box is fixed at construction and exposed
' read-only, and IncludeTimestamps decides whether each message gets a time prefix. Write and
' WriteLine follow the same path: they check that the box is usable, build the prefix, and then
' either append directly or hand the append to the UI thread through BeginInvoke.
#Region " Imports "

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports System.Xml.Serialization

Imports Microsoft.Win32

Imports FW.ExtensionMethods

#End Region

#Region " TextBoxTraceListener "

Namespace TraceListeners
    <XmlType("VellaZa.Framework.TraceListeners.TextBoxTraceListener")>
    Public Class TextBoxTraceListener : Inherits TraceListener

#Region " Constructors "

        Public Sub New()

        End Sub

        ''' <summary>
        ''' The TextBox property has no setter, so this constructor is the only way to give the
        ''' listener a target; until one is set, Write and WriteLine throw.
        ''' </summary>
        Public Sub New(ByVal textBox As TextBox)
            Me._TextBox = textBox
        End Sub

#End Region

#Region " Private Fields "

        Private _TextBox As TextBox
        Private ReadOnly timestampPrefix As String = ""
        Private _IncludeTimestamps As Boolean

#End Region

#Region " Public Properties "

        <Description("The TextBox that logging is being directed to.")> _
        <Category("Behavior")> _
        <Browsable(True)> _
        <XmlIgnore()> <Newtonsoft.Json.JsonIgnore()> _
        Public ReadOnly Property [TextBox] As TextBox
            Get
                Return _TextBox
            End Get
        End Property

        <Description("Determines whether each logged item should be prefixed by the time of the item. Default: False")> _
        <Category("Behavior")> _
        <Browsable(True)> _
        <DefaultValue(False)> _
        Public Property IncludeTimestamps As Boolean
            Get
                Return _IncludeTimestamps
            End Get
            Set(value As Boolean)
                _IncludeTimestamps = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Adds no line break, so several Write calls in a row run together on one line, each with
        ''' its own prefix when timestamps are on.
        ''' </summary>
        Public Overrides Sub Write(ByVal message As String)
            If Me.[TextBox].IsNotAvailable Then
                Throw New InvalidOperationException(String.Format("The {0} property cannot be null (Nothing in Visual Basic) or disposed.", NameOf([TextBox])))
            End If

            ' The prefix is built on the calling thread before any marshalling, so the time shows
            ' when the message was written; for example, "Saved" becomes "[<long time>] Saved".
            Dim timestampPrefix As String = If(IncludeTimestamps,
                                            String.Format("[{0}] ", DateTime.Now.ToLongTimeString),
                                            "")

            If [TextBox].InvokeRequired Then
                ' BeginInvoke queues the append and returns at once, so a worker thread never
                ' waits on the UI thread.
                [TextBox].BeginInvoke(Sub() [TextBox].AppendText(String.Format("{0}{1}", timestampPrefix, message)))
            Else
                [TextBox].AppendText(String.Format("{0}{1}", timestampPrefix, message))
            End If
        End Sub
        ''' <summary>
        ''' Works like Write but adds Environment.NewLine, so the next message starts on a new line.
        ''' </summary>
        Public Overrides Sub WriteLine(ByVal message As String)
            If Me.[TextBox].IsNotAvailable Then
                Throw New InvalidOperationException(String.Format("The {0} property cannot be null (Nothing in Visual Basic) or disposed.", NameOf([TextBox])))
            End If

            Dim timestampPrefix As String = If(IncludeTimestamps,
                                            String.Format("[{0}] ", DateTime.Now.ToLongTimeString),
                                            "")

            If [TextBox].InvokeRequired Then
                [TextBox].BeginInvoke(Sub() [TextBox].AppendText(String.Format("{0}{1}{2}", timestampPrefix, message, Environment.NewLine)))
            Else
                [TextBox].AppendText(String.Format("{0}{1}{2}", timestampPrefix, message, Environment.NewLine))
            End If
        End Sub

    End Class

End Namespace

#End Region
