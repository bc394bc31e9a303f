' Radio button drawn entirely by the control: a ring, a filled dot when checked, and the text, all
' in colors from the active theme. RecreateColors picks the text brush, dot brush and ring pen
' from the enabled state, whether the hosting MetroForm is active, and whether the parent is
' enabled. It runs on construction, on enable changes, on form activity changes and on theme
' property changes, and each run ends with a repaint. On handle creation the control registers
' with a hosting MetroForm as a form dragger and listens for its activity changes, and it undoes
' both when the handle is destroyed.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace Controls
Public Class MetroRadioButton
    Inherits RadioButton

    Friend WithEvents Subscription As MetroBackend.Subscription

    ''' <summary>
    ''' Origin for TextRenderer text and for the focus rectangle; the DrawString path uses x = 15
    ''' instead.
    ''' </summary>
    Private textRendererLocation As Point

    Private _metroForm As MetroForm
    Private _enabled As Boolean = True
    Private _usesAlphaChannel As Boolean = True

    ''' <summary>
    ''' These refer to the theme's own brushes and pen and are never disposed by this control.
    ''' </summary>
    Private activeTextBrush As Brush
    Private activeFillBrush As Brush
    Private activeBorderPen As Pen

    Public Sub New()
        InitializeComponent()

        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)

        Me.Subscription = New MetroBackend.Subscription(Me)
        MetroBackend.AddSubscription(Me.Subscription)

        ' Puts the text just right of the 12-pixel ring drawn at x = 1.
        textRendererLocation = New Point(14, 1)
        Me.Font = MetroBackend.ActiveTheme.Fonts.Body
        ' _metroForm is still Nothing at this point, so the checked dot starts out grey until a
        ' form activity change recolors it.
        RecreateColors()
    End Sub

    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        RecreateColors()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        InvokePaintBackground(Me, e)

        Dim g As Graphics = e.Graphics

        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        ' The 12x12 ring at (1,2) and the 8x8 dot at (3,4) share the center (7,8), which leaves a
        ' 2-pixel gap between the dot and the ring.
        g.DrawEllipse(activeBorderPen, 1, 2, 12, 12)

        If Me.Checked Then
            g.FillEllipse(activeFillBrush, 3, 4, 8, 8)
        End If

        If Me.Text IsNot Nothing AndAlso Me.Text.Length > 0 Then
            If _usesAlphaChannel Then
                g.DrawString(Me.Text, Me.Font, activeTextBrush, 15, 1)
            Else
                TextRenderer.DrawText(g, Me.Text, Me.Font, textRendererLocation, Me.ForeColor)
            End If
            ' The dotted focus rectangle is sized by TextRenderer's measurement and offset one
            ' pixel from textRendererLocation in each direction, whichever path drew the text.
            If Me.ShowKeyboardCues AndAlso Me.ContainsFocus Then
                Dim textSize = TextRenderer.MeasureText(g, Me.Text, Me.Font)
                ControlPaint.DrawBorder(g, New Rectangle(textRendererLocation.X + 1, textRendererLocation.Y + 1, textSize.Width, textSize.Height), MetroBackend.ActiveTheme.Colors.AccentLightLight, ButtonBorderStyle.Dotted)
            End If
        End If

    End Sub

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <XmlIgnore>
    <JsonIgnore>
    Public ReadOnly Property MetroForm As MetroForm
        Get
            Return Me._metroForm
        End Get
    End Property

    <Category("")>
    <DefaultValue(True)>
    <Description("")>
    <Browsable(True)>
    Public Property Enabled As Boolean
        Get
            Return _enabled
        End Get
        Set(value As Boolean)
            _enabled = value
            MyBase.Enabled = _enabled
            RecreateColors()
            Me.Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <Description("If ForeColor uses any alpha values, then set to true so DrawString() is used for drawing the text but at the cost of the rendering not being quite 'right'.")>
    <Browsable(True)>
    <DefaultValue(True)>
    Public Property UsesAlphaChannel As Boolean
        Get
            Return _usesAlphaChannel
        End Get
        Set(value As Boolean)
            _usesAlphaChannel = value
            Me.Invalidate()
        End Set
    End Property

    Private Sub MetroRadioButton_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        If TypeOf Me.FindForm Is MetroForm Then
            _metroForm = CType(Me.FindForm, MetroForm)
            _metroForm.AddFormDragger(Me)
            AddHandler _metroForm.WindowActivityChanged, AddressOf MetroRadioButton_WindowActivityChanged
        End If
    End Sub

    Private Sub MetroRadioButton_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        If _metroForm IsNot Nothing Then
            RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroRadioButton_WindowActivityChanged
            _metroForm.RemoveFormDragger(Me)
        End If
    End Sub

    Private Sub MetroRadioButton_WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs)
        RecreateColors()
    End Sub

    Private Sub Subscription_PropertyChanged(e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
        RecreateColors()
        Me.Invalidate()
    End Sub

    Private Sub RecreateColors()

        If Me.Enabled Then
            activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlText
            ' The dot uses the accent color only while the control is enabled and hosted on an
            ' active MetroForm; otherwise it is grey.
            activeFillBrush = If(_metroForm IsNot Nothing AndAlso _metroForm.IsActive, MetroBackend.ActiveTheme.Brushes.Accent, MetroBackend.ActiveTheme.Brushes.ControlGreyText)
            activeBorderPen = MetroBackend.ActiveTheme.Pens.ControlDarkDark
        Else
            activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlGreyText
            activeFillBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled
            activeBorderPen = MetroBackend.ActiveTheme.Pens.Control
        End If

        ' A disabled parent overrides the control's own state: the ring is dimmed and, if checked,
        ' the dot uses the disabled accent, even while this control's Enabled is True.
        If Me.Parent IsNot Nothing AndAlso Not Me.Parent.Enabled Then
            activeBorderPen = MetroBackend.ActiveTheme.Pens.Control
            If Me.Checked Then activeFillBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled
        End If

        Me.Invalidate()
    End Sub

End Class
End Namespace
