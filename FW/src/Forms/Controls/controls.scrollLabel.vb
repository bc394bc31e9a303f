Imports System.Drawing.Drawing2D
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Namespace Forms.Controls
''' <summary>
''' Scroll Label
''' Scrolling label with optional vertical and horizontal directions.
''' Supports multiline text for the Vertical scrolling and has a set text mode for the horizontal direction.
''' Optional right click -> copy to clipboard.
''' Optional enable Edit Box.
''' Use Text property to set the text.
''' </summary>
<System.ComponentModel.DefaultProperty("Text")> _
<System.ComponentModel.DefaultEvent("Click")> _
<ToolboxBitmap(GetType(GradientPanel), "ScrollLabel.bmp")> _
<XmlType("VellaZa.Framework.Forms.Controls.ScrollLabel")> _
Public Class ScrollLabel

#Region "Vars"

    Private _startFadeOutColor As Color = SystemColors.Control

    Private _endFadeOutColor As Color = SystemColors.Control

    Private _scrollDirection As ScrollLabel.DirectionFlag = DirectionFlag.Vertical

    Private _scrollRate As Integer = 100

    Private _scrollAmount As Integer = 1

    Private _scrollMultiplier As Integer = 3

    Private _textBoxVisible As Boolean

    Private _text As String = ""

    Private brushFadeStart As LinearGradientBrush
    Private brushFadeEnd As LinearGradientBrush

    Private textHorizontal As String

    Private textPositionX As Integer
    Private textPostionY As Integer
    Private textTotalHeight As Integer
    Private textOnlyTotalHeight As Integer

    Private textTotalWidth As Integer
    Private textOnlyTotalWidth As Integer
    Private textHeightFade As Integer
    Private textWidthFade As Integer

    Private textRectangle As Rectangle

    Private scrollingPausedDueToMouseHover As Boolean

    Private scrollTextSize As Size

#End Region

#Region "Enums"

    ''' <summary>
    ''' Determines the direction of the scroll.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.ScrollLabel.DirectionFlag")>
    Public Enum DirectionFlag
        Vertical
        Horizontal
    End Enum

#End Region

#Region "New"

    Public Sub New()

        InitializeComponent()

        ' Every tick repaints the whole control. Double buffering with all painting done in
        ' WM_PAINT keeps that from flickering, and ResizeRedraw repaints the whole area after a
        ' size change.
        SetStyle(ControlStyles.UserPaint Or _
                 ControlStyles.AllPaintingInWmPaint Or _
                 ControlStyles.SupportsTransparentBackColor Or _
                 ControlStyles.ResizeRedraw Or _
                 ControlStyles.OptimizedDoubleBuffer, True)

        UpdateStyles()

    End Sub

#End Region

#Region "Base Properties"

#Region "Fade Out Area Color Properties"

    ''' <summary>
    ''' Start color to use when creating the fade out area.
    ''' </summary>
    ''' <remarks>This color is used on the area from top of label for Vertical scrolling and left to right for Horizontal scrolling.</remarks>
    <Category(""), DefaultValue(GetType(Color), "Control"), Description(""), Browsable(True)>
    Public Property StartFadeOutColor() As Color
        Get
            Return _startFadeOutColor
        End Get
        Set(ByVal value As Color)
            _startFadeOutColor = value
            Invalidate() 'Needed in order to redraw the linear gradient brushs
        End Set
    End Property

    ''' <summary>
    ''' End color to use when creating the fade out area.
    ''' </summary>
    ''' <remarks>This color is used on the area from bottom of label for Vertical scrolling and right to left for Horizontal scrolling.</remarks>
    <Category(""), DefaultValue(GetType(Color), "Control"), Description(""), Browsable(True)>
    Public Property EndFadeOutColor() As Color
        Get
            Return _endFadeOutColor
        End Get
        Set(ByVal value As Color)
            _endFadeOutColor = value
        End Set
    End Property

#End Region

#Region "Scroll Properties"

    ''' <summary>
    ''' The direction to scroll the contents. Default is Vertical.
    ''' </summary>
    <Category(""), DefaultValue(GetType(DirectionFlag), "Vertical"), Description("The direction to scroll the contents. Default is Vertical."), Browsable(True)>
    Public Property ScrollDirection() As DirectionFlag
        Get
            Return _scrollDirection
        End Get
        Set(ByVal value As DirectionFlag)
            _scrollDirection = value
            Invalidate() 'Needed in order to recreate the LinearGradientBrush when the direction has changed
        End Set
    End Property

    ''' <summary>
    ''' Milliseconds until the next increment of scrolling.
    ''' Default is 100.
    ''' </summary>
    <Category(""), DefaultValue(100), Description(""), Browsable(True)>
    Public Property ScrollRate() As Integer
        Get
            Return _scrollRate
        End Get
        Set(ByVal value As Integer)
            _scrollRate = value
            ' Timer.Interval rejects values below 1 with an exception.
            Me.tmrScroll.Interval = value
        End Set
    End Property

    ''' <summary>
    ''' Number of pixels to scroll the contents each increment. 
    ''' This is the increment that gets checked against the ScrollRate for each scroll.
    ''' Default is 1.
    ''' </summary>
    <Category(""), DefaultValue(1), Description(""), Browsable(True)>
    Public Property ScrollAmount() As Integer
        Get
            Return _scrollAmount
        End Get
        Set(ByVal value As Integer)
            _scrollAmount = value
        End Set
    End Property


    <Category(""), DefaultValue(3), Description(""), Browsable(True)>
    Public Property ScrollMultiplier() As Integer
        Get
            Return _scrollMultiplier
        End Get
        Set(ByVal value As Integer)
            _scrollMultiplier = value
            ' Example: Tahoma 8.25 pt with a multiplier of 3 gives 24.75, stored as a 25 px fade
            ' band at each edge.
            textHeightFade = Me.Font.Size * _scrollMultiplier
            textWidthFade = Me.Font.Size * _scrollMultiplier
            Invalidate()
        End Set
    End Property

    <Category(""), DefaultValue(False), Description(""), Browsable(False)>
    Public ReadOnly Property IsScrollingPaused() As Boolean
        Get
            ' This is also true before Load and whenever the text is empty, since the timer only
            ' starts with non-empty text.
            Return Not Me.tmrScroll.Enabled
        End Get
    End Property

#End Region

#Region "Edit Properties"

    <Category(""), DefaultValue(False), Description(""), Browsable(True)>
    Public Property TextBoxVisible() As Boolean
        Get
            Return _textBoxVisible
        End Get
        Set(ByVal value As Boolean)
            _textBoxVisible = value
            If _textBoxVisible = True Then
                ShowTextBox()
            Else
                HideTextBox()
            End If
        End Set
    End Property

    <Editor(GetType(MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Category(""), DefaultValue(""), Description(""), Browsable(True)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
    Public Overrides Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal value As String)
            _text = value
            ' Horizontal mode draws a single line, so line breaks become spaces. Pairs are
            ' replaced first so a blank line gives one space, not two: "A", a blank line, then "B"
            ' becomes "A B". The value must not be Nothing, as Replace is called on it.
            textHorizontal = _text.Replace(vbNewLine & vbNewLine, " ").Replace(vbNewLine, " ")
            Invalidate()    'Needed in order to recalculate the MeasureText sizes
        End Set
    End Property

#End Region

#End Region

#Region "Base Methods"

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        MyBase.OnPaint(e)

        If DesignMode Then

            ' Scroll effect isn't seen in designer. 
            ' This is just to mimic the look of the scrolling text.
            If _scrollDirection = DirectionFlag.Vertical Then

                e.Graphics.Clear(Color.FromArgb(245, 245, 245))
                ' Top Fade Out Area:
                e.Graphics.FillRectangle(Brushes.Gainsboro, 0, 0, Me.Width, textHeightFade)
                ' Bottom Fade Out Area:
                e.Graphics.FillRectangle(Brushes.Gainsboro, 0, Me.Height - textHeightFade, Me.Width, textHeightFade)

                Dim stringSize As Size = TextRenderer.MeasureText("Faded TOP Area", Me.Font)
                TextRenderer.DrawText(e.Graphics, "Faded TOP Area", Me.Font, New Point(Me.Width \ 2 - stringSize.Width \ 2, textHeightFade \ 2 - stringSize.Height \ 2), Color.Black)

                stringSize = TextRenderer.MeasureText("Faded BOTTOM Area", Me.Font)
                TextRenderer.DrawText(e.Graphics, "Faded BOTTOM Area", Me.Font, New Point(Me.Width \ 2 - stringSize.Width \ 2, Me.Height - textHeightFade + textHeightFade \ 2 - stringSize.Height \ 2 - 1), Color.Black)

                e.Graphics.DrawRectangle(Pens.Red, 0.0F, CSng(Me.Height \ 2 - CInt(Me.Font.Size * 8) \ 2 - 1), CSng(GetLongestLineWidth()), Me.Font.Size * 8)

                TextRenderer.DrawText(e.Graphics, "This is the scroll area", Me.Font, New Rectangle(0, -1, Me.Width, Me.Height), Color.Black, TextFormatFlags.VerticalCenter Or TextFormatFlags.HorizontalCenter)

            Else

                ' Left Fade Out Area:
                e.Graphics.FillRectangle(Brushes.Gainsboro, 0, 0, textWidthFade, Me.Height)
                ' Right Fade Out Area:
                e.Graphics.FillRectangle(Brushes.Gainsboro, Me.Width - textWidthFade, 0, textWidthFade, Me.Height)

            End If

        Else

            ' brushFadeStart and brushFadeEnd must exist before this runs. They are created by
            ' SetupScroll, which Load and Resize call.
            If _scrollDirection = DirectionFlag.Vertical Then

                ' Draw the String
                TextRenderer.DrawText(e.Graphics, _text, Me.Font, New Rectangle(0, textPostionY, Me.Width, scrollTextSize.Height), Me.ForeColor, TextFormatFlags.WordBreak)

                ' Top Fade Out Area:
                e.Graphics.FillRectangle(brushFadeStart, 0, 0, Me.Width, textHeightFade)
                ' Bottom Fade Out Area:
                e.Graphics.FillRectangle(brushFadeEnd, 0, Me.Height - textHeightFade, Me.Width, textHeightFade)

            ElseIf _scrollDirection = DirectionFlag.Horizontal Then

                TextRenderer.DrawText(e.Graphics, textHorizontal, Me.Font, New Point(textPositionX, 0), Me.ForeColor)

                ' Left Fade Out Area:
                e.Graphics.FillRectangle(brushFadeStart, 0, 0, textWidthFade, Me.Height)
                ' Right Fade Out Area:
                e.Graphics.FillRectangle(brushFadeEnd, Me.Width - textWidthFade, 0, textWidthFade, Me.Height)

            End If

        End If

    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)

        MyBase.OnResize(e)
        textRectangle = New Rectangle(0, 0, Me.Width, Me.Height)

    End Sub

#End Region

#Region "Base Events"

    ''' <summary>
    ''' StartScrolling calls SetupScroll again. The call here only matters when StartScrolling skips
    ''' it, in the designer or with empty text, so the brushes still exist for painting.
    ''' </summary>
    Private Sub ScrollerPanel_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        SetupScroll()
        StartScrolling()

    End Sub

    Private Sub ScrollerPanel_Resize(sender As System.Object, e As EventArgs) Handles MyBase.Resize

        SetupScroll()


    End Sub

    Private Sub ScrollLabel_MouseEnter(sender As Object, e As EventArgs) Handles MyBase.MouseEnter

        ' Only a running timer is marked as paused by the hover. This way MouseLeave never
        ' restarts scrolling that was stopped by StopScrolling or by the viewer.
        If Not IsScrollingPaused Then
            scrollingPausedDueToMouseHover = True
            tmrScroll.Enabled = False
        End If
        Invalidate()

    End Sub

    Private Sub ScrollLabel_MouseLeave(sender As Object, e As EventArgs) Handles MyBase.MouseLeave

        ' While the viewer is open, leaving the control keeps scrolling stopped, and HideTextBox
        ' resumes it instead.
        If scrollingPausedDueToMouseHover AndAlso Not txtViewer.Visible Then
            ResumeScrolling()
        End If
        scrollingPausedDueToMouseHover = False

    End Sub

    Private Sub ScrollLabel_MouseClick(sender As Object, e As MouseEventArgs) Handles MyBase.MouseClick

        ' Empty or missing text never opens the viewer.
        If _text IsNot Nothing AndAlso _text.Length <> 0 Then ShowTextBox()

    End Sub

    Private Sub txtViewer_KeyDown(sender As Object, e As KeyEventArgs) Handles txtViewer.KeyDown

        If e.KeyCode = Keys.Escape Then
            HideTextBox()
        End If

    End Sub

    Private Sub ctxScrollLabel_CopyToClipboard_Click(sender As System.Object, e As System.EventArgs) Handles ctxScrollLabel_CopyToClipboard.Click

        Try
            ' Need to pass the TextDataFormat.UnicodeText as the format parameter or else OLE errors may occur.
            Clipboard.SetText(Text, TextDataFormat.UnicodeText)
        Catch ex As Exception
            ' Don't want to show the user the error message as the OLE error doesn't affect the user.
            ' As long as the user doesn't get any problems with not being able to paste the text then
            ' everything is fine. This error may or may not occur though, there doesn't seem to be a
            ' 100% way to recreate it. A google search will show that a lot of developers also suffer
            ' from the same OLE error when using the Clipboard.SetText method. Therefore there is little
            ' that can be done to fix it as technically it's a .NET error and not our error.
        End Try

    End Sub

    Private Sub tmrScroll_Tick(sender As Object, e As EventArgs) Handles tmrScroll.Tick

        If _scrollDirection = DirectionFlag.Vertical Then

            ' The text keeps moving until its bottom has passed the top edge. A ScrollAmount above
            ' 1 can overshoot that limit by up to ScrollAmount - 1 pixels before the reset, and a
            ' ScrollAmount of 0 leaves the text standing still.
            If textPostionY > -textOnlyTotalHeight Then
                textPostionY -= _scrollAmount
            Else
                ' Restarts 10 px below the bottom edge, so the text re-enters from out of view.
                textPostionY = Me.Height + 10
            End If

        ElseIf _scrollDirection = DirectionFlag.Horizontal Then

            If textPositionX > -textOnlyTotalWidth Then
                textPositionX -= _scrollAmount
            Else
                textPositionX = Me.Width + 10
            End If

        End If

        Invalidate()

    End Sub

#End Region

#Region "Base Methods Supporting Methods"

    ''' <summary>
    ''' Measurements, start position and fade brushes are refreshed only here, on Load, Resize and
    ''' StartScrolling. The property setters only invalidate, so a new Text, color or direction
    ''' shows in full after the next of these. Each call also restarts the text from outside the
    ''' edge.
    ''' </summary>
    Private Sub SetupScroll()

        Dim oldBrushFadeStart As LinearGradientBrush = brushFadeStart
        Dim oldBrushFadeEnd As LinearGradientBrush = brushFadeEnd

        If _scrollDirection = DirectionFlag.Vertical Then

            textHeightFade = (Me.Font.Size * _scrollMultiplier)
            textPostionY = Me.Height + 10
            ' Must use the MeasureText with the Size object as it's passed else it treats it differently as
            ' not MultiLine ie it passes it as only 1 string and therefore isn't applicable to MultiLines
            scrollTextSize = TextRenderer.MeasureText(_text, Me.Font, New Size(Me.Width, Me.Height), TextFormatFlags.WordBreak)
            textOnlyTotalHeight = scrollTextSize.Height
            ' This is the distance of one full pass. For example, 40 px of text in a 195 px label
            ' gives 40 + 195 + 10 = 245 px, or 245 ticks at ScrollAmount 1.
            textTotalHeight = textOnlyTotalHeight + Me.Height + 10

            brushFadeStart = New LinearGradientBrush(New RectangleF(0, 0, Width, textHeightFade), _startFadeOutColor, Color.Transparent, LinearGradientMode.Vertical)

            brushFadeEnd = New LinearGradientBrush(New RectangleF(0, Me.Height - textHeightFade - 1, Width, textHeightFade), Color.Transparent, _endFadeOutColor, LinearGradientMode.Vertical)

        ElseIf _scrollDirection = DirectionFlag.Horizontal Then

            ' Was GetLongestLineWidth but as we are checking against a single line of text the GetLongetLintWidth
            ' IS NOT NECESSARY
            textWidthFade = (Me.Font.Size * _scrollMultiplier)
            textPositionX = Me.Width + 10
            textOnlyTotalWidth = TextRenderer.MeasureText(textHorizontal, Me.Font).Width
            textTotalWidth = textOnlyTotalWidth + Me.Width + 10

            brushFadeStart = New LinearGradientBrush(New RectangleF(0, 0, textWidthFade, Me.Height), _startFadeOutColor, Color.Transparent, LinearGradientMode.Horizontal)

            brushFadeEnd = New LinearGradientBrush(New RectangleF(Me.Width - textWidthFade - 1, 0, textWidthFade, Me.Height), Color.Transparent, _endFadeOutColor, LinearGradientMode.Horizontal)

        End If

        If oldBrushFadeStart IsNot Nothing AndAlso oldBrushFadeStart IsNot brushFadeStart Then oldBrushFadeStart.Dispose()
        If oldBrushFadeEnd IsNot Nothing AndAlso oldBrushFadeEnd IsNot brushFadeEnd Then oldBrushFadeEnd.Dispose()

    End Sub

#Region "GetLongestLineWidth"

    Private Function GetLongestLineWidth() As Integer

        If _text Is Nothing Then Return 0
        Return TextRenderer.MeasureText(_text, Me.Font).Width

    End Function

#End Region

#Region "Show/Hide TextBox"

    Private Sub ShowTextBox()

        ' Sets the field rather than TextBoxVisible, because that setter calls back into this
        ' method.
        _textBoxVisible = True
        StopScrolling()

        ' Filling the control hides the scrolling text behind the viewer.
        txtViewer.Dock = DockStyle.Fill
        txtViewer.Text = _text
        txtViewer.Visible = True
        txtViewer.SelectionStart = 0
        ' Focus is needed so that Escape reaches txtViewer_KeyDown.
        txtViewer.Focus()

    End Sub

    Private Sub HideTextBox()

        _textBoxVisible = False
        txtViewer.Visible = False
        ' Resumes from the current offset instead of restarting, as ResumeScrolling doesn't call
        ' SetupScroll.
        ResumeScrolling()

    End Sub

#End Region

#End Region

#Region "Methods"

#Region "Scrolling"

    ''' <summary>
    ''' Unlike ResumeScrolling, this resets the text to its start position. It does nothing in the
    ''' designer or with empty text, so the timer then stays off.
    ''' </summary>
    Public Sub StartScrolling()

        If Not DesignMode AndAlso _text.Length > 0 Then
            SetupScroll()
            tmrScroll.Enabled = True
        End If

    End Sub

    Public Sub ResumeScrolling()

        If Not DesignMode AndAlso _text.Length > 0 Then tmrScroll.Enabled = True

    End Sub

    Public Sub StopScrolling()

        tmrScroll.Enabled = False

    End Sub

#End Region

#End Region

End Class
End Namespace
