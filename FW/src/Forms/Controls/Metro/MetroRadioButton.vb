' Draws a radio button by hand: a 12-pixel ring, an 8-pixel dot when checked, and a hover dot
' whose color comes from a ramp that fades from BackColor toward the theme's light accent when the
' mouse enters and back when it leaves. RecreateColors caches the pen and brushes in fields, and
' OnPaint only reads them. RecreateColors runs on construction, enable changes, parent changes,
' theme subscription changes and activity changes of the owning MetroForm. When the form is a
' MetroForm, handle creation calls AddFormDragger and hooks the form's activity event, and handle
' destruction undoes both.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports FW.Forms.Components
Imports FW.ExtensionMethods
Imports Newtonsoft.Json

Namespace Forms.Controls.Metro
<DefaultProperty("Text"), DefaultEvent("CheckedChanged")>
<Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroRadioButton")> _
Public Class MetroRadioButton
	Inherits System.Windows.Forms.RadioButton

	''' <summary>
	''' Registered with MetroBackend in the constructor; its PropertyChanged rebuilds the colors.
	''' </summary>
	Friend WithEvents Subscription As MetroBackend.Subscription
	''' <summary>
	''' Created on the first RecreateColors call; its ColorChanging events supply hoverBrush.
	''' </summary>
	Private WithEvents colorRamp As FW.Forms.Components.ColorRamp
	''' <summary>
	''' Used by the TextRenderer path and as the origin of the focus rectangle; the DrawString path
	''' uses a fixed (15, 1).
	''' </summary>
	Private textRendererLocation As Point
	Private mouseHovering As Boolean
	''' <summary>
	''' True while the backward fade after MouseLeave is running; the ramp clears it at its last
	''' step so the hover dot stops being drawn.
	''' </summary>
	Private mouseHoveringOut As Boolean
	''' <summary>
	''' When set, MouseLeave skips the fade-out and only clears this flag.
	''' </summary>
	Private mouseHoveringClicked As Boolean
	Private hoverBrush As Brush
	Private _metroForm As MetroForm
	''' <summary>
	''' RecreateColors reads this field rather than MyBase.Enabled.
	''' </summary>
	Private _enabled As Boolean = True
	Private _usesAlphaChannel As Boolean = True
	Private activeTextBrush As Brush
	Private activeFillBrush As Brush
	Private activeBorderPen As Pen

	Public Sub New()
		InitializeComponent()
		SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.StandardClick Or ControlStyles.StandardDoubleClick, True)
		Subscription = New MetroBackend.Subscription(Me)
		MetroBackend.AddSubscription(Subscription)
		textRendererLocation = New Point(14, 1)
		Font = MetroBackend.ActiveTheme.Fonts.Body
		' No parent exists yet, so _metroForm is Nothing and the text brush resolves to
		' ControlText.
		RecreateColors()
	End Sub
    
	Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
		MyBase.OnEnabledChanged(e)
		RecreateColors()
	End Sub
	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		' The background is painted first so a transparent BackColor shows the parent behind the
		' ring.
		InvokePaintBackground(Me, e)
		e.Graphics.SmoothingMode = SmoothingMode.HighQuality
		e.Graphics.DrawEllipse(activeBorderPen, 1, 2, 12, 12)
		If Checked Then
			e.Graphics.FillEllipse(activeFillBrush, 3, 4, 8, 8)
		Else
			' The hover dot appears only on an unchecked button, and only while hovering or while
			' fading out.
			If hoverBrush IsNot Nothing Then
				If mouseHovering OrElse mouseHoveringOut Then
					e.Graphics.FillEllipse(hoverBrush, 3, 4, 8, 8)
				End If
			End If
		End If
		If Text.IsNotEmpty Then
			' Only the DrawString path uses activeTextBrush; TextRenderer draws with ForeColor, so
			' the grey inactive and disabled text colors do not apply there.
			If _usesAlphaChannel Then
				e.Graphics.DrawString(Text, Font, activeTextBrush, 15, 1)
			Else
				TextRenderer.DrawText(e.Graphics, Text, Font, textRendererLocation, ForeColor)
			End If
			If ShowKeyboardCues AndAlso ContainsFocus Then
				Dim h = TextRenderer.MeasureText(e.Graphics, Text, Font)
				' The dotted box sits one pixel inside the text origin, at (15, 2), and is sized
				' by TextRenderer's measurement of the text.
				ControlPaint.DrawBorder(e.Graphics, New Rectangle(textRendererLocation.X + 1, textRendererLocation.Y + 1, h.Width, h.Height), MetroBackend.ActiveTheme.Colors.AccentLightLight, ButtonBorderStyle.Dotted)
			End If
		End If
	End Sub

	<Browsable(False),
	DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden),
	Xml.Serialization.XmlIgnore,
	JsonIgnore>
	Public ReadOnly Property MetroForm() As MetroForm
		Get
			Return _metroForm
		End Get
	End Property

	<Browsable(True),
	Category(""),
	Description(""),
	DefaultValue(True)>
	Public Shadows Property Enabled() As Boolean
		Get
			Return _enabled
		End Get
		Set(ByVal value As Boolean)
			' The field must be set before MyBase.Enabled, because that triggers OnEnabledChanged,
			' which calls RecreateColors and reads _enabled; the explicit call below covers the
			' case where the base value does not change.
			_enabled = value
			MyBase.Enabled = _enabled
			RecreateColors()
		End Set
	End Property
	<Browsable(True),
	Category("Appearance"),
	Description("If ForeColor uses any alpha values, then set to true so DrawString() is used for drawing the text but at the cost of the rendering not being quite 'right'."),
	DefaultValue(True)>
	Public Property UsesAlphaChannel() As Boolean
		Get
			Return _usesAlphaChannel
		End Get
		Set(ByVal value As Boolean)
			_usesAlphaChannel = value
			' The brush choice happens at paint time, so a repaint is enough.
			Invalidate()
		End Set
	End Property
    
	Private Sub MetroRadioButton_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
		If TypeOf FindForm() Is MetroForm Then
			_metroForm = DirectCast(FindForm(), MetroForm)
			_metroForm.AddFormDragger(Me)
			AddHandler _metroForm.WindowActivityChanged, AddressOf MetroRadioButton_WindowActivityChanged
		End If
	End Sub
	''' <summary>
	''' Uses the same delegate target as HandleCreated, so the handler that was added is the one
	''' removed.
	''' </summary>
	Private Sub MetroRadioButton_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
		If _metroForm IsNot Nothing Then
			RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroRadioButton_WindowActivityChanged
			_metroForm.RemoveFormDragger(Me)
		End If
	End Sub
	''' <summary>
	''' Picks up the MetroForm before a handle exists, so the colors already reflect the form's
	''' activity; _metroForm keeps its old value when the new form is not a MetroForm.
	''' </summary>
	Private Sub MetroRadioButton_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
		Dim f = FindForm()
		If f IsNot Nothing Then
			If TypeOf f Is MetroForm Then
				_metroForm = DirectCast(FindForm(), MetroForm)
			End If
			RecreateColors()
		End If
	End Sub

	Private Sub MetroRadioButton_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
		If Not DesignMode AndAlso Enabled Then
			mouseHovering = True
			mouseHoveringOut = False
			mouseHoveringClicked = False
			' A checked button shows its fill instead, so the hover ramp is not started.
			If Not Checked Then
				colorRamp.AnimationMode = ColorRamp.AnimationModes.Forwards
				colorRamp.ResumeAnimation()
			End If
		End If
	End Sub
	Private Sub MetroRadioButton_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
		If Not DesignMode AndAlso Enabled AndAlso Not Checked Then
			If Not mouseHoveringClicked Then
				mouseHovering = False
				mouseHoveringOut = True
				colorRamp.AnimationMode = ColorRamp.AnimationModes.Backwards
				colorRamp.ResumeAnimation()
			Else
				mouseHoveringClicked = False
			End If
		ElseIf Checked Then
			mouseHovering = False
			mouseHoveringOut = False
		End If
	End Sub

	Private Sub MetroRadioButton_WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs)
		RecreateColors()
	End Sub
	Private Sub Subscription_PropertyChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
		RecreateColors()
	End Sub
	Private Sub ColorRamp_ColorChanging(sender As Object, e As ColorRamp.ColorChangedEventArgs) Handles colorRamp.ColorChanging
		' The final step is the one where RampIndex equals RampTotal; only the fade-out flag is
		' reset there.
		If e.RampTotal = e.RampIndex Then
			If mouseHoveringOut Then
				mouseHoveringOut = False
			End If
		End If
		hoverBrush = e.Brush
		Invalidate()
	End Sub

	''' <summary>
	''' Any running animation is stopped first, then the ramp is rebuilt in 32 steps from the
	''' current BackColor.
	''' </summary>
	Private Sub RecreateColors()
		If colorRamp Is Nothing Then
			colorRamp = New ColorRamp With {.CreateRampBrushes = True, .Steps = 32}
		Else
			colorRamp.StopAnimation()
		End If
		colorRamp.StartColor = BackColor
		colorRamp.EndColor = MetroBackend.ActiveTheme.Colors.AccentLightLight
		colorRamp.CreateRamp()

		If _enabled Then
			activeBorderPen = MetroBackend.ActiveTheme.Pens.ControlDarkDark
			' For example, on the active MetroForm the result is ControlText and Accent; on an
			' inactive MetroForm it is grey text and grey fill; with no MetroForm it is
			' ControlText with a grey fill.
			If (_metroForm IsNot Nothing AndAlso _metroForm.IsActive) OrElse (Me.MetroForm IsNot Nothing AndAlso Form.ActiveForm Is Me.MetroForm) Then
				activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlText
				activeFillBrush = MetroBackend.ActiveTheme.Brushes.Accent
			Else
				If _metroForm Is Nothing Then
					activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlText
				Else
					activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlGreyText
				End If
				activeFillBrush = MetroBackend.ActiveTheme.Brushes.ControlGreyText
			End If
		Else
			activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlGreyText
			activeFillBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled
			activeBorderPen = MetroBackend.ActiveTheme.Pens.Control
		End If

		' A disabled parent overrides the choices above: grey border and grey text, and the
		' disabled accent fill only when checked.
		If Parent IsNot Nothing AndAlso Not Parent.Enabled Then
			activeBorderPen = MetroBackend.ActiveTheme.Pens.Control
			activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlGreyText
			If Checked Then
				activeFillBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled
			End If
		End If
		Invalidate()
	End Sub
    
End Class
End Namespace
