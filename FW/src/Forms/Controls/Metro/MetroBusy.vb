' A busy indicator that animates by highlighting one segment at a time. PopulateSegmentRects
' divides the control into rectangles from the style, segment count, padding and size.
' RedrawBackbuffer paints them into an off-screen bitmap, filling the active one with the active
' brush, and OnPaint only copies that bitmap onto the control. The tmrAnimate timer moves
' _activeSegment on each tick according to Direction. Start and Stop switch the timer and
' optionally the visibility, and IsBusy mirrors the timer's state. RecreateColors resolves both
' theme colours into new brushes and repaints the bitmap.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Xml.Serialization
Imports FW.Themes

Namespace Forms.Controls.Metro
Partial Public Class MetroBusy
	Inherits MetroBaseControl

	''' <summary>
	''' Segment rectangles in animation order; an index in this list is what ActiveSegment refers
	''' to.
	''' </summary>
	Private segmentRects As New List(Of Rectangle)
	Private backBuffer As Bitmap
	''' <summary>
	''' The size the bitmap was created at; a mismatch with the control's size makes
	''' RedrawBackbuffer reallocate it.
	''' </summary>
	Private backBufferWidth, backBufferHeight As Integer
	''' <summary>
	''' Set only at the end of the constructor, so the constructor's call to RecreateColors leaves
	''' the brushes taken from MetroBackend.ActiveTheme by the field initialisers undisposed; later
	''' calls dispose only brushes this control created.
	''' </summary>
	Private hasStartedUp As Boolean
	Private ReadOnly rnd As Random
	
	#Region " Properties "

    Private _indicatorStyle As StyleFlag = StyleFlag.Square
	<EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroBusy.StyleFlag")> 
	Public Enum StyleFlag
		Square = 0
		Horizontal = 1
		Vertical = 2
	End Enum
    <Category("Appearance"), Description("Gets or sets the style of the busy indicator."), Browsable(True), DefaultValue(GetType(StyleFlag), "Square")>
	Public Property IndicatorStyle As StyleFlag
		Get
			Return _indicatorStyle
		End Get
		Set(ByVal value As StyleFlag)
			_indicatorStyle = value
			' Square always has four quadrants, so the count is forced back to 4 whatever Segments
			' held before.
			If _indicatorStyle = StyleFlag.Square Then
				_segments = 4
			End If
			PopulateSegmentRects()
			RedrawBackbuffer()
		End Set
	End Property

    Private _styleEffect As StyleEffectFlag = StyleEffectFlag.Flat
	<EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroBusy.StyleEffectFlag")> 
	Public Enum StyleEffectFlag
		Flat = 0
		Gloss = 1
	End Enum
    <Category("Appearance"), Description("Gets or sets active segments should be drawn."), Browsable(True), DefaultValue(GetType(StyleEffectFlag), "Flat")>
	Public Property StyleEffect As StyleEffectFlag
		Get
			Return _styleEffect
		End Get
		Set(ByVal value As StyleEffectFlag)
			_styleEffect = value
			RedrawBackbuffer()
		End Set
	End Property

    Private _direction As DirectionFlag = DirectionFlag.Forward
	<EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroBusy.DirectionFlag")> 
	Public Enum DirectionFlag
		Forward = 0
		ForwardBounce = 1
		ForwardOneShot = 2
		Backward = 3
		BackwardOneShot = 4
		Random = 5
	End Enum
    <Category("Appearance"), Description("Gets or sets the direction and movement style of the busy indicator during its busy animation."), Browsable(True), DefaultValue(GetType(DirectionFlag), "Forward")>
	Public Property Direction As DirectionFlag
		Get
			Return _direction
		End Get
		Set(ByVal value As DirectionFlag)
			_direction = value
		End Set
	End Property

    Private _segments As Integer = 4
    <Category("Appearance"), Description("Gets or sets the number of segments the busy indicator has. Not all Styles support this property."), Browsable(True), DefaultValue(4)>
	Public Property Segments As Integer
		Get
			Return _segments
		End Get
		Set(ByVal value As Integer)
			' The Horizontal and Vertical styles divide by this count, so it must be at least 1.
			' The Square style keeps exactly four quadrants.
			_segments = If(_indicatorStyle = StyleFlag.Square, 4, value)
			' The list is replaced with one sized for the new count, then refilled immediately.
			segmentRects = New List(Of Rectangle)(_segments)
			PopulateSegmentRects()
			RedrawBackbuffer()
		End Set
	End Property

    Private _segmentPadding As Integer = 1
    <Category("Appearance"), Description("Gets or sets the size of the border, in pixels, around each segment."), Browsable(True), DefaultValue(1)>
	Public Property SegmentPadding As Integer
		Get
			Return _segmentPadding
		End Get
		Set(ByVal value As Integer)
			_segmentPadding = value
			PopulateSegmentRects()
			RedrawBackbuffer()
		End Set
	End Property

    ''' <summary>
    ''' -1 means no segment is highlighted, since no rectangle index matches it when
    ''' RedrawBackbuffer fills the segments.
    ''' </summary>
    Private _activeSegment As Integer = -1
    <Category("Appearance"), Description("Gets or sets the currently-active animated segment portion. This is done automatically when Start is called or IsBusy is set to True."), Browsable(False), DefaultValue(0), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore(), Newtonsoft.Json.JsonIgnore()>
	Public Property ActiveSegment As Integer
		Get
			Return _activeSegment
		End Get
		Set(ByVal value As Integer)
			_activeSegment = value
			' Assigning through the property repaints at once; the tick handler writes the field
			' directly and repaints once at its end.
			RedrawBackbuffer()
		End Set
	End Property

	Protected Friend _segmentInactiveTheme As AccentedColor = AccentedColor.Accent
	Protected Friend _segmentInactiveColor As Color = MetroBackend.ActiveTheme.Colors.Accent
	Protected Friend _segmentInactiveBrush As Brush = MetroBackend.ActiveTheme.Brushes.Accent
    <Category("Appearance"), Description(""), Browsable(True), DefaultValue(GetType(AccentedColor), "Accent")>
	Public Property SegmentInactiveTheme As AccentedColor
		Get
			Return _segmentInactiveTheme
		End Get
		Set(value As AccentedColor)
			_segmentInactiveTheme = value
			RecreateColors()
			RedrawBackbuffer()
			Invalidate()
		End Set
	End Property

	Protected Friend _segmentActiveTheme As AccentedColor = AccentedColor.AccentLightest
	Protected Friend _segmentActiveColor As Color = MetroBackend.ActiveTheme.Colors.AccentLightest
	Protected Friend _segmentActiveBrush As Brush = MetroBackend.ActiveTheme.Brushes.AccentLightest
    <Category("Appearance"), Description(""), Browsable(True), DefaultValue(GetType(AccentedColor), "AccentLightest")>
	Public Property SegmentActiveTheme As AccentedColor
		Get
			Return _segmentActiveTheme
		End Get
		Set(value As AccentedColor)
			_segmentActiveTheme = value
			RecreateColors()
			RedrawBackbuffer()
			Invalidate()
		End Set
	End Property

    Private _animationInterval As Integer = 100
    <Category("Behavior"), Description("The amount of time, in milliseconds, between each segment should be active for. Default is 100."), Browsable(True), DefaultValue(100)>
	Public Property AnimationInterval As Integer
		Get
			Return _animationInterval
		End Get
		Set(ByVal value As Integer)
			_animationInterval = value
			' A running timer is restarted so the new interval takes effect straight away.
			If tmrAnimate.Enabled Then
				tmrAnimate.Stop()
				tmrAnimate.Interval = _animationInterval
				tmrAnimate.Start()
			Else
				tmrAnimate.Interval = _animationInterval
			End If
		End Set
	End Property

	<Category("Behavior"), Description("Gets or sets if the busy control is animating, indicating a busy state."), Browsable(False), DefaultValue(0), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore(), Newtonsoft.Json.JsonIgnore()>
	Public Property IsBusy As Boolean
		Get
			Return tmrAnimate.Enabled
		End Get
		Set(ByVal value As Boolean)
			' Only a change of state calls Start or Stop, so setting the current value again does
			' nothing.
			If Not tmrAnimate.Enabled = value Then
				If value Then
					Start()
				Else
					[Stop]()
				End If
			End If
		End Set
	End Property
	
	#End Region

	#Region " Control "

	Public Sub New()
		InitializeComponent()

		SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)

		rnd = New Random()
		segmentRects = New List(Of Rectangle)()

		RecreateColors()
		hasStartedUp = True
	End Sub

	Public Overrides Sub RecreateColors()
		_segmentInactiveColor = MetroBackend.GetThemedColor(_segmentInactiveTheme, Me.BackColor, Me.ForeColor)
		' The brush is disposed before being replaced; the same rule applies to the active brush
		' below.
		If hasStartedUp AndAlso _segmentInactiveBrush IsNot Nothing Then _segmentInactiveBrush.Dispose()
		_segmentInactiveBrush = New SolidBrush(_segmentInactiveColor)

		_segmentActiveColor = MetroBackend.GetThemedColor(_segmentActiveTheme, Me.BackColor, Me.ForeColor)
		If hasStartedUp AndAlso _segmentActiveBrush IsNot Nothing Then _segmentActiveBrush.Dispose()
		_segmentActiveBrush = New SolidBrush(_segmentActiveColor)

		RedrawBackbuffer()
		Invalidate()
	End Sub

	Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
		' Zero-sized controls are skipped because a Bitmap cannot be created with zero width or
		' height.
		If (Me.Width <> 0 AndAlso Me.Height <> 0) Then RedrawBackbuffer()
		MyBase.OnResize(eventargs)
	End Sub

	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		InvokePaintBackground(Me, e)
		' The bitmap is drawn at its recorded size over the painted background, so the control's
		' transparent background only shows where the bitmap has no pixels.
		e.Graphics.DrawImage(backBuffer, 0, 0, backBufferWidth, backBufferHeight)
	End Sub

	''' <summary>
	''' Bounce direction for ForwardBounce; it is kept across Stop and Start.
	''' </summary>
	Private animatingForward As Boolean = True

	Private Sub tmrAnimate_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnimate.Tick
		' With four segments Forward cycles 0,1,2,3,0,…; ForwardOneShot instead stops after
		' segment 3 and sets ActiveSegment to -1.
		If _direction = DirectionFlag.Forward OrElse _direction = DirectionFlag.ForwardOneShot Then
			If _activeSegment < _segments - 1 Then
				_activeSegment += 1
			ElseIf _direction = DirectionFlag.ForwardOneShot Then
				[Stop]()
				ActiveSegment = -1
			Else
				_activeSegment = 0
			End If
		ElseIf _direction = DirectionFlag.Backward OrElse _direction = DirectionFlag.BackwardOneShot Then
			' Backward with four segments cycles 3,2,1,0,3,…; BackwardOneShot stops after 0.
			If _activeSegment > 0 Then
				_activeSegment -= 1
			ElseIf _direction = DirectionFlag.BackwardOneShot Then
				[Stop]()
				ActiveSegment = -1
			Else
				_activeSegment = _segments - 1
			End If
		ElseIf _direction = DirectionFlag.ForwardBounce Then
			' Tracing four segments from 0 gives 0,1,2,3,2,1,0,1,…: on reaching an end it flips
			' direction and steps back in the same tick, so each end is shown for only one tick.
			If animatingForward Then
				If _activeSegment < _segments - 1 Then
					_activeSegment += 1
				Else
					animatingForward = False
					_activeSegment -= 1
				End If
			Else
				If _activeSegment > 0 Then
					_activeSegment -= 1
				Else
					animatingForward = True
					_activeSegment = 1
				End If
			End If
		ElseIf _direction = DirectionFlag.Random Then
			' Random (with no filtering to avoid recently-activated segments again)
			_activeSegment = rnd.Next(0, _segments)
		End If

		RedrawBackbuffer()
	End Sub

	Public Sub Start(Optional ByVal autoShow As Boolean = True)
		If Not tmrAnimate.Enabled Then
			' The rectangles are rebuilt so they match the current size and style before the first
			' frame.
			PopulateSegmentRects()
			' Backward directions begin at the last segment so their first tick moves to the one
			' before it.
			ActiveSegment = If(_direction = DirectionFlag.Backward OrElse _direction = DirectionFlag.BackwardOneShot, _segments - 1, 0)
			tmrAnimate.Enabled = True
			' autoShow makes the control visible when it starts; Stop's autoHide reverses this.
			If autoShow AndAlso Not Me.Visible Then Me.Visible = True
		End If
	End Sub

	Public Sub [Stop](Optional ByVal autoHide As Boolean = True)
		If tmrAnimate.Enabled Then
			tmrAnimate.Enabled = False
			If autoHide AndAlso Me.Visible Then Me.Visible = False
			' Resetting to -1 repaints every segment as inactive for the next time it is shown.
			ActiveSegment = -1
		End If
	End Sub

	Private Sub RedrawBackbuffer()
		If Me.Width <> 0 AndAlso Me.Height <> 0 Then
			' The bitmap is reallocated only on a size change; the rectangles depend on the size,
			' so they are rebuilt with it.
			If backBuffer Is Nothing OrElse backBufferWidth <> Me.Width OrElse backBufferHeight <> Me.Height Then
				backBufferWidth = Me.Width
				backBufferHeight = Me.Height
				If backBuffer IsNot Nothing Then backBuffer.Dispose()
				' Premultiplied ARGB is the 32-bit format GDI+ draws fastest.
				backBuffer = New Bitmap(backBufferWidth, backBufferHeight, PixelFormat.Format32bppPArgb)
				PopulateSegmentRects()
			End If

			' Painting waits until RecreateColors has created both brushes.
			If _segmentActiveBrush IsNot Nothing AndAlso _segmentInactiveBrush IsNot Nothing Then
				Using g As Graphics = Graphics.FromImage(backBuffer)

					' Clear background and draw inactive rectangles
					g.Clear(_segmentInactiveColor)

					' Draw each segment
					For i = 0 To segmentRects.Count - 1
						g.FillRectangle(If(_activeSegment = i, _segmentActiveBrush, _segmentInactiveBrush), segmentRects(i))
					Next
				End Using

				Invalidate()
			End If
		End If
	End Sub

	Private Sub PopulateSegmentRects()
		If segmentRects Is Nothing Then
			segmentRects = New List(Of Rectangle)()
		Else
			segmentRects.Clear()
		End If

		Dim w, h As Integer

		Select Case _indicatorStyle
			Case StyleFlag.Square
				' Quadrants are added clockwise from top-left, so Forward travels clockwise. For a
				' 40×40 control with padding 1, each quadrant is 19×19, at (0,0), (21,0), (21,21)
				' and (0,21), leaving a 2-pixel gap between them.
				segmentRects.Add(New Rectangle(0, 0, Me.Width \ 2 - _segmentPadding, Me.Height \ 2 - _segmentPadding))
				segmentRects.Add(New Rectangle(Me.Width \ 2 + _segmentPadding, 0, Me.Width \ 2 - _segmentPadding, Me.Height \ 2 - _segmentPadding))
				segmentRects.Add(New Rectangle(Me.Width \ 2 + _segmentPadding, Me.Height \ 2 + _segmentPadding, Me.Width \ 2 - _segmentPadding, Me.Height \ 2 - _segmentPadding))
				segmentRects.Add(New Rectangle(0, Me.Height \ 2 + _segmentPadding, Me.Width \ 2 - _segmentPadding, Me.Height \ 2 - _segmentPadding))

			Case StyleFlag.Horizontal
				' For width 100, four segments and padding 1, w is 25, so the rectangles start at
				' x = 0, 25, 50 and 75 and are 24 wide; pixels lost to integer division remain at
				' the right edge.
				w = Me.Width \ _segments
				For i = 0 To _segments - 1
					segmentRects.Add(New Rectangle(i * w, 0, w - _segmentPadding, Me.Height))
				Next

			Case StyleFlag.Vertical
				' The vertical style splits the height the same way; for height 50 and four
				' segments, h is 12 and the bottom 2 pixels are left uncovered.
				h = Me.Height \ _segments
				For i = 0 To _segments - 1
					segmentRects.Add(New Rectangle(0, i * h, Me.Width, h - _segmentPadding))
				Next
		End Select
	End Sub

	#End Region

End Class
End Namespace
