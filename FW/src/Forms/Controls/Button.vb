' A custom-drawn button control that fills itself with a gradient chosen by its hover, press and
' checked state, then draws an optional image, a bold title and a wrapped body text. The mouse
' handlers move a private state field between Normal, Highlight and Pressed and request a repaint,
' and OnPaint reads that state together with cached brushes and pens. RecreateGradientBrushes
' builds those brushes from the color properties and the current size, so it runs in the
' constructor, on resize and from many color setters. Painting draws nothing until it has run
' once. The Image setter precomputes greyscale and saturated variants, so ImageMode only changes
' which one is drawn.
Imports FW.ExtensionMethods
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Namespace Forms.Controls

<DefaultProperty("Text")>
<DefaultEvent("Click")>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Button")>
Partial Public Class Button
    Inherits UserControl

#Region " Private "
    ''' <summary>
    ''' Visual states set by the mouse handlers; OnPaint has drawing branches for Normal, Highlight
    ''' and Pressed.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Button.ButtonState")> _
    Private Enum ButtonState As Integer

        Normal
        Highlight
        Pressed
        Disabled

    End Enum

    ''' <summary>
    ''' Cached brushes, each sized to DisplayRectangle as it was at the last RecreateGradientBrushes
    ''' call; OnPaint treats a non-null normal brush as the sign that all of them exist.
    ''' </summary>
    Private _normalGradientBrush As LinearGradientBrush
    Private _highlightGradientBrush As LinearGradientBrush
    Private _checkedGradientBrush As LinearGradientBrush
    Private _pressedGradientBrush As LinearGradientBrush
    Private _sheenGradientBrush As LinearGradientBrush
    Private _checkedBorderGradientBrush As LinearGradientBrush
    Private _checkedBorderGradientPen As Pen
    ''' <summary>
    ''' Read only by OnPaint; written by the mouse handlers.
    ''' </summary>
    Private _buttonState As ButtonState = ButtonState.Normal
    ''' <summary>
    ''' _isMouseHover lets MouseUp return to Highlight rather than Normal when the pointer is still
    ''' over the control; _checked affects painting only while _checkable is also true.
    ''' </summary>
    Private _isMouseHover, _rounded, _checkable, _checked As Boolean
    Private _blendColor As ColorBlend
    Private _style As ButtonStyleFlag = ButtonStyleFlag.Office
    ''' <summary>
    ''' The normal colors default to the system control color, so an unstyled button matches
    ''' ordinary controls.
    ''' </summary>
    Private _normalStartColor As Color = SystemColors.Control
    Private _normalBackPen, _borderPen As Pen
    Private _normalEndColor As Color = SystemColors.Control
    ''' <summary>
    ''' The pressed colors start equal to the highlight colors; the highlight setters replace them
    ''' with versions darkened by 32.
    ''' </summary>
    Private _highlightStartColor As Color = Color.FromArgb(245, 185, 60)
    Private _pressedStartColor As Color = Color.FromArgb(245, 185, 60)
    Private _highlightEndColor As Color = Color.FromArgb(255, 241, 155)
    Private _pressedEndColor As Color = Color.FromArgb(255, 241, 155)
    ''' <summary>
    ''' These carry alpha 128, so the checked fill blends with the background painted beneath it.
    ''' </summary>
    Private _checkedStartColor As Color = Color.FromArgb(128, 245, 185, 60)
    Private _checkedEndColor As Color = Color.FromArgb(128, 255, 241, 155)
    Private _gradientDirection As LinearGradientMode = LinearGradientMode.Vertical
    Private _borderStyle As BorderStyle = BorderStyle.None
    Private _borderColor As Color = Color.FromArgb(214, 181, 100)
    Private _CheckedHighlightBorderColor As Color = Color.FromArgb(215, 155, 30)
    Private _checkedLowlightBorderColor As Color = Color.FromArgb(245, 185, 60)
    ''' <summary>
    ''' _font is used for the body text and _fontBold for the title; the Font setter keeps the two
    ''' in step.
    ''' </summary>
    Private _font As Font = New Font("Tahoma", 8, FontStyle.Regular)
    Private _fontBold As Font = New Font("Tahoma", 8, FontStyle.Bold)
    ''' <summary>
    ''' Title color; both text colors give way to SystemColors.ControlDark while the control is
    ''' disabled.
    ''' </summary>
    Private _fontColor As Color = Color.FromArgb(&HFF, 21, 66, 139)
    Private _fontBodyColor As Color = Color.FromArgb(&HFF, 81, 126, 199)

#End Region

#Region " Region OnPaint "

    ''' <summary>
    ''' Paints in layers: the state fill and border, then the image, the title, the body text and
    ''' finally a design-time outline.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        MyBase.OnPaint(e)

        ' The brushes are first built in the constructor after InitializeComponent, so a paint
        ' that arrives earlier would otherwise use null brushes.
        If _normalGradientBrush IsNot Nothing Then

            ' One pixel smaller than the control because DrawRectangle puts the right and bottom
            ' edges at X+Width and Y+Height; on a 100x30 button the edges land at x=99 and y=29,
            ' the last visible pixels.
            Dim _rectangle As New Rectangle(0, 0, Me.Width - 1, Me.Height - 1)

            Select Case _buttonState
                Case ButtonState.Normal

                    ' The checked look replaces the normal one only when the button is checkable,
                    ' and its gradient border is drawn whatever BorderStyle is set.
                    If _checkable AndAlso _checked Then

                        e.Graphics.FillRectangle(_checkedGradientBrush, Me.DisplayRectangle)
                        e.Graphics.DrawRectangle(_checkedBorderGradientPen, _rectangle)

                    Else

                        e.Graphics.FillRectangle(_normalGradientBrush, Me.DisplayRectangle)

                        ' The Normal state draws a border only for FixedSingle, while Highlight
                        ' and Pressed always draw it.
                        If _borderStyle = Windows.Forms.BorderStyle.FixedSingle Then

                            e.Graphics.DrawRectangle(_borderPen, _rectangle)

                        End If

                    End If

                Case ButtonState.Highlight

                    e.Graphics.FillRectangle(_highlightGradientBrush, Me.DisplayRectangle)
                    ' The sheen covers the top Height/2.25 pixels (20 px on a 45 px button) with
                    ' white fading from alpha &HD2 to &H5A; the brush was built for the same
                    ' rectangle.
                    e.Graphics.FillRectangle(_sheenGradientBrush, 0, 0, Me.Width, CInt(Me.Height / 2.25))
                    e.Graphics.DrawRectangle(_borderPen, _rectangle)

                    ' Rounded overdraws the corner pixels of the border with the normal start
                    ' color, so the corners look cut off; this happens only in the Highlight
                    ' state.
                    If _rounded Then
                        e.Graphics.DrawLine(_normalBackPen, -1, 0, 0, 0)
                        e.Graphics.DrawLine(_normalBackPen, Me.Width + 1, 0, Me.Width - 1, 0)
                        e.Graphics.DrawLine(_normalBackPen, -1, Me.Height - 1, 0, Me.Height - 1)
                        e.Graphics.DrawLine(_normalBackPen, Me.Width, Me.Height - 1, Me.Width - 1, Me.Height - 1)
                    End If

                Case ButtonState.Pressed

                    e.Graphics.FillRectangle(_pressedGradientBrush, Me.DisplayRectangle)
                    e.Graphics.FillRectangle(_sheenGradientBrush, 0, 0, Me.Width, CInt(Me.Height / 2.25))
                    e.Graphics.DrawRectangle(_borderPen, _rectangle)

            End Select


            ' Content is inset 4 px from the left and top, and an image pushes the text further
            ' right.
            Dim contentLeft As Integer = 4
            Dim contentTop As Integer = 4


            If _imageToDraw IsNot Nothing Then
                ' The image is centred vertically. A 16 px image on a 30 px button is drawn at y =
                ' 15 - 8 = 7, and contentLeft becomes 4 + 16 + 4 = 24.
                e.Graphics.DrawImage(_imageToDraw, contentLeft, Me.Height \ 2 - _imageToDraw.Height \ 2, _imageToDraw.Width, _imageToDraw.Height)
                contentLeft += _imageToDraw.Width + 4
            End If


            'paint text
            If _text.IsNotEmpty Then
                ' The height is measured with the regular Font, although the title is drawn bold.
                ' A 13 px measurement moves contentTop from 4 to 19 for the body text.
                Dim h As Size = TextRenderer.MeasureText(_text, Font)
                TextRenderer.DrawText(e.Graphics,
                                _text,
                                _fontBold,
                                New Point(contentLeft - 1, contentTop),
                                If(Me.Enabled,
                                   _fontColor,
                                   SystemColors.ControlDark))

                contentTop += h.Height + 2

            End If

            ' Each "|" in TextBody becomes a line break, and WordBreak wraps long lines inside the
            ' width left of the image. "Line one|Line two" therefore paints as two lines.
            If _textBody.IsNotEmpty Then

                TextRenderer.DrawText(e.Graphics,
                                     _textBody.Replace("|", vbCrLf),
                                     _font,
                                     New Rectangle(contentLeft,
                                                   contentTop - 2,
                                                   Width - contentLeft,
                                                   Height - contentTop),
                                     If(Me.Enabled,
                                        _fontBodyColor,
                                        SystemColors.ControlDark),
                                     TextFormatFlags.WordBreak)

            End If

            ' The dashed outline appears only in the designer, so a borderless button that matches
            ' its parent stays visible there.
            If Me.DesignMode Then

                ControlPaint.DrawBorder(e.Graphics, Me.DisplayRectangle, Color.Black, ButtonBorderStyle.Dashed)

            End If

        End If

    End Sub

#End Region

#Region " Region Properties "

    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Button.ButtonStyleFlag")> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Enum ButtonStyleFlag

        None
        Office

    End Enum

    <Category("Appearance")> _
    <DefaultValue(GetType(ButtonStyleFlag), "Office")> _
    <Description("")>
    <Browsable(True)>
    Public Property ButtonStyle As ButtonStyleFlag
        Get
            Return _style

        End Get
        Set(ByVal value As ButtonStyleFlag)

            _style = value
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Affects only the Highlight state, where the corner pixels are overdrawn.
    ''' </summary>
    <Category("Appearance")> _
    <DefaultValue(False)> _
    <Description("")>
    <Browsable(True)>
    Public Property Rounded As Boolean
        Get
            Return _rounded

        End Get
        Set(ByVal value As Boolean)

            _rounded = value
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the brushes because the checked-color setters skip rebuilding while Checkable is
    ''' false; turning it on picks up checked colors that were set earlier.
    ''' </summary>
    <Category("Appearance")> _
    <DefaultValue(False)> _
    <Description("")>
    <Browsable(True)>
    Public Property Checkable As Boolean
        Get
            Return _checkable

        End Get
        Set(ByVal value As Boolean)

            _checkable = value

            RecreateGradientBrushes()
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Only repaints. The checked fill shows only while Checkable is true and the button is in the
    ''' Normal state, since hover and press draw their own looks.
    ''' </summary>
    <Category("Appearance")> _
    <DefaultValue(False)> _
    <Description("")>
    <Browsable(True)>
    Public Property Checked As Boolean
        Get
            Return _checked

        End Get
        Set(ByVal value As Boolean)

            _checked = value
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Also feeds _normalBackPen, which RecreateGradientBrushes rebuilds for the rounded corners.
    ''' </summary>
    <Category("")> _
    <DefaultValue(GetType(Color), "Control")> _
    <Description("")>
    <Browsable(True)>
    Public Property NormalStartColor As Color
        Get
            Return _normalStartColor

        End Get
        Set(ByVal value As Color)

            _normalStartColor = value

            RecreateGradientBrushes()
            Me.Invalidate()

        End Set
    End Property

    <Category("")> _
    <DefaultValue(GetType(Color), "Control")> _
    <Description("")>
    <Browsable(True)>
    Public Property NormalEndColor As Color
        Get
            Return _normalEndColor

        End Get
        Set(ByVal value As Color)

            _normalEndColor = value

            RecreateGradientBrushes()
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Also derives the pressed start color, 32 darker. Pressed colors have no property of their
    ''' own, so once set they follow the highlight colors.
    ''' </summary>
    <Category("")> _
    <DefaultValue("")> _
    <Description("")>
    <Browsable(True)>
    Public Property HighlightStartColor As Color
        Get
            Return _highlightStartColor

        End Get
        Set(ByVal value As Color)

            _highlightStartColor = value
            _pressedStartColor = Utility.Color.ChangeColorBrightness(_highlightStartColor, -32)

            RecreateGradientBrushes()
            Me.Invalidate()

        End Set
    End Property

    <Category("")> _
    <DefaultValue("")> _
    <Description("")>
    <Browsable(True)>
    Public Property HighlightEndColor As Color
        Get
            Return _highlightEndColor

        End Get
        Set(ByVal value As Color)

            _highlightEndColor = value
            _pressedEndColor = Utility.Color.ChangeColorBrightness(_highlightEndColor, -32)

            RecreateGradientBrushes()
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Stored at once, but the brush is rebuilt only while Checkable is true; otherwise the
    ''' Checkable setter or the next resize picks the color up.
    ''' </summary>
    <Category("")> _
    <Description("")>
    <Browsable(True)>
    Public Property CheckedStartColor As Color
        Get
            Return _checkedStartColor

        End Get
        Set(ByVal value As Color)

            _checkedStartColor = value

            If _checkable Then

                RecreateGradientBrushes()
                Me.Invalidate()

            End If

        End Set
    End Property

    <Category("")> _
    <Description("")>
    <Browsable(True)>
    Public Property CheckedEndColor As Color
        Get
            Return _checkedEndColor

        End Get
        Set(ByVal value As Color)

            _checkedEndColor = value

            If _checkable Then

                RecreateGradientBrushes()
                Me.Invalidate()

            End If

        End Set
    End Property

    ''' <summary>
    ''' Applies to the normal, highlight, checked, pressed and sheen brushes; the checked border
    ''' gradient stays vertical.
    ''' </summary>
    <Category("")> _
    <DefaultValue("")> _
    <Description("")>
    <Browsable(True)>
    Public Property GradientDirection As LinearGradientMode
        Get
            Return _gradientDirection

        End Get
        Set(ByVal value As LinearGradientMode)

            _gradientDirection = value

            RecreateGradientBrushes()
            Me.Invalidate()

        End Set
    End Property

    <Category("")> _
    <DefaultValue(GetType(BorderStyle), "None")> _
    <Description("")>
    <Browsable(True)>
    Public Property BorderStyle As BorderStyle
        Get
            Return _borderStyle

        End Get
        Set(ByVal value As BorderStyle)

            _borderStyle = value
            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Only _borderPen depends on this color, so the pen is replaced here directly and the previous
    ''' pen is disposed.
    ''' </summary>
    <Category("")> _
    <DefaultValue(GetType(Color))> _
    <Description("")>
    <Browsable(True)>
    Public Property BorderColor As Color
        Get
            Return _borderColor

        End Get
        Set(ByVal value As Color)

            _borderColor = value

            If _borderPen IsNot Nothing Then _borderPen.Dispose()

            _borderPen = New Pen(_borderColor)

            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Top color of the vertical checked-border gradient; it is read when RecreateGradientBrushes
    ''' builds the checked border pen.
    ''' </summary>
    <Category("")> _
    <DefaultValue("")> _
    <Description("")>
    <Browsable(True)>
    Public Property CheckedHighlightBorderColor As Color
        Get
            Return _CheckedHighlightBorderColor

        End Get
        Set(ByVal value As Color)

            _CheckedHighlightBorderColor = value

            If _checkable AndAlso _checked Then Me.Invalidate()

        End Set
    End Property

    <Category("")> _
    <DefaultValue("")> _
    <Description("")>
    <Browsable(True)>
    Public Property CheckedLowlightBorderColor As Color
        Get
            Return _checkedLowlightBorderColor

        End Get
        Set(ByVal value As Color)

            _checkedLowlightBorderColor = value

            If _checkable AndAlso _checked Then Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Nothing is ignored. The control disposes the font it held unless the same instance is passed
    ''' again, and it derives a fresh bold copy for the title.
    ''' </summary>
    <Category("Appearance")> _
    <DefaultValue(GetType(Font), "")> _
    <Description("")>
    <Browsable(True)>
    Public Overrides Property Font As Font
        Get
            Return _font

        End Get
        Set(ByVal value As Font)

            If value IsNot Nothing Then

                If _font IsNot Nothing AndAlso _font IsNot value Then _font.Dispose()

                If _fontBold IsNot Nothing Then _fontBold.Dispose()

                _font = value
                _fontBold = New Font(_font, FontStyle.Bold)

                Me.Invalidate()

            End If

        End Set
    End Property

    <Category("Appearance")> _
    <DefaultValue(GetType(Color), "255,21,66,139")> _
    <Description("")>
    <Browsable(True)>
    Public Property FontColor As Color
        Get
            Return _fontColor
        End Get
        Set(ByVal value As Color)

            ' Title color while enabled.
            _fontColor = value

            Me.Invalidate()

        End Set

    End Property

    <Category("Appearance")> _
    <DefaultValue(GetType(Color), "255,81,126,199")> _
    <Description("")>
    <Browsable(True)>
    Public Property FontBodyColor As Color
        Get
            Return _fontBodyColor

        End Get
        Set(ByVal value As Color)

            _fontBodyColor = value

            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Backing field for the bold title; painting and ToString read it instead of the base
    ''' control's text.
    ''' </summary>
    Private _text As String = ""
    <Category("Appearance")> _
    <DefaultValue("")> _
    <Description("")>
    <Browsable(True)>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text As String
        Get
            Return _text

        End Get
        Set(ByVal value As String)

            _text = value

            Me.Invalidate()

        End Set
    End Property

    ''' <summary>
    ''' Body text drawn under the title; "|" marks a line break.
    ''' </summary>
    Private _textBody As String = ""
    <Category("Appearance")> _
    <DefaultValue("")> _
    <Description("")>
    <Browsable(True)>
    <DesignerSerializationVisibilityAttribute(DesignerSerializationVisibility.Visible)>
    Public Property TextBody As String
        Get
            Return _textBody

        End Get
        Set(ByVal value As String)

            _textBody = value

            Me.Invalidate()

        End Set
    End Property

    Private _image As Image
    <Category("Appearance")> _
    <DefaultValue(GetType(Image), Nothing)> _
    <Description("")>
    <Browsable(True)>
    Public Property Image As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)

            ' The Image setter keeps three renderings: the original, a greyscale "cold" one with
            ' _imageColdAlpha, and a saturated "hot" copy. The old cold and hot images are
            ' disposed before being replaced.
            _image = value

            If _image Is Nothing Then
                _imageCold = Nothing
                _imageHot = Nothing
                _imageToDraw = Nothing
                Me.Invalidate()
                Return
            End If

            If _imageCold IsNot Nothing Then _imageCold.Dispose()
            _imageCold = Utility.Image.GreyscaleImage(_image, _imageColdAlpha)

            If _imageHot IsNot Nothing Then _imageHot.Dispose()
            _imageHot = New Bitmap(_image)

            ' Drawing the original onto its own copy through the saturation attributes (factor 2)
            ' overwrites the copy with a more saturated rendering.
            Using g As Graphics = Graphics.FromImage(_imageHot)

                g.DrawImage(_image,
                                New Rectangle(0, 0, _image.Width, _image.Height),
                                0, 0, _image.Width, _image.Height,
                                GraphicsUnit.Pixel,
                                PictureBoxEx.GetSaturationImageAttributes(2))

            End Using

            ' Assigning ImageMode to itself reruns its Select, so _imageToDraw points at the newly
            ' built variant and the control repaints.
            ImageMode = _imageMode

        End Set
    End Property

    ''' <summary>
    ''' Selects which rendering of Image is drawn; Cold and Hot refer to the greyscale and saturated
    ''' variants built by the Image setter.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Button.ImageModeFlag")> _
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    Public Enum ImageModeFlag

        Normal
        Cold
        Hot
        ''' <summary>
        ''' No image is drawn.
        ''' </summary>
        None

    End Enum

    Private _imageMode As ImageModeFlag = ImageModeFlag.Normal

    <Category("Appearance")> _
    <DefaultValue(GetType(ImageModeFlag), "Normal")> _
    <Description("")>
    <Browsable(True)>
    Public Property ImageMode As ImageModeFlag
        Get
            Return _imageMode
        End Get
        Set(ByVal value As ImageModeFlag)

            ' The mode is stored even without an image; the Image setter reapplies it when an
            ' image arrives.
            _imageMode = value

            If _image IsNot Nothing Then

                Select Case _imageMode
                    Case ImageModeFlag.Normal
                        _imageToDraw = _image
                    Case ImageModeFlag.Cold
                        _imageToDraw = _imageCold
                    Case ImageModeFlag.Hot
                        _imageToDraw = _imageHot
                    Case ImageModeFlag.None
                        _imageToDraw = Nothing
                End Select

                Me.Invalidate()

            End If

        End Set
    End Property

    ''' <summary>
    ''' _imageToDraw is the image OnPaint draws; it refers to one of the other images rather than a
    ''' separate copy.
    ''' </summary>
    Private _imageToDraw, _imageCold, _imageHot As Image
    Private _imageColdAlpha As Single = 0.5
    <Category("Appearance")> _
    <DefaultValue(0.5F)> _
    <Description("")>
    <Browsable(True)>
    Public Property ImageColdAlpha As Single
        Get
            Return _imageColdAlpha
        End Get
        Set(ByVal value As Single)
            ' Both ends of 0 to 1 are inclusive. A value such as 1.5 throws and leaves the
            ' previous alpha and cold image in place.
            If value < 0 OrElse value > 1 Then
                Throw New ArgumentOutOfRangeException("ImageColdAlpha", "The range needs to be 0 to 1.")
            End If

            _imageColdAlpha = value

            If _image IsNot Nothing Then
                If _imageCold IsNot Nothing Then _imageCold.Dispose()
                _imageCold = Utility.Image.GreyscaleImage(_image, _imageColdAlpha)
                ' When Cold is showing, _imageToDraw still refers to the cold image disposed
                ' above, so the mode is reapplied to point it at the new one.
                If _imageMode = ImageModeFlag.Cold Then ImageMode = _imageMode
            End If

        End Set
    End Property

#End Region

#Region " Region Control Events "

    ''' <summary>
    ''' Text colors switch to ControlDark while disabled, so a change of Enabled needs a repaint.
    ''' </summary>
    Private Sub Button_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' The brushes are sized to the old DisplayRectangle, so they are rebuilt here; the
    ''' ResizeRedraw style triggers the repaint.
    ''' </summary>
    Private Sub Button_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize

        RecreateGradientBrushes()

    End Sub

    Private Sub Button_MouseEnter(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.MouseEnter

        _buttonState = ButtonState.Highlight

        _isMouseHover = True

        Me.Invalidate()

    End Sub

    Private Sub Button_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.MouseLeave

        _buttonState = ButtonState.Normal

        _isMouseHover = False

        Me.Invalidate()

    End Sub

    ''' <summary>
    ''' Only the left button shows the pressed look; other buttons leave the state unchanged.
    ''' </summary>
    Private Sub Button_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseDown

        If e.Button = Windows.Forms.MouseButtons.Left Then

            _buttonState = ButtonState.Pressed
            Me.Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Runs for any mouse button. It returns to Highlight while the pointer is still over the
    ''' control and to Normal otherwise.
    ''' </summary>
    Private Sub Button_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles MyBase.MouseUp

        If _isMouseHover Then

            _buttonState = ButtonState.Highlight

        Else

            _buttonState = ButtonState.Normal

        End If

        Me.Invalidate()

    End Sub

#End Region

#Region " Region Methods "

    ''' <summary>
    ''' Disposes the previous brushes and pens, then rebuilds them from the current colors,
    ''' direction and DisplayRectangle. It must run after any change to those values for OnPaint to
    ''' show it.
    ''' </summary>
    Private Sub RecreateGradientBrushes()

        If _normalGradientBrush IsNot Nothing Then _normalGradientBrush.Dispose()
        If _highlightGradientBrush IsNot Nothing Then _highlightGradientBrush.Dispose()
        If _checkedGradientBrush IsNot Nothing Then _checkedGradientBrush.Dispose()
        If _pressedGradientBrush IsNot Nothing Then _pressedGradientBrush.Dispose()
        If _sheenGradientBrush IsNot Nothing Then _sheenGradientBrush.Dispose()
        If _checkedBorderGradientBrush IsNot Nothing Then _checkedBorderGradientBrush.Dispose()
        If _checkedBorderGradientPen IsNot Nothing Then _checkedBorderGradientPen.Dispose()

        _normalGradientBrush = New LinearGradientBrush(Me.DisplayRectangle,
                                                       _normalStartColor,
                                                       _normalEndColor,
                                                       _gradientDirection)
        _highlightGradientBrush = New LinearGradientBrush(Me.DisplayRectangle,
                                                          _highlightStartColor,
                                                          _highlightEndColor,
                                                          _gradientDirection)
        _checkedGradientBrush = New LinearGradientBrush(Me.DisplayRectangle,
                                                        _checkedStartColor,
                                                        _checkedEndColor,
                                                        _gradientDirection)
        _pressedGradientBrush = New LinearGradientBrush(Me.DisplayRectangle,
                                                        _pressedStartColor,
                                                        _pressedEndColor,
                                                        _gradientDirection)
        ' Uses the same Height/2.25 rectangle that OnPaint fills, so the sheen gradient spans
        ' exactly the painted band.
        _sheenGradientBrush = New LinearGradientBrush(New Rectangle(0, 0, Me.Width, CInt(Me.Height / 2.25)),
                                                      Color.FromArgb(&HD2, Color.White),
                                                      Color.FromArgb(&H5A, Color.White),
                                                      _gradientDirection)

        ' Always vertical, whatever GradientDirection says, so the checked border shades from top
        ' to bottom.
        _checkedBorderGradientBrush = New LinearGradientBrush(Me.DisplayRectangle,
                                                              _CheckedHighlightBorderColor,
                                                              _checkedLowlightBorderColor,
                                                              LinearGradientMode.Vertical)
        _checkedBorderGradientPen = New Pen(_checkedBorderGradientBrush)

        ' The blend overrides the highlight brush's two-color gradient: the start color holds
        ' until 65 % and then blends to the end color. On a 30 px vertical button, about 19.5 px
        ' are solid start color and the last 10.5 px blend.
        _blendColor = New ColorBlend() With
        {
            .Colors = New Color() {_highlightStartColor, _highlightStartColor, _highlightEndColor},
            .Positions = New Single() {0.0F, 0.65F, 1.0F}
        }

        _highlightGradientBrush.InterpolationColors = _blendColor

        ' Used only for the rounded-corner overdraw, so it follows NormalStartColor.
        If _normalBackPen IsNot Nothing Then _normalBackPen.Dispose()
        _normalBackPen = New Pen(_normalStartColor)

    End Sub

#End Region

#Region " Region New "

    ''' <summary>
    ''' Order matters. InitializeComponent runs first, then the styles are set, then the border pen
    ''' and brushes are created, after which OnPaint can draw.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.InitializeComponent()

        ' UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer gives flicker-free custom
        ' drawing, ResizeRedraw repaints the whole control on resize, and StandardClick lets the
        ' base control raise Click.
        Me.SetStyle(ControlStyles.UserPaint Or
                        ControlStyles.ResizeRedraw Or
                        ControlStyles.AllPaintingInWmPaint Or
                        ControlStyles.OptimizedDoubleBuffer Or
                        ControlStyles.StandardClick, True)

        _borderPen = New Pen(_borderColor)

        ' These assignments go through the setters, which only store the value and invalidate.
        Text = _text

        FontColor = _fontColor

        ' Until this runs, _normalGradientBrush is null and OnPaint draws nothing.
        RecreateGradientBrushes()

    End Sub

#End Region

    ''' <summary>
    ''' Shows the title where one exists, so lists and the designer can identify the button by its
    ''' text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return If(
            _text.IsNotEmpty,
            _text,
            MyBase.ToString)

    End Function

End Class

End Namespace
