' Extends the WinForms ToolTip into an owner-drawn tip whose text is split into title, body, icon
' and subtitle fields. On each Popup, the associated control's tip text is split on FieldSeparator
' and parsed into a fresh TooltipProperties object. That text is then measured with TextRenderer,
' and the resulting rectangles and final window size are stored on the same object. The Draw
' handler reads that object to paint a gradient background, an icon watermark, the text and a
' border. Both handlers share activeToolTipProperties, so Draw depends on Popup having run for the
' tip being shown; before any popup the field is Nothing and Draw paints nothing.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Imports FW.ExtensionMethods

Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports System.Xml.Serialization

Namespace Forms.Controls

    ''' <summary>
    ''' Colors and gradient mode are plain fields read at draw time, and the separator is read at
    ''' popup time, so a change affects the next tip shown; only the border color also rebuilds a
    ''' cached object.
    ''' </summary>
    <Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    <DefaultProperty("Text")>
    <XmlType("VellaZa.Framework.Forms.Controls.ToolTipEx")>
    Public Class ToolTipEx
        Inherits ToolTip


        ''' <summary>
        ''' The string used to separate fields within the extended tooltip text.
        ''' </summary>
        <Category("Behavior")> _
        <Description("")> _
        <Browsable(true)> _
        <DefaultValue(GetType(Char()), "|")> _
        Public Property FieldSeparator() As Char()
            Get
                Return _FieldSeparator
            End Get
            Set(ByVal value As Char())
                _FieldSeparator = value
            End Set
        End Property
        ''' <summary>
        ''' Passed straight to String.Split, so each character in the array acts as a separator on
        ''' its own; with the default, "Save|Writes the file|W" yields three fields.
        ''' </summary>
        Private _FieldSeparator As Char() = New Char() {"|"c}

        ''' <summary>
        ''' Gets or sets the drawing style for the tooltip.
        ''' </summary>
        <Category("Appearance")> _
        <Description("")> _
        <Browsable(true)> _
        <DefaultValue(GetType(ToolTipEx.Style), "Basic")> _
        Public Property TipStyle() As ToolTipEx.Style
            Get
                Return _TipStyle
            End Get
            Set(ByVal value As ToolTipEx.Style)
                _TipStyle = value
            End Set
        End Property
        Private _TipStyle As ToolTipEx.Style = ToolTipEx.Style.Basic

        ''' <summary>
        ''' Gets or sets the background start color.
        ''' </summary>
        ''' <value>White</value>
        ''' <returns>Start Color</returns>
        <Category("Appearance")> _
        <Description("")> _
        <Browsable(true)> _
        <DefaultValue(GetType(Drawing.Color), "White")> _
        Public Property StartColor() As Drawing.Color
            Get
                Return _StartColor
            End Get
            Set(ByVal value As Drawing.Color)
                _StartColor = value
            End Set
        End Property
        Private _StartColor As Drawing.Color = Drawing.Color.White

        ''' <summary>
        ''' Gets or sets the background end color.
        ''' </summary>
        ''' <value>Gainsboro</value>
        ''' <returns>End Color</returns>
        <Category("Appearance")> _
        <Description("")> _
        <Browsable(true)> _
        <DefaultValue(GetType(Drawing.Color), "Gainsboro")> _
        Public Property EndColor() As Drawing.Color
            Get
                Return _EndColor
            End Get
            Set(ByVal value As Drawing.Color)
                _EndColor = value
            End Set
        End Property
        Private _EndColor As Drawing.Color = Drawing.Color.Gainsboro

        ''' <summary>
        ''' Gets or sets the background border color.
        ''' </summary>
        ''' <value>Dark gray</value>
        ''' <returns>Border Color</returns>
        <Category("Appearance")> _
        <Description("")> _
        <Browsable(true)> _
        <DefaultValue(GetType(Drawing.Color), "DarkGray")> _
        Public Property BorderColor() As Drawing.Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Drawing.Color)
                _borderColor = value
                ' The pen is cached because Draw strokes the border with _borderPen, not
                ' _borderColor; the old pen is disposed before replacement, so each color change
                ' leaves one live pen.
                If _borderPen IsNot Nothing Then _borderPen.Dispose()
                _borderPen = New Pen(_borderColor)
            End Set
        End Property
        Private _borderColor As Drawing.Color = Drawing.Color.DarkGray
        ''' <summary>
        ''' Field initializers run in declaration order, so this pen picks up the DarkGray default
        ''' declared just above; placed before that field, it would be built from an unset Color
        ''' value.
        ''' </summary>
        Private _borderPen As Pen = New Pen(_borderColor)
        ''' <summary>
        ''' Gets or sets the background gradient mode.
        ''' </summary>
        ''' <value>Vertical</value>
        ''' <returns>Gradient Mode</returns>
        <Category("Appearance")> _
        <Description("")> _
        <Browsable(true)> _
        <DefaultValue(GetType(LinearGradientMode), "Vertical")> _
        Public Property GradientMode() As LinearGradientMode
            Get
                Return _GradientMode
            End Get
            Set(ByVal value As LinearGradientMode)
                _GradientMode = value
            End Set
        End Property
        Private _GradientMode As Drawing2D.LinearGradientMode = Drawing2D.LinearGradientMode.Vertical

        ''' <summary>
        ''' Gets or sets the color of the subtitle text.
        ''' </summary>
        ''' <value>Hot track</value>
        ''' <returns>Color</returns>
        <Category("Appearance")> _
        <Description("")> _
        <Browsable(true)> _
        <DefaultValue(GetType(Color), "HotTrack")> _
        Public Property SubtitleColor() As Color
            Get
                Return _SubtitleColor
            End Get
            Set(ByVal value As Color)
                _SubtitleColor = value
            End Set
        End Property
        ''' <summary>
        ''' Unlike the other color defaults, this one comes from the current system HotTrack color
        ''' rather than a fixed named color.
        ''' </summary>
        Private _SubtitleColor As Color = SystemColors.HotTrack
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.ToolTipEx")>
        Private Class TooltipProperties
            ''' <summary>
            ''' Left Protected Friend because Title has no setter, and the Popup handler writes this
            ''' field directly to substitute the control's text when no title was given.
            ''' </summary>
            Protected Friend _title As String = ""

            Private _TitleBounds As Rectangle


            Private _Body As String = ""

            Private _BodyBounds As Rectangle
            Private _Icon As Image
            Private _IconWatermark As Image
            Private _IconWatermarkOffset As Point
            Private _Subtitle As String = ""

            Private _SubtitleBounds As Rectangle

            Private _FooterIcon As Image

            Private _FooterTitle As String = ""

            Private _FooterBody As String = ""

            ''' <summary>
            ''' Initializes a new instance of the TooltipProperties class.
            ''' </summary>
            Public Sub New(ByVal fields As String())
                ' The information watermark is the default, so a tip with fewer than three fields
                ' still shows it; GetIcon replaces it when an icon field is present.
                _IconWatermark = My.Resources.icon_about128
                _IconWatermarkOffset = New Point(87, 92)
                ' Fields are positional: body alone, then title and body, then an icon name, then
                ' a subtitle. An empty tip text still splits into one empty field and takes the
                ' first case. Five or more fields match no case, leaving title, body and subtitle
                ' empty while the default watermark stays.
                Select Case fields.Length
                    Case 1
                        ' The literal two-character sequence backslash-n in the tip text becomes a
                        ' real CR/LF line break, so tip text set as a single line can still
                        ' produce a multi-line body.
                        _Body = fields(0).Replace("\n", ControlChars.CrLf)
                        Exit Select
                    Case 2
                        _title = fields(0)
                        _Body = fields(1).Replace("\n", ControlChars.CrLf)
                        Exit Select
                    Case 3
                        _title = fields(0)
                        _Body = fields(1).Replace("\n", ControlChars.CrLf)
                        GetIcon(fields(2))
                        Exit Select
                    Case 4
                        _title = fields(0)
                        _Body = fields(1).Replace("\n", ControlChars.CrLf)
                        GetIcon(fields(2))
                        _Subtitle = fields(3)
                        Exit Select
                End Select
            End Sub

            ''' <summary>
            ''' Maps the icon field, compared case-insensitively after ToUpperInvariant, to a
            ''' watermark image and to the offset that Draw subtracts from the tip's lower-right
            ''' corner. An unrecognised name falls back to the information image, so the watermark
            ''' is never left Nothing after this call.
            ''' </summary>
            Private Sub GetIcon(ByVal value As String)
                ' The image assigned by the constructor is disposed here before being replaced.
                If _IconWatermark IsNot Nothing Then _IconWatermark.Dispose()
                Select Case value.ToUpperInvariant()
                    Case "INFORMATION", "INFO", "I"
                        _IconWatermark = My.Resources.icon_about128
                        _IconWatermarkOffset = New Point(87, 92)
                        Exit Select
                    Case "QUESTION", "QUEST", "Q"
                        _IconWatermark = My.Resources.icon_question128
                        _IconWatermarkOffset = New Point(96, 100)
                        Exit Select
                    Case "WARNING", "WARN", "W"
                        _IconWatermark = My.Resources.icon_warning128
                        _IconWatermarkOffset = New Point(86, 114)
                        Exit Select
                    Case "ERROR", "ERR", "E"
                        _IconWatermark = My.Resources.icon_error128
                        _IconWatermarkOffset = New Point(101, 100)
                        Exit Select
                    Case "ARROWRIGHT", "REDO"
                        _IconWatermark = My.Resources.icon_redo128
                        _IconWatermarkOffset = New Point(130, 110)
                        Exit Select
                    Case Else
                        _IconWatermark = My.Resources.icon_about128
                        _IconWatermarkOffset = New Point(87, 92)
                        Exit Select
                End Select
            End Sub

            Public ReadOnly Property Title() As String
                Get
                    Return _title
                End Get
            End Property

            ''' <summary>
            ''' The three bounds properties are the only writable layout state. Popup fills them and
            ''' Draw uses them unchanged, so a rectangle that was never set stays Rectangle.Empty.
            ''' </summary>
            Public Property TitleBounds() As Rectangle
                Get
                    Return _TitleBounds
                End Get
                Set(ByVal value As Rectangle)
                    _TitleBounds = value
                End Set
            End Property

            Public ReadOnly Property Body() As String
                Get
                    Return _Body
                End Get
            End Property

            Public Property BodyBounds() As Rectangle
                Get
                    Return _BodyBounds
                End Get
                Set(ByVal value As Rectangle)
                    _BodyBounds = value
                End Set
            End Property
            Public ReadOnly Property Icon() As Image
                Get
                    Return _Icon
                End Get
            End Property
            Public ReadOnly Property IconWatermark() As Image
                Get
                    Return _IconWatermark
                End Get
            End Property
            Public ReadOnly Property IconWatermarkOffset() As Point
                Get
                    Return _IconWatermarkOffset
                End Get
            End Property

            Public ReadOnly Property Subtitle() As String
                Get
                    Return _Subtitle
                End Get
            End Property

            ''' <summary>
            ''' When there is no subtitle this stays empty with width zero, which lets Popup add
            ''' SubtitleBounds.Width to the window width unconditionally.
            ''' </summary>
            Public Property SubtitleBounds() As Rectangle
                Get
                    Return _SubtitleBounds
                End Get
                Set(ByVal value As Rectangle)
                    _SubtitleBounds = value
                End Set
            End Property
            ''' <summary>
            ''' Gets or sets the footer icon.
            ''' </summary>
            <Category("Appearance")> _
            <Description("")> _
            <Browsable(true)> _
            <DefaultValue(GetType(Image), Nothing)> _
            Public Property FooterIcon() As Drawing.Image
                Get
                    Return _FooterIcon
                End Get
                Set(ByVal value As Drawing.Image)
                    _FooterIcon = value
                End Set
            End Property

            ''' <summary>
            '''  Gets or sets the footer title.
            ''' </summary>
            <Category("Appearance")> _
            <Description("")> _
            <Browsable(true)> _
            <DefaultValue("")> _
            Public Property FooterTitle() As String
                Get
                    Return _FooterTitle
                End Get
                Set(ByVal value As String)
                    _FooterTitle = value
                End Set
            End Property

            ''' <summary>
            ''' Gets or sets the footer body.
            ''' </summary>
            <Category("Appearance")> _
            <Description("")> _
            <Browsable(true)> _
            <DefaultValue("")> _
            Public Property FooterBody() As String
                Get
                    Return _FooterBody
                End Get
                Set(ByVal value As String)
                    _FooterBody = value
                End Set
            End Property
        End Class
        ' Creating simple text font and bold title font.
        ' Then padding for tip box.
        Private activeToolTipProperties As TooltipProperties
        ''' <summary>
        ''' Used when the tooltip is placed through the designer, so it joins the form's component
        ''' container. Both constructors run InitializeComponent before creating the fonts, and the
        ''' fonts are released only in Dispose.
        ''' </summary>
        Public Sub New(ByVal cont As IContainer)
            ' Necessario per il supporto del designer
            MyBase.New(cont)

            InitializeComponent()

            titleFont = New Font("Segoe UI", 9, FontStyle.Bold)
            bodyFont = New Font("Segoe UI", 8)

        End Sub

        ''' <summary>
        ''' Parameterless form for creating the tooltip in code; it must create the same two fonts,
        ''' since Popup and Draw use them without a null check.
        ''' </summary>
        Public Sub New()

            InitializeComponent()

            titleFont = New Font("Segoe UI", 9, FontStyle.Bold)
            bodyFont = New Font("Segoe UI", 8)

        End Sub
        Private bodyFont As Font

        Private titleFont As Font

        ''' <summary>
        ''' Pixel padding used by Popup's size math; the title's left edge (6) and the gap between
        ''' title and body (6) are written as literals in Popup rather than taken from these
        ''' constants.
        ''' </summary>
        Private Const TITLE_PADDING_VERTICAL As Integer = 5
        Private Const TITLE_PADDING_HORIZONTAL As Integer = 5
        Private Const BODY_PADDING_VERTICAL As Integer = 12
        Private Const BODY_PADDING_HORIZONTAL As Integer = 20
        ''' <summary>
        ''' Runs before the tip window appears and is the only place layout is computed. It parses
        ''' the tip text, measures each piece, stores the rectangles for Draw, and sets
        ''' e.ToolTipSize so the window matches what Draw will paint.
        ''' </summary>
        Private Sub ToolTipEx_Popup(ByVal sender As Object, ByVal e As PopupEventArgs) Handles Me.Popup
            Dim fields As String() = Me.GetToolTip(e.AssociatedControl).Split(_FieldSeparator)

            ' Initialize the ToolTip properties object.
            If Me.activeToolTipProperties IsNot Nothing AndAlso Me.activeToolTipProperties.IconWatermark IsNot Nothing Then
                ' The previous tip's watermark image is disposed before its properties object is
                ' replaced, so repeated popups do not keep old images alive.
                Me.activeToolTipProperties.IconWatermark.Dispose()
            End If
            Me.activeToolTipProperties = New TooltipProperties(fields)

            ' Use the activeToolTip.Title if it exists else use the Control's Text.
            If activeToolTipProperties.Title.Length = 0 AndAlso e.AssociatedControl.Text IsNot Nothing Then
                ' With no title field, up to the first 64 characters of the control's own Text
                ' become the title; a control with empty Text leaves the title empty, which moves
                ' the body up in the layout below.
                activeToolTipProperties._title = e.AssociatedControl.Text.Substring(0, System.Math.Min(e.AssociatedControl.Text.Length, 64))
            End If

            ' Setup some variables to help calculate the needed popup window size.
            Dim windowWidth As Integer = 300
            ' Starting limits: the body wraps within at least 300 pixels (wider if the title is),
            ' and is measured against a 500-pixel height.
            Dim windowHeight As Integer = 500

            ' Measurement uses a Graphics created for the associated window, so TextRenderer sizes
            ' match the device the tip is shown on; Using releases it before the size is set.
            Using g As Graphics = Graphics.FromHwnd(e.AssociatedWindow.Handle)
                ' Retrieve the size of the title text.
                Dim titleSize As Size = TextRenderer.MeasureText(g, activeToolTipProperties.Title, Me.titleFont, New Size(Int32.MaxValue, Int32.MaxValue), TextFormatFlags.NoPadding)

                ' Restrict textWidth based on specific limits.
                Dim restricted As Size = New Size(System.Math.Max(windowWidth, titleSize.Width + 5), windowHeight)

                ' WordBreak makes MeasureText wrap the body within restricted, so the returned
                ' width can be less than the limit and the height grows with the number of wrapped
                ' lines.
                Dim bodySize As Size = TextRenderer.MeasureText(g, activeToolTipProperties.Body, Me.bodyFont, restricted, TextFormatFlags.WordBreak Or TextFormatFlags.NoPadding)

                ' Calculate the final dimensions of the popup window.
                windowWidth = BODY_PADDING_HORIZONTAL + System.Math.Max(titleSize.Width, bodySize.Width) + BODY_PADDING_HORIZONTAL
                ' Example: a title measuring 30x15 and a body wrapped to 280x45 give width 20 +
                ' max(30, 280) + 20 = 320 and height 5 + 15 + 12 + 45 + 12 = 89. The title bounds
                ' then become (6, 5, 5 + 30 + 5 = 40, 15).
                windowHeight = TITLE_PADDING_VERTICAL + titleSize.Height + BODY_PADDING_VERTICAL + bodySize.Height + BODY_PADDING_VERTICAL

                ' Set rectangle of title text.
                activeToolTipProperties.TitleBounds = New Rectangle(6, TITLE_PADDING_VERTICAL, TITLE_PADDING_HORIZONTAL + titleSize.Width + TITLE_PADDING_HORIZONTAL, titleSize.Height)

                ' With a title, the body starts 6 pixels below it (5 + 15 + 6 = 26 in the
                ' example); without one it starts at a fixed 11. A subtitle is measured within the
                ' width left beside the title (320 - 40 - 5 = 275) and placed at x = 320 - 5 - 2 =
                ' 313. The final window width then grows by the subtitle's width so it fits to the
                ' right of the computed area.
                If activeToolTipProperties.Title.Length > 0 Then
                    ' Set rectangle of body text.
                    activeToolTipProperties.BodyBounds = New Rectangle(BODY_PADDING_HORIZONTAL, TITLE_PADDING_VERTICAL + titleSize.Height + 6, bodySize.Width, bodySize.Height)
                Else
                    ' Set rectangle of body text.
                    activeToolTipProperties.BodyBounds = New Rectangle(BODY_PADDING_HORIZONTAL, 11, bodySize.Width, bodySize.Height)
                End If

                ' Check if subtitle is visible.
                If activeToolTipProperties.Subtitle.Length > 0 Then
                    ' Get subtitle size based on string length of subtitle.
                    Dim subtitleSize As Size = TextRenderer.MeasureText(g, activeToolTipProperties.Subtitle, bodyFont, New Size((windowWidth - activeToolTipProperties.TitleBounds.Width - 5), Int32.MaxValue), TextFormatFlags.NoPadding)

                    ' Set rectangle of subtitle.
                    activeToolTipProperties.SubtitleBounds = New Rectangle(windowWidth - TITLE_PADDING_HORIZONTAL - 2, TITLE_PADDING_VERTICAL, subtitleSize.Width, subtitleSize.Height)
                End If
            End Using

            ' Set the tip pop-up window size.
            e.ToolTipSize = New Size(windowWidth + activeToolTipProperties.SubtitleBounds.Width, windowHeight)
        End Sub

        ''' <summary>
        ''' Handles drawing the tip with a basic style.
        ''' </summary>
        Private Sub ToolTipEx_Draw(ByVal sender As Object, ByVal e As DrawToolTipEventArgs) Handles Me.Draw

            ' Nothing is painted until Popup has created the properties object for the tip being
            ' shown.
            If Me.activeToolTipProperties IsNot Nothing Then
                ' One pixel is taken off the width and height because DrawRectangle with a
                ' one-pixel pen covers width+1 by height+1 pixels; without this, the right and
                ' bottom border lines would fall outside the tip.
                Dim rect As Rectangle = New Rectangle(e.Bounds.X, e.Bounds.Y, e.Bounds.Width - 1, e.Bounds.Height - 1)
                ' The gradient spans the same rectangle, running from StartColor to EndColor in
                ' the direction set by GradientMode.
                Dim background As Drawing2D.LinearGradientBrush = New Drawing2D.LinearGradientBrush(rect, Me._StartColor, Me._EndColor, Me._GradientMode)

                ' Draw the background with a gradient.
                e.Graphics.FillRectangle(background, rect)
                ' The brush is created for each paint and disposed right after the fill.
                background.Dispose()

                ' Draw the tooltip icon watermark in the background.
                If Me.activeToolTipProperties.IconWatermark IsNot Nothing Then
                    ' The image's top-left is placed at the stored offset back from the
                    ' rectangle's lower-right corner, so it stays anchored to that corner whatever
                    ' the tip size. With a 320x89 tip and the information offset (87, 92): x = 319
                    ' - 87 = 232, y = 88 - 92 = -4.
                    e.Graphics.DrawImage(Me.activeToolTipProperties.IconWatermark, rect.Width - Me.activeToolTipProperties.IconWatermarkOffset.X, rect.Height - Me.activeToolTipProperties.IconWatermarkOffset.Y)
                End If

                ' Draw the text separately on top of this background.
                If activeToolTipProperties.Title.Length > 0 Then
                    ' Title and body are drawn with the same fonts and flags used to measure them,
                    ' so the text lands in the rectangles computed by Popup; the body repeats
                    ' WordBreak to wrap as measured.
                    TextRenderer.DrawText(e.Graphics, activeToolTipProperties.Title, Me.titleFont, activeToolTipProperties.TitleBounds, SystemColors.ControlText, TextFormatFlags.NoPadding)
                End If

                ' Draw the text separately on top of this background.
                If activeToolTipProperties.Body.Length > 0 Then
                    TextRenderer.DrawText(e.Graphics, activeToolTipProperties.Body, Me.bodyFont, activeToolTipProperties.BodyBounds, SystemColors.ControlText, TextFormatFlags.WordBreak Or TextFormatFlags.NoPadding)
                End If

                ' The subtitle is painted in SubtitleColor rather than the control text color,
                ' inside the rectangle Popup placed to the right of the title.
                If Me.activeToolTipProperties.Subtitle.IsNotEmpty() Then
                    ' Draw the subtitle with the subtitle color.
                    TextRenderer.DrawText(e.Graphics, activeToolTipProperties.Subtitle, Me.bodyFont, activeToolTipProperties.SubtitleBounds, Me._SubtitleColor, TextFormatFlags.NoPadding)
                End If

                ' The border is stroked last so it sits over the gradient and the watermark.
                e.Graphics.DrawRectangle(_borderPen, rect)
            End If
        End Sub
        ''' <summary>
        ''' These values back the TipStyle property.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.ToolTipEx.Style")>
        Public Enum Style

            Basic = 0
            Html = 1
        End Enum
        ''' <summary>
        ''' Esegue le attivita' definite dall'applicazione associate alla liberazione o alla reimpostazione di risorse non gestite.
        ''' </summary>
        ''' <param name="disposing">true se le risorse gestite devono essere rilasciate, false in caso contrario.</param>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' Try/Finally makes the base ToolTip dispose even if releasing one of these resources
            ' throws.
            Try
                ' The fonts, cached pen and designer container are released only on explicit
                ' disposal; on the finalizer path they are left alone.
                If disposing Then
                    If Me.titleFont IsNot Nothing Then
                        Me.titleFont.Dispose()
                    End If
                    If Me.bodyFont IsNot Nothing Then
                        Me.bodyFont.Dispose()
                    End If
                    If Me._borderPen IsNot Nothing Then
                        Me._borderPen.Dispose()
                    End If
                    If components IsNot Nothing Then components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try

        End Sub

        ' Durante la progettazione sono richiesti da Progettazione componenti
        Private components As System.ComponentModel.IContainer

        ' NOTA: la procedura che segue e' richiesta da Progettazione componenti
        ' puo' essere modificata in Progettazione componenti.
        ' Non modificarla nell'editor del codice.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            '
            'ToolTipEx
            '
            Me.AutoPopDelay = 32766
            Me.InitialDelay = 500
            Me.OwnerDraw = True
            Me.ReshowDelay = 100

        End Sub

    End Class

End Namespace
