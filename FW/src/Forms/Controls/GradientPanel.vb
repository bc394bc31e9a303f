Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Design
Imports FW.Forms.Common

Namespace Forms.Controls

    ''' <summary>
    ''' A container panel painted with a two or three colour gradient (see <see cref="PanelStyle"/>),
    ''' with an optional image, a title and body text, a centred text string, borders and up to two
    ''' footer buttons laid out from the right edge.
    ''' </summary>
    <DefaultEvent("Click"), DefaultProperty("Title")>
    <Designer(GetType(GradientPanel.GradientPanelDesigner))>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.GradientPanel")>
    Public Class GradientPanel
        Inherits Panel

#Region " Enums "

        ''' <summary>
        ''' How the start, middle and end colours are spread over the panel.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.GradientPanel.GradientStyleFlag")>
        Public Enum GradientStyleFlag
            ''' <summary>Start, middle and end evenly along GradientDirection.</summary>
            Normal = 0
            ''' <summary>Start, middle and end evenly, top to bottom.</summary>
            Vertical = 1
            ''' <summary>Start, middle and end evenly, left to right.</summary>
            Horizontal = 2
            ''' <summary>Start, middle and end evenly along the forward diagonal.</summary>
            Diagonal = 3
            ''' <summary>Start to end, left to right across the full width.</summary>
            FullHorizontal = 4
            ''' <summary>Start to middle and back to start, left to right.</summary>
            HorizontalRollover = 5
            ''' <summary>Start to end only, along GradientDirection.</summary>
            Linear = 6
            ''' <summary>The middle colour sits near the start.</summary>
            Start = 7
            ''' <summary>The middle colour sits near the end.</summary>
            High = 8
            ''' <summary>The middle colour sits three quarters along.</summary>
            EqualThreeQuarter = 9
            ''' <summary>A wide band of the middle colour in the centre.</summary>
            MiddleCenter = 10
            ''' <summary>Start to end with a squared fall-off.</summary>
            Exponent2 = 11
            ''' <summary>The start colour only.</summary>
            Solid = 12
            ''' <summary>A start-to-middle title band over an end-colour body.</summary>
            Title = 13
            ''' <summary>Start to middle over two thirds, then to the end colour.</summary>
            Header = 14
            ''' <summary>Glass: start to middle on the upper half, end to middle on the lower half.</summary>
            Vista = 15
            ''' <summary>Start to middle on the upper half, mirrored from end back to start below.</summary>
            Reflection = 16
        End Enum

#End Region

#Region " Fields "

        ''' <summary>
        ''' When False, OnPaint skips PaintGradient and OnPaintBackground fills the panel in the
        ''' base way instead; the highlight, image, texts, overlay and borders are still drawn
        ''' either way.
        ''' </summary>
        Private _displayGradient As Boolean = True
        ''' <summary>
        ''' Zero means "use GradientDirection"; any other value, negative included, is passed to the
        ''' brush as an angle in degrees and wins over every direction, including the ones that
        ''' PanelStyle forces.
        ''' </summary>
        Private _gradientAngle As Integer = 0
        Private _gradientDirection As LinearGradientMode = LinearGradientMode.Vertical
        Private _startColor As Color = Color.White
        Private _middleColor As Color = SystemColors.ScrollBar
        Private _endColor As Color = Color.FromArgb(230, 230, 230)
        ''' <summary>
        ''' Values above 255 are clamped to 255 when painting; zero or less turns the band off.
        ''' </summary>
        Private _highlightAlpha As Integer = 200
        Private _highlightBottom As Integer = 4
        Private _highlightColor As Color = Color.White
        Private _borderColor As Color = Color.Black
        Private _borderHighlight As Color = SystemColors.ControlDark
        Private _borderLowlight As Color = SystemColors.ControlLightLight
        Private _borders As Structures.Sides = Structures.Sides.None
        Private _bordersStyle As Border3DStyle = Border3DStyle.Etched
        Private _borderStyle As Structures.Borders = Structures.Borders.None
        ''' <summary>
        ''' Zero or less leaves the overlay off; values above 255 are clamped when painting.
        ''' </summary>
        Private _overlayAlpha As Integer = 0
        Private _overlayColour As Color = Color.White
        Private _panelStyle As GradientStyleFlag = GradientStyleFlag.Normal
        Private _text3D As Boolean = False
        Private _textColor As Color = Color.Black
        Private _textRenderingHint As Drawing.Text.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
        Private _textShadowColor As Color = Color.Black
        Private _textString As String = ""
        Private _title As String = ""
        Private _titleColor As Color = SystemColors.ControlText
        ''' <summary>
        ''' Its Height also sets the depth of the band in the Title style, so changing it moves that
        ''' band's lower edge.
        ''' </summary>
        Private _titleFont As Font = New Font("Arial", 12.0!, FontStyle.Bold)
        Private _titleBodyOffset As Point = Point.Empty
        Private _body As String = ""
        Private _bodyOffset As Point = Point.Empty
        Private _bodyAlignment As StringAlignment = StringAlignment.Near
        Private _image As Image
        Private _imageOffset As Point = Point.Empty
        Private _imageAlignment As Structures.ContentAlignment = Structures.ContentAlignment.None
        Private _button1Text As String = ""
        Private _button2Text As String = ""
        ''' <summary>
        ''' Declared WithEvents so the Handles clauses below can relay their Click events.
        ''' </summary>
        Private WithEvents _button1 As System.Windows.Forms.Button
        Private WithEvents _button2 As System.Windows.Forms.Button

#End Region

        ''' <summary>
        ''' UserPaint with AllPaintingInWmPaint sends all drawing through OnPaintBackground and
        ''' OnPaint; ResizeRedraw is needed because every gradient stop and aligned position depends
        ''' on the current size; SupportsTransparentBackColor allows a BackColor alpha below 255,
        ''' which OnPaintBackground checks.
        ''' </summary>
        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            ' The footer buttons stay hidden until their text is set.
            _button1 = New System.Windows.Forms.Button With {.Visible = False, .Size = New Size(75, 23), .UseVisualStyleBackColor = True}
            ' Both buttons are created before either is added, since adding a child can start a
            ' layout pass that reaches RecalculateButtons.
            _button2 = New System.Windows.Forms.Button With {.Visible = False, .Size = New Size(75, 23), .UseVisualStyleBackColor = True}
            ' Adding them to Controls makes them children of the panel, so their Location is in
            ' panel coordinates and they are drawn over anything OnPaint draws.
            Controls.Add(_button1)
            Controls.Add(_button2)
        End Sub

#Region " Events "

        ''' <summary>
        ''' Handlers receive the panel as sender, not the inner Button, so one handler can tell
        ''' which panel raised the event.
        ''' </summary>
        Public Event Button1Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Public Event Button2Clicked(ByVal sender As Object, ByVal e As EventArgs)

        Private Sub _button1_Click(sender As Object, e As EventArgs) Handles _button1.Click
            RaiseEvent Button1Clicked(Me, EventArgs.Empty)
        End Sub

        Private Sub _button2_Click(sender As Object, e As EventArgs) Handles _button2.Click
            RaiseEvent Button2Clicked(Me, EventArgs.Empty)
        End Sub

#End Region

#Region " Properties "

        <Category("Appearance (GradientPanel)"), DefaultValue(True), Description("Gets or sets if the gradient is drawn; otherwise BackColor fills the panel."), Browsable(True)>
        Public Property DisplayGradient As Boolean
            Get
                Return _displayGradient
            End Get
            Set(value As Boolean)
                _displayGradient = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Any value other than 0 replaces GradientDirection with this angle in degrees.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(0), Description(""), Browsable(True)>
        Public Property GradientAngle As Integer
            Get
                Return _gradientAngle
            End Get
            Set(value As Integer)
                _gradientAngle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Only read by the styles that do not pick their own direction (Normal, Linear, Exponent2,
        ''' Start, High, EqualThreeQuarter, MiddleCenter and Header), and only when GradientAngle is
        ''' 0.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(LinearGradientMode), "Vertical"), Description(""), Browsable(True)>
        Public Property GradientDirection As LinearGradientMode
            Get
                Return _gradientDirection
            End Get
            Set(value As LinearGradientMode)
                _gradientDirection = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Also the only colour used by the Solid style, and the top of the band in the Title
        ''' style.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "White"), Description(""), Browsable(True)>
        Public Property StartColor As Color
            Get
                Return _startColor
            End Get
            Set(value As Color)
                _startColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Not read by FullHorizontal, Linear, Exponent2 or Solid, which blend the start and end
        ''' colours or fill with the start colour alone.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "ScrollBar"), Description(""), Browsable(True)>
        Public Property MiddleColor As Color
            Get
                Return _middleColor
            End Get
            Set(value As Color)
                _middleColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' In the Title style this fills the body below the band; HorizontalRollover never reads
        ''' it, since it returns to the start colour.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "230,230,230"), Description(""), Browsable(True)>
        Public Property EndColor As Color
            Get
                Return _endColor
            End Get
            Set(value As Color)
                _endColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Opacity (0 to 255) of the highlight band along the top edge; 0 hides it.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(200), Description(""), Browsable(True)>
        Public Property HighlightAlpha As Integer
            Get
                Return _highlightAlpha
            End Get
            Set(value As Integer)
                _highlightAlpha = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Height in pixels of the highlight band along the top edge.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(4), Description(""), Browsable(True)>
        Public Property HighlightBottom As Integer
            Get
                Return _highlightBottom
            End Get
            Set(value As Integer)
                _highlightBottom = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The band fades from this colour at HighlightAlpha down to fully transparent at its lower
        ''' edge.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "White"), Description(""), Browsable(True)>
        Public Property HighlightColor As Color
            Get
                Return _highlightColor
            End Get
            Set(value As Color)
                _highlightColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Used by the frames of BorderStyle and by the Flat sides of Borders.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "Black"), Description(""), Browsable(True)>
        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' With a sunken or etched BordersStyle this is the outer line of each side; with a raised
        ''' or bump style it becomes the inner line.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "ControlDark"), Description(""), Browsable(True)>
        Public Property BorderHighlight As Color
            Get
                Return _borderHighlight
            End Get
            Set(value As Color)
                _borderHighlight = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The partner of BorderHighlight: inner line for sunken and etched styles, outer line for
        ''' raised and bump styles.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "ControlLightLight"), Description(""), Browsable(True)>
        Public Property BorderLowlight As Color
            Get
                Return _borderLowlight
            End Get
            Set(value As Color)
                _borderLowlight = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The sides that get a border line, drawn in <see cref="BordersStyle"/>.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Structures.Sides), "None"), Description(""), Browsable(True),
        Editor(GetType(GradientPanelBordersEditor), GetType(UITypeEditor))>
        Public Property Borders As Structures.Sides
            Get
                Return _borders
            End Get
            Set(value As Structures.Sides)
                _borders = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Flat draws the sides in BorderColor; the other styles draw two lines in BorderHighlight
        ''' and BorderLowlight (sunken styles dark outside, raised styles light outside).
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Border3DStyle), "Etched"), Description(""), Browsable(True)>
        Public Property BordersStyle As Border3DStyle
            Get
                Return _bordersStyle
            End Get
            Set(value As Border3DStyle)
                _bordersStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' A frame around the whole panel in BorderColor.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Structures.Borders), "None"), Description(""), Browsable(True)>
        Public Shadows Property BorderStyle As Structures.Borders
            Get
                Return _borderStyle
            End Get
            Set(value As Structures.Borders)
                _borderStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Opacity of a wash laid over the gradient, image and texts but under the borders.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(0), Description(""), Browsable(True)>
        Public Property OverlayAlpha As Integer
            Get
                Return _overlayAlpha
            End Get
            Set(value As Integer)
                _overlayAlpha = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "White"), Description(""), Browsable(True)>
        Public Property OverlayColour As Color
            Get
                Return _overlayColour
            End Get
            Set(value As Color)
                _overlayColour = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Picks the stops that PaintGradient gives the brush; Solid also turns off the highlight
        ''' band.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(GradientStyleFlag), "Normal"), Description(""), Browsable(True)>
        Public Property PanelStyle As GradientStyleFlag
            Get
                Return _panelStyle
            End Get
            Set(value As GradientStyleFlag)
                _panelStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Draws TextString with a one pixel shadow in TextShadowColor.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(False), Description(""), Browsable(True)>
        Public Property Text3D As Boolean
            Get
                Return _text3D
            End Get
            Set(value As Boolean)
                _text3D = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "Black"), Description("The colour of TextString."), Browsable(True)>
        Public Property TextColor As Color
            Get
                Return _textColor
            End Get
            Set(value As Color)
                _textColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Applied to the Graphics at the start of each paint, before any text is drawn.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Drawing.Text.TextRenderingHint), "SystemDefault"), Description(""), Browsable(True)>
        Public Property TextRenderingHint As Drawing.Text.TextRenderingHint
            Get
                Return _textRenderingHint
            End Get
            Set(value As Drawing.Text.TextRenderingHint)
                _textRenderingHint = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "Black"), Description(""), Browsable(True)>
        Public Property TextShadowColor As Color
            Get
                Return _textShadowColor
            End Get
            Set(value As Color)
                _textShadowColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' A line of text drawn in the centre of the panel in TextColor.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(""), Description(""), Browsable(True)>
        Public Property TextString As String
            Get
                Return _textString
            End Get
            Set(value As String)
                ' Nothing is stored as an empty string, so the paint code can test Length without
                ' a null check; Title and Body do the same.
                _textString = If(value, "")
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), DefaultValue(""), Description(""), Browsable(True)>
        Public Property Title As String
            Get
                Return _title
            End Get
            Set(value As String)
                _title = If(value, "")
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Color), "ControlText"), Description(""), Browsable(True)>
        Public Property TitleColor As Color
            Get
                Return _titleColor
            End Get
            Set(value As Color)
                _titleColor = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), Description(""), Browsable(True)>
        Public Property TitleFont As Font
            Get
                Return _titleFont
            End Get
            Set(value As Font)
                ' Nothing is replaced by a fresh default font, because PaintGradient and
                ' PaintTexts read this font's Height and draw with it.
                _titleFont = If(value, New Font("Arial", 12.0!, FontStyle.Bold))
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The top-left corner of the title; the body follows below it.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Point), "0, 0"), Description(""), Browsable(True)>
        Public Property TitleBodyOffset As Point
            Get
                Return _titleBodyOffset
            End Get
            Set(value As Point)
                _titleBodyOffset = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), DefaultValue(""), Description("Text drawn below the title in ForeColor."), Browsable(True),
        Editor("System.ComponentModel.Design.MultilineStringEditor, System.Design", GetType(UITypeEditor))>
        Public Property Body As String
            Get
                Return _body
            End Get
            Set(value As String)
                _body = If(value, "")
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Moves the body from its place below the title.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Point), "0, 0"), Description(""), Browsable(True)>
        Public Property BodyOffset As Point
            Get
                Return _bodyOffset
            End Get
            Set(value As Point)
                _bodyOffset = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(StringAlignment), "Near"), Description(""), Browsable(True)>
        Public Property BodyAlignment As StringAlignment
            Get
                Return _bodyAlignment
            End Get
            Set(value As StringAlignment)
                _bodyAlignment = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The image is not copied or disposed here; the caller keeps ownership.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Image), Nothing), Description(""), Browsable(True)>
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' With ImageAlignment None the image's top-left corner; otherwise added to the aligned
        ''' position.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Point), "0, 0"), Description(""), Browsable(True)>
        Public Property ImageOffset As Point
            Get
                Return _imageOffset
            End Get
            Set(value As Point)
                _imageOffset = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), DefaultValue(GetType(Structures.ContentAlignment), "None"), Description(""), Browsable(True)>
        Public Property ImageAlignment As Structures.ContentAlignment
            Get
                Return _imageAlignment
            End Get
            Set(value As Structures.ContentAlignment)
                _imageAlignment = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The text of the rightmost footer button; empty hides it.
        ''' </summary>
        <Category("Buttons"), DefaultValue(""), Description(""), Browsable(True)>
        Public Property Button1Text As String
            Get
                Return _button1Text
            End Get
            Set(value As String)
                _button1Text = If(value, "")
                ' No Invalidate here; RecalculateButtons shows or hides the button and places the
                ' visible ones again.
                _button1.Text = _button1Text
                RecalculateButtons()
            End Set
        End Property

        ''' <summary>
        ''' The text of the footer button left of Button1; empty hides it.
        ''' </summary>
        <Category("Buttons"), DefaultValue(""), Description(""), Browsable(True)>
        Public Property Button2Text As String
            Get
                Return _button2Text
            End Get
            Set(value As String)
                _button2Text = If(value, "")
                _button2.Text = _button2Text
                RecalculateButtons()
            End Set
        End Property

        ''' <summary>
        ''' Hidden from the designer's serializer so the panel's own settings are not written out
        ''' twice; callers may still resize it, and RecalculateButtons uses its current Width.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Button1 As System.Windows.Forms.Button
            Get
                Return _button1
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property Button2 As System.Windows.Forms.Button
            Get
                Return _button2
            End Get
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' Makes the footer buttons the form's accept and cancel buttons: with two buttons Button2
        ''' is the bold accept button and Button1 the cancel button; a lone Button1 is the bold accept
        ''' button.
        ''' </summary>
        Public Sub SetupDefaultButtons()
            ' FindForm returns Nothing until the panel sits on a form, so this does nothing if it
            ' is called before that, for example from the panel's own constructor.
            Dim ownerForm As System.Windows.Forms.Form = FindForm()
            If ownerForm Is Nothing Then Return
            ' With no Button2 text, the method can only set up Button1, and only as the accept
            ' button.
            If _button2Text.Length = 0 Then
                If _button1Text.Length > 0 Then
                    _button1.Font = New Font(_button1.Font, FontStyle.Bold)
                    ownerForm.AcceptButton = _button1
                End If
                Return
            End If
            ' A new bold Font is built from the current one, so any other font settings made
            ' through Button2 are kept.
            _button2.Font = New Font(_button2.Font, FontStyle.Bold)
            ownerForm.AcceptButton = _button2
            ' With Button2 text but no Button1 text, only the accept button is set and the form's
            ' CancelButton is left as it was.
            If _button1Text.Length > 0 Then ownerForm.CancelButton = _button1
        End Sub

        ''' <summary>
        ''' Places the visible buttons right to left, 8 px from the right edge, 6 px apart and
        ''' vertically centred.
        ''' </summary>
        Private Sub RecalculateButtons()
            ' Layout can be requested while the panel is still being built, before both buttons
            ' exist.
            If _button1 Is Nothing OrElse _button2 Is Nothing Then Return
            ' Visibility follows the text alone, so setting Visible on Button1 or Button2 from
            ' outside is overwritten at the next layout.
            _button1.Visible = _button1Text.Length > 0
            _button2.Visible = _button2Text.Length > 0
            ' Example: Width 300, Height 40 and two 75 px buttons. x starts at 292, Button1 goes
            ' to 217 and x drops to 211, Button2 goes to 136, and both get y = (40 - 23) \ 2 = 8.
            Dim x As Integer = Width - 8
            ' The array order puts Button1 rightmost; a hidden Button1 leaves its slot to Button2.
            For Each b As System.Windows.Forms.Button In {_button1, _button2}
                If b.Visible Then
                    x -= b.Width
                    b.Location = New Point(x, (Height - b.Height) \ 2)
                    x -= 6
                End If
            Next
        End Sub

        ''' <summary>
        ''' The buttons are placed after the base layout, so anchoring never moves them back.
        ''' </summary>
        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            MyBase.OnLayout(levent)
            ' Layout also runs on resize, so the buttons keep their places against the right edge
            ' and centre as the panel changes size.
            RecalculateButtons()
        End Sub

        ''' <summary>
        ''' Skipping the base call when the gradient covers the whole surface avoids filling with
        ''' BackColor first and then painting over it.
        ''' </summary>
        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            ' The whole surface is painted in OnPaint.
            If Not _displayGradient OrElse BackColor.A < 255 Then MyBase.OnPaintBackground(e)
        End Sub

        ''' <summary>
        ''' Drawing order is gradient, highlight band, image, texts, overlay, borders, and then the
        ''' base call raises Paint, so Paint handlers draw over everything; any change to this order
        ''' changes what covers what.
        ''' </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            Dim rect As New Rectangle(0, 0, Width, Height)
            ' A zero-size control is not painted at all; the gradient brushes cannot be built from
            ' an empty rectangle.
            If rect.Width <= 0 OrElse rect.Height <= 0 Then Return
            g.TextRenderingHint = _textRenderingHint

            If _displayGradient Then PaintGradient(g, rect)

            ' Highlight band along the top edge.
            If _highlightAlpha > 0 AndAlso _highlightBottom > 0 AndAlso _panelStyle <> GradientStyleFlag.Solid Then
                ' The band is clipped to the panel height, so a HighlightBottom larger than the
                ' panel covers it fully.
                Dim hr As New Rectangle(0, 0, Width, System.Math.Min(_highlightBottom, Height))
                ' The brush rectangle is one pixel taller than the filled area, so the transparent
                ' end falls just below the last filled row and the wrap of the gradient does not
                ' bring the opaque colour back on the bottom row.
                Using hb As New LinearGradientBrush(New Rectangle(0, 0, Width, hr.Height + 1), Color.FromArgb(System.Math.Min(255, _highlightAlpha), _highlightColor), Color.FromArgb(0, _highlightColor), LinearGradientMode.Vertical)
                    g.FillRectangle(hb, hr)
                End Using
            End If

            ' Image and texts come after the gradient and highlight so that neither of them covers
            ' the content.
            PaintImage(g)
            PaintTexts(g)

            ' The overlay covers the whole client area, text and image included, so a high alpha
            ' washes out everything but the borders.
            If _overlayAlpha > 0 Then
                Using ob As New SolidBrush(Color.FromArgb(System.Math.Min(255, _overlayAlpha), _overlayColour))
                    g.FillRectangle(ob, rect)
                End Using
            End If

            PaintBorders(g)
            ' Calling the base last raises the Paint event after all built-in drawing.
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintGradient(g As Graphics, rect As Rectangle)
            ' Starts from GradientDirection; the cases below that set their own direction replace
            ' it.
            Dim direction As LinearGradientMode = _gradientDirection
            Dim colours As Color()
            Dim positions As Single()
            Select Case _panelStyle
                ' Solid and Title fill the surface themselves and return before the shared brush
                ' code below.
                Case GradientStyleFlag.Solid
                    Using b As New SolidBrush(_startColor)
                        g.FillRectangle(b, rect)
                    End Using
                    Return
                Case GradientStyleFlag.Title
                    ' The title band runs to just below the title text.
                    Dim band As Integer = If(_title.Length > 0, _titleBodyOffset.Y + _titleFont.Height + 6, Height \ 3)
                    ' Clamped to at least 1 px so the band brush never gets a zero-height
                    ' rectangle, and to at most the panel height.
                    band = System.Math.Max(1, System.Math.Min(Height, band))
                    ' The end colour is laid down over the whole panel first, and the band is then
                    ' drawn over its top.
                    Using b As New SolidBrush(_endColor)
                        g.FillRectangle(b, rect)
                    End Using
                    ' As with the highlight band, the brush is one pixel taller than the area it
                    ' fills so its last row does not wrap back to the start colour.
                    Using lb As New LinearGradientBrush(New Rectangle(0, 0, Width, band + 1), _startColor, _middleColor, LinearGradientMode.Vertical)
                        g.FillRectangle(lb, New Rectangle(0, 0, Width, band))
                    End Using
                    Return
                Case GradientStyleFlag.Vertical
                    direction = LinearGradientMode.Vertical
                    ' colours and positions are always paired with the same count and always run
                    ' from 0 to 1, as a ColorBlend needs.
                    colours = {_startColor, _middleColor, _endColor} : positions = {0.0F, 0.5F, 1.0F}
                Case GradientStyleFlag.Horizontal
                    direction = LinearGradientMode.Horizontal
                    colours = {_startColor, _middleColor, _endColor} : positions = {0.0F, 0.5F, 1.0F}
                Case GradientStyleFlag.Diagonal
                    direction = LinearGradientMode.ForwardDiagonal
                    colours = {_startColor, _middleColor, _endColor} : positions = {0.0F, 0.5F, 1.0F}
                Case GradientStyleFlag.FullHorizontal
                    direction = LinearGradientMode.Horizontal
                    colours = {_startColor, _endColor} : positions = {0.0F, 1.0F}
                Case GradientStyleFlag.HorizontalRollover
                    direction = LinearGradientMode.Horizontal
                    colours = {_startColor, _middleColor, _startColor} : positions = {0.0F, 0.5F, 1.0F}
                ' Both use the start and end colours only; Exponent2 differs later through its
                ' Blend.
                Case GradientStyleFlag.Linear, GradientStyleFlag.Exponent2
                    colours = {_startColor, _endColor} : positions = {0.0F, 1.0F}
                Case GradientStyleFlag.Start
                    ' The middle colour is reached after 20 percent of the way, so most of the
                    ' span blends from middle to end.
                    colours = {_startColor, _middleColor, _endColor} : positions = {0.0F, 0.2F, 1.0F}
                Case GradientStyleFlag.High
                    colours = {_startColor, _middleColor, _endColor} : positions = {0.0F, 0.9F, 1.0F}
                Case GradientStyleFlag.EqualThreeQuarter
                    colours = {_startColor, _middleColor, _endColor} : positions = {0.0F, 0.75F, 1.0F}
                Case GradientStyleFlag.MiddleCenter
                    ' On a 100 px vertical span, rows 35 to 65 are solid middle colour, with
                    ' blends on either side.
                    colours = {_startColor, _middleColor, _middleColor, _endColor} : positions = {0.0F, 0.35F, 0.65F, 1.0F}
                Case GradientStyleFlag.Header
                    colours = {_startColor, _middleColor, _endColor} : positions = {0.0F, 0.66F, 1.0F}
                Case GradientStyleFlag.Vista
                    direction = LinearGradientMode.Vertical
                    ' Example on a 100 px height: start blends to middle by row 50, jumps straight
                    ' to the end colour at row 50.1, then blends back to middle at row 100, giving
                    ' a hard step at half height.
                    colours = {_startColor, _middleColor, _endColor, _middleColor} : positions = {0.0F, 0.5F, 0.501F, 1.0F}
                Case GradientStyleFlag.Reflection
                    direction = LinearGradientMode.Vertical
                    ' Same hard step at half height as Vista, but the lower half runs from the end
                    ' colour back to the start colour.
                    colours = {_startColor, _middleColor, _endColor, _startColor} : positions = {0.0F, 0.5F, 0.501F, 1.0F}
                ' Normal and any value not named above get an even three-stop blend along
                ' GradientDirection.
                Case Else
                    colours = {_startColor, _middleColor, _endColor} : positions = {0.0F, 0.5F, 1.0F}
            End Select

            ' The two brush colours are the first and last entries; for three or more entries
            ' InterpolationColors below replaces them. With an angle, the direction chosen above
            ' is ignored.
            Using lb As LinearGradientBrush = If(_gradientAngle <> 0,
                                               New LinearGradientBrush(rect, colours(0), colours(colours.Length - 1), _gradientAngle),
                                               New LinearGradientBrush(rect, colours(0), colours(colours.Length - 1), direction))
                ' Each Blend factor is the square of its position, for example 0.5 maps to 0.25
                ' and 0.75 to 0.5625, so the start colour holds longer and the end colour arrives
                ' late.
                If _panelStyle = GradientStyleFlag.Exponent2 Then
                    lb.Blend = New Blend(5) With {.Positions = {0.0F, 0.25F, 0.5F, 0.75F, 1.0F}, .Factors = {0.0F, 0.0625F, 0.25F, 0.5625F, 1.0F}}
                ElseIf colours.Length > 2 Then
                    lb.InterpolationColors = New ColorBlend(colours.Length) With {.Colors = colours, .Positions = positions}
                End If
                g.FillRectangle(lb, rect)
            End Using
        End Sub

        ''' <summary>
        ''' Returns the image rectangle at the image's own pixel size, placed by ImageAlignment and
        ''' then moved by ImageOffset; Hide, or no image, gives an empty rectangle.
        ''' </summary>
        Private Function ImageBounds() As Rectangle
            If _image Is Nothing OrElse _imageAlignment = Structures.ContentAlignment.Hide Then Return Rectangle.Empty
            Dim w As Integer = _image.Width, h As Integer = _image.Height
            Dim x As Integer = 0, y As Integer = 0
            ' Left-aligned values, None and any other value keep x at 0, so ImageOffset alone
            ' places the image.
            Select Case _imageAlignment
                Case Structures.ContentAlignment.TopCenter, Structures.ContentAlignment.MiddleCenter, Structures.ContentAlignment.BottomCenter
                    ' Integer division centres with any odd pixel on the right: Width 201 and a 50
                    ' px image give x = 75.
                    x = (Width - w) \ 2
                Case Structures.ContentAlignment.TopRight, Structures.ContentAlignment.MiddleRight, Structures.ContentAlignment.BottomRight
                    ' Example: Width 200, a 50 px image and MiddleRight give x = 150; an
                    ' ImageOffset of -5 then moves it to 145.
                    x = Width - w
            End Select
            ' The second Select sets the row independently of the column; Top values keep y at 0.
            Select Case _imageAlignment
                Case Structures.ContentAlignment.MiddleLeft, Structures.ContentAlignment.MiddleCenter, Structures.ContentAlignment.MiddleRight
                    y = (Height - h) \ 2
                Case Structures.ContentAlignment.BottomLeft, Structures.ContentAlignment.BottomCenter, Structures.ContentAlignment.BottomRight
                    y = Height - h
            End Select
            Return New Rectangle(x + _imageOffset.X, y + _imageOffset.Y, w, h)
        End Function

        Private Sub PaintImage(g As Graphics)
            ' The Nothing check also protects TextureBrush, which needs an image.
            If _image Is Nothing Then Return
            ' Tile covers the whole client area starting at the origin and ignores ImageOffset.
            If _imageAlignment = Structures.ContentAlignment.Tile Then
                Using tb As New TextureBrush(_image)
                    g.FillRectangle(tb, ClientRectangle)
                End Using
                Return
            End If
            Dim r As Rectangle = ImageBounds()
            ' DrawImage with this rectangle draws the image at its pixel size, since the rectangle
            ' has exactly that size.
            If Not r.IsEmpty Then g.DrawImage(_image, r)
        End Sub

        ''' <summary>
        ''' The title is drawn at TitleBodyOffset, the body in a word-wrapped box below it that
        ''' stops at the buttons, and TextString is centred over the whole panel without regard to
        ''' the buttons.
        ''' </summary>
        Private Sub PaintTexts(g As Graphics)
            Dim x As Integer = _titleBodyOffset.X
            Dim y As Integer = _titleBodyOffset.Y
            ' Text stops short of any visible footer button.
            Dim right As Integer = Width - 4
            ' Button2 is checked first because, when visible, it is the leftmost button; this
            ' relies on the Visible flags that RecalculateButtons sets.
            If _button2.Visible Then
                right = _button2.Left - 4
            ElseIf _button1.Visible Then
                right = _button1.Left - 4
            End If

            If _title.Length > 0 Then
                TextRenderer.DrawText(g, _title, _titleFont, New Point(x, y), _titleColor, TextFormatFlags.NoPrefix)
                ' The body starts right below the measured height of the title text, not below
                ' TitleFont.Height.
                y += TextRenderer.MeasureText(g, _title, _titleFont, Size.Empty, TextFormatFlags.NoPrefix).Height
            End If

            If _body.Length > 0 Then
                ' Example: Width 300 with the buttons at 136 and 217 gives right = 132; with x =
                ' 10 and no BodyOffset the box is 122 px wide. Widths and heights below zero
                ' become 0.
                Dim bodyRect As New Rectangle(x + _bodyOffset.X, y + _bodyOffset.Y, System.Math.Max(0, right - x - _bodyOffset.X), System.Math.Max(0, Height - y - _bodyOffset.Y))
                ' NoPrefix draws an ampersand as itself instead of treating it as a mnemonic
                ' marker.
                Dim flags As TextFormatFlags = TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix
                If _bodyAlignment = StringAlignment.Center Then
                    flags = flags Or TextFormatFlags.HorizontalCenter
                ElseIf _bodyAlignment = StringAlignment.Far Then
                    flags = flags Or TextFormatFlags.Right
                End If
                ' The body uses the control's Font and ForeColor, not TitleFont or TextColor.
                TextRenderer.DrawText(g, _body, Font, bodyRect, ForeColor, flags)
            End If

            If _textString.Length > 0 Then
                Dim flags As TextFormatFlags = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.WordBreak Or TextFormatFlags.NoPrefix
                Dim textRect As Rectangle = ClientRectangle
                ' The shadow is drawn one pixel down and right first, so the main text drawn
                ' afterwards covers it and only its lower-right edge shows.
                If _text3D Then
                    textRect.Offset(1, 1)
                    TextRenderer.DrawText(g, _textString, Font, textRect, _textShadowColor, flags)
                    ' textRect is a copy of ClientRectangle, so offsetting it moves only this
                    ' local rectangle and must be undone before the main text is drawn.
                    textRect.Offset(-1, -1)
                End If
                TextRenderer.DrawText(g, _textString, Font, textRect, _textColor, flags)
            End If
        End Sub

        Private Sub PaintBorders(g As Graphics)
            ' One less than the size, because a one pixel pen draws a rectangle one pixel wider
            ' and taller than its size, which would push the right and bottom lines out of view.
            Dim r As New Rectangle(0, 0, Width - 1, Height - 1)
            Select Case _borderStyle
                ' All three single-line frames share one pen; only its DashStyle differs.
                Case Structures.Borders.SingleSolid, Structures.Borders.SingleDotted, Structures.Borders.SingleDash
                    Using p As New Pen(_borderColor)
                        If _borderStyle = Structures.Borders.SingleDotted Then p.DashStyle = DashStyle.Dot
                        If _borderStyle = Structures.Borders.SingleDash Then p.DashStyle = DashStyle.Dash
                        g.DrawRectangle(p, r)
                    End Using
                Case Structures.Borders.DoubleSolid
                    Using p As New Pen(_borderColor)
                        g.DrawRectangle(p, r)
                        ' The inner rectangle starts at 2,2 and ends at Width - 3, Height - 3,
                        ' leaving a one pixel gap inside the outer frame on every side.
                        g.DrawRectangle(p, New Rectangle(2, 2, Width - 5, Height - 5))
                    End Using
                Case Structures.Borders.Single3D
                    ' Single3D reuses BordersStyle, so that one setting styles both this frame and
                    ' the sides drawn below.
                    ControlPaint.DrawBorder3D(g, ClientRectangle, _bordersStyle)
            End Select

            ' The Borders sides are drawn in addition to, and over, any BorderStyle frame.
            If _borders = Structures.Sides.None Then Return
            Dim outer As Color, inner As Color
            Dim twoLines As Boolean = True
            Select Case _bordersStyle
                Case Border3DStyle.Flat
                    outer = _borderColor : inner = _borderColor : twoLines = False
                Case Border3DStyle.Raised, Border3DStyle.RaisedInner, Border3DStyle.RaisedOuter, Border3DStyle.Bump
                    outer = _borderLowlight : inner = _borderHighlight
                ' Sunken, Etched, Adjust and any other value put BorderHighlight outside and
                ' BorderLowlight inside.
                Case Else
                    outer = _borderHighlight : inner = _borderLowlight
            End Select
            Using po As New Pen(outer), pi As New Pen(inner)
                Dim w As Integer = Width - 1, h As Integer = Height - 1
                ' Each side is tested on its own bit, so any combination of sides can be drawn.
                If (_borders And Structures.Sides.Top) = Structures.Sides.Top Then
                    g.DrawLine(po, 0, 0, w, 0)
                    If twoLines Then g.DrawLine(pi, 0, 1, w, 1)
                End If
                If (_borders And Structures.Sides.Bottom) = Structures.Sides.Bottom Then
                    If twoLines Then
                        ' On the bottom and right sides the outer colour is drawn one pixel in and
                        ' the inner colour on the edge, so every side shows the same two colours
                        ' in the same top-left to bottom-right order.
                        g.DrawLine(po, 0, h - 1, w, h - 1)
                        g.DrawLine(pi, 0, h, w, h)
                    Else
                        ' A Flat side is a single line on the very edge in BorderColor.
                        g.DrawLine(po, 0, h, w, h)
                    End If
                End If
                If (_borders And Structures.Sides.Left) = Structures.Sides.Left Then
                    g.DrawLine(po, 0, 0, 0, h)
                    If twoLines Then g.DrawLine(pi, 1, 0, 1, h)
                End If
                If (_borders And Structures.Sides.Right) = Structures.Sides.Right Then
                    If twoLines Then
                        g.DrawLine(po, w - 1, 0, w - 1, h)
                        g.DrawLine(pi, w, 0, w, h)
                    Else
                        g.DrawLine(po, w, 0, w, h)
                    End If
                End If
            End Using
        End Sub

#End Region

#Region " Design "

        ''' <summary>
        ''' Lets the panel hold child controls in the designer.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.GradientPanel.GradientPanelDesigner")>
        Public Class GradientPanelDesigner
            Inherits ParentControlDesigner
        End Class

        ''' <summary>
        ''' Edits <see cref="Borders"/> with a drop-down list of check boxes, one per side.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.GradientPanel.GradientPanelBordersEditor")>
        Public Class GradientPanelBordersEditor
            Inherits UITypeEditor

            ''' <summary>
            ''' DropDown makes the property grid show an arrow button that opens the list from
            ''' EditValue.
            ''' </summary>
            Public Overrides Function GetEditStyle(context As ITypeDescriptorContext) As UITypeEditorEditStyle
                Return UITypeEditorEditStyle.DropDown
            End Function

            Public Overrides Function EditValue(context As ITypeDescriptorContext, provider As IServiceProvider, value As Object) As Object
                Dim service As IWindowsFormsEditorService = Nothing
                ' Without the editor service, for example outside the designer, the value is
                ' returned unchanged.
                If provider IsNot Nothing Then service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service Is Nothing Then Return value

                ' Nothing counts as no sides.
                Dim current As Structures.Sides = If(value Is Nothing, Structures.Sides.None, CType(value, Structures.Sides))
                Dim sides As Structures.Sides() = {Structures.Sides.Top, Structures.Sides.Right, Structures.Sides.Bottom, Structures.Sides.Left}
                Using list As New CheckedListBox With {.CheckOnClick = True, .BorderStyle = System.Windows.Forms.BorderStyle.None, .Height = 70}
                    For Each s As Structures.Sides In sides
                        ' Each item is the Sides value itself and starts checked when the current
                        ' value has that bit.
                        list.Items.Add(s, (current And s) = s)
                    Next
                    ' DropDownControl does not return until the drop-down closes, so the checked
                    ' items read below are the user's final choice.
                    service.DropDownControl(list)
                    ' The result is rebuilt from the four checked sides alone, so bits in the
                    ' incoming value other than these four are not carried over.
                    Dim result As Structures.Sides = Structures.Sides.None
                    For Each s As Structures.Sides In list.CheckedItems
                        result = result Or s
                    Next
                    ' Returning inside the Using still disposes the list once the result is
                    ' computed.
                    Return result
                End Using
            End Function
        End Class

#End Region

    End Class

End Namespace
