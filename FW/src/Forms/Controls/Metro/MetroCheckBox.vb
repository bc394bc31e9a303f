' Renders a check box entirely in OnPaint: a small box, an optional caption, a word-wrapped
' description below it, and a focus frame, all in theme colors that RecreateColors picks for the
' current state. RecreateColors runs at construction and again whenever the theme subscription,
' enabled state, parent or form activation changes. It also rebuilds a 32-step color ramp that
' fades the hover fill in and out of an unchecked box, with each step repainting the control.
' Handlers for the host form's activation events are attached when the parent changes and removed
' when the handle is destroyed.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports FW.Forms.Components
Imports FW.ExtensionMethods
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace Forms.Controls.Metro
	<DefaultProperty("Text"), DefaultEvent("CheckedChanged"), XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroCheckBox")>
	Partial Public Class MetroCheckBox
		Inherits CheckBox

#Region " Private Properties "

		''' <summary>
		''' Registered with MetroBackend in the constructor; its PropertyChanged event triggers
		''' RecreateColors so theme changes repaint the control.
		''' </summary>
		Friend WithEvents Subscription As MetroBackend.Subscription

		''' <summary>
		''' Built on the first RecreateColors call and rebuilt from BackColor to the light accent on
		''' every later call; its ColorChanging steps supply hoverBrush.
		''' </summary>
		Private WithEvents colorRamp As ColorRamp

		''' <summary>
		''' True while handlers are attached to the host form, so they are removed before new ones
		''' are added and lazy attachment happens only once.
		''' </summary>
		Private formEventsAlreadyAdded As Boolean

		''' <summary>
		''' Hovering marks the pointer inside, HoveringOut marks a fade-out still running, and
		''' HoveringClicked makes the next MouseLeave skip the fade after an uncheck.
		''' </summary>
		Private mouseHovering As Boolean
		Private mouseHoveringOut As Boolean
		Private mouseHoveringClicked As Boolean

		''' <summary>
		''' Painted inside an unchecked box during hover; it points at a ramp brush or at
		''' uncheckBrush.
		''' </summary>
		Private hoverBrush As Brush
		''' <summary>
		''' Reused on each uncheck with its color reset to BackColor, so the box clears at once.
		''' </summary>
		Private uncheckBrush As SolidBrush

#End Region

#Region " Public Properties "

		Private _metroForm As MetroForm
		''' <summary>
		''' Gets the underlying form of the control.
		''' <para></para>
		''' </summary>
		<Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore, JsonIgnore>
		Public ReadOnly Property MetroForm As MetroForm
			Get
				Return Me._metroForm
			End Get
		End Property

		Private _ParentForm As Form
		''' <summary>
		''' Gets the underlying form of the control.
		''' <para></para>
		''' </summary>
		<Category(""), Description(""), Browsable(False), XmlIgnore, JsonIgnore>
		Public ReadOnly Property ParentForm As Form
			Get
				Return Me._ParentForm
			End Get
		End Property

		Private _enabled As Boolean = True
		<Category(""), Description(""), DefaultValue(True), Browsable(True)>
		Shadows Property Enabled() As Boolean
			Get
				Return Me._enabled
			End Get
			Set(ByVal value As Boolean)
				Me._enabled = value : MyBase.Enabled = Me._enabled
				Me.RecreateColors()
			End Set
		End Property

		Private _textOffset As Point = New Point(16, 1)
		<Category(""), Description(""), Browsable(True), DefaultValue(GetType(Point), "16,1")>
		Property TextOffset() As Point
			Get
				Return Me._textOffset
			End Get
			Set(ByVal value As Point)
				Me._textOffset = value : Me.Invalidate()
			End Set
		End Property

		Private _textDescription As String = ""
		<Category(""), Description(""), Browsable(True), DefaultValue(""), Editor(GetType(MultilineStringEditor), GetType(UITypeEditor))>
		Property TextDescription() As String
			Get
				Return Me._textDescription
			End Get
			Set(ByVal value As String)
				Me._textDescription = value
				If Me._textDescription.IsNotEmpty AndAlso Me.AutoSize Then
					Me.AutoSize = False
				Else
					Me.Invalidate()
				End If
			End Set
		End Property

		Private _textDescriptionOffset As Point = New Point(16, 5)
		<Category(""), Description(""), Browsable(True), DefaultValue(GetType(Point), "16,5")>
		Property TextDescriptionOffset() As Point
			Get
				Return Me._textDescriptionOffset
			End Get
			Set(ByVal value As Point)
				Me._textDescriptionOffset = value : Me.Invalidate()
			End Set
		End Property
		''' <summary>
		''' State-dependent paint resources chosen by RecreateColors and read only by OnPaint.
		''' </summary>
		Private activeTextColor As Color
		Private activeFillBrush As Brush
		Private activeBorderPen As Pen

#End Region

#Region " Constructors "

		''' <summary>
		''' Enables double-buffered user painting with transparent back color, subscribes to theme
		''' changes, then builds the initial colors and ramp.
		''' </summary>
		Sub New()
			' This call is required by the designer.
			Me.InitializeComponent()
			' Add any initialization after the InitializeComponent() call.
			Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
			Me.Subscription = New MetroBackend.Subscription(Me)
			MetroBackend.AddSubscription(Me.Subscription)
			Me.Font = MetroBackend.ActiveTheme.Fonts.Body
			Me.RecreateColors()
		End Sub

#End Region

#Region " Overrides Properties "

		''' <summary>
		''' Base focus cues are turned off because OnPaint draws its own dotted frame when keyboard
		''' cues are shown.
		''' </summary>
		Protected Overrides ReadOnly Property ShowFocusCues As Boolean
			Get
				Return False
			End Get
		End Property

#End Region

#Region " Overrides Methods "

		Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
			MyBase.OnLayout(levent)
		End Sub

		Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
			Me.InvokePaintBackground(Me, e)

			' The 12-by-12 outline spans pixels 0 to 12 across and 2 to 14 down, and the
			' window-colored fill inside it covers 1 to 11 across and 3 to 13 down, leaving a
			' one-pixel border.
			e.Graphics.DrawRectangle(Me.activeBorderPen, 0, 2, 12, 12)
			e.Graphics.FillRectangle(MetroBackend.ActiveTheme.Brushes.WindowBackColor, 1, 3, 11, 11)

			If Me.CheckState = CheckState.Checked Then
				e.Graphics.FillRectangle(Me.activeFillBrush, 2, 4, 9, 9)
			ElseIf Me.CheckState = CheckState.Indeterminate Then
				' Indeterminate draws the upper-left half of the 9-by-9 checked square as a
				' triangle.
				e.Graphics.FillPolygon(Me.activeFillBrush, {New Point(2, 4), New Point(11, 4), New Point(2, 13)})
			ElseIf Me.hoverBrush IsNot Nothing Then
				' The hover fill shows while entering and during the fade-out, until the ramp's
				' last step clears mouseHoveringOut.
				If Me.mouseHovering OrElse Me.mouseHoveringOut Then e.Graphics.FillRectangle(Me.hoverBrush, 2, 4, 9, 9)
			End If

			If Me.Text IsNot Nothing AndAlso Me.Text.Length > 0 Then
				Dim textSize As Size = TextRenderer.MeasureText(e.Graphics, Text, Me.Font)

				TextRenderer.DrawText(e.Graphics, Me.Text, Me.Font, Me._textOffset, Me.activeTextColor)

				If Me._textDescription.IsNotEmpty Then
					' The description starts below the measured caption; with height 15 and offset
					' (16,5) its box begins at x 16, y 20 and fills the rest of the control's
					' width and height.
					TextRenderer.DrawText(e.Graphics, Me._textDescription, Me.Font, New Rectangle(Me._textDescriptionOffset.X, textSize.Height + Me._textDescriptionOffset.Y, Me.Width - Me._textDescriptionOffset.X, Me.Height - (textSize.Height + Me._textDescriptionOffset.Y)), If(Me._enabled, MetroBackend.ActiveTheme.Colors.AccentDarkDark, MetroBackend.ActiveTheme.Colors.ControlGreyText), TextFormatFlags.WordBreak)
				End If
				If Me.ShowKeyboardCues AndAlso Me.ContainsFocus Then
					' The dotted frame wraps the measured caption, shifted one pixel left of the
					' text origin.
					ControlPaint.DrawBorder(e.Graphics, New Rectangle(Me._textOffset.X - 1, Me._textOffset.Y, textSize.Width, textSize.Height), MetroBackend.ActiveTheme.Colors.Accent, ButtonBorderStyle.Dotted)
				End If
			ElseIf Me.ShowKeyboardCues AndAlso Me.ContainsFocus Then
				' Without a caption, the focus frame wraps the check box itself.
				ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 1, 14, 15), MetroBackend.ActiveTheme.Colors.Accent, ButtonBorderStyle.Dotted)
			End If
		End Sub

#End Region

#Region " Private Methods "

		''' <summary>
		''' A new handle re-runs parent handling, because FindForm may return a form only once the
		''' control is placed.
		''' </summary>
		Private Sub MetroCheckBox_HandleCreated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleCreated
			Me.MetroCheckBox_ParentChanged(Me, EventArgs.Empty)
		End Sub

		''' <summary>
		''' Detaches whichever set of form events ParentChanged attached, MetroForm activity or
		''' plain Activated/Deactivate, and clears the flag.
		''' </summary>
		Private Sub MetroCheckBox_HandleDestroyed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.HandleDestroyed
			If Me.formEventsAlreadyAdded Then
				If Me._metroForm IsNot Nothing Then
					RemoveHandler Me._metroForm.WindowActivityChanged, AddressOf MetroForm_WindowActivityChanged
				Else
					If ParentForm IsNot Nothing Then
						RemoveHandler Me._ParentForm.Activated, AddressOf ParentForm_Activated
						RemoveHandler Me._ParentForm.Deactivate, AddressOf ParentForm_Deactivated
					End If
				End If
				Me.formEventsAlreadyAdded = False
			End If
		End Sub

		''' <summary>
		''' Detaches earlier handlers first so a move between forms leaves no handlers on the old
		''' form, then hooks the new host and refreshes colors.
		''' </summary>
		Private Sub MetroCheckBox_ParentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ParentChanged
			If Me.formEventsAlreadyAdded Then Me.MetroCheckBox_HandleDestroyed(Me, EventArgs.Empty)
			Me._metroForm = Nothing : Me._ParentForm = Nothing
			Dim frm As Form = Me.FindForm()
			If frm IsNot Nothing Then
				If TypeOf frm Is MetroForm Then
					Me._metroForm = DirectCast(Me.FindForm(), MetroForm)
					AddHandler Me._metroForm.WindowActivityChanged, AddressOf MetroForm_WindowActivityChanged
					Me.formEventsAlreadyAdded = True
				ElseIf TypeOf frm Is Form Then
					Me._ParentForm = frm
					AddHandler Me._ParentForm.Activated, AddressOf ParentForm_Activated
					AddHandler Me._ParentForm.Deactivate, AddressOf ParentForm_Deactivated
					Me.formEventsAlreadyAdded = True
				End If
				Me.RecreateColors()
			End If
		End Sub

		Private Sub MetroCheckBox_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.EnabledChanged
			' Attaches form events lazily if parent handling has not attached them yet.
			If Not Me.formEventsAlreadyAdded Then Me.MetroCheckBox_ParentChanged(Me, EventArgs.Empty)
			Me.RecreateColors()
		End Sub

		Private Sub MetroCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles Me.CheckedChanged
			If Not Me.formEventsAlreadyAdded Then Me.MetroCheckBox_ParentChanged(Me, EventArgs.Empty)
			' On uncheck, any hover fill is replaced by a BackColor brush and the click flag is
			' set so the following MouseLeave does not run a fade-out.
			If Not Me.Checked Then
				Me.mouseHovering = False : Me.mouseHoveringClicked = True
				If Me.uncheckBrush Is Nothing Then Me.uncheckBrush = New SolidBrush(Me.BackColor) Else Me.uncheckBrush.Color = Me.BackColor
				Me.hoverBrush = Me.uncheckBrush : Me.Invalidate()
			End If
		End Sub

		Private Sub MetroCheckBox_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseEnter
			If Not Me.DesignMode AndAlso Me.Enabled Then
				Me.mouseHovering = True : Me.mouseHoveringOut = False : Me.mouseHoveringClicked = False
				' The forward ramp runs only over an unchecked box; both statements after Then
				' belong to the single-line If.
				If Not Me.Checked Then Me.colorRamp.AnimationMode = ColorRamp.AnimationModes.Forwards : Me.colorRamp.ResumeAnimation()
			End If
		End Sub

		Private Sub MetroCheckBox_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.MouseLeave
			If Not Me.DesignMode AndAlso Me.Enabled AndAlso Not Me.Checked Then
				' A leave right after an uncheck only clears the click flag; otherwise the ramp
				' runs backwards to fade the hover fill out.
				If Not Me.mouseHoveringClicked Then
					Me.mouseHovering = False : Me.mouseHoveringOut = True
					Me.colorRamp.AnimationMode = ColorRamp.AnimationModes.Backwards : Me.colorRamp.ResumeAnimation()
				Else : Me.mouseHoveringClicked = False
				End If
			End If
		End Sub

		Private Sub MetroForm_WindowActivityChanged(ByVal sender As Object, ByVal e As MetroForm.WindowActivityChangedEventArgs)
			Me.RecreateColors()
		End Sub

		Private Sub ParentForm_Deactivated(ByVal sender As Object, ByVal e As System.EventArgs)
			Me.RecreateColors()
		End Sub

		Private Sub ParentForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs)
			Me.RecreateColors()
		End Sub

		Private Sub ColorRamp_ColorChanging(ByVal sender As Object, ByVal e As ColorRamp.ColorChangedEventArgs) Handles colorRamp.ColorChanging
			' Reaching the final ramp step ends the fade-out, so OnPaint stops drawing the hover
			' fill.
			If e.RampTotal = e.RampIndex AndAlso Me.mouseHoveringOut Then Me.mouseHoveringOut = False
			Me.hoverBrush = e.Brush : Me.Invalidate()
		End Sub

		Private Sub Subscription_PropertyChanged(ByVal sender As Object, ByVal e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
			Me.RecreateColors()
		End Sub

		''' <summary>
		''' Stops any running ramp before rebuilding it so a stale animation does not keep painting
		''' old colors.
		''' </summary>
		Private Sub RecreateColors()
			If Me.colorRamp Is Nothing Then
				' Thirty-two steps with ramp brushes enabled, so each ColorChanging event carries
				' a brush ready to paint.
				Me.colorRamp = New ColorRamp : Me.colorRamp.CreateRampBrushes = True : Me.colorRamp.Steps = 32
			Else
				Me.colorRamp.StopAnimation()
			End If
			Me.colorRamp.StartColor = Me.BackColor : Me.colorRamp.EndColor = MetroBackend.ActiveTheme.Colors.AccentLightLight
			Me.colorRamp.CreateRamp()
			If Me._enabled Then
				Me.activeTextColor = MetroBackend.ActiveTheme.Colors.ControlText
				Me.activeBorderPen = MetroBackend.ActiveTheme.Pens.ControlDarkDark
				' The fill uses the accent only while the host form is active; in an inactive
				' form, checked boxes turn grey.
				If (Me._metroForm IsNot Nothing AndAlso Me._metroForm.IsActive) OrElse (Me.ParentForm IsNot Nothing AndAlso Form.ActiveForm Is Me.ParentForm) Then Me.activeFillBrush = MetroBackend.ActiveTheme.Brushes.Accent Else Me.activeFillBrush = MetroBackend.ActiveTheme.Brushes.ControlGreyText
			Else
				Me.activeTextColor = MetroBackend.ActiveTheme.Colors.ControlGreyText : Me.activeFillBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled : Me.activeBorderPen = MetroBackend.ActiveTheme.Pens.Control
			End If
			' A disabled parent forces the disabled look even when this control stays enabled; the
			' fill changes only for a checked box.
			If Me.Parent IsNot Nothing AndAlso Not Me.Parent.Enabled Then
				Me.activeBorderPen = MetroBackend.ActiveTheme.Pens.Control : Me.activeTextColor = MetroBackend.ActiveTheme.Colors.ControlGreyText
				If Me.Checked Then Me.activeFillBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled
			End If
			Me.Invalidate()
		End Sub

#End Region

	End Class
End Namespace
