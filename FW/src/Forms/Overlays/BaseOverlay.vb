Option Explicit On
Option Strict On
Option Infer Off

Namespace Forms.Overlays
''' <summary>
''' A borderless window laid over a control's client area. Start shows it, fading in to
''' <see cref="TargetOpacity"/>, and keeps it over the control while the owner form moves or
''' resizes. An overlay started over another overlay on the same control closes that one when it
''' closes itself (so a dimming layer goes away with the panel above it).
''' </summary>
<System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Overlays.BaseOverlay")>
Public Class BaseOverlay
    Inherits System.Windows.Forms.Form

#Region "Variables"

    Private Shared ReadOnly openOverlays As New List(Of BaseOverlay)

    Private WithEvents fadeTimer As New System.Windows.Forms.Timer With {.Interval = 15}
    Private WithEvents ownerForm As System.Windows.Forms.Form
    Private WithEvents _target As Control
    Private overlayBelow As BaseOverlay

#End Region ' Variables

#Region "Constructors"

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        ShowInTaskbar = False
        ShowIcon = False
        StartPosition = FormStartPosition.Manual
        KeyPreview = True
    End Sub

#End Region ' Constructors

#Region "Properties"

    ''' <summary>
    ''' The opacity the overlay fades in to, from 0 (invisible) to 1 (opaque).
    ''' </summary>
    <System.ComponentModel.DefaultValue(1.0R)>
    Public Property TargetOpacity As Double = 1.0R

#End Region ' Properties

#Region "Methods"

    ''' <summary>
    ''' Shows the overlay over the client area of <paramref name="parent"/>, owned by its form.
    ''' </summary>
    Public Sub Start(ByVal parent As Control)
        If parent Is Nothing Then Throw New ArgumentNullException(NameOf(parent))
        _target = parent
        ownerForm = If(TypeOf parent Is System.Windows.Forms.Form, DirectCast(parent, System.Windows.Forms.Form), parent.FindForm())

        SyncLock openOverlays
            overlayBelow = openOverlays.LastOrDefault(Function(o) o._target Is parent AndAlso Not o.IsDisposed)
            openOverlays.Add(Me)
        End SyncLock

        FollowTarget()
        Opacity = 0
        Show(ownerForm)
        If TargetOpacity <= 0 Then
            Opacity = 0
        Else
            fadeTimer.Start()
        End If
    End Sub

    Private Sub FollowTarget()
        If _target Is Nothing OrElse _target.IsDisposed Then Return
        Bounds = _target.RectangleToScreen(_target.ClientRectangle)
    End Sub

#End Region ' Methods

#Region "Events"

    Private Sub fadeTimer_Tick(sender As Object, e As EventArgs) Handles fadeTimer.Tick
        ' Ten steps from 0 to the target opacity.
        Dim value As Double = System.Math.Min(Opacity + (TargetOpacity / 10), TargetOpacity)
        Opacity = value
        If value >= TargetOpacity Then fadeTimer.Stop()
    End Sub

    Private Sub target_Changed(sender As Object, e As EventArgs) Handles _target.Resize, _target.Move, ownerForm.Move, ownerForm.Resize
        FollowTarget()
    End Sub

    Private Sub ownerForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles ownerForm.FormClosed
        Close()
    End Sub

    Private Sub BaseOverlay_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    Private Sub BaseOverlay_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        fadeTimer.Stop()
        SyncLock openOverlays
            openOverlays.Remove(Me)
        End SyncLock
        If overlayBelow IsNot Nothing AndAlso Not overlayBelow.IsDisposed Then overlayBelow.Close()
        overlayBelow = Nothing
        _target = Nothing
        ownerForm = Nothing
    End Sub

#End Region ' Events

End Class
End Namespace
