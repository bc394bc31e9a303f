' Busy indicator control that lights one segment at a time from a row, a column or a 2x2 grid of
' rectangles. PopulateSegmentRects computes the segment geometry into segmentRects.
' RedrawBackbuffer paints every segment into an off-screen bitmap, and OnPaint only copies that
' bitmap to the screen. Property setters, color handlers and the timer tick change state and then
' call RedrawBackbuffer, so each visible change goes through it. Start and Stop switch the
' animation timer and can show or hide the control, and IsBusy simply reports and sets that
' timer's state.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace Controls
<DefaultProperty("Style"), DefaultEvent("MouseUp")>
Public Class MetroBusy
    Inherits MetroBaseControl

#Region " Variables "

    ''' <summary>
    ''' Rectangles in control coordinates whose list index matches _activeSegment; rebuilt whenever
    ''' the style, count, padding or control size changes.
    ''' </summary>
    Private segmentRects As New List(Of Rectangle)
    ''' <summary>
    ''' The width and height record the size the bitmap was created at, so RedrawBackbuffer can tell
    ''' when a resize requires a new bitmap.
    ''' </summary>
    Private backBuffer As Bitmap, backBufferWidth As Integer, backBufferHeight As Integer
    ''' <summary>
    ''' Starts as a shared theme brush; only brushes created by this control are ever disposed.
    ''' </summary>
    Private foreBrushLight As Brush = MetroBackend.ActiveTheme.Brushes.AccentLightLight
    ''' <summary>
    ''' True once foreBrushLight holds a brush made here, so the next replacement disposes it and
    ''' never the theme's brush.
    ''' </summary>
    Private ownsForeBrushLight As Boolean
    ''' <summary>
    ''' Same ownership rule as ownsForeBrushLight, applied to _inactiveSegmentBrush.
    ''' </summary>
    Private ownsInactiveSegmentBrush As Boolean
    Private rnd As Random
    Private _backColor As Color = Color.Transparent
    Private _backBrush As Brush = Brushes.Transparent
    Private _inactiveSegmentColor As Color = MetroBackend.ActiveTheme.Colors.AccentLightLight
    Private _inactiveSegmentBrush As Brush = MetroBackend.ActiveTheme.Brushes.AccentLightLight
    Private _style As Styles = Styles.Square
    Private _styleEffect As StyleEffects = StyleEffects.Flat
    Private _direction As Directions = Directions.Forward
    Private _segments As Integer = 4
    Private _segmentPadding As Integer = 1
    ''' <summary>
    ''' -1 means no segment is lit; while animating the value stays within 0 to _segments - 1.
    ''' </summary>
    Private _activeSegment As Integer = -1
    Private _animationInterval As Integer = 100
    ''' <summary>
    ''' Used only by ForwardBounce, and flipped at each end of the run.
    ''' </summary>
    Private animatingForward As Boolean = True

#End Region

#Region " Properties "

    <Category("Appearance"), _
     Description("Gets or sets the background color for the control."), _
     Browsable(True), _
     DefaultValue(GetType(Brushes), "Transparent")> _
    Public Overrides Property BackColor As Color
        Get
            Return _backColor
        End Get
        Set(value As Color)
            _backColor = value
            _backBrush = New SolidBrush(_backColor)
            RedrawBackbuffer()
        End Set
    End Property

    <Category("Appearance"), _
     Description("Gets or sets the background color for an inactive segment."), _
     Browsable(True)> _
    Public Property InactiveSegmentColor As Color
        Get
            Return _inactiveSegmentColor
        End Get
        Set(value As Color)
            _inactiveSegmentColor = value
            ' The theme brush it starts with is shared, so it is disposed only after this setter
            ' has replaced it once.
            If ownsInactiveSegmentBrush Then _inactiveSegmentBrush.Dispose()
            _inactiveSegmentBrush = New SolidBrush(_inactiveSegmentColor)
            ownsInactiveSegmentBrush = True
            RedrawBackbuffer()
        End Set
    End Property

    <Category("Appearance"), _
     Description("Gets or sets the style of the busy indicator."), _
     Browsable(True), _
     DefaultValue(GetType(Styles), "Square")> _
    Public Property Style() As Styles
        Get
            Return _style
        End Get
        Set(value As Styles)
            _style = value
            ' The square layout always has four cells, so the count is forced to 4; the other
            ' styles keep the current count.
            If _style = Styles.Square Then
                _segments = 4
            End If
            PopulateSegmentRects()
            RedrawBackbuffer()
        End Set
    End Property

    <Category("Appearance"), _
     Description("Gets or sets active segments should be drawn."), _
     Browsable(True), _
     DefaultValue(GetType(StyleEffects), "Flat")> _
    Public Property StyleEffect() As StyleEffects
        Get
            Return _styleEffect
        End Get
        Set(value As StyleEffects)
            _styleEffect = value
            RedrawBackbuffer()
        End Set
    End Property

    <Category("Appearance"), _
     Description("Gets or sets the direction and movement style of the busy indicator during its busy animation."), _
     Browsable(True), _
     DefaultValue(GetType(Directions), "Forward")> _
    Public Property Direction() As Directions
        Get
            Return _direction
        End Get
        Set(value As Directions)
            _direction = value
        End Set
    End Property

    <Category("Appearance"), _
     Description("Gets or sets the number of segments the busy indicator has. Not all Styles support this property."), _
     Browsable(True), _
     DefaultValue(4)> _
    Public Property Segments() As Integer
        Get
            Return _segments
        End Get
        Set(value As Integer)
            _segments = value
            ' The argument is only an initial capacity; PopulateSegmentRects fills the list.
            segmentRects = New List(Of Rectangle)(_segments)
            PopulateSegmentRects()
            RedrawBackbuffer()
        End Set
    End Property

    <Category("Appearance"), _
     Description("Gets or sets the size of the border, in pixels, around each segment."), _
     Browsable(True), _
     DefaultValue(1)> _
    Public Property SegmentPadding() As Integer
        Get
            Return _segmentPadding
        End Get
        Set(value As Integer)
            _segmentPadding = value
            PopulateSegmentRects()
            RedrawBackbuffer()
        End Set
    End Property

    <Category("Appearance"), _
     Description("Gets or sets the currently-active animated segment portion. This is done automatically when Start is called or IsBusy is set to True."), _
     Browsable(False), _
     DefaultValue(0), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
     XmlIgnore(), _
     JsonIgnore()> _
    Public Property ActiveSegment() As Integer
        Get
            Return _activeSegment
        End Get
        Set(value As Integer)
            ' Redraws at once; the tick handler writes the field directly and redraws once at its
            ' end instead.
            _activeSegment = value
            RedrawBackbuffer()
        End Set
    End Property

    <Category("Behavior"), _
     Description("The amount of time, in milliseconds, between each segment should be active for. Default is 100."), _
     Browsable(True), _
     DefaultValue(100)> _
    Public Property AnimationInterval() As Integer
        Get
            Return _animationInterval
        End Get
        Set(value As Integer)
            _animationInterval = value
            ' A running timer is restarted so the new interval applies now; a stopped one just
            ' stores it for the next Start.
            If tmrAnimate.Enabled Then
                tmrAnimate.Stop()
                tmrAnimate.Interval = _animationInterval
                tmrAnimate.Start()
            Else
                tmrAnimate.Interval = _animationInterval
            End If
        End Set
    End Property

    <Category("Behavior"), _
     Description("Gets or sets if the busy control is animating, indicating a busy state."), _
     Browsable(False), _
     DefaultValue(0), _
     DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), _
     XmlIgnore(), _
     JsonIgnore()> _
    Public Property IsBusy() As Boolean
        Get
            Return tmrAnimate.Enabled
        End Get
        Set(value As Boolean)
            ' Returns early when already in the requested state, so the visibility side effects of
            ' Start and Stop are not triggered.
            If tmrAnimate.Enabled = value Then Exit Property
            If value Then
                Start()
            Else
                [Stop]()
            End If
        End Set
    End Property

#End Region

#Region " Enums "

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum Styles
        Square
        Horizontal
        Vertical
    End Enum
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum StyleEffects
        Flat
        Gloss
    End Enum
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum Directions
        Forward
        ForwardBounce
        ForwardOneShot
        Backward
        BackwardOneShot
        Random
    End Enum

#End Region

#Region " Constructor "

    Public Sub New()
        'This call is required by the designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
        MyBase.ForeColor = MetroBackend.ActiveTheme.Colors.Accent
        ' Used only by the Random direction.
        rnd = New Random
    End Sub

#End Region

#Region " Methods "

    Protected Overrides Sub OnResize(eventargs As EventArgs)
        ' A bitmap cannot be created with a zero dimension, so drawing is skipped until the
        ' control has a real size.
        If Not Me.Width = 0 AndAlso Not Me.Height = 0 Then
            RedrawBackbuffer()
        End If
        MyBase.OnResize(eventargs)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Only the prebuilt bitmap is copied here; all segment drawing happens in
        ' RedrawBackbuffer.
        e.Graphics.DrawImage(backBuffer, 0, 0, backBuffer.Width, backBuffer.Height)
    End Sub

    Private Sub MetroBusy_ForeColorChanged(sender As Object, e As EventArgs) Handles Me.ForeColorChanged
        If ownsForeBrushLight Then foreBrushLight.Dispose()
        ' The new brush uses the fore theme color lightened by 75 percent, and the theme-change
        ' handler below rebuilds it in the same way.
        foreBrushLight = New SolidBrush(ControlPaint.Light(_foreThemeColor, 0.75!))
        ownsForeBrushLight = True
        RedrawBackbuffer()
    End Sub

    Private Sub MetroBusy_ThemeColorChanged(sender As Object, e As ThemeColorChangedEventArgs) Handles Me.ForeThemeChanged
        If ownsForeBrushLight Then foreBrushLight.Dispose()
        foreBrushLight = New SolidBrush(ControlPaint.Light(_foreThemeColor, 0.75!))
        ownsForeBrushLight = True
        RedrawBackbuffer()
    End Sub

    ''' <summary>
    ''' Each tick moves _activeSegment one step by direction; with 4 segments Forward gives
    ''' 0,1,2,3,0 and Backward gives 3,2,1,0,3.
    ''' </summary>
    Private Sub tmrAnimate_Tick(sender As Object, e As EventArgs) Handles tmrAnimate.Tick
        If _direction = Directions.Forward OrElse _direction = Directions.ForwardOneShot Then
            If _activeSegment < _segments - 1 Then
                _activeSegment += 1
            Else
                If _direction = Directions.ForwardOneShot Then
                    ' After the last segment a one-shot run stops, and setting -1 through the
                    ' property redraws with nothing lit.
                    [Stop]()
                    ActiveSegment = -1
                Else
                    _activeSegment = 0
                End If
            End If
        ElseIf _direction = Directions.Backward OrElse _direction = Directions.BackwardOneShot Then
            If _activeSegment > 0 Then
                _activeSegment -= 1
            Else
                If _direction = Directions.BackwardOneShot Then
                    [Stop]()
                    ActiveSegment = -1
                Else
                    _activeSegment = _segments - 1
                End If
            End If
        ElseIf _direction = Directions.ForwardBounce Then
            If animatingForward Then
                'animating forward
                If _activeSegment < _segments - 1 Then
                    _activeSegment += 1
                Else
                    animatingForward = False
                    ' Steps back straight away so the end segment is not shown twice; with 4
                    ' segments the run is 0,1,2,3,2,1,0,1.
                    _activeSegment -= 1
                End If
            Else
                'animating backward
                If _activeSegment > 0 Then
                    _activeSegment -= 1
                Else
                    animatingForward = True
                    ' Jumps to 1 rather than 0 for the same reason at the start end.
                    _activeSegment = 1
                End If
            End If
        ElseIf _direction = Directions.Random Then
            ' The upper bound is exclusive, giving 0 to _segments - 1, and the same segment can
            ' come up on consecutive ticks.
            _activeSegment = rnd.Next(0, _segments)
        End If
        ' One redraw per tick, whichever branch ran.
        RedrawBackbuffer()
    End Sub

    ''' <summary>
    ''' Calling Start while already running leaves the current position as it is.
    ''' </summary>
    Public Sub Start(Optional autoShow As Boolean = True)
        If Not tmrAnimate.Enabled Then
            'Reset segment
            ActiveSegment = If(_direction = Directions.Backward OrElse _direction = Directions.BackwardOneShot, _segments - 1, 0)
            'Start animation
            tmrAnimate.Enabled = True
            'Show
            If autoShow AndAlso Not Me.Visible Then Me.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The lit segment is left where it was; only the one-shot directions clear it, in the tick
    ''' handler.
    ''' </summary>
    Public Sub [Stop](Optional autoHide As Boolean = True)
        If tmrAnimate.Enabled Then
            tmrAnimate.Enabled = False
            If autoHide AndAlso Me.Visible Then Me.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Called after any state change; it rebuilds the bitmap when the size has changed, then
    ''' repaints every segment and requests a paint.
    ''' </summary>
    Private Sub RedrawBackbuffer()
        If Me.Width = 0 OrElse Me.Height = 0 Then Return
        ' Segment rectangles are derived from Width and Height, so they are recomputed together
        ' with a new bitmap.
        If backBuffer Is Nothing OrElse backBufferWidth <> Me.Width OrElse backBufferHeight <> Me.Height Then
            backBufferWidth = Me.Width
            backBufferHeight = Me.Height
            If backBuffer IsNot Nothing Then backBuffer.Dispose()
            ' The previous bitmap was disposed above before this one replaces it.
            backBuffer = New Bitmap(backBufferWidth, backBufferHeight, PixelFormat.Format32bppPArgb)
            PopulateSegmentRects()
        End If

        Using g As Graphics = Graphics.FromImage(backBuffer)
            ' With _activeSegment at -1 no index matches, so every segment is filled with the
            ' inactive brush.
            g.Clear(_backThemeColor)
            For i As Integer = 0 To segmentRects.Count - 1
                g.FillRectangle(If(_activeSegment = i, _foreThemeBrush, _inactiveSegmentBrush), segmentRects(i))
            Next
        End Using

        ' Schedules OnPaint, which copies the finished bitmap.
        Invalidate()
    End Sub

    Private Sub PopulateSegmentRects()
        segmentRects.Clear()
        Select Case _style
            ' The cells are added clockwise so a forward run circles the square. For 100x60 with
            ' padding 1 each cell is 49x29, at (0,0), (51,0), (51,31) and (0,31), leaving a gap of
            ' twice the padding between cells.
            Case Styles.Square
                'top left
                segmentRects.Add(New Rectangle(0, 0, ((Me.Width \ 2) - _segmentPadding), ((Me.Height \ 2) - _segmentPadding)))
                'top right
                segmentRects.Add(New Rectangle((Me.Width \ 2) + _segmentPadding, 0, ((Me.Width \ 2) - _segmentPadding), ((Me.Height \ 2) - _segmentPadding)))
                'bottom right
                segmentRects.Add(New Rectangle((Me.Width \ 2) + _segmentPadding, (Me.Height \ 2) + _segmentPadding, ((Me.Width \ 2) - _segmentPadding), ((Me.Height \ 2) - _segmentPadding)))
                'bottom left
                segmentRects.Add(New Rectangle(0, (Me.Height \ 2) + _segmentPadding, ((Me.Width \ 2) - _segmentPadding), ((Me.Height \ 2) - _segmentPadding)))
            Case Styles.Horizontal
                ' For width 100, 3 segments and padding 1, eachWidth is 33, giving rectangles at x
                ' 0, 33 and 66, each 32 wide; the integer division leaves 1 pixel unused on the
                ' right.
                Dim eachWidth = Me.Width \ _segments
                For i As Integer = 0 To _segments - 1
                    segmentRects.Add(New Rectangle((i * eachWidth), 0, (eachWidth - _segmentPadding), Me.Height))
                Next
            Case Styles.Vertical
                ' Same split as Horizontal, applied to the height with each rectangle spanning the
                ' full width.
                Dim eachHeight = Me.Height \ _segments
                For i As Integer = 0 To _segments - 1
                    segmentRects.Add(New Rectangle(0, (i * eachHeight), Me.Width, (eachHeight - _segmentPadding)))
                Next
            ' Leaves the list empty, so only the background is drawn.
            Case Else

        End Select
    End Sub

#End Region

End Class
End Namespace
