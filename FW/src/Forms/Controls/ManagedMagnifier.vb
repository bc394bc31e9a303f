' A screen magnifier control: a timer records a screen point centred on the cursor and requests a
' repaint, and OnPaint copies a block of screen pixels from that point and stretches it to fill
' the control. Recalculate derives the copied block's size and the drawn size from the control's
' size and Zoom, and runs whenever either changes. The timer tick writes _sourceArea and OnPaint
' reads it, so a capture happens only when the control paints. Grid lines and a crosshair are
' drawn over the stretched image when enabled.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace Forms.Controls

    <DefaultProperty("Zoom")>
    <DefaultEvent("MagnificationChanged")>
    <XmlType("VellaZa.Framework.Forms.Controls.ManagedMagnifier")>
    Public Class ManagedMagnifier

#Region " Members "

        Public Event MagnificationChanged(ByVal sender As Object, ByVal e As MagnificationChangedEventArgs)

        ''' <summary>
        ''' These size fields are initialised from the control's size at construction time and are
        ''' only kept current once Recalculate has run, on resize or on a Zoom change.
        ''' </summary>
        Private _buffer As New Drawing.Bitmap(Me.Width, Me.Height, Imaging.PixelFormat.Format32bppPArgb)
        Private _magnifierRect As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)
        Private _magnifierWidth As Integer = Me.Width
        Private _magnifierHeight As Integer = Me.Height
        Private _magnifierHalfWidth As Integer = Me.Width \ 2
        Private _magnifierHalfHeight As Integer = Me.Height \ 2
        Private _sourceArea As Point = New Point(0, 0)
        Private _destWidth As Integer
        Private _destHeight As Integer
        ''' <summary>
        ''' Width and height in screen pixels of the block copied on each paint, equal to the
        ''' drawable size divided by Zoom.
        ''' </summary>
        Private _screenChunkWidth As Single
        Private _screenChunkHeight As Single
        Private _zoomArea As Point = Point.Empty

        Private _enabled As Boolean
        Private _zoom As Single = 1.0
        Private _showCrosshair As Boolean = True
        ''' <summary>
        ''' An alpha of 128 makes the crosshair half transparent, so the magnified pixels under it
        ''' stay visible.
        ''' </summary>
        Private _crosshairColor As Color = Color.FromArgb(128, 255, 0, 0)
        ''' <summary>
        ''' This pen is built from the initial colour, and the CrosshairColor setter replaces it
        ''' whenever the colour changes.
        ''' </summary>
        Private _crosshairPen As Pen = New Pen(_crosshairColor)
        Private _showGrid As Boolean = True
        Private _gridColor As Color = Color.Black
        Private _gridColorPen As Pen = New Pen(_gridColor)
        ''' <summary>
        ''' Passed to CopyFromScreen as the raster operation used to combine screen pixels with the
        ''' chunk bitmap.
        ''' </summary>
        Private _copyMode As Drawing.CopyPixelOperation = CopyPixelOperation.SourceCopy
        Private _updateRate As Integer = 16

        Private tgtMousePos As Point

#End Region

#Region " Contructors "

        ''' <summary>
        ''' Initializes a new instance of the ManagedMagnifier class.
        ''' </summary>
        Public Sub New()

            'This call is required by the Windows Form Designer.
            InitializeComponent()

            'Add any initialization after the InitializeComponent() call
            Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or _
                ControlStyles.OptimizedDoubleBuffer Or _
                ControlStyles.AllPaintingInWmPaint Or _
                ControlStyles.ResizeRedraw Or _
                ControlStyles.UserPaint Or _
                ControlStyles.Selectable, True)

        End Sub

#End Region

#Region " Properties "

        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(False)> _
        Public Overloads Property Enabled() As Boolean

            Set(ByVal Value As Boolean)

                ' The value is stored even in design mode, but it only drives the update timer at
                ' run time. The base Control.Enabled is left unchanged.
                _enabled = Value

                If Not Me.DesignMode Then

                    ' Starting the timer is what begins periodic capture; with it stopped, the
                    ' image only updates when something else invalidates the control.
                    tmrUpdateMagnifier.Enabled = Me._enabled

                End If

            End Set

            Get

                Return Me._enabled

            End Get

        End Property

        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(1.0F)> _
        Public Property Zoom() As Single

            Set(ByVal Value As Single)

                ' The value is stored without clamping, and Recalculate divides the control size
                ' by it, so the copied block shrinks as Zoom grows.
                Me._zoom = Value
                Recalculate()
                Me.Invalidate()

            End Set

            Get

                Return Me._zoom

            End Get

        End Property

        ''' <summary>
        ''' Gets or sets whether or not to display the crosshair.
        ''' </summary>
        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        Public Property ShowCrosshair() As Boolean

            Set(ByVal Value As Boolean)

                Me._showCrosshair = Value
                Me.Invalidate()

            End Set

            Get

                Return Me._showCrosshair

            End Get

        End Property

        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(GetType(Color), "128,255,0,0")> _
        Public Property CrosshairColor() As Color

            Set(ByVal Value As Color)

                Me._crosshairColor = Value
                ' The old pen is disposed before being replaced, so each colour change releases
                ' its GDI resource.
                Me._crosshairPen.Dispose()
                Me._crosshairPen = New Pen(Me._crosshairColor)
                Me.Invalidate()

            End Set

            Get

                Return _crosshairColor

            End Get

        End Property

        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(True)> _
        Public Property ShowGrid() As Boolean

            Set(ByVal Value As Boolean)

                Me._showGrid = Value
                Me.Invalidate()

            End Set

            Get

                Return Me._showGrid

            End Get

        End Property

        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(GetType(Color), "Black")> _
        Public Property GridColor() As Color

            Set(ByVal Value As Color)

                Me._gridColor = Value
                ' Same replacement pattern as the crosshair pen: dispose the old pen, then build a
                ' new one from the new colour.
                Me._gridColorPen.Dispose()
                Me._gridColorPen = New Pen(Me._gridColor)
                Me.Invalidate()

            End Set

            Get

                Return _gridColor

            End Get

        End Property

        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(GetType(CopyPixelOperation), "SourceCopy")> _
        Public Property CopyMode() As Drawing.CopyPixelOperation

            Set(ByVal Value As Drawing.CopyPixelOperation)

                Me._copyMode = Value
                Me.Invalidate()

            End Set

            Get

                Return _copyMode

            End Get

        End Property

        ''' <summary>
        ''' Gets or sets the update rate of the Magnifier.
        ''' </summary>
        <Category("")> _
        <Description("")> _
        <Browsable(True)> _
        <DefaultValue(16)> _
        Public Property UpdateRate() As Integer

            Set(ByVal Value As Integer)

                ' The value is stored first, then pushed to the timer in either branch below.
                _updateRate = Value

                '-- Check if the timer is stopped or running.
                If Me.tmrUpdateMagnifier.Enabled Then

                    ' Stopping the running timer and starting it again makes the new interval
                    ' count from now.
                    Me.tmrUpdateMagnifier.Enabled = False
                    Me.tmrUpdateMagnifier.Interval = Me._updateRate
                    Me.tmrUpdateMagnifier.Enabled = True

                Else

                    Me.tmrUpdateMagnifier.Interval = Me._updateRate

                End If

                'Redraw the Control.
                Me.Invalidate()

            End Set

            Get

                Return Me._updateRate

            End Get

        End Property


#End Region

#Region " Event Handlers "

        Protected Overrides Sub OnResize(e As System.EventArgs)

            MyBase.OnResize(e)
            ' Control size feeds every derived field, so a resize must recompute them before the
            ' next paint.
            Recalculate()

        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)

            MyBase.OnPaint(e)

            ' The designer only sees an outline and two diagonals, so no screen capture runs at
            ' design time.
            If DesignMode() Then

                '-- We're in design mode, draw a representation of our magnifier
                e.Graphics.DrawRectangle(Pens.DodgerBlue, _magnifierRect)
                e.Graphics.DrawLine(Pens.Orange, 0, 0, _magnifierWidth, _magnifierHeight)
                e.Graphics.DrawLine(Pens.Orange, _magnifierWidth, 0, 0, _magnifierHeight)

            Else

                '-- Create a small bitmap 'chunk' from the background
                Using screenChunk As New Bitmap(CInt(_screenChunkWidth), CInt(_screenChunkHeight))
                    '-- Create a temporary graphics object from the background image
                    Using g As Graphics = Graphics.FromImage(screenChunk)
                        ' _sourceArea is in screen coordinates and is copied to the chunk's
                        ' origin. The chunk size comes from CInt of the float sizes, so it is
                        ' rounded.
                        g.CopyFromScreen(_sourceArea.X, _sourceArea.Y, 0, 0, New Size(screenChunk.Width, screenChunk.Height), _copyMode)
                    End Using
                    ' Nearest-neighbour sampling with high-speed pixel offsets draws each screen
                    ' pixel as a sharp block instead of blending it with its neighbours.
                    e.Graphics.InterpolationMode = InterpolationMode.NearestNeighbor
                    e.Graphics.PixelOffsetMode = PixelOffsetMode.HighSpeed
                    '-- Draw the cropped image
                    e.Graphics.DrawImage(screenChunk, 0, 0, _destWidth, _destHeight)
                    If _showGrid Then
                        ' Grid spacing is Zoom rounded to an integer. Any Zoom that rounds to 0
                        ' gives gridCount 0, so no lines are drawn. Example: Zoom 4 on a 201-wide
                        ' control gives spacing 4 and 50 lines each way, at 0 to 196, each 200
                        ' long.
                        Dim gridSize As Integer = CInt(Zoom)
                        Dim gridCount As Integer = If(gridSize > 0, Me.Width \ gridSize, 0)
                        '-- Draw our 'grid'
                        For i As Integer = 0 To gridCount - 1
                            e.Graphics.DrawLine(_gridColorPen, 0, i * gridSize, gridCount * gridSize, i * gridSize)
                        Next
                        For i As Integer = 0 To gridCount - 1
                            e.Graphics.DrawLine(_gridColorPen, i * gridSize, 0, i * gridSize, gridCount * gridSize)
                        Next
                    End If
                    ' The crosshair runs through the half-width and half-height points that
                    ' Recalculate computes from the drawable size.
                    If _showCrosshair Then
                        '-- Draw 'crosshair'
                        e.Graphics.DrawLine(_crosshairPen, 0, _magnifierHalfHeight, _magnifierWidth, _magnifierHalfHeight)
                        e.Graphics.DrawLine(_crosshairPen, _magnifierHalfWidth, 0, _magnifierHalfWidth, _magnifierHeight)
                    End If
                End Using

            End If

        End Sub

        ''' <summary>
        ''' Fires every UpdateRate milliseconds while Enabled. Example: with a 50-pixel chunk and
        ''' the cursor at (500,300), the copy starts at (475,275).
        ''' </summary>
        Private Sub tmrUpdateMagnifier_Tick(sender As Object, e As System.EventArgs) Handles tmrUpdateMagnifier.Tick

            ' The top-left of the copied area is the cursor less half the chunk's size. At Zoom
            ' 1 the chunk is about the control's size, so the cursor falls near its centre.
            _sourceArea = New Point(Cursor.Position.X - CInt(_screenChunkWidth) \ 2, Cursor.Position.Y - CInt(_screenChunkHeight) \ 2)
            ' Invalidating defers the actual screen copy to OnPaint.
            Me.Invalidate()

        End Sub

#End Region

#Region " Methods "

        Private Sub Recalculate()

            ' The drawable size is one less than the control size, so a rectangle drawn from these
            ' values fits inside the client area.
            _magnifierWidth = Me.Width - 1
            _magnifierHeight = Me.Height - 1
            _magnifierRect = New Rectangle(0, 0, _magnifierWidth, _magnifierHeight)
            _magnifierHalfWidth = _magnifierWidth \ 2
            _magnifierHalfHeight = _magnifierHeight \ 2
            ' Example: a 201x201 control at Zoom 4 gives a drawable size of 200, halves of 100,
            ' and a 50x50 copied block.
            _screenChunkWidth = _magnifierWidth / _zoom
            _screenChunkHeight = _magnifierHeight / _zoom
            ' The destination is Zoom plus one pixel larger than the drawable size, so in the
            ' example a 50-pixel block is drawn 205 pixels wide and the part beyond the control's
            ' edge is clipped.
            _destWidth = _magnifierWidth + CInt(_zoom) + 1
            _destHeight = _magnifierHeight + CInt(_zoom) + 1

        End Sub

#End Region

#Region "Event Argument Classes"

        ''' <summary>
        ''' Contains information about a MagnificationChanged event.
        ''' </summary>
        <XmlType("VellaZa.Framework.Forms.Controls.ManagedMagnifier.MagnificationChangedEventArgs")>
        Public Class MagnificationChangedEventArgs
            Inherits System.EventArgs

            Private _oldMagnification As Single
            Private _newMagnification As Single

            ''' <summary>
            ''' Creates a new instance of the MagnificationChangedEventArgs class.
            ''' </summary>
            ''' <param name="oldMagnification">Float value that represents the old 
            ''' magnification factor.</param>
            ''' <param name="newMagnification">Float value that represents the new 
            ''' magnification factor.</param>
            Public Sub New(ByVal oldMagnification As Single, ByVal newMagnification As Single)
                ' Both values are fixed at construction and are only exposed through read-only
                ' properties.
                Me._oldMagnification = oldMagnification
                Me._newMagnification = newMagnification
            End Sub

            ''' <summary>
            ''' Gets the value of the OldMagnification property.
            ''' </summary>
            Public ReadOnly Property OldMagnification() As Single
                Get
                    Return Me._oldMagnification
                End Get
            End Property


            ''' <summary>
            ''' Gets the value of the NewMagnification property.
            ''' </summary>
            Public ReadOnly Property NewMagnification() As Single
                Get
                    Return Me._newMagnification
                End Get
            End Property

        End Class

#End Region

    End Class

End Namespace
