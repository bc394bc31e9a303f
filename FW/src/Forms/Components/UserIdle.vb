Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace Forms.Components

''' <summary>
''' Watches the time since the user's last keyboard or mouse input (the system idle time) and
''' raises <see cref="UserIdle"/> once it reaches <see cref="Duration"/>, then
''' <see cref="UserWakeUp"/> when input comes again. The idle time is polled every second on the
''' thread that created the component.
''' </summary>
<DefaultEvent("UserIdle"),
 Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.UserIdle")>
Public Class UserIdle
    Inherits Component

#Region "Event arguments"

    <EditorBrowsable(EditorBrowsableState.Advanced), Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.UserIdle.UserIdleEventArgs")>
    Public Class UserIdleEventArgs
        Inherits EventArgs

        Sub New(ByVal idleTime As TimeSpan)
            Me.IdleTime = idleTime
        End Sub

        ''' <summary>
        ''' How long the user had been idle when the event was raised.
        ''' </summary>
        Public ReadOnly Property IdleTime As TimeSpan
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced), Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.UserIdle.UserWakeEventArgs")>
    Public Class UserWakeEventArgs
        Inherits EventArgs

        Sub New(ByVal idleTime As TimeSpan)
            Me.IdleTime = idleTime
        End Sub

        ''' <summary>
        ''' How long the user had been idle before the input that woke them.
        ''' </summary>
        Public ReadOnly Property IdleTime As TimeSpan
    End Class

#End Region

    Public Event UserIdle(ByVal sender As Object, ByVal e As UserIdleEventArgs)
    Public Event UserWakeUp(ByVal sender As Object, ByVal e As UserWakeEventArgs)

    Private WithEvents pollTimer As New System.Windows.Forms.Timer With {.Interval = 1000}
    Private isIdle As Boolean
    Private lastIdleTime As TimeSpan

    Sub New()
    End Sub

    Sub New(ByVal container As IContainer)
        Me.New()
        If container IsNot Nothing Then container.Add(Me)
    End Sub

    ''' <summary>
    ''' How long the user must be idle before <see cref="UserIdle"/> is raised.
    ''' </summary>
    <Category("Behavior"), Browsable(True), DefaultValue(GetType(TimeSpan), "00:10:00"), Description("How long the user must be idle before UserIdle is raised.")>
    Public Property Duration As TimeSpan = TimeSpan.FromMinutes(10)

    ''' <summary>
    ''' Starts or stops watching. Starting again waits for a new idle period.
    ''' </summary>
    <Category("Behavior"), Browsable(True), DefaultValue(False)>
    Public Property Enabled As Boolean
        Get
            Return pollTimer.Enabled
        End Get
        Set(ByVal value As Boolean)
            isIdle = False
            pollTimer.Enabled = value
        End Set
    End Property

    ''' <summary>
    ''' The time since the last input to the session, read through GetLastInputInfo.
    ''' </summary>
    Private Shared Function GetIdleTime() As TimeSpan
        Dim info As New NativeMethods.LASTINPUTINFO With {.cbSize = CUInt(Marshal.SizeOf(GetType(NativeMethods.LASTINPUTINFO)))}
        If Not NativeMethods.GetLastInputInfo(info) Then Return TimeSpan.Zero
        ' Both counts are milliseconds since start-up and wrap every 49.7 days, so the
        ' difference is taken in unsigned 32-bit arithmetic.
        Dim elapsed As Long = ((CLng(Environment.TickCount) And &HFFFFFFFFL) - CLng(info.dwTime)) And &HFFFFFFFFL
        Return TimeSpan.FromMilliseconds(elapsed)
    End Function

    Private Sub pollTimer_Tick(sender As Object, e As EventArgs) Handles pollTimer.Tick
        Dim idleTime As TimeSpan = GetIdleTime()
        If Not isIdle Then
            If idleTime >= Duration Then
                isIdle = True
                RaiseEvent UserIdle(Me, New UserIdleEventArgs(idleTime))
            End If
        ElseIf idleTime < lastIdleTime Then
            ' The idle time went back down: there was input since the last poll.
            isIdle = False
            RaiseEvent UserWakeUp(Me, New UserWakeEventArgs(lastIdleTime))
        End If
        lastIdleTime = idleTime
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            pollTimer.Enabled = False
            pollTimer.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private NotInheritable Class NativeMethods
        <StructLayout(LayoutKind.Sequential)>
        Friend Structure LASTINPUTINFO
            Public cbSize As UInteger
            Public dwTime As UInteger
        End Structure

        <DllImport("user32.dll")>
        Friend Shared Function GetLastInputInfo(ByRef plii As LASTINPUTINFO) As <MarshalAs(UnmanagedType.Bool)> Boolean
        End Function
    End Class

End Class
End Namespace
