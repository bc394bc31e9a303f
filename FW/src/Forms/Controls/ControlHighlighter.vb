Imports System.ComponentModel

Namespace Forms.Components

    ''' <summary>
    ''' How <see cref="ControlHighlighter.Show"/> draws attention to a control.
    ''' </summary>
    <Flags, EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.HighlightOptions")>
    Public Enum HighlightOptions
        None = 0
        ''' <summary>Flashes the control's background in HighlightColor, fading back.</summary>
        Highlight = 1
        ''' <summary>Gives the control the focus.</summary>
        Focus = 2
    End Enum

    ''' <summary>
    ''' Draws the user's attention to a control by flashing its background in HighlightColor and
    ''' fading it back to its own colour over HighlightDuration milliseconds.
    ''' </summary>
    <ToolboxItem(True), DefaultProperty("HighlightDuration")>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Components.ControlHighlighter")>
    Public Class ControlHighlighter
        Inherits Component

        Private Const TickInterval As Integer = 30

        Private WithEvents fadeTimer As Timer
        Private _control As Control
        Private _originalBackColor As Color
        Private _elapsed As Integer

        Public Sub New()
            fadeTimer = New Timer With {.Interval = TickInterval}
        End Sub

        Public Sub New(ByVal container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>
        ''' How long the highlight takes to fade, in milliseconds.
        ''' </summary>
        <Category("Behavior"), DefaultValue(1000), Description("")>
        Public Property HighlightDuration As Integer = 1000

        <Category("Appearance"), DefaultValue(GetType(Color), "Gold"), Description("")>
        Public Property HighlightColor As Color = Color.Gold

        ''' <summary>
        ''' Highlights control as options say. A highlight still running on another control ends
        ''' first.
        ''' </summary>
        Public Sub Show(ByVal control As Control, ByVal options As HighlightOptions)
            If control Is Nothing Then Return
            If (options And HighlightOptions.Focus) = HighlightOptions.Focus Then control.Focus()
            If (options And HighlightOptions.Highlight) <> HighlightOptions.Highlight Then Return
            [Stop]()
            _control = control
            _originalBackColor = control.BackColor
            _elapsed = 0
            control.BackColor = HighlightColor
            fadeTimer.Start()
        End Sub

        ''' <summary>
        ''' Ends a running highlight and restores the control's colour.
        ''' </summary>
        Public Sub [Stop]()
            fadeTimer.Stop()
            If _control IsNot Nothing AndAlso Not _control.IsDisposed Then _control.BackColor = _originalBackColor
            _control = Nothing
        End Sub

        Private Sub fadeTimer_Tick(sender As Object, e As EventArgs) Handles fadeTimer.Tick
            If _control Is Nothing OrElse _control.IsDisposed Then
                [Stop]()
                Return
            End If
            _elapsed += TickInterval
            If _elapsed >= HighlightDuration Then
                [Stop]()
                Return
            End If
            Dim t As Double = _elapsed / System.Math.Max(1, HighlightDuration)
            Dim from As Color = HighlightColor, [to] As Color = _originalBackColor
            _control.BackColor = Color.FromArgb(CInt(from.R + (CInt([to].R) - from.R) * t), CInt(from.G + (CInt([to].G) - from.G) * t), CInt(from.B + (CInt([to].B) - from.B) * t))
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                [Stop]()
                fadeTimer.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
