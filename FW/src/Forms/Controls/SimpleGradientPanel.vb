' Paints a panel background from a cached bitmap holding the back color, an optional linear
' gradient, a centered image and a border, with text drawn over it at paint time. RecreateGradient
' sizes the bitmap and builds the brush, Redraw renders into the bitmap, and OnPaint copies the
' bitmap to the screen. Setters call whichever of these their value affects, always
' RecreateGradient before Redraw because Redraw needs the current bitmap and brush. A Nothing
' brush marks a zero-sized control and makes Redraw do nothing.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports FW.Forms.Common
Imports FW.ExtensionMethods
Namespace Forms.Controls
    <DefaultEvent("Click"), DefaultProperty("StartColor") _
    , System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Controls.SimpleGradientPanel")> _
    Public Class SimpleGradientPanel

        ''' <summary>
        ''' Create a gradient control
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            ' Resizing invalidates the whole control, so OnPaint shows the bitmap OnResize has
            ' just rebuilt.
            ResizeRedraw = True
            ' If the control has no size yet, this leaves the brush Nothing and Redraw returns at
            ' once; OnResize builds both later.
            RecreateGradient()
            Redraw()
        End Sub


        ''' <summary>
        ''' Nothing whenever the last RecreateGradient saw a zero or negative size; serves as the
        ''' flag that the bitmap is ready to draw into.
        ''' </summary>
        Private _gradientBrush As Drawing2D.LinearGradientBrush
        Private _bitmap As Bitmap
        ''' <summary>
        ''' Size the bitmap was allocated with, compared against Width and Height to decide whether
        ''' to reallocate.
        ''' </summary>
        Private _bitmapWidth As Integer
        Private _bitmapHeight As Integer

#Region " Main properties "
        Private _borderStyle As BorderStyle = BorderStyle.None
        <Category("Appearance"), DefaultValue(GetType(BorderStyle), "None"), Description(""), Browsable(True)> _
        Public Property BorderStyle() As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(ByVal value As BorderStyle)
                _borderStyle = value
                Redraw()
                Invalidate()
            End Set
        End Property
        Private _borderSides As Structures.Sides = Structures.Sides.All
        <Category("Appearance"), DefaultValue(GetType(Structures.Sides), "All"), Description(""), Browsable(True)> _
        Public Property BorderSides() As Structures.Sides
            Get
                Return _borderSides
            End Get
            Set(ByVal value As Structures.Sides)
                _borderSides = value
                Redraw()
                Invalidate()
            End Set
        End Property
        Private _borderColor As Color = Color.Silver
        <Category("Appearance"), DefaultValue(GetType(Color), "Silver"), Description(""), Browsable(True)> _
        Public Property BorderColor() As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
                ' The old pen is disposed before it is replaced, so a color change leaves only the
                ' new pen alive.
                If _borderPen IsNot Nothing Then _borderPen.Dispose()
                _borderPen = New Pen(_borderColor)
                Redraw()
                Invalidate()
            End Set
        End Property
        Private _borderPen As Pen
        Private _startColor As Color = Color.LightGray
        <Category("Appearance"), DefaultValue(GetType(Color), "LightGray"), Description(""), Browsable(True)> _
        Public Property StartColor() As Color
            Get
                Return _startColor
            End Get
            Set(ByVal value As Color)
                _startColor = value
                ' Colors are fixed inside the brush, so a new brush is needed before the bitmap is
                ' repainted.
                RecreateGradient()
                Redraw()
                Invalidate()
            End Set
        End Property
        Private _endColor As Color = SystemColors.Control
        <Category("Appearance"), DefaultValue(GetType(Color), "Control"), Description(""), Browsable(True)> _
        Public Property EndColor() As Color
            Get
                Return _endColor
            End Get
            Set(ByVal value As Color)
                _endColor = value
                RecreateGradient()
                Redraw()
                Invalidate()
            End Set
        End Property
        Private _displayGradient As Boolean = True
        <Category("Appearance"), Description(""), Browsable(True), DefaultValue(True)> _
        Public Property DisplayGradient() As Boolean
            Get
                Return _displayGradient
            End Get
            Set(ByVal value As Boolean)
                _displayGradient = value
                Redraw()
                Invalidate()
            End Set
        End Property
        Private _gradientDirection As Drawing2D.LinearGradientMode = Drawing2D.LinearGradientMode.Vertical
        <Category("Appearance"), DefaultValue(GetType(Drawing2D.LinearGradientMode), "Vertical"), Description(""), Browsable(True)> _
        Public Property GradientDirection() As Drawing2D.LinearGradientMode
            Get
                Return _gradientDirection
            End Get
            Set(ByVal value As Drawing2D.LinearGradientMode)
                _gradientDirection = value
                RecreateGradient()
                Redraw()
                Invalidate()
            End Set
        End Property
        Private _text As String = ""
        <Category("Appearance"), DefaultValue(""), Description(""), Browsable(True)> _
        Public Overrides Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                ' Text is not baked into the bitmap but drawn in OnPaint, so invalidating is
                ' enough.
                _text = value
                MyBase.Text = value
                Invalidate()
            End Set
        End Property
        Private _textFlags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak
        <Category("Appearance"), DefaultValue(GetType(TextFormatFlags), "HorizontalCenter,VerticalCenter,WordBreak"), Description(""), Browsable(True)> _
        Public Property TextFlags() As TextFormatFlags
            Get
                Return _textFlags
            End Get
            Set(ByVal value As TextFormatFlags)
                _textFlags = value
                ' Like Text, these flags are applied only at paint time, so no Redraw is needed.
                Invalidate()
            End Set
        End Property
        Private _image As Image
        <Category("Appearance"), DefaultValue(GetType(Image), Nothing), Description(""), Browsable(True)> _
        Public Property Image() As Image
            Get
                Return _image
            End Get
            Set(ByVal value As Image)
                _image = value
                ' The image lives in the cached bitmap, so the bitmap must be rendered again.
                Redraw()
                Invalidate()
            End Set
        End Property
#End Region

        Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)
            ' The bitmap is cleared with BackColor before anything else is drawn, so a new back
            ' color needs a redraw.
            Redraw()
            MyBase.OnBackColorChanged(e)
        End Sub

        Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
            ' A zero dimension keeps the previous bitmap and brush instead of dropping them
            ' through RecreateGradient.
            If Width <> 0 AndAlso Height <> 0 Then
                RecreateGradient()
                Redraw()
            End If
            MyBase.OnResize(eventargs)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)

            ' The bitmap is used only when it exists and holds a gradient or a border; otherwise
            ' the background is just cleared, so an image set with both turned off is not shown.
            If _gradientBrush IsNot Nothing AndAlso (_displayGradient OrElse _borderStyle <> BorderStyle.None) Then
                e.Graphics.DrawImage(_bitmap, 0, 0, _bitmapWidth, _bitmapHeight)
            Else
                e.Graphics.Clear(BackColor)
            End If

            If _text.IsNotEmpty Then
                ' Drawn last so the text sits over the gradient, image and border.
                TextRenderer.DrawText(e.Graphics, _text, Font, ClientRectangle, ForeColor, _textFlags)
            End If
        End Sub

        Private Sub RecreateGradient()
            ' A zero or negative size drops the brush, so Redraw does nothing and OnPaint just
            ' clears.
            If Width <= 0 OrElse Height <= 0 Then
                _gradientBrush = Nothing
                Return
            End If
            ' The bitmap is reallocated only when the size changed; a color change, for example,
            ' reuses the same bitmap.
            If _bitmap Is Nothing OrElse _bitmapWidth <> Width OrElse _bitmapHeight <> Height Then
                If _bitmap IsNot Nothing Then _bitmap.Dispose()
                _bitmapWidth = Width
                _bitmapHeight = Height
                _bitmap = New Bitmap(_bitmapWidth, _bitmapHeight, PixelFormat.Format32bppPArgb)
            End If
            ' The brush is rebuilt on every call, since colors, direction or the rectangle may
            ' have changed.
            If _gradientBrush IsNot Nothing Then _gradientBrush.Dispose()
            _gradientBrush = New Drawing2D.LinearGradientBrush(DisplayRectangle, _startColor, _endColor, _gradientDirection)
        End Sub

        Private Sub Redraw()
            ' A Nothing brush means there is no bitmap of the current size to draw into.
            If _gradientBrush Is Nothing Then Return
            Using g As Graphics = Graphics.FromImage(_bitmap)
                g.Clear(BackColor)
                If _displayGradient Then g.FillRectangle(_gradientBrush, 0, 0, Width, Height)
                If _image IsNot Nothing Then
                    ' Centered with integer division: a 50x20 image in a 200x100 panel lands at
                    ' 100 - 25 = 75 and 50 - 10 = 40.
                    g.DrawImage(_image, _bitmapWidth \ 2 - _image.Width \ 2, _bitmapHeight \ 2 - _image.Height \ 2 _
                                , _image.Width, _image.Height)
                End If
                If _borderStyle <> BorderStyle.None Then
                    ' The pen is created lazily through the BorderColor setter the first time a
                    ' border is drawn; that setter also calls Redraw and Invalidate.
                    If _borderPen Is Nothing Then BorderColor = _borderColor
                    Select Case _borderStyle
                        Case BorderStyle.FixedSingle
                            ' A 1-pixel pen draws a rectangle one pixel wider and taller than
                            ' given, so subtracting 1 keeps the right and bottom edges inside the
                            ' bitmap; a 200-pixel-wide bitmap gets lines at x 0 and 199. This
                            ' style ignores BorderSides.
                            g.DrawRectangle(_borderPen, 0, 0, _bitmapWidth - 1, _bitmapHeight - 1)
                        Case BorderStyle.Fixed3D
                            ' Only Fixed3D honours BorderSides, converted by ToBorder3DSide into
                            ' the side flags ControlPaint.DrawBorder3D takes.
                            ControlPaint.DrawBorder3D(g, 0, 0, _bitmapWidth, _bitmapHeight, Border3DStyle.Sunken, _borderSides.ToBorder3DSide)
                    End Select
                End If
            End Using
        End Sub

    End Class
End Namespace
