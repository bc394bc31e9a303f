' Shows a level as a row of six bordered segments and fills the first Value segments with vertical
' gradients: orange for the first two, yellow for the middle two and green for the last two. All
' drawing goes into an off-screen bitmap that matches the control's size, and OnPaint only copies
' that bitmap to the screen. A resize rebuilds the bitmap and then redraws it. Setting Value or
' SegmentBorderColor redraws the bitmap and invalidates the control, so RecreateBuffer must have
' produced a bitmap before RedrawBuffer draws anything.
Option Explicit On
Option Infer Off

Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Forms.Controls

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' The Strength control displays a level as a row of shaded segments.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    <Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Strength"), ComponentModel.DefaultProperty("Value"), ToolboxBitmap(GetType(GradientPanel), "Strength.bmp")> Partial Public Class Strength
        Inherits System.Windows.Forms.UserControl

#Region " Fields "

        ''' <summary>
        ''' Sets the size of _ramp and the upper stop used by Increment.
        ''' </summary>
        Private Const SEGMENTS As Integer = 6
        ''' <summary>
        ''' Stays Nothing until the control has a nonzero width and height.
        ''' </summary>
        Private _buffer As Bitmap
        ''' <summary>
        ''' Together with _bufferHeight, records the size the bitmap was made with; both stay 0
        ''' until a bitmap exists, which is how RedrawBuffer knows to skip drawing.
        ''' </summary>
        Private _bufferWidth As Integer
        Private _bufferHeight As Integer
        ''' <summary>
        ''' Holds one brush per segment; every redraw rebuilds them because their rectangle depends
        ''' on the current segment width and bitmap height.
        ''' </summary>
        Private _ramp(SEGMENTS - 1) As LinearGradientBrush
        ''' <summary>
        ''' Segment n (counting from 1) is filled when n &lt;= _value, so 0 or less fills none and 6
        ''' or more fills all.
        ''' </summary>
        Private _value As Integer
        Private _segmentBorderColor As Color = Color.FromArgb(92, 92, 92)
        ''' <summary>
        ''' Created on first use in RedrawBuffer, or replaced whenever SegmentBorderColor is set.
        ''' </summary>
        Private _segmentBorderPen As Pen

#End Region

#Region " Constructors "

        ''' -----------------------------------------------------------------------------
        ''' <summary>
        ''' The New Function creates a new instance of the Strength class.
        ''' </summary>
        ''' -----------------------------------------------------------------------------
        Public Sub New()

            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)

            ' If the designer leaves a zero size, no bitmap exists until the first resize.
            RecreateBuffer()
        End Sub

#End Region

#Region " Overrides "

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)

            ' Copies the bitmap at its recorded size, so nothing is painted before a bitmap has
            ' been created.
            If _buffer IsNot Nothing Then
                e.Graphics.DrawImage(_buffer, 0, 0, _bufferWidth, _bufferHeight)
            End If
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)

            ' Resizes the bitmap before redrawing, so the segments are laid out for the new width.
            RecreateBuffer()
            RedrawBuffer()
        End Sub

#End Region

#Region " Properties "

        <Category("Behavior"), DefaultValue(0), Description(""), Browsable(True)>
        Public Property Value() As Integer
            Get
                Return _value
            End Get
            Set(ByVal value As Integer)
                ' The value is stored without any range check and decides how many segments
                ' RedrawBuffer fills.
                _value = value
                RedrawBuffer()
                Me.Invalidate()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Color), "92,92,92"), Description(""), Browsable(True)>
        Public Property SegmentBorderColor() As Color
            Get
                Return _segmentBorderColor
            End Get
            Set(ByVal value As Color)
                _segmentBorderColor = value

                ' Disposes the old pen before replacing it so its GDI handle is released.
                If _segmentBorderPen IsNot Nothing Then
                    _segmentBorderPen.Dispose()
                End If

                _segmentBorderPen = New Pen(_segmentBorderColor)

                RedrawBuffer()
                Me.Invalidate()
            End Set
        End Property

#End Region

#Region " Public Methods "

        Public Sub Decrement()
            ' Stops at zero; Increment stops when the value equals SEGMENTS, and both go through
            ' Value so the control redraws.
            If _value = 0 Then
                Return
            End If

            Value -= 1
        End Sub

        Public Sub Increment()
            If _value = Strength.SEGMENTS Then
                Return
            End If

            Value += 1
        End Sub

#End Region

#Region " Private Methods "

        Private Sub RecreateBuffer()
            ' A zero width or height keeps the existing bitmap and size unchanged.
            If Me.Width <> 0 AndAlso Me.Height <> 0 Then
                If _buffer Is Nothing OrElse _bufferWidth <> Me.Width OrElse _bufferHeight <> Me.Height Then

                    If _buffer IsNot Nothing Then
                        _buffer.Dispose()
                    End If

                    _buffer = New Bitmap(Me.Width, Me.Height, PixelFormat.Format32bppPArgb)
                    _bufferWidth = Me.Width
                    _bufferHeight = Me.Height

                End If
            End If
        End Sub

        Private Sub RedrawBuffer()
            If _bufferWidth = 0 OrElse _bufferHeight = 0 Then
                Return
            End If

            If _segmentBorderPen Is Nothing Then
                _segmentBorderPen = New Pen(_segmentBorderColor)
            End If

            ' Each segment takes a 1/6 share of the width minus 2 pixels of spacing; for a width
            ' of 100, 100 \ 6 = 16 and 16 - 2 = 14, so segments start 16 px apart and 4 px at the
            ' right stay background.
            Dim segmentWidth As Integer = (_bufferWidth \ SEGMENTS) - 2
            ' Widths under 24 px give a segment width of 1 or less (23 \ 6 - 2 = 1), so the
            ' earlier image is left as it was.
            If segmentWidth <= 1 Then
                Return
            End If

            ' Disposes the previous brushes before replacing them.
            For Each brush As LinearGradientBrush In _ramp
                If brush IsNot Nothing Then
                    brush.Dispose()
                End If
            Next

            _ramp(0) = CreateGradientBrush(Color.Orange, Color.OrangeRed, segmentWidth - 1)
            _ramp(1) = CreateGradientBrush(Color.Orange, Color.OrangeRed, segmentWidth - 1)

            _ramp(2) = CreateGradientBrush(Color.FromArgb(246, 232, 0), Color.FromArgb(215, 151, 0), segmentWidth - 1)
            _ramp(3) = CreateGradientBrush(Color.FromArgb(246, 232, 0), Color.FromArgb(215, 151, 0), segmentWidth - 1)

            _ramp(4) = CreateGradientBrush(Color.FromArgb(7, 235, 0), Color.FromArgb(4, 167, 0), segmentWidth - 1)
            _ramp(5) = CreateGradientBrush(Color.FromArgb(7, 235, 0), Color.FromArgb(4, 167, 0), segmentWidth - 1)

            Using bufferGraphics As Graphics = Graphics.FromImage(_buffer)
                ' Clears with BackColor so unfilled segments and the spacing between them show the
                ' background.
                bufferGraphics.Clear(Me.BackColor)

                Dim x As Integer = 0

                For segment As Integer = 1 To _ramp.Length
                    ' The height of _bufferHeight - 1 keeps the bottom border line inside the
                    ' bitmap.
                    bufferGraphics.DrawRectangle(_segmentBorderPen, x, 0, segmentWidth, _bufferHeight - 1)

                    If segment <= _value Then
                        ' Fills inside the border, inset by one pixel on each side.
                        bufferGraphics.FillRectangle(_ramp(segment - 1), x + 1, 1, segmentWidth - 1, _bufferHeight - 2)
                    End If

                    x += (segmentWidth + 2)
                Next
            End Using
        End Sub

        Private Function CreateGradientBrush(ByVal edge As Color, ByVal middle As Color, ByVal segmentWidth As Integer) As LinearGradientBrush
            Dim colorBlend As New ColorBlend()
            colorBlend.Colors = New Color() {edge, middle, edge}
            colorBlend.Positions = New Single() {0.0!, 0.5!, 1.0!}

            ' The two BackColor arguments are replaced by InterpolationColors, so the brush shades
            ' edge, middle, edge from top to bottom over the fill height.
            Return New LinearGradientBrush(New Rectangle(0, 0, segmentWidth, _bufferHeight - 2), Me.BackColor, Me.BackColor, LinearGradientMode.Vertical) With {
                .InterpolationColors = colorBlend
            }
        End Function

#End Region

#Region " Enumerations "

        <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Strength.StrengthStyle")> Public Enum StrengthStyle
            Gradient
            Flat
        End Enum

#End Region

    End Class

End Namespace
