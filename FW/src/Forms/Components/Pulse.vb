Imports System.ComponentModel
Imports System.Threading

Namespace Forms.Components

''' <summary>
''' A heartbeat: each <see cref="Beat"/> restarts a countdown of <see cref="Interval"/>
''' milliseconds, and <see cref="TimedOut"/> is raised once the countdown ends without another
''' beat. A burst of beats therefore raises one TimedOut, after the last of them. TimedOut is
''' raised on a thread-pool thread.
''' </summary>
<DefaultEvent("TimedOut"),
 Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.Pulse")>
Public Class Pulse
    Inherits Component

    <EditorBrowsable(EditorBrowsableState.Advanced), Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.Pulse.TimedOutEventArgs")>
    Public Class TimedOutEventArgs
        Inherits EventArgs

        Public Shared Shadows ReadOnly Empty As New TimedOutEventArgs()
    End Class

    Public Delegate Sub TimedOutEventHandler(ByVal sender As Object, ByVal e As TimedOutEventArgs)
    Public Event TimedOut As TimedOutEventHandler

    Private ReadOnly sync As New Object
    Private timer As System.Threading.Timer
    Private _isTimedOut As Boolean = True

    Sub New()
    End Sub

    Sub New(ByVal container As IContainer)
        Me.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    ''' <summary>
    ''' The countdown, in milliseconds, that follows each beat.
    ''' </summary>
    <Category("Behavior"), Browsable(True), DefaultValue(1000), Description("The time, in milliseconds, after the last beat before TimedOut is raised.")>
    Public Property Interval As Integer = 1000

    ''' <summary>
    ''' True when no countdown is running: no beat yet, or the last one has timed out.
    ''' </summary>
    <Browsable(False)>
    Public ReadOnly Property IsTimedOut As Boolean
        Get
            SyncLock sync
                Return _isTimedOut
            End SyncLock
        End Get
    End Property

    ''' <summary>
    ''' Starts the countdown again from <see cref="Interval"/>.
    ''' </summary>
    Public Sub Beat()
        SyncLock sync
            _isTimedOut = False
            If timer Is Nothing Then
                timer = New System.Threading.Timer(AddressOf Timer_Elapsed, Nothing, System.Math.Max(Interval, 0), Timeout.Infinite)
            Else
                timer.Change(System.Math.Max(Interval, 0), Timeout.Infinite)
            End If
        End SyncLock
    End Sub

    Private Sub Timer_Elapsed(ByVal state As Object)
        SyncLock sync
            If _isTimedOut Then Return
            _isTimedOut = True
        End SyncLock
        RaiseEvent TimedOut(Me, TimedOutEventArgs.Empty)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            SyncLock sync
                If timer IsNot Nothing Then timer.Dispose()
                timer = Nothing
                _isTimedOut = True
            End SyncLock
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace
