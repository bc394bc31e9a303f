' A gradient-drawn track bar control that keeps an integer value between a minimum and a maximum,
' and draws a thumb, a progress fill and optional text. Property setters store their backing
' fields, then rebuild the cached brushes and bitmaps (RecreateBuffers, RecreateFill,
' RecreateGrabHandle) or recompute the thumb's pixel position (SetTrackBarPosition) before
' invalidating. OnPaint only reads those caches plus thumbX and thumbY. Mouse drags and wheel
' turns turn a pointer position or wheel delta into a value and pass it through SetValue, which
' pulls it into range before assigning Value. The Frozen flag lets SetRange change minimum,
' maximum and value together, so the thumb is repositioned and repainted once instead of after
' each step.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports FW.Utility.Image
Imports FW.ExtensionMethods
Imports System.Runtime.InteropServices
Imports System.Security.Permissions
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles
Imports System.Math
Imports System.Xml.Serialization

Namespace Forms.Controls.Metro
<DefaultEvent("Click")> _
<DefaultProperty("Value")> _
<DefaultBindingProperty("Value")> _
<ToolboxItem(True)> _
<XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroTrackBar")> _
Public Class MetroTrackBar
	Inherits MetroBaseLabelControl

#Region "Generated"
	''' <summary>
	''' Width of the horizontal thumb bitmap; SetTrackBarPosition also subtracts it from the usable
	''' track width so the thumb stays inside the border at MaximumValue.
	''' </summary>
	Private Const HANDLE_HORIZONTAL_WIDTH As Integer = 9
	''' <summary>
	''' Height of the vertical thumb bitmap; it is subtracted from the usable track height in the
	''' same way.
	''' </summary>
	Private Const HANDLE_VERTICAL_HEIGHT As Integer = 8
	Private Const HANDLE_HORIZONTAL_CENTERX As Integer = 5
	Private Const HANDLE_VERTICAL_CENTERY As Integer = 5

	''' <summary>
	''' Gradient from StartColor to EndColor across the client area. RecreateBuffers disposes the
	''' old brush before building a new one.
	''' </summary>
	Private lgbBackground As LinearGradientBrush

	''' <summary>
	''' Texture brush built once in the constructor and reused; it is painted only while
	''' ShowAlphaBackground is on.
	''' </summary>
	Private alphaBackground As TextureBrush

	''' <summary>
	''' The bitmap representing the control's border.
	''' </summary>
	Private borderBitmap As Bitmap

	''' <summary>
	''' The linear gradient brush used to fill the track bar's background.
	''' </summary>
	Private fillBrush As LinearGradientBrush

	''' <summary>
	''' The bitmap created to represent the "grabber handle".
	''' </summary>
	Private thumbBitmap As Bitmap

	''' <summary>
	''' Determines whether the thumb (grabber handle) is currently being dragged by the user.
	''' </summary>
	Private thumbBeingDragged As Boolean

	''' <summary>
	''' Determines whether the cursor is within the bounds of the control; used in detecting mouse wheel scrolls.
	''' </summary>
	Private mouseWithinControl As Boolean

	''' <summary>
	''' The thumb's x-coordinate.
	''' </summary>
	Private thumbX As Integer

	''' <summary>
	''' The thumb's y-coordinate.
	''' </summary>
	Private thumbY As Integer = 4

#End Region

	Private _showAlphaBackground As Boolean
	Private _startColor As Color = SystemColors.Control
	Private _endColor As Color = SystemColors.Window
	Private _fillStartColor As Color = Color.LightBlue
	Private _fillEndColor As Color = Color.SkyBlue
	Private _orientation As Orientation = Orientation.Horizontal
	Private _smallChange As Integer = 1
	Private _largeChange As Integer = 10
	''' <summary>
	''' Number of wheel notches that travel the whole range. The property rejects zero and negatives
	''' because OnMouseWheel divides by it.
	''' </summary>
	Private _mouseWheelPartitions As Integer = 10
	Private _minimumValue As Integer
	Private _maximumValue As Integer = 100
	''' <summary>
	''' Every setter in this class keeps this between _minimumValue and _maximumValue, either by
	''' rejecting input or by pulling it into range.
	''' </summary>
	Private _value As Integer = 50

	''' <summary>
	''' A template: OnPaint replaces {percentage} and {value} on every paint, so the stored string
	''' keeps its placeholders.
	''' </summary>
	Private _text As String = "{percentage}%"
	''' <summary>
	''' If set to true, will only set the backing fields but not reposition the thumb and invalidate the control.
	''' </summary>
	Private _Frozen As Boolean

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' UserPaint, AllPaintingInWmPaint and double buffering route all drawing through OnPaint
		' without flicker. ResizeRedraw repaints the whole control after a size change.
		SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer _
				 Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)

		alphaBackground = New TextureBrush(DrawGrid(0, 0, 8, 8, Color.Gainsboro, Color.WhiteSmoke))

		ThemeColor = _themeColor

		ctxMenu.Renderer = MetroBackend.ActiveTheme.Renderers.ToolStripRenderer
	End Sub

	<Category("Appearance")> _
	<Description("Determines whether a background image should be shown indicating whether there is any alpha within the StartColor and EndColor properties.")> _
	<Browsable(True), DefaultValue(False)> _
	Public Property ShowAlphaBackground As Boolean
		Get
			Return _showAlphaBackground
		End Get
		Set(value As Boolean)
			' The checkerboard brush does not depend on size or colour, so a repaint is enough.
			_showAlphaBackground = Value
			Invalidate()
		End Set
	End Property

	<Category("Appearance")> _
	<Description("The starting colour of background gradient for the MetroTrackBar.")> _
	<Browsable(True), DefaultValue(GetType(Color), "Control")> _
	Public Property StartColor As Color
		Get
			Return _startColor
		End Get
		Set(value As Color)
			_startColor = Value
			' RecreateBuffers rebuilds the background brush, the fill brush and the thumb. It does
			' not invalidate, so the new colour appears at the next repaint.
			RecreateBuffers()
		End Set
	End Property

	<Category("Appearance")> _
	<Description("The ending colour of background gradient for the MetroTrackBar.")> _
	<Browsable(True), DefaultValue(GetType(Color), "Window")> _
	Public Property EndColor As Color
		Get
			Return _endColor
		End Get
		Set(value As Color)
			_endColor = Value
			RecreateBuffers()
		End Set
	End Property

	<Category("Appearance")> _
	<Description("")> _
	<Browsable(True), DefaultValue(GetType(Color), "LightBlue")> _
	Public Property FillStartColor As Color
		Get
			Return _fillStartColor
		End Get
		Set(value As Color)
			_fillStartColor = Value
			' Only the fill brush uses these colours, so only it is rebuilt, not the full set of
			' buffers.
			RecreateFill()
			Invalidate()
		End Set
	End Property

	<Category("Appearance")> _
	<Description("")> _
	<Browsable(True), DefaultValue(GetType(Color), "SkyBlue")> _
	Public Property FillEndColor As Color
		Get
			Return _fillEndColor
		End Get
		Set(value As Color)
			_fillEndColor = Value
			RecreateFill()
			Invalidate()
		End Set
	End Property

	<Category("Appearance")> _
	<Description("Determines the horizontal or vertical orientation of the MetroTrackBar.")> _
	<Browsable(True), DefaultValue(GetType(Orientation), "Horizontal")> _
	Public Property Orientation As Orientation
		Get
			Return _orientation
		End Get
		Set(value As Orientation)
			_orientation = Value
			' Gradient direction, thumb shape and thumb position all depend on orientation, so
			' each is rebuilt before the repaint.
			RecreateBuffers()
			RecreateGrabHandle()
			SetTrackBarPosition()
			Invalidate()
		End Set
	End Property

	<Category("Behavior")> _
	<Description("")> _
	<Browsable(True), DefaultValue(1)> _
	Public Property SmallChange As Integer
		Get
			Return _smallChange
		End Get
		Set(value As Integer)
			_smallChange = Value
		End Set
	End Property

	<Category("Behavior")> _
	<Description("")> _
	<Browsable(True), DefaultValue(10)> _
	Public Property LargeChange As Integer
		Get
			Return _largeChange
		End Get
		Set(value As Integer)
			_largeChange = Value
		End Set
	End Property

	<Category("Behavior")> _
	<Description("")> _
	<Browsable(True), DefaultValue(10)> _
	Public Property MouseWheelPartitions As Integer
		Get
			Return _mouseWheelPartitions
		End Get
		Set(value As Integer)
			' Zero would make OnMouseWheel divide by zero, and a negative count would reverse the
			' wheel direction.
			If value > 0 Then
				_mouseWheelPartitions = Value
			Else
				Throw New ArgumentOutOfRangeException("MouseWheelPartitions", "Parameter must be greater than zero (0).")
			End If
		End Set
	End Property

	<Category("Behavior")> _
	<Description("The lower limit of the range the MetroTrackBar is working with.")> _
	<Browsable(True), DefaultValue(0)> _
	Public Property MinimumValue As Integer
		Get
			Return _minimumValue
		End Get
		Set(value As Integer)
			' The range is kept valid by pushing MaximumValue up when the new minimum exceeds it,
			' and the value is pulled into the new range.
			If _minimumValue <> Value Then
				If Value > _maximumValue Then
					_maximumValue = Value
				End If

				_minimumValue = Value
				_value = _value.EnsureBetween(_minimumValue, _maximumValue)

				' While frozen, only the fields change. SetRange repositions and repaints once
				' after all three values are set.
				If _Frozen = False Then
					SetTrackBarPosition()
					Invalidate()
				End If
			End If
		End Set
	End Property

	<Category("Behavior")> _
	<Description("The upper limit of the range the MetroTrackBar is working with.")> _
	<Browsable(True), DefaultValue(100)> _
	Public Property MaximumValue As Integer
		Get
			Return _maximumValue
		End Get
		Set(value As Integer)
			' The range is kept valid by pulling MinimumValue down when the new maximum is below
			' it, and the value is pulled into the new range.
			If _maximumValue <> Value Then
				If Value < _minimumValue Then
					_minimumValue = Value
				End If

				_maximumValue = Value
				_value = _value.EnsureBetween(_minimumValue, _maximumValue)

				If _Frozen = False Then
					SetTrackBarPosition()
					Invalidate()
				End If
			End If
		End Set
	End Property

	<Category("Behavior")> _
	<Description("The numeric value that represents the current position of the scroll box on the track bar.")> _
	<Browsable(True), DefaultValue(50)> _
	Public Property Value As Integer
		Get
			Return _value
		End Get
		Set(value As Integer)
			' Out-of-range values throw here instead of being pulled into range. Callers that want
			' pulling, such as the mouse handlers, go through SetValue.
			If _value <> Value Then
				If Value < _minimumValue Then
					Throw New ArgumentOutOfRangeException(String.Format("{0} cannot be lower than {1}.", "value", "MinimumValue"))
				End If

				If Value > _maximumValue Then
					Throw New ArgumentOutOfRangeException(String.Format("{0} cannot be higher than {1}.", "value", "MaximumValue"))
				End If

				_value = Value

				If _Frozen = False Then
					SetTrackBarPosition()
					Invalidate()
				End If
			End If
		End Set
	End Property

	<Category("Appearance")> _
	<Description("The text to display for the MetroTrackBar. Supported Codes: {percentage}, {value}")> _
	<Browsable(True), DefaultValue("{percentage}%")> _
	Public Overrides Property Text As String
		Get
			Return _text
		End Get
		Set(value As String)
			_text = Value
			' Text is only drawn on horizontal bars, but it is still invalidated on vertical ones.
			If _Frozen = False Then Invalidate()

		End Set
	End Property

	<Category("Behavior")> _
	<Description("")> _
	<Browsable(False), DefaultValue(False)> _
	Public Property Frozen As Boolean
		Get
			Return _Frozen
		End Get
		Set(value As Boolean)
			' Setting this back to False does not reposition or repaint on its own; the next value
			' change or SetRange does.
			_Frozen = Value
		End Set
	End Property
#Region "Event Handling"

	#Region "Mouse Handling"

	Protected Overrides Sub OnMouseEnter(e As EventArgs)
		MyBase.OnMouseEnter(e)

		' OnMouseWheel reads this flag, so the wheel moves the value only while the pointer is
		' over the control.
		mouseWithinControl = True
	End Sub

	Protected Overrides Sub OnMouseLeave(e As EventArgs)
		MyBase.OnMouseLeave(e)

		mouseWithinControl = False
	End Sub

	Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
		MyBase.OnMouseDown(e)

		If e.Button = MouseButtons.Left Then
			' The press is handled as a move at once, so a click anywhere on the track jumps the
			' thumb there and dragging continues from that point.
			thumbBeingDragged = True

			OnMouseMove(e)
		End If
	End Sub

	Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
		MyBase.OnMouseMove(e)

		If thumbBeingDragged = True Then
			Dim location As Point = e.Location
			Dim valueRelativeToThumbPosition, thumbSize As Integer

			' Only the coordinate along the track's axis matters.
			valueRelativeToThumbPosition = If([Orientation] = Orientation.Horizontal, location.X, location.Y)

			' For example, Height 24 (Width 24 on a vertical bar) gives (24 - 20) >> 1 = 2 pixels
			' trimmed from each end of the track.
			thumbSize = (If([Orientation] = Orientation.Horizontal, Height, Width) - 20) >> 1

			' Shifts the coordinate so the trimmed start of the track maps to zero.
			valueRelativeToThumbPosition -= thumbSize

			' Value units per pixel of usable track. Example: Width 200, Height 24 gives a trim of
			' 2, so 196 usable pixels. With a range of 0–100, a click at X 100 becomes 98 × 100 /
			' 196 = 50.
			Dim multiplier As Single = CType(_maximumValue - _minimumValue, Single) / CType(((If([Orientation] = Orientation.Horizontal, Me.ClientSize.Width, Me.ClientSize.Height)) - (2 * thumbSize)), Single)
			' Vertical and right-to-left bars are inverted, so the top (or left) edge gives
			' MaximumValue and the bottom (or right) edge gives MinimumValue.
			Dim newValue As Integer = If([Orientation] = Orientation.Horizontal AndAlso RightToLeft <> RightToLeft.Yes, CInt(valueRelativeToThumbPosition * multiplier + _minimumValue), CInt(_maximumValue - valueRelativeToThumbPosition * multiplier))

			' Pointer positions past either end give values outside the range; SetValue pulls them
			' back to the nearest bound.
			SetValue(newValue)
		End If
	End Sub

	Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
		MyBase.OnMouseUp(e)

		If thumbBeingDragged = True AndAlso e.Button = MouseButtons.Left Then
			' Only a left release ends the drag, matching the left press that started it.
			thumbBeingDragged = False
		End If
	End Sub

	Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
		MyBase.OnMouseWheel(e)

		If mouseWithinControl = True Then
			' WinForms delivers wheel events as HandledMouseEventArgs. Marking the event handled
			' keeps the wheel from also scrolling a parent.
			DirectCast(e, HandledMouseEventArgs).Handled = True

			' One notch has a delta of 120. With a range of 0–100 and 10 partitions it moves the
			' value by 10, and a negative delta moves it down. With a range of 5, one notch gives
			' 0.5, which CType rounds to 0, so the value does not change.
			Dim wheelChange As Integer = CType((((e.Delta / 120.0) * (_maximumValue - _minimumValue)) / _mouseWheelPartitions), Integer)

			' SetValue pulls the sum into range, so turning the wheel past an end stops at that
			' bound instead of throwing.
			SetValue(Me.Value + wheelChange)
		End If
	End Sub

	Protected Overrides Sub OnKeyUp(e As KeyEventArgs)
		MyBase.OnKeyUp(e)

	End Sub

	#End Region

	#Region "Layout"

	Protected Overrides Sub OnResize(e As EventArgs)
		MyBase.OnResize(e)

		' The brushes, border, thumb and thumb position all derive from Width and Height.
		' ResizeRedraw triggers the repaint.
		RecreateBuffers()
		SetTrackBarPosition()
	End Sub
	#End Region

#End Region

#Region "Rendering"

	Protected Overrides Sub OnPaint(e As PaintEventArgs)
		' With AllPaintingInWmPaint set, the background is painted here, before anything else is
		' layered on top.
		Me.InvokePaintBackground(Me, e) 'Force Background Draw

		If _showAlphaBackground Then
			' The checkerboard is painted before the background, so any alpha in StartColor and
			' EndColor lets it show through. Both are inset 2 pixels to sit inside the border.
			e.Graphics.FillRectangle(alphaBackground, 2, 2, borderBitmap.Width - 4, borderBitmap.Height - 4)
		End If

		' borderBitmap, lgbBackground, fillBrush and thumbBitmap are built by RecreateBuffers, which
		' OnResize runs when InitializeComponent sets Size. Painting relies on that having happened.
		' The background spans the track; the fill covers it from the minimum end up to the thumb.
		e.Graphics.FillRectangle(lgbBackground, 2, 2, borderBitmap.Width - 4, borderBitmap.Height - 4)
		If Orientation = Orientation.Vertical Then
			' On vertical bars the minimum is at the bottom, so the fill runs from the thumb down
			' to the bottom inset.
			e.Graphics.FillRectangle(fillBrush, 2, thumbY, borderBitmap.Width - 4, borderBitmap.Height - 2 - thumbY)
		ElseIf RightToLeft = RightToLeft.Yes Then
			' With RightToLeft the minimum is on the right, so the fill runs from the thumb to the
			' right inset.
			e.Graphics.FillRectangle(fillBrush, thumbX, 2, borderBitmap.Width - 2 - thumbX, borderBitmap.Height - 4)
		Else
			e.Graphics.FillRectangle(fillBrush, 2, 2, thumbX - 2, borderBitmap.Height - 4)
		End If

		If Orientation = Orientation.Horizontal Then
			' Text is drawn only on horizontal bars.
			If Text.IsNotEmpty Then
				Dim range As Integer = _maximumValue - _minimumValue
				' CLng keeps the product from overflowing Integer, and an empty range shows 0.
				' Example: range 0–200 with value 50 gives 50 × 100 \ 200 = 25; integer division
				' drops fractions.
				Dim percentage As Integer = If(range > 0, CInt((CLng(_value) - _minimumValue) * 100 \ range), 0)
				Dim drawingText As String = Text.Replace("{percentage}", percentage.ToString).Replace("{value}", Value.ToString)
				Dim textSize As Size = TextRenderer.MeasureText(drawingText, Font)

				' The text is drawn before the thumb, so the thumb covers any text beneath it.
				TextRenderer.DrawText(e.Graphics, drawingText, Font, DisplayRectangle, ForeColor)

			End If
		End If

		If Orientation = Orientation.Horizontal Then
			e.Graphics.DrawImage(thumbBitmap, thumbX, 2, thumbBitmap.Width, thumbBitmap.Height)
		Else
			e.Graphics.DrawImage(thumbBitmap, 2, thumbY, thumbBitmap.Width, thumbBitmap.Height)
		End If

		' The border bitmap is drawn last so its edges sit over the fill and the thumb.
		e.Graphics.DrawImage(borderBitmap, 0, 0, borderBitmap.Width, borderBitmap.Height)
	End Sub

#End Region

#Region "Public Methods"

	Private Sub metroTrackBar_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
		If thumbBeingDragged = True Then

		End If
	End Sub

	Private Sub ctxMenu_Opening(sender As Object, e As CancelEventArgs) Handles ctxMenu.Opening
		' Each menu item is enabled only when the value can still move toward that end.
		ctxMenu_SetToMinimum.Enabled = _value > _minimumValue
		ctxMenu_SetToMaximum.Enabled = _value < _maximumValue
	End Sub

	Private Sub ctxMenu_SetToMinimum_Click(sender As Object, e As EventArgs) Handles ctxMenu_SetToMinimum.Click
		Value = MinimumValue
	End Sub

	Private Sub ctxMenu_SetToMaximum_Click(sender As Object, e As EventArgs) Handles ctxMenu_SetToMaximum.Click
		Value = MaximumValue
	End Sub

	''' <summary>
	''' Returns the stored value, which can differ from the argument. Example: with a range of
	''' 0–100, SetValue(150) stores 100 and returns 100.
	''' </summary>
	Public Function SetValue(value As Integer) As Integer
		Me.Value = value.EnsureBetween(_minimumValue, _maximumValue)
		Return _value
	End Function

	''' <summary>
	''' Nothing happens when all three already match. Minimum is set before Maximum, so an inverted
	''' pair ends as a single point. For example, SetRange(50, 10, 10) first pushes the maximum to
	''' 50, then pulls the minimum down to 10. The value must lie within the final range or the
	''' Value setter throws.
	''' </summary>
	Public Sub SetRange(minimum As Integer, maximum As Integer, value As Integer)
		If minimum <> MinimumValue OrElse maximum <> MaximumValue OrElse Me.Value <> value Then
			_Frozen = True

			MinimumValue = minimum
			MaximumValue = maximum
			Me.Value = value

			_Frozen = False

			' Frozen suppressed the per-setter updates, so the thumb is positioned once for the
			' final range and value.
			SetTrackBarPosition()

			Invalidate()
		End If
	End Sub

	Public Sub SetToMinimum()
		Me.Value = MinimumValue
	End Sub

	Public Sub SetToMaximum()
		Me.Value = MaximumValue
	End Sub

#End Region

#Region "Helper Methods"

	''' <summary>
	''' Aligns the x/y coordinate of the thumb to the track bar's value.
	''' </summary>
	Private Sub SetTrackBarPosition()
		' Each branch maps the value linearly onto the track between the 2-pixel insets, leaving
		' room for the thumb's own size. An empty range puts the thumb at the start inset.
		Dim range As Integer = MaximumValue - MinimumValue
		If [Orientation] = Orientation.Vertical Then
			' The maximum is at the top. Example: Height 100, range 0–100, value 25 gives 75 × 88
			' \ 100 = 66, so thumbY is 68.
			thumbY = 2 + If(range > 0, CInt(CLng(MaximumValue - Value) * (Height - 4 - HANDLE_VERTICAL_HEIGHT) \ range), 0)
		Else
			If [Orientation] = Orientation.Horizontal AndAlso RightToLeft = RightToLeft.Yes Then
				' The right-to-left mapping is mirrored: MaximumValue sits at the left inset.
				thumbX = 2 + If(range > 0, CInt(CLng(MaximumValue - Value) * (Width - 4 - HANDLE_HORIZONTAL_WIDTH) \ range), 0)
			Else
				' Example: Width 200, range 0–100, value 50 gives 50 × 187 \ 100 = 93, so thumbX
				' is 95. CLng keeps the product from overflowing.
				thumbX = 2 + If(range > 0, CInt(CLng(Value - MinimumValue) * (Width - 4 - HANDLE_HORIZONTAL_WIDTH) \ range), 0)
			End If
		End If
	End Sub

#End Region

#Region "Initialization Helper Methods"

	''' <summary>
	''' Recreates buffers for the background graphics -- typically called after a resize or change in the location/color of the brushes used to draw the graphics.
	''' </summary>
	Private Sub RecreateBuffers()
		Dim rect As New Rectangle(0, 0, Width - 1, Height - 1)
		Dim mode As LinearGradientMode = If([Orientation] = Orientation.Horizontal, LinearGradientMode.Horizontal, LinearGradientMode.Vertical)

		If lgbBackground IsNot Nothing Then
			lgbBackground.Dispose()
		End If

		' The gradient runs along the track's axis, chosen by orientation.
		lgbBackground = New LinearGradientBrush(rect, _startColor, _endColor, mode)

		' The fill and the thumb are rebuilt on every call, since their sizes follow the control's
		' size.
		RecreateFill()
		RecreateGrabHandle()

		' Create the border bitmap.
		If borderBitmap Is Nothing OrElse borderBitmap.Width <> Width OrElse borderBitmap.Height <> Height Then
			' The border depends only on size, so it is rebuilt only when the cached bitmap's size
			' differs from the control's.
			If borderBitmap IsNot Nothing Then
				borderBitmap.Dispose()
			End If

			' The bitmap starts fully transparent, so only the drawn rings cover the fill and
			' thumb when it is painted on top.
			borderBitmap = New Bitmap(Width, Height, Imaging.PixelFormat.Format32bppPArgb)

			Using g As Graphics = Graphics.FromImage(borderBitmap)
				' From the outside in: a faint dark edge, a white ring, then a darker inner ring.
				g.DrawRectangle(New Pen(Color.FromArgb(16, Color.Black), 1), 0, 0, borderBitmap.Width - 1, borderBitmap.Height - 1)
				g.DrawRectangle(Pens.White, 1, 1, borderBitmap.Width - 3, borderBitmap.Height - 3)
				g.DrawRectangle(New Pen(Color.FromArgb(32, Color.Black), 1), 2, 2, borderBitmap.Width - 5, borderBitmap.Height - 5)
				' These extra top and left lines give the track an inset shadow.
				g.DrawLine(New Pen(Color.FromArgb(32, Color.Black), 1), 2, 2, borderBitmap.Width - 3, 2)
				g.DrawLine(New Pen(Color.FromArgb(24, Color.Black), 1), 3, 3, borderBitmap.Width - 4, 3)
				g.DrawLine(New Pen(Color.FromArgb(16, Color.Black), 1), 3, 3, 3, borderBitmap.Height - 4)
			End Using
		End If
	End Sub

	''' <summary>
	''' Recreates the fill brush.
	''' </summary>
	Private Sub RecreateFill()
		Dim rect As New Rectangle(0, 0, Width - 1, Height - 1)
		Dim mode As LinearGradientMode = If([Orientation] = Orientation.Horizontal, LinearGradientMode.Horizontal, LinearGradientMode.Vertical)

		If fillBrush IsNot Nothing Then
			fillBrush.Dispose()
		End If

		' The fill brush spans the whole control, so the visible part of the gradient depends on
		' how far the fill extends.
		fillBrush = New LinearGradientBrush(rect, _fillStartColor, _fillEndColor, mode)
	End Sub

	''' <summary>
	''' Recreates the grab handle.
	''' </summary>
	Private Sub RecreateGrabHandle()
		If thumbBitmap IsNot Nothing Then
			thumbBitmap.Dispose()
		End If

		If [Orientation] = Orientation.Horizontal Then
			' The horizontal thumb is a fixed width and spans the height inside the 2-pixel top
			' inset that OnPaint draws it at.
			thumbBitmap = New Bitmap(HANDLE_HORIZONTAL_WIDTH, Height - 2, Imaging.PixelFormat.Format32bppPArgb)

			Using g As Graphics = Graphics.FromImage(thumbBitmap)
				g.DrawLine(New Pen(Color.FromArgb(16, Color.Black), 1), 1, 1, 1, thumbBitmap.Height - 4)
				g.DrawLine(New Pen(Color.FromArgb(24, Color.Black), 1), 2, 1, 2, thumbBitmap.Height - 4)
				g.DrawRectangle(New Pen(Color.FromArgb(32, Color.Black), 1), 2, 0, thumbBitmap.Width - 3, thumbBitmap.Height - 3)
				g.FillRectangle(Brushes.White, 3, 1, 2, thumbBitmap.Height - 4)
				g.DrawLine(Pens.White, 5, 1, 5, 2)
				g.DrawLine(Pens.White, 5, thumbBitmap.Height - 5, 5, thumbBitmap.Height - 4)
				g.FillRectangle(Brushes.White, 6, 1, 2, thumbBitmap.Height - 4)
				g.DrawLine(Pens.Transparent, 5, 3, 5, thumbBitmap.Height - 6)
			End Using
		Else
			' The vertical thumb spans the width minus the border and has a fixed height, matching
			' the height SetTrackBarPosition reserves.
			thumbBitmap = New Bitmap(Width - 3, HANDLE_VERTICAL_HEIGHT, Imaging.PixelFormat.Format32bppPArgb)

			Using g As Graphics = Graphics.FromImage(thumbBitmap)
				g.DrawLine(New Pen(Color.FromArgb(30, Color.Black), 1), 0, 0, thumbBitmap.Width - 3, 0)
				g.FillRectangle(Brushes.White, 1, 1, thumbBitmap.Width - 3, 2)
				g.DrawLine(Pens.White, 1, 3, 2, 3)
				g.DrawLine(Pens.White, thumbBitmap.Width - 4, 3, thumbBitmap.Width - 3, 3)
				g.FillRectangle(Brushes.White, 1, 4, thumbBitmap.Width - 3, 2)
				g.DrawLine(New Pen(Color.FromArgb(52, Color.Black), 1), 0, 6, thumbBitmap.Width - 2, 6)
				g.DrawLine(New Pen(Color.FromArgb(24, Color.Black), 1), 0, 7, thumbBitmap.Width - 2, 7)
			End Using
		End If
	End Sub

#End Region


End Class
End Namespace
