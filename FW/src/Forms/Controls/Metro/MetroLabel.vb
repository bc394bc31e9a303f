' Paints an optional image and a text string, and chooses the text color from the theme, the
' enabled state and whether the containing form is active. PositionElements turns ImageAlign into
' image offsets and TextAlign into TextFormatFlags; it runs on construction, layout, resize and
' every paint, so OnPaint sees current values. RecreateColors sets textForeColor, which the
' TextRenderer path uses, and rebuilds foreColorBrush, which is used when
' UseCompatibleTextRendering is True. OnForeColorChanged also replaces the brush, and the Disposed
' handler releases it. MeasureText is a standalone helper that returns the size of a text within
' the control's bounds.
Imports System.ComponentModel
Imports System.Drawing.Text
Imports System.Xml.Serialization

Namespace Forms.Controls.Metro
<DefaultEvent("Click")>
<DefaultProperty("Text")>
<ToolboxItem(True)>
<XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroLabel")>
Partial Public Class MetroLabel : Inherits MetroBaseLabelControl
    Private textSize As Size

    ''' <summary>
    ''' Flags derived from TextAlign by PositionElements; they are used in place of TextFlags while
    ''' IgnoreTextFlags is True.
    ''' </summary>
    Private textFlagsComputed As TextFormatFlags

    Private textX As Integer

    Private textY As Integer

    Private imageX As Integer

    Private imageY As Integer

    ''' <summary>
    ''' GDI+ brush for the compatible rendering path; each replacement disposes the previous brush
    ''' first, and ReleaseForeColorBrush disposes it when the control is disposed.
    ''' </summary>
    Private foreColorBrush As SolidBrush

#Region "Public Properties"

    ''' <summary>
    ''' Flags passed directly to TextRenderer when IgnoreTextFlags is False; they default to
    ''' WordBreak and are not combined with the flags derived from the alignment.
    ''' </summary>
    <Category("Appearance"),
 Description(""),
 Browsable(True),
 DefaultValue(GetType(TextFormatFlags), "WordBreak")>
    Public Property TextFlags() As TextFormatFlags
        Get
            Return _textFlags
        End Get
        Set(ByVal value As TextFormatFlags)
            _textFlags = value
            Invalidate()
        End Set
    End Property
    Private _textFlags As TextFormatFlags = TextFormatFlags.WordBreak

    ''' <summary>
    ''' When True, OnPaint replaces TextFlags with the flags PositionElements computes from
    ''' TextAlign, so TextAlign controls where the text is placed.
    ''' </summary>
    <Category(""),
 Description(""),
 Browsable(True),
 DefaultValue(False)>
    Public Property IgnoreTextFlags() As Boolean
        Get
            Return _ignoreTextFlags
        End Get
        Set(ByVal value As Boolean)
            _ignoreTextFlags = value
            Invalidate()
        End Set
    End Property
    Private _ignoreTextFlags As Boolean

    Private _forceAccentedForeColor As Boolean

    ''' <summary>
    ''' Force the ForeColor to have the accented colour, regardless of its logical state. This is a temporary issue to fix an existing bug.
    ''' </summary>
    <Category("Apperance"),
 Description("Force the ForeColor to have the accented colour, regardless of its logical state. This is a temporary issue to fix an existing bug."),
 Browsable(True),
 DefaultValue(False)>
    Public Property ForceAccentedForeColor() As Boolean
        Get
            Return _forceAccentedForeColor
        End Get
        Set(ByVal value As Boolean)
            _forceAccentedForeColor = value
            ' Applied through RecreateColors, where this flag takes precedence over the enabled
            ' and active-form state.
            RecreateColors()
        End Set
    End Property

#End Region

#Region "Public Constructors"

    Public Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or
                 ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)

        ' Assigns the stored theme color back through ThemeColor so that property's setter logic
        ' runs once before the first paint.
        ThemeColor = _themeColor

        ' Computes the flags and offsets first and then the color and brush, so the first paint
        ' has every value it reads.
        PositionElements()
        RecreateColors()

        ' The handler frees the brush this class creates once the control is disposed.
        AddHandler Disposed, AddressOf ReleaseForeColorBrush
    End Sub

#End Region

#Region "Protected Functions"

    Protected Overrides Sub OnForeColorChanged(e As EventArgs)
        MyBase.OnForeColorChanged(e)

        ' The new brush takes the plain ForeColor; a later RecreateColors call may replace it with
        ' the themed color.
        If Not foreColorBrush Is Nothing Then foreColorBrush.Dispose()
        foreColorBrush = New SolidBrush(ForeColor)

        Invalidate()
    End Sub

    Protected Overrides Sub OnTextAlignChanged(e As EventArgs)
        MyBase.OnTextAlignChanged(e)

        Invalidate()
    End Sub

    Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
        MyBase.OnLayout(levent)

        InitialiseForParent()

        PositionElements()
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        PositionElements()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' The background is painted first so the image and text lie on top of it, including when
        ' BackColor is transparent.
        InvokePaintBackground(Me, e)

        If Not Image Is Nothing Then
            ' The image is drawn at its native size at the offsets PositionElements computed.
            e.Graphics.DrawImage(Image, imageX, imageY, Image.Width, Image.Height)
        End If

        If Not String.IsNullOrEmpty(Text) Then
            Dim textX As Integer = DisplayRectangle.Left
            Dim textY As Integer = DisplayRectangle.Top

            ' Recomputes textFlagsComputed from the current TextAlign just before it is read
            ' below.
            PositionElements()

            If Not UseCompatibleTextRendering Then
                ' With IgnoreTextFlags False, _textFlags alone decides wrapping and placement, so
                ' TextAlign has no effect on this path.
                TextRenderer.DrawText(e.Graphics, Text, Font, DisplayRectangle, textForeColor, If(_ignoreTextFlags, textFlagsComputed, _textFlags))
            Else
                e.Graphics.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
                ' This path draws with foreColorBrush inside DisplayRectangle and passes no
                ' alignment format.
                e.Graphics.DrawString(Text, Font, foreColorBrush, DisplayRectangle)
            End If
        End If
    End Sub

#End Region

#Region "Public Functions"

    Public Overrides Sub RecreateColors()
        ' In the designer or with ForceAccentedForeColor set, the text color is fixed at Accent
        ' and foreColorBrush is left as it was.
        If Me.DesignMode OrElse _forceAccentedForeColor Then
            textForeColor = MetroBackend.ActiveTheme.Colors.Accent
        Else
            If Enabled Then
                If (Not _metroForm Is Nothing AndAlso _metroForm.IsActive) OrElse
                (Not ParentForm Is Nothing AndAlso ParentForm Is Form.ActiveForm) Then

                    ' GetThemedColor derives the color from _themeColor together with the current
                    ' BackColor and ForeColor.
                    textForeColor = MetroBackend.GetThemedColor(_themeColor, BackColor, ForeColor)
                Else
                    textForeColor = MetroBackend.ActiveTheme.Colors.ControlGreyText
                End If
            Else
                textForeColor = MetroBackend.ActiveTheme.Colors.AccentGreyText
            End If

            If Not foreColorBrush Is Nothing Then foreColorBrush.Dispose()
            ' The brush takes the color chosen above; the parent-disabled check below changes only
            ' textForeColor.
            foreColorBrush = New SolidBrush(textForeColor)

            If (Not Me.Parent Is Nothing AndAlso Not Me.Parent.Enabled) Then
                textForeColor = MetroBackend.ActiveTheme.Colors.AccentGreyText
            End If
        End If

        MyBase.RecreateColors()
    End Sub

#End Region

#Region "Private Functions"

    Private Sub PositionElements()
        ' Only four ImageAlign values set offsets; any other value keeps the previous imageX and
        ' imageY. Integer division centers the image: a 100-wide control and a 30-wide image give
        ' imageX = 50 - 15 = 35.
        If Not Image Is Nothing Then
            Select Case ImageAlign
                Case ContentAlignment.TopLeft
                    imageX = 0
                    imageY = 0
                Case ContentAlignment.MiddleCenter
                    imageX = Me.Width \ 2 - Image.Width \ 2
                    imageY = Me.Height \ 2 - Image.Height \ 2
                Case ContentAlignment.MiddleRight
                    imageX = Me.Width - Image.Width
                    imageY = Me.Height \ 2 - Image.Height \ 2
                Case ContentAlignment.BottomCenter
                    imageX = Me.Width \ 2 - Image.Width \ 2
                    imageY = Me.Height - Image.Height
            End Select
        End If

        ' Each case sets flags matching the alignment; for example, BottomRight gives Bottom Or
        ' Right, and TopLeft uses Default, which places text at the top left. textX and textY are
        ' assigned only in the cases that move them away from the top or left edge.
        Select Case TextAlign
            Case ContentAlignment.TopLeft
                textFlagsComputed = TextFormatFlags.Default
            Case ContentAlignment.TopCenter
                textX = Me.Width \ 2 - textSize.Width \ 2
                textFlagsComputed = TextFormatFlags.HorizontalCenter
            Case ContentAlignment.TopRight
                textX = Me.Width - textSize.Width
                textFlagsComputed = TextFormatFlags.Right
            Case ContentAlignment.MiddleLeft
                textY = Me.Height \ 2 - textSize.Height \ 2
                textFlagsComputed = TextFormatFlags.VerticalCenter
            Case ContentAlignment.MiddleCenter
                textX = Me.Width \ 2 - textSize.Width \ 2
                textY = Me.Height \ 2 - textSize.Height \ 2
                textFlagsComputed = TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter
            Case ContentAlignment.MiddleRight
                textX = Me.Width - textSize.Width
                textY = Me.Height \ 2 - textSize.Height \ 2
                textFlagsComputed = TextFormatFlags.Right Or TextFormatFlags.VerticalCenter
            Case ContentAlignment.BottomLeft
                textY = Me.Height - textSize.Height + 1
                textFlagsComputed = TextFormatFlags.Bottom
            Case ContentAlignment.BottomCenter
                textX = Me.Width \ 2 - textSize.Width \ 2
                textY = Me.Height - textSize.Height + 1
                textFlagsComputed = TextFormatFlags.Bottom Or TextFormatFlags.HorizontalCenter
            Case ContentAlignment.BottomRight
                textX = Me.Width - textSize.Width
                textY = Me.Height - textSize.Height + 1
                textFlagsComputed = TextFormatFlags.Bottom Or TextFormatFlags.Right
        End Select
    End Sub

#End Region

    ''' <summary>
    ''' Measures text as it would wrap within the control's current size. Appending a dot keeps
    ''' characters at the end of the text, such as trailing spaces, inside the measured run, and
    ''' subtracting the width of a lone dot removes the dot again. If ab. measures 20 wide and the
    ''' dot alone 4, the returned width is 16, and the height is that of the dotted string.
    ''' </summary>
    Public Function MeasureText(graphics As Graphics, text As String, font As Font) As Size
        Dim textFormatFlags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.WordBreak Or TextFormatFlags.NoPadding

        Dim constraint As Size = New Drawing.Size(Me.Width, Me.Height)

        Dim singleDotSize As Size = TextRenderer.MeasureText(graphics, ".", font, constraint, textFormatFlags)

        Dim twoDotSize As Size = TextRenderer.MeasureText(graphics, String.Format("{0}.", text), font, constraint, textFormatFlags)

        Return New Size(twoDotSize.Width - singleDotSize.Width, twoDotSize.Height)
    End Function

    Private handlersInstalled As Boolean

    Private Sub InitialiseForParent()
    End Sub

    ''' <summary>
    ''' Runs on Disposed; setting the field to Nothing makes the Nothing checks elsewhere skip the
    ''' released brush.
    ''' </summary>
    Private Sub ReleaseForeColorBrush(sender As Object, e As EventArgs)
        If Not foreColorBrush Is Nothing Then
            foreColorBrush.Dispose()
            foreColorBrush = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Color used by the TextRenderer path; only RecreateColors assigns it.
    ''' </summary>
    Private textForeColor As Color

End Class
End Namespace
