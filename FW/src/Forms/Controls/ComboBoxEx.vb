' An owner-drawn drop-down list that keeps its own collection of text items and separators that
' cannot be selected, and copies every change into the base ComboBox list. Callers change
' ComboBoxExItemCollection. Its CollectionChanged event reaches ComboBoxExItemCollectionChanged,
' which replays each add, replace, remove or reset onto MyBase.Items, first switching to the UI
' thread when needed. OnDrawItem and OnPaint then draw the rows and the closed box from that
' collection, using gradient brushes that are rebuilt whenever a colour or highlight-style
' property changes. Mouse, focus and drop-down handlers set _controlState for painting, and
' SelectedValueChanged pushes the selection back off separators and raises SelectedItemChanged
' with the previous item.
Imports System.Collections.Specialized
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.VisualStyles
Imports FW.ExtensionMethods
Imports MetroBackend

Namespace Forms.Controls
''' <summary>
''' The XmlType attributes give this class and each nested type a fixed serialization name.
''' DefaultEvent points designers at SelectedItemChanged rather than the base selection events.
''' </summary>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx")>
<ComponentModel.DefaultProperty("CueBanner")>
<ToolboxBitmap(GetType(ComboBox))>
<ComponentModel.DefaultEvent("SelectedItemChanged")>
Public Class ComboBoxEx
    Inherits ComboBox

    ' Methods
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' UserPaint sends painting of the closed box through OnPaint, while AllPaintingInWmPaint
        ' with OptimizedDoubleBuffer paints off-screen in one pass. ResizeRedraw repaints the
        ' whole control on resize, so the right-aligned arrow follows the edge.
        MyBase.SetStyle(ControlStyles.SupportsTransparentBackColor Or (ControlStyles.ResizeRedraw Or (ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint)), True)
        ' OwnerDrawVariable makes the base control raise MeasureItem for each row, so a separator
        ' can be shorter than an item row (8 px against ImageSize.Height + 2).
        MyBase.DrawMode = DrawMode.OwnerDrawVariable
        ' DropDownList is forced here and again in the DropDownStyleChanged handler, so the box
        ' never shows an editable text field.
        MyBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        ' The owned collection must exist before the handler below is attached and before
        ' MeasureItem or DrawItem index into it.
        Me._Items = New ComboBoxExItemCollection
        Me._ImageSize = New Size(&H10, &H10)
        ' This goes through the overridden BackColor, which stores the value in _backColor and
        ' invalidates, replacing the field's Control default with White.
        Me.BackColor = Color.White
        ' If the symbol font cannot be created, the control's own font is used for the arrow glyph
        ' drawn in OnPaint.
        Try
            Me.segoeUiSymbol = New Font("Segoe UI Symbol", 12.0!, FontStyle.Regular)
        Catch ex As Exception
            Me.segoeUiSymbol = Me.Font
        End Try
        ' The base drop-down width seeds largestItemWidth, so both brushes built below get a
        ' non-zero gradient width before any item exists.
        Me.initialDropDownWidth = MyBase.DropDownWidth
        Me.largestItemWidth = Me.initialDropDownWidth
        ' &H12C caps the open list at 300 px. With the default 18 px image rows, that shows 16
        ' whole rows before scrolling.
        MyBase.DropDownHeight = &H12C
        ' Both brushes use largestItemWidth as their gradient width, so they are built only after
        ' it is set.
        Me.CreateBackgroundBrush()
        Me.CreateHighlightBrush()
        ' From here on, every later change to Items reaches the base list only through this
        ' handler.
        AddHandler Me._Items.CollectionChanged, New System.Collections.Specialized.NotifyCollectionChangedEventHandler(AddressOf Me.ComboBoxExItemCollectionChanged)
        ' Outside the designer the control registers a theme subscription. Its PropertyChanged
        ' event rebuilds the highlight brush for the styles that use the accent colour.
        If Not Me.DesignMode Then
            Me.Subscription = New MetroBackend.Subscription(Me)
            MetroBackend.AddSubscription(Me.Subscription)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the horizontal gradient that fills every drop-down row before its content is drawn.
    ''' It runs from DropDownBackStartColor to DropDownBackEndColor across largestItemWidth. The old
    ''' brush is disposed first because the colour setters call this each time they change. With
    ''' both colours at the Window default, the fill is solid.
    ''' </summary>
    Private Sub CreateBackgroundBrush()
        ' A rectangle of zero width makes LinearGradientBrush throw, so the width falls back to
        ' the base drop-down width.
        If (Me.largestItemWidth = 0) Then
            Me.largestItemWidth = MyBase.DropDownWidth
        End If
        If (Not (Me.lgbBackground) Is Nothing) Then
            Me.lgbBackground.Dispose()
        End If
        ' The rectangle starts at the origin of DisplayRectangle. Rows wider than the rectangle
        ' see the gradient repeat, because a gradient brush tiles beyond its rectangle by default.
        Me.lgbBackground = New LinearGradientBrush(New Rectangle(Me.DisplayRectangle.Left, Me.DisplayRectangle.Top, Me.largestItemWidth, Me.DisplayRectangle.Height), Me._dropDownBackStartColor, Me._dropDownBackEndColor, LinearGradientMode.Horizontal)
    End Sub

    ''' <summary>
    ''' Chooses the brush OnDrawItem uses to fill a selected row, based on _highlightStyle. Normal
    ''' blends the start and end colours. Metro fills solidly with the theme accent. Translucent
    ''' uses MenuHighlight at alpha 60 of 255, and TranslucentMetro uses the accent at alpha 100.
    ''' PaintDotNet creates no new brush here, because OnDrawItem draws that style with system
    ''' brushes and pens.
    ''' </summary>
    Private Sub CreateHighlightBrush()
        If (Me.largestItemWidth = 0) Then
            Me.largestItemWidth = MyBase.DropDownWidth
        End If
        If (Not (Me.highlightBrush) Is Nothing) Then
            Me.highlightBrush.Dispose()
        End If
        If (Me._highlightStyle = HighlightStyleFlag.Normal) Then
            Me.highlightBrush = New LinearGradientBrush(New Rectangle(Me.DisplayRectangle.Left, Me.DisplayRectangle.Top, Me.largestItemWidth, Me.DisplayRectangle.Height), Me._highlightStartColor, Me._highlightEndColor, LinearGradientMode.Horizontal)
        ElseIf (Me._highlightStyle = HighlightStyleFlag.Metro) Then
            Me.highlightBrush = New LinearGradientBrush(New Rectangle(Me.DisplayRectangle.Left, Me.DisplayRectangle.Top, Me.largestItemWidth, Me.DisplayRectangle.Height), ActiveTheme.Colors.Accent, ActiveTheme.Colors.Accent, LinearGradientMode.Horizontal)
        ElseIf (Me._highlightStyle = HighlightStyleFlag.Translucent) Then
            ' At alpha 60 the row's background gradient shows through the highlight.
            Me.highlightBrush = New LinearGradientBrush(New Rectangle(Me.DisplayRectangle.Left, Me.DisplayRectangle.Top, Me.largestItemWidth, Me.DisplayRectangle.Height), Color.FromArgb(60, SystemColors.MenuHighlight), Color.FromArgb(60, SystemColors.MenuHighlight), LinearGradientMode.Horizontal)
        ElseIf (Me._highlightStyle = HighlightStyleFlag.TranslucentMetro) Then
            Me.highlightBrush = New LinearGradientBrush(New Rectangle(Me.DisplayRectangle.Left, Me.DisplayRectangle.Top, Me.largestItemWidth, Me.DisplayRectangle.Height), Color.FromArgb(100, ActiveTheme.Colors.Accent), Color.FromArgb(100, ActiveTheme.Colors.Accent), LinearGradientMode.Horizontal)
        ElseIf (Not Me._highlightStyle = HighlightStyleFlag.PaintDotNet) Then
            ' The 90-degree angle runs this gradient top to bottom over one ItemHeight, unlike the
            ' horizontal brushes above, which span the row width.
            Me.highlightBrush = New LinearGradientBrush(New Rectangle(0, 0, Me.largestItemWidth, MyBase.ItemHeight), Color.Black, Color.Black, 90.0!)
            Dim blend As New ColorBlend With {
                .Positions = New Single(3) {}
            }
            ' Position 0.38 appears twice, so the colour jumps at 38% of the height. The upper
            ' part blends the first two colours and the lower part blends the last two. With an
            ' ItemHeight of 18, the step falls at about 6.8 px.
            blend.Positions(0) = 0.0!
            blend.Positions(1) = 0.38!
            blend.Positions(2) = 0.38!
            blend.Positions(3) = 1.0!
            blend.Colors = New Color() {Color.FromArgb(&HE3, &HF4, &HFC), Color.FromArgb(&HD8, &HEF, &HFC), Color.FromArgb(190, 230, 253), Color.FromArgb(&HA6, &HD9, &HF4)}
            ' InterpolationColors replaces the two Color.Black endpoints passed to the
            ' constructor, which exist only so that the brush can be created.
            DirectCast(Me.highlightBrush, LinearGradientBrush).InterpolationColors = blend
        End If
    End Sub

    ''' <summary>
    ''' Runs after every collection change and when the handle is created. It sets largestItemWidth
    ''' to a fixed 300 px, which the brushes pick up the next time they are rebuilt rather than at
    ''' once.
    ''' </summary>
    Private Sub UpdateDropDownWidth()
        Me.largestItemWidth = 300
    End Sub

    ''' <summary>
    ''' Draws one drop-down row, or the edit portion when DrawItemState.ComboBoxEdit is set, from
    ''' the owned _Items at e.Index. _Items stays aligned with MyBase.Items because the collection
    ''' handler copies every change in order. The background gradient is painted first, then the
    ''' separator or item content on top. For index -1 the owned indexer returns Nothing, so control
    ''' falls to the final branch, which only draws a focus rectangle.
    ''' </summary>
    Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
        e.Graphics.FillRectangle(Me.lgbBackground, e.Bounds)
        Dim item As ComboBoxExItem
        Dim flags As TextFormatFlags
        If TypeOf Me._Items(e.Index) Is ComboBoxExItemSeparator Then
            Dim separator As ComboBoxExItemSeparator = DirectCast(Me._Items(e.Index), ComboBoxExItemSeparator)
            ' In the edit portion a separator draws nothing beyond the background.
            If ((e.State And DrawItemState.ComboBoxEdit) <> DrawItemState.ComboBoxEdit) Then
                Dim offsetX As Integer
                ' Content runs left to right from x = 3, and each part advances offsetX by its
                ' width plus 1 px. A 16 px image moves the text to 20, and text 50 px wide then
                ' moves the line start to 71.
                offsetX = 3
                If (Not separator.Image Is Nothing) Then
                    ' The image is centred vertically. In an 18 px row, a 16 px image sits at Top
                    ' + 9 - 8 = Top + 1.
                    e.Graphics.DrawImage(separator.Image, offsetX, e.Bounds.Top + ((e.Bounds.Height \ 2) - (separator.Image.Height \ 2)), separator.Image.Width, separator.Image.Height)
                    offsetX += separator.Image.Width + 1
                End If
                If (Not separator.Text Is Nothing) Then
                    ' ForeColorText is the darkened version of the separator's ForeColor, computed
                    ' in its setter.
                    TextRenderer.DrawText(e.Graphics, separator.Text, MyBase.Font, New Point(offsetX, (e.Bounds.Top + 2)), separator.ForeColorText, TextFormatFlags.NoPrefix)
                    offsetX += TextRenderer.MeasureText(e.Graphics, separator.Text, MyBase.Font, Size.Empty, TextFormatFlags.NoPrefix).Width + 1
                End If
                If Not separator.SuppressLine Then
                    ' The line sits 1 px below the row's vertical centre and ends 7 px short of
                    ' the row width. When there is text or an image, the line starts after them,
                    ' so it trails the label.
                    e.Graphics.DrawLine(separator.ForeColorPen, offsetX, e.Bounds.Top + ((e.Bounds.Height \ 2) + 1), e.Bounds.Width - 7, e.Bounds.Top + ((e.Bounds.Height \ 2) + 1))
                End If
            End If
        ElseIf (Not Me._Items(e.Index) Is Nothing) AndAlso (TypeOf Me._Items(e.Index) Is ComboBoxExItem) Then
            item = DirectCast(Me._Items(e.Index), ComboBoxExItem)
            ' Text and image start at the item's own IndentWidth (default 2). The control's
            ' IndentWidth is added further down, and only for items without an image.
            Dim x As Integer = item.IndentWidth
            Dim y As Integer = (e.Bounds.Top + 2)
            ' The highlight is drawn before the content so that text lands on top of it. The two
            ' PaintDotNet styles draw a filled rectangle with an outer coloured border and an
            ' inner window-coloured border. Every other style fills the row with highlightBrush.
            If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
                If (Me._highlightStyle = HighlightStyleFlag.PaintDotNet) Then
                    e.Graphics.FillRectangle(SystemBrushes.GradientInactiveCaption, e.Bounds)
                    e.Graphics.DrawRectangle(SystemPens.ActiveCaption, e.Bounds.X + 1, e.Bounds.Y, e.Bounds.Width - 3, e.Bounds.Height - 1)
                    e.Graphics.DrawRectangle(SystemPens.Window, e.Bounds.X + 2, e.Bounds.Y + 1, e.Bounds.Width - 5, e.Bounds.Height - 3)
                ElseIf (Me._highlightStyle = HighlightStyleFlag.PaintDotNetMetro) Then
                    e.Graphics.FillRectangle(ActiveTheme.Brushes.AccentLightest, e.Bounds)
                    e.Graphics.DrawRectangle(ActiveTheme.Pens.Accent, e.Bounds.X + 1, e.Bounds.Y, e.Bounds.Width - 3, e.Bounds.Height - 1)
                    e.Graphics.DrawRectangle(SystemPens.Window, e.Bounds.X + 2, e.Bounds.Y + 1, e.Bounds.Width - 5, e.Bounds.Height - 3)
                Else
                    e.Graphics.FillRectangle(Me.highlightBrush, e.Bounds)
                End If
            End If
            If ((e.Index > -1) AndAlso (e.Index < Me._Items.Count)) Then
                If (Not item.Image Is Nothing) Then
                    Dim offsetY As Integer = 0
                    ' In the edit portion the image shifts 3 px to the right.
                    If ((e.State And DrawItemState.ComboBoxEdit) = DrawItemState.ComboBoxEdit) Then
                        x += 3
                    End If
                    e.Graphics.DrawImage(item.Image, x, e.Bounds.Top + ((e.Bounds.Height \ 2) - (item.Image.Height \ 2)) + offsetY, item.Image.Width, item.Image.Height)
                    x += item.Image.Width + 1
                End If
                If StringExtensions.IsNotEmpty(item.Text) Then
                    TextRenderer.MeasureText(item.Text, MyBase.Font, Size.Empty, TextFormatFlags.NoPrefix)
                    If ((e.State And DrawItemState.ComboBoxEdit) = DrawItemState.ComboBoxEdit) Then
                        ' In the edit portion the text is drawn 1 px higher, at Top + 1 instead of
                        ' Top + 2.
                        y -= 1
                    End If
                    If (item.Image Is Nothing) Then
                        ' Without an image, text moves right by the control's IndentWidth plus 2.
                        ' With item indent 2 and control indent 0, text starts at x = 4. With a 16
                        ' px image it starts at 2 + 16 + 1 = 19 instead.
                        x += (Me._IndentWidth + 2)
                    End If
                    If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
                        If Not item.IsLink Then
                            ' Only the Normal style draws selected text in White by default. Every
                            ' other style uses the item's HighlightColor. A non-empty
                            ' HighlightOverrideColor takes precedence in both cases.
                            Select Case Me._highlightStyle
                                Case HighlightStyleFlag.Normal
                                    TextRenderer.DrawText(e.Graphics, item.Text, MyBase.Font, New Point(x, y), If(Not Me._HighlightOverrideColor.Equals(Color.Empty), Me._HighlightOverrideColor, Color.White), TextFormatFlags.NoPrefix)
                                Case Else
                                    TextRenderer.DrawText(e.Graphics, item.Text, MyBase.Font, New Point(x, y), If(Not Me._HighlightOverrideColor.Equals(Color.Empty), Me._HighlightOverrideColor, item.HighlightColor), TextFormatFlags.NoPrefix)
                            End Select
                        Else
                            flags = TextFormatFlags.NoPrefix
                            ' Link items are drawn with a temporary underlined copy of the control
                            ' font, which Using disposes after each draw.
                            Using underlineFont As New Font(MyBase.Font, FontStyle.Underline)
                                TextRenderer.DrawText(e.Graphics, item.Text, underlineFont, New Point(x, y), If(Not Me._HighlightOverrideColor.Equals(Color.Empty), Me._HighlightOverrideColor, item.HighlightColor), flags)
                            End Using
                        End If
                    ElseIf Not item.IsLink Then
                        flags = TextFormatFlags.NoPrefix
                        ' An item ForeColor of Color.Empty falls back to the control's ForeColor.
                        TextRenderer.DrawText(e.Graphics, item.Text, MyBase.Font, New Point(x, y), If(item.ForeColor.Equals(Color.Empty), MyBase.ForeColor, item.ForeColor), flags)
                    Else
                        flags = TextFormatFlags.NoPrefix
                        Using underlineFont As New Font(MyBase.Font, FontStyle.Underline)
                            ' Link text that is not selected is always drawn in Blue, whatever the
                            ' item's ForeColor is.
                            TextRenderer.DrawText(e.Graphics, item.Text, underlineFont, New Point(x, y), Color.Blue, flags)
                        End Using
                    End If
                End If
                ' The subtitle reuses the row's y, so it shares a baseline with the main text. In
                ' the edit portion y moves up 1 px again, so with both texts present the text sits
                ' at Top + 1 and the subtitle at Top + 0.
                If StringExtensions.IsNotEmpty(item.TextSubtitle) Then
                    Dim subtitleSize As Size
                    subtitleSize = TextRenderer.MeasureText(item.TextSubtitle, MyBase.Font, Size.Empty, TextFormatFlags.NoPrefix)

                    If ((e.State And DrawItemState.ComboBoxEdit) = DrawItemState.ComboBoxEdit) Then
                        y -= 1
                    End If
                    If ((e.State And DrawItemState.Selected) = DrawItemState.Selected) Then
                        ' The subtitle is right-aligned with a 2 px margin. In a 231 px row, a
                        ' subtitle 40 px wide starts at x = 189. A selected row draws it in the
                        ' item's HighlightColor, as it does the item text.
                        TextRenderer.DrawText(e.Graphics, item.TextSubtitle, MyBase.Font, New Point((((e.Bounds.Width - subtitleSize.Width) - 2)), y), item.HighlightColor, TextFormatFlags.NoPrefix)
                    Else
                        TextRenderer.DrawText(e.Graphics, item.TextSubtitle, MyBase.Font, New Point((((e.Bounds.Width - subtitleSize.Width) - 2)), y), item.TextSubtitleForeColor, TextFormatFlags.NoPrefix)
                    End If
                End If
            End If
        Else
            e.DrawFocusRectangle()
        End If
        ' The base handler runs last, so DrawItem subscribers can draw over this output.
        MyBase.OnDrawItem(e)
    End Sub

    ''' <summary>
    ''' Paints the closed box, because UserPaint stops the base control from drawing it. The order
    ''' is frame, drop-down arrow, then the selected item's image and text, or the cue banner when
    ''' nothing is selected. Normal style uses the visual-style button and arrow renderers driven by
    ''' _controlState. Metro style clears to white, draws an optional 1 px border, and uses a glyph
    ''' from the symbol font as the arrow.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim rect As Rectangle
        ' The rectangle overhangs the control by 1 px on every side, so the outermost pixel of the
        ' drawn button is clipped at each edge.
        rect = New Rectangle(-1, -1, (Me.Width + 2), (Me.Height + 2))
        If (Me.ComboBoxStyle = ComboBoxStyleFlag.Normal) Then
            ' CType relies on ComboBoxState and PushButtonState sharing the numeric values of
            ' Normal, Hot, Pressed and Disabled.
            ButtonRenderer.DrawButton(e.Graphics, rect, CType(Me._controlState, PushButtonState))
        Else
            e.Graphics.Clear(Color.White)
            ' DisplayOnHover shows the border only while _controlState is Hot, which the mouse
            ' handlers set and clear. A disabled control draws the border in ActiveBorder instead
            ' of ControlDarkDark.
            If (Me._borderMetro = MetroBorder.DisplayAlways OrElse (Me._borderMetro = MetroBorder.DisplayOnHover AndAlso Me._controlState = ComboBoxState.Hot)) Then
                e.Graphics.DrawRectangle(If(Me.Enabled, SystemPens.ControlDarkDark, SystemPens.ActiveBorder), 0, 0, Me.Width - 1, Me.Height - 1)
            End If
        End If
        If ((Me._comboBoxStyle = ComboBoxStyleFlag.Normal) AndAlso ComboBoxRenderer.IsSupported) Then
            ' The drop-down button is 19 px wide, flush with the right edge, and as tall as the
            ' client area.
            Dim buttonRect As New Rectangle((Me.ClientRectangle.X + Me.ClientRectangle.Width) - 19, Me.ClientRectangle.Y, 19, Me.ClientRectangle.Height)
            ComboBoxRenderer.DrawDropDownButton(e.Graphics, buttonRect, Me._controlState)
        Else
            ' The glyph is drawn in Metro style, or when visual styles are unavailable. It sits 23
            ' px in from the right edge, in ControlText while Hot and in ControlDarkDark
            ' otherwise.
            TextRenderer.DrawText(e.Graphics, ChrW(&HE011), segoeUiSymbol, New Point((Me.Width - 23), -1), If((Me._controlState = ComboBoxState.Hot), SystemColors.ControlText, SystemColors.ControlDarkDark))
        End If
        ' Only a ComboBoxExItem selection draws content. Its image goes at (4, 3), and the text
        ' starts 1 px after the image.
        If (Not MyBase.SelectedItem Is Nothing) Then
            If (TypeOf MyBase.SelectedItem Is ComboBoxExItem) Then
                Dim currentItem As ComboBoxExItem
                currentItem = DirectCast(MyBase.SelectedItem, ComboBoxExItem)
                Dim x As Integer
                x = 4
                If (Not currentItem.Image Is Nothing) Then
                    Select Case Me._controlState
                        Case ComboBoxState.Disabled
                            ' A disabled control shows the image through GreyscaleImage, with 0.25
                            ' as the second argument.
                            e.Graphics.DrawImage(FW.Utility.Image.GreyscaleImage(currentItem.Image, 0.25!), 4, 3, currentItem.Image.Width, currentItem.Image.Height)
                        Case Else
                            e.Graphics.DrawImage(currentItem.Image, 4, 3, currentItem.Image.Width, currentItem.Image.Height)
                    End Select
                    x += currentItem.Image.Width + 1
                End If
                If StringExtensions.IsNotEmpty(currentItem.Text) Then
                    Dim bounds As Rectangle
                    ' The text bounds leave room for the arrow. For a 150 x 23 control, rect is
                    ' 152 x 25 at (-1, -1). With a 16 px image, x = 21, so the bounds start at
                    ' (22, 4) and measure 152 - 21 - 6 - 14 = 111 by 25 + 1 - 11 = 15.
                    bounds = New Rectangle(x + 1, 4, ((rect.Width - x) - 6) - 14, (((rect.Height - rect.Top) - 11)))
                    If (Me._controlState <> ComboBoxState.Disabled) Then
                        ' WordEllipsis with SingleLine trims text that does not fit the bounds.
                        ' The disabled branch below swaps the item's colour for GrayText.
                        TextRenderer.DrawText(e.Graphics, currentItem.Text, MyBase.Font, bounds, currentItem.ForeColor, TextFormatFlags.WordEllipsis Or TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                    Else
                        TextRenderer.DrawText(e.Graphics, currentItem.Text, MyBase.Font, bounds, SystemColors.GrayText, TextFormatFlags.WordEllipsis Or TextFormatFlags.SingleLine Or TextFormatFlags.VerticalCenter Or TextFormatFlags.NoPrefix)
                    End If
                End If
            End If
        Else
            ' The cue banner appears only when nothing is selected and the control is enabled.
            If (StringExtensions.IsNotEmpty(Me._cueBanner) AndAlso (Me._controlState <> ComboBoxState.Disabled)) Then
                TextRenderer.DrawText(e.Graphics, Me._cueBanner, MyBase.Font, New Point(4, 4), SystemColors.GrayText, TextFormatFlags.NoPrefix)
            End If
        End If
        ' The base call raises Paint, so subscribers draw over everything above.
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Returns the first ComboBoxExItem whose Key equals key under plain VB string equality,
    ''' without the upper-casing SelectItemByKey applies. Separators and items with a Nothing key
    ''' are skipped. An empty list returns Nothing.
    ''' </summary>
    Public Function GetItemByKey(key As String) As ComboBoxExItem
        If (Not ((Me._Items Is Nothing) OrElse (Me._Items.Count = 0))) Then
            Dim item As ComboBoxExBaseItem
            For Each item In Me._Items
                If ((Not item.Key Is Nothing) AndAlso (TypeOf item Is ComboBoxExItem) AndAlso (item.Key = key)) Then
                    Return DirectCast(item, ComboBoxExItem)
                End If
            Next
            Return Nothing
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' This reads the owned collection, so the result can be a separator.
    ''' </summary>
    Public Function GetFirstItem() As ComboBoxExBaseItem
        If (Me.Items.Count <= 0) Then
            Return Nothing
        End If
        Return Me.Items(0)
    End Function

    ''' <summary>
    ''' Like GetFirstItem, this can return a separator when one is last.
    ''' </summary>
    Public Function GetLastItem() As ComboBoxExBaseItem
        If (Me.Items.Count <= 0) Then
            Return Nothing
        End If
        Return Me.Items(Me.Items.Count - 1)
    End Function

    ''' <summary>
    ''' Returns a blank premultiplied-alpha bitmap of the requested size. It is cached in a shared
    ''' field and reused while the size stays the same. Every caller asking for that size, in any
    ''' control and including GetTransparentImage16, receives the same Bitmap instance, so drawing
    ''' on it or disposing it affects all of them.
    ''' </summary>
    Public Shared Function GetTransparentImageBySize(width As Integer, height As Integer) As Bitmap
        If (width <= 0) Then
            Throw New ArgumentOutOfRangeException("width", String.Format("{0} needs to be a positive integer.", "width"))
        End If
        If (height <= 0) Then
            Throw New ArgumentOutOfRangeException("height", String.Format("{0} needs to be a positive integer.", "height"))
        End If
        If ((ComboBoxEx.lastTransparentImage Is Nothing) OrElse ((Not ComboBoxEx.lastTransparentImage.Width = width) OrElse Not ComboBoxEx.lastTransparentImage.Height = height)) Then
            ComboBoxEx.lastTransparentImage = New Bitmap(width, height, Imaging.PixelFormat.Format32bppPArgb)
        End If
        Return ComboBoxEx.lastTransparentImage
    End Function

    ''' <summary>
    ''' Uses the same shared cache at a fixed 16 x 16. Alternating with calls for another size
    ''' recreates the bitmap each time.
    ''' </summary>
    Public Shared Function GetTransparentImage16() As Bitmap
        If (ComboBoxEx.lastTransparentImage Is Nothing) OrElse ComboBoxEx.lastTransparentImage.Width <> 16 OrElse ComboBoxEx.lastTransparentImage.Height <> 16 Then
            ComboBoxEx.lastTransparentImage = New Bitmap(16, 16, Imaging.PixelFormat.Format32bppPArgb)
        End If
        Return ComboBoxEx.lastTransparentImage
    End Function

    ''' <summary>
    ''' Assigning through the shadowing SelectedIndex also invalidates. On an empty list, -1 clears
    ''' the selection.
    ''' </summary>
    Public Sub SelectFirstItem()
        If (Me.Items.Count > 0) Then
            Me.SelectedIndex = 0
        Else
            Me.SelectedIndex = -1
        End If
    End Sub

    ''' <summary>
    ''' The last index is Count - 1 of the owned list. Because the base list mirrors it, this is the
    ''' same index in both lists.
    ''' </summary>
    Public Sub SelectLastItem()
        If (Me.Items.Count > 0) Then
            Me.SelectedIndex = (Me.Items.Count - 1)
        Else
            Me.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' Upper-cases the strings with the invariant culture. It selects the first ComboBoxExItem
    ''' whose text matches text, otherwise the first one matching defaultText; separators are never
    ''' chosen. If neither matches, the selection is cleared to -1 and the method returns False. For
    ''' example, with items "Red" and "Blue", SelectItemByText("green", "BLUE") selects "Blue" and
    ''' returns True.
    ''' </summary>
    Public Function SelectItemByText(text As String, Optional defaultText As String = "") As Boolean
        If (Me.Items.Count = 0) Then
            Return False
        End If
        ' When both strings count as empty under IsEmpty(..., True), the current selection is left
        ' untouched.
        If (StringExtensions.IsEmpty(text, True) AndAlso StringExtensions.IsEmpty(defaultText, True)) Then
            Return False
        End If
        text = If((text Is Nothing), Nothing, text.ToUpperInvariant)
        defaultText = If((defaultText Is Nothing), Nothing, defaultText.ToUpperInvariant)
        Dim item As ComboBoxExBaseItem
        For Each item In Me.Items
            If (TypeOf item Is ComboBoxExItem AndAlso DirectCast(item, ComboBoxExItem).Text.ToUpperInvariant = text) Then
                ' Assigning the shadowing SelectedItem changes the base selection, which leads to
                ' SelectedValueChanged and from there to SelectedItemChanged.
                Me.SelectedItem = item
                Return True
            End If
        Next
        If StringExtensions.IsNotEmpty(defaultText) Then
            For Each item In Me.Items
                If (TypeOf item Is ComboBoxExItem AndAlso DirectCast(item, ComboBoxExItem).Text.ToUpperInvariant = defaultText) Then
                    Me.SelectedItem = item
                    Return True
                End If
            Next
        End If
        Me.SelectedIndex = -1
        Return False
    End Function

    ''' <summary>
    ''' Finds an item by key without regard to case, separators included, because Key belongs to the
    ''' base item class. A separator matched here is pushed back off by the SelectedValueChanged
    ''' handler. An empty key throws before anything else. An empty list returns False and leaves
    ''' the selection alone. A miss sets SelectedIndex to selectIndexIfNotFound, which defaults to
    ''' -1.
    ''' </summary>
    Public Function SelectItemByKey(key As String, Optional selectIndexIfNotFound As Integer = -1) As Boolean
        If StringExtensions.IsEmpty(key, True) Then
            Throw New ArgumentNullException("key", String.Format("{0} cannot be null (Nothing in Visual Basic) or empty.", "key"))
        End If
        If (Me.Items.Count = 0) Then
            Return False
        End If
        ' Off the UI thread, the call re-enters itself through Invoke with the key still in its
        ' original case, and blocks until the call returns.
        If MyBase.InvokeRequired Then
            Dim d As New SelectItemByKeyDelegate(AddressOf Me.SelectItemByKey)
            Return CBool(MyBase.Invoke(d, New Object() {key, selectIndexIfNotFound}))
        End If
        key = key.ToUpperInvariant()
        Dim item As ComboBoxExBaseItem
        For Each item In Me.Items
            If Not StringExtensions.IsEmpty(item.Key, True) AndAlso item.Key.ToUpperInvariant = key Then
                Me.SelectedItem = item
                Return True
            End If
        Next
        Me.SelectedIndex = selectIndexIfNotFound
        Return False
    End Function

    ''' <summary>
    ''' Selects the first item whose Data.Equals(data), so strings and boxed values compare by
    ''' value. Items with Nothing data are skipped. A miss applies selectIndexIfNotFound, and an
    ''' empty list returns False without changing the selection.
    ''' </summary>
    Public Function SelectItemByData(ByVal data As Object, Optional ByVal selectIndexIfNotFound As Integer = -1) As Boolean
        If Me.Items.Count = 0 Then Return False

        If Me.InvokeRequired Then
            Dim d As New SelectItemByDataDelegate(AddressOf SelectItemByData)
            Return CBool(Me.Invoke(d, New Object() {data, selectIndexIfNotFound}))
        End If

        Dim item As ComboBoxExBaseItem
        For Each item In Me.Items
            If item.Data IsNot Nothing AndAlso item.Data.Equals(data) Then
                Me.SelectedItem = item
                Return True
            End If
        Next
        Me.SelectedIndex = selectIndexIfNotFound
        Return False
    End Function

    ''' <summary>
    ''' Uses the same invariant upper-case text match as SelectItemByText, but does not change the
    ''' selection. Separators never count as a match.
    ''' </summary>
    Public Function ContainsItem(text As String) As Boolean
        If (Me.Items.Count = 0) Then
            Return False
        End If
        If StringExtensions.IsEmpty(text, True) Then
            Return False
        End If
        text = If((text Is Nothing), Nothing, text.ToUpperInvariant)
        Dim item As ComboBoxExBaseItem
        For Each item In Me.Items
            If (TypeOf item Is ComboBoxExItem AndAlso DirectCast(item, ComboBoxExItem).Text.ToUpperInvariant = text) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Removing through Items raises a Remove notification, which the handler copies onto the base
    ''' list. With SelectedIndex at -1 nothing happens.
    ''' </summary>
    Public Sub RemoveSelected()
        If (Me.SelectedIndex >= 0) Then
            Me.Items.Remove(DirectCast(MyBase.SelectedItem, ComboBoxExBaseItem))
        End If
    End Sub

    ''' <summary>
    ''' Behaves exactly like RemoveSelected.
    ''' </summary>
    Public Sub RemoveSelectedItem()
        If (Me.SelectedIndex >= 0) Then
            Me.Items.Remove(DirectCast(MyBase.SelectedItem, ComboBoxExBaseItem))
        End If
    End Sub

    ''' <summary>
    ''' Walks backwards, so each RemoveAt leaves the indexes still to be visited unchanged. For
    ''' matches at 1 and 3 in a 5-item list, index 3 is removed first, then index 1. Each removal
    ''' raises its own Remove notification, and the return value is the number removed.
    ''' </summary>
    Public Function RemoveItemByData(data As Object) As Integer
        If (data Is Nothing) Then
            Throw New ArgumentNullException("data", "data parameter is null (Nothing in Visual Basic).")
        End If
        If (Me.Items.Count = 0) Then
            Return 0
        End If
        Dim removedCount As Integer
        For index As Integer = (Me.Items.Count - 1) To 0 Step -1
            If Me.Items(index).Data IsNot Nothing AndAlso Me.Items(index).Data.Equals(data) Then
                Me.Items.RemoveAt(index)
                removedCount += 1
            End If
        Next
        Return removedCount
    End Function

    ''' <summary>
    ''' Replays one collection notification onto MyBase.Items, so the base list, which the base
    ''' control draws and selects from, matches _Items index for index. It also clears
    ''' previouslySelectedItem when that item leaves the list. That way SelectedValueChanged cannot
    ''' fall back to an item that is no longer there.
    ''' </summary>
    Private Sub ComboBoxExItemCollectionChanged(sender As Object, e As NotifyCollectionChangedEventArgs)
        ' Invoke blocks the calling thread until the UI thread has applied the change.
        If (MyBase.InvokeRequired = True) Then
            Dim d As New ComboBoxExItemCollectionChangedDelegate(AddressOf Me.ComboBoxExItemCollectionChanged)
            MyBase.Invoke(d, New Object() {sender, e})
        Else
            Select Case e.Action
                Case NotifyCollectionChangedAction.Add
                    Dim item As ComboBoxExBaseItem
                    ' NewStartingIndex is -1 for Add, AddSeparator and AddRange, which append, and
                    ' carries the given index for Insert. Consecutive new items go in at
                    ' increasing positions.
                    Dim insertAt As Integer = e.NewStartingIndex
                    For Each item In e.NewItems
                        If (insertAt < 0) Then
                            MyBase.Items.Add(item)
                        Else
                            MyBase.Items.Insert(insertAt, item)
                            insertAt += 1
                        End If
                    Next
                    Exit Select
                Case NotifyCollectionChangedAction.Replace
                    ' The indexer setter supplies exactly one old and one new item together with
                    ' their index.
                    If (Me.previouslySelectedItem Is e.OldItems(0)) Then
                        Me.previouslySelectedItem = Nothing
                    End If
                    MyBase.Items(e.NewStartingIndex) = e.NewItems(0)
                    Exit Select
                ' Remove notifications come from Remove and RemoveAt. Base Items.Remove does
                ' nothing for an object that is not in the base list.
                Case NotifyCollectionChangedAction.Remove
                    If (Not e.OldItems Is Nothing) Then
                        Dim exBaseItem As ComboBoxExBaseItem
                        For Each exBaseItem In e.OldItems
                            If (Me.previouslySelectedItem Is exBaseItem) Then
                                Me.previouslySelectedItem = Nothing
                            End If
                            MyBase.Items.Remove(exBaseItem)
                        Next
                    End If
                    Exit Select
                Case NotifyCollectionChangedAction.Reset
                    ' Clear raises Reset with no items, and that empties the base list too.
                    If (e.NewItems Is Nothing) Then
                        Me.previouslySelectedItem = Nothing
                        MyBase.Items.Clear()
                    End If
                    Exit Select
            End Select
            ' The fixed width is reapplied after every kind of change.
            Me.UpdateDropDownWidth()
        End If
    End Sub

    ''' <summary>
    ''' These delegates match the handler and the two selection methods, so each can re-invoke
    ''' itself on the UI thread.
    ''' </summary>
    Private Delegate Sub ComboBoxExItemCollectionChangedDelegate(ByVal sender As Object, ByVal e As System.Collections.Specialized.NotifyCollectionChangedEventArgs)

    Private Delegate Function SelectItemByDataDelegate(data As Object, selectIndexIfNotFound As Integer) As Boolean

    Private Delegate Function SelectItemByKeyDelegate(key As String, selectIndexIfNotFound As Integer) As Boolean

    Private Sub ComboBoxEx_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        Me.UpdateDropDownWidth()
    End Sub

    Private Sub ComboBoxEx_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus
        Me.Invalidate()
    End Sub

    Private Sub ComboBoxEx_LostFocus(sender As Object, e As EventArgs) Handles Me.LostFocus
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Keeps _controlState in step with Enabled. OnPaint then greys the image and text and hides
    ''' the cue banner.
    ''' </summary>
    Private Sub ComboBoxEx_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        Me._controlState = If(Me.Enabled, ComboBoxState.Normal, ComboBoxState.Disabled)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Any attempt to change DropDownStyle is reverted to DropDownList.
    ''' </summary>
    Private Sub ComboBoxEx_DropDownStyleChanged(sender As Object, e As EventArgs) Handles Me.DropDownStyleChanged
        MyBase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Hot drives hover painting and the DisplayOnHover border in OnPaint.
    ''' </summary>
    Private Sub ComboBoxEx_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        Me._controlState = ComboBoxState.Hot
        Me.Invalidate()
    End Sub

    Private Sub ComboBoxEx_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        Me._controlState = ComboBoxState.Normal
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Only the left button shows the pressed look.
    ''' </summary>
    Private Sub ComboBoxEx_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If (e.Button = MouseButtons.Left) Then
            Me._controlState = ComboBoxState.Pressed
            Me.Invalidate()
        End If
    End Sub

    Private Sub ComboBoxEx_DropDown(sender As Object, e As EventArgs) Handles Me.DropDown
        Me._controlState = ComboBoxState.Pressed
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' On close, the state returns to Hot only if the cursor is still over the control. Both
    ''' DisplayRectangle and MousePosition are compared in screen coordinates.
    ''' </summary>
    Private Sub ComboBoxEx_DropDownClosed(sender As Object, e As EventArgs) Handles Me.DropDownClosed
        If Me.RectangleToScreen(Me.DisplayRectangle).Contains(Control.MousePosition) Then
            Me._controlState = ComboBoxState.Hot
        Else
            Me._controlState = ComboBoxState.Normal
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Keeps separators from being selected and reports real selection changes. Picking a separator
    ''' restores previouslySelectedItem, or clears the selection when there is none. Otherwise
    ''' SelectedItemChanged fires with the new and previous items, and the new item becomes the
    ''' previous one. Clearing to -1 raises nothing and leaves previouslySelectedItem as it was.
    ''' </summary>
    Private Sub ComboBoxEx_SelectedValueChanged(sender As Object, e As EventArgs) Handles Me.SelectedValueChanged
        If (Not MyBase.SelectedIndex = -1) Then
            If TypeOf MyBase.SelectedItem Is ComboBoxExItemSeparator Then
                If (Me.previouslySelectedItem Is Nothing) Then
                    ' Setting Nothing moves SelectedIndex to -1, and the outer check ignores the
                    ' event that assignment triggers.
                    MyBase.SelectedItem = Nothing
                Else
                    ' The flag has to be set before the assignment, because the assignment
                    ' re-enters this handler at once. The flag then swallows that event instead of
                    ' reporting the restored item as a new change.
                    Me.disregardThisSelectionEvent = True
                    MyBase.SelectedItem = Me.previouslySelectedItem
                End If
            Else
                If Me.disregardThisSelectionEvent Then
                    Me.disregardThisSelectionEvent = False
                Else
                    RaiseEvent SelectedItemChanged(Me, New SelectedItemChangedEventArgs(DirectCast(MyBase.SelectedItem, ComboBoxExItem), Me.previouslySelectedItem))
                    Me.previouslySelectedItem = DirectCast(MyBase.SelectedItem, ComboBoxExItem)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets row heights for OwnerDrawVariable. A separator without text is 8 px, and one with text
    ''' is its text height plus 4. Every other row is ImageSize.Height + 2 (18 px by default),
    ''' whatever its own content. Only when ImageSize is empty is an item measured by its text
    ''' height plus 4.
    ''' </summary>
    Private Sub ComboBoxEx_MeasureItem(sender As Object, e As MeasureItemEventArgs) Handles Me.MeasureItem
        Dim measuredItem As ComboBoxExBaseItem = Me._Items(e.Index)
        If TypeOf measuredItem Is ComboBoxExItemSeparator Then
            If StringExtensions.IsEmpty(DirectCast(measuredItem, ComboBoxExItemSeparator).Text, True) Then
                e.ItemHeight = 8
            Else
                e.ItemHeight = TextRenderer.MeasureText(DirectCast(measuredItem, ComboBoxExItemSeparator).Text, Me.Font).Height + 4
            End If
        ElseIf (Not Me._ImageSize.IsEmpty) Then
            e.ItemHeight = Me._ImageSize.Height + 2
        ElseIf (TypeOf measuredItem Is ComboBoxExItem) Then
            e.ItemHeight = TextRenderer.MeasureText(DirectCast(measuredItem, ComboBoxExItem).Text, Me.Font).Height + 4
        End If
    End Sub

    ''' <summary>
    ''' Theme changes matter only for the three accent-based styles. For those, the highlight brush
    ''' is rebuilt from the new accent and the control repainted.
    ''' </summary>
    Private Sub Subscription_PropertyChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
        If Me._highlightStyle = HighlightStyleFlag.Metro OrElse Me._highlightStyle = HighlightStyleFlag.TranslucentMetro OrElse Me._highlightStyle = HighlightStyleFlag.PaintDotNetMetro Then
            Me.CreateHighlightBrush()
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' WithEvents lets the Handles clause above receive PropertyChanged. It stays Nothing when
    ''' DesignMode was True during construction.
    ''' </summary>
    Friend WithEvents Subscription As MetroBackend.Subscription


#Region "Properties"


    ''' <summary>
    ''' Add, remove and select through this collection, not MyBase.Items. Changes made directly to
    ''' the base list do not reach _Items, which drawing and measuring index into.
    ''' </summary>
    <ComponentModel.Category("Behavior"), ComponentModel.Description(""), ComponentModel.Browsable(False)>
    Public ReadOnly Property Items() As ComboBoxExItemCollection
        Get
            Return Me._Items
        End Get
    End Property

    ''' <summary>
    ''' Shadows the base property to repaint the closed box after each assignment, because OnPaint
    ''' draws the selection itself.
    ''' </summary>
    <ComponentModel.Category("Behavior"), ComponentModel.DefaultValue(GetType(Object), Nothing), ComponentModel.Description(""), ComponentModel.Browsable(False)>
    Public Overloads Property SelectedItem() As Object
        Get
            Return MyBase.SelectedItem
        End Get
        Set(value As Object)
            MyBase.SelectedItem = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' DirectCast throws InvalidCastException if the selected object is not a ComboBoxExItem.
    ''' </summary>
    <ComponentModel.Category("Behavior"), ComponentModel.DefaultValue(GetType(Object), Nothing), ComponentModel.Description(""), ComponentModel.Browsable(False)>
    Public ReadOnly Property SelectedItemData() As Object
        Get
            If MyBase.SelectedItem Is Nothing Then
                Return Nothing
            Else
                Return DirectCast(MyBase.SelectedItem, ComboBoxExItem).Data
            End If
        End Get
    End Property

    <ComponentModel.Category("Behavior"), ComponentModel.DefaultValue((-1)), ComponentModel.Description(""), ComponentModel.Browsable(False)>
    Public Overloads Property SelectedIndex() As Integer
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(value As Integer)
            MyBase.SelectedIndex = value
            Me.Invalidate()
        End Set
    End Property

    <ComponentModel.Category("Behavior"), ComponentModel.DefaultValue(False), ComponentModel.Description(""), ComponentModel.Browsable(False)>
    Public ReadOnly Property IsItemSelected() As Boolean
        Get
            Return (MyBase.SelectedItem IsNot Nothing)
        End Get
    End Property

    ''' <summary>
    ''' ImageSize sets the row height in MeasureItem and the size of TransparentImage. Rows already
    ''' added keep the height measured when they were added.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Size), "16,16"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property ImageSize() As Size
        Get
            Return Me._ImageSize
        End Get
        Set(value As Size)
            Me._ImageSize = value
        End Set
    End Property

    ''' <summary>
    ''' This extra left offset applies to item text only when the item has no image.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(0), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property IndentWidth() As Integer
        Get
            Return Me._IndentWidth
        End Get
        Set(value As Integer)
            Me._IndentWidth = value
        End Set
    End Property

    ''' <summary>
    ''' The colour is kept in a private field and a repaint requested. It is not passed on to the
    ''' base control.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "Control"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Overrides Property BackColor() As Color
        Get
            Return Me._backColor
        End Get
        Set(value As Color)
            Me._backColor = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' BorderMetro is read only when ComboBoxStyle is Metro.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(MetroBorder), "DisplayAlways"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property BorderMetro() As MetroBorder
        Get
            Return Me._borderMetro
        End Get
        Set(value As MetroBorder)
            Me._borderMetro = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the row background brush immediately.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "Window"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property DropDownBackStartColor() As Color
        Get
            Return Me._dropDownBackStartColor
        End Get
        Set(value As Color)
            Me._dropDownBackStartColor = value
            Me.CreateBackgroundBrush()
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the row background brush immediately.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "Window"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property DropDownBackEndColor() As Color
        Get
            Return Me._dropDownBackEndColor
        End Get
        Set(value As Color)
            Me._dropDownBackEndColor = value
            Me.CreateBackgroundBrush()
        End Set
    End Property

    ''' <summary>
    ''' The brush is rebuilt at once. PaintDotNet and PaintDotNetMetro do not fill with it in
    ''' OnDrawItem.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(HighlightStyleFlag), "Normal"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property HighlightStyle() As HighlightStyleFlag
        Get
            Return Me._highlightStyle
        End Get
        Set(value As HighlightStyleFlag)
            Me._highlightStyle = value
            Me.CreateHighlightBrush()
        End Set
    End Property

    ''' <summary>
    ''' Used only by the Normal highlight style.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "Highlight"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property HighlightStartColor() As Color
        Get
            Return Me._highlightStartColor
        End Get
        Set(value As Color)
            Me._highlightStartColor = value
            Me.CreateHighlightBrush()
        End Set
    End Property

    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "Highlight"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property HighlightEndColor() As Color
        Get
            Return Me._highlightEndColor
        End Get
        Set(value As Color)
            Me._highlightEndColor = value
            Me.CreateHighlightBrush()
        End Set
    End Property

    ''' <summary>
    ''' Color.Empty means no override. Any other value colours the main text of a selected item in
    ''' every style; subtitles keep the item's HighlightColor.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "Empty"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property HighlightOverrideColor() As Color = Color.Empty

    ''' <summary>
    ''' Turning this off clears UserPaint, which returns painting of the closed box to the native
    ''' control.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(True), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property Draw3D() As Boolean
        Get
            Return Me._draw3D
        End Get
        Set(value As Boolean)
            Me._draw3D = value
            Me.SetStyle(ControlStyles.UserPaint, Me._draw3D)
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Switching style replaces a Control-coloured BackColor with White before repainting.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(ComboBoxStyleFlag), "Normal"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property ComboBoxStyle() As ComboBoxStyleFlag
        Get
            Return Me._comboBoxStyle
        End Get
        Set(value As ComboBoxStyleFlag)
            Me._comboBoxStyle = value
            If Me.BackColor.Equals(SystemColors.Control) Then
                Me.BackColor = Color.White
            End If
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A repaint is needed only while nothing is selected, because only then is the banner visible.
    ''' </summary>
    <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(""), ComponentModel.Description(""), ComponentModel.Browsable(True)>
    Public Property CueBanner() As String
        Get
            Return Me._cueBanner
        End Get
        Set(value As String)
            Me._cueBanner = value
            If MyBase.SelectedItem Is Nothing Then
                Me.Invalidate()
            End If
        End Set
    End Property

    ''' <summary>
    ''' A blank bitmap for this control that matches ImageSize. It is created on first use, and when
    ''' ImageSize changes the old one is disposed and a new one made. A zero width or height throws,
    ''' because a Bitmap cannot have that size.
    ''' </summary>
    <ComponentModel.Browsable(False)>
    Public ReadOnly Property TransparentImage() As Bitmap
        Get
            If (Me._ImageSize.Width = 0 OrElse Me._ImageSize.Height = 0) Then
                Throw New InvalidOperationException(String.Format("{0} cannot be equal to zero in its width or height as the size of EmptyImage is derived from it.", "ImageSize"))
            End If
            If (Me._emptyImage Is Nothing) Then
                Me._emptyImage = New Bitmap(Me._ImageSize.Width, Me._ImageSize.Height, Imaging.PixelFormat.Format32bppPArgb)
            ElseIf ((Me._emptyImage.Width <> Me._ImageSize.Width) OrElse (Me._emptyImage.Height <> Me._ImageSize.Height)) Then
                Me._emptyImage.Dispose()
                Me._emptyImage = New Bitmap(Me._ImageSize.Width, Me._ImageSize.Height, Imaging.PixelFormat.Format32bppPArgb)
            End If
            Return Me._emptyImage
        End Get
    End Property

#End Region

    Public Event SelectedItemChanged As SelectedItemChangedEventHandler

    ''' <summary>
    ''' This hover and press state is written by the mouse, enabled and drop-down handlers and read
    ''' by OnPaint to pick renderer states and colours.
    ''' </summary>
    Private _controlState As ComboBoxState

    ''' <summary>
    ''' This brush is owned by the control and replaced only through CreateBackgroundBrush.
    ''' </summary>
    Private lgbBackground As LinearGradientBrush

    ''' <summary>
    ''' This brush is owned by the control and replaced only through CreateHighlightBrush.
    ''' </summary>
    Private highlightBrush As Brush

    ''' <summary>
    ''' Set just before the separator handling restores the previous item, and cleared by the event
    ''' that assignment raises.
    ''' </summary>
    Private disregardThisSelectionEvent As Boolean

    Private initialDropDownWidth As Integer

    ''' <summary>
    ''' The gradient width for both brushes. It becomes 300 after the first collection change or
    ''' handle creation.
    ''' </summary>
    Private largestItemWidth As Integer

    Private _Items As ComboBoxExItemCollection

    Private _ImageSize As Size

    Private _IndentWidth As Integer

    Private _backColor As Color = SystemColors.Control

    Private _borderMetro As MetroBorder = MetroBorder.DisplayAlways

    Private _dropDownBackStartColor As Color = SystemColors.Window

    Private _dropDownBackEndColor As Color = SystemColors.Window

    Private _highlightStyle As HighlightStyleFlag = HighlightStyleFlag.Normal

    Private _highlightStartColor As Color = SystemColors.Highlight

    Private _highlightEndColor As Color = SystemColors.Highlight

    Private _draw3D As Boolean = True

    Private _comboBoxStyle As ComboBoxStyleFlag = ComboBoxStyleFlag.Normal

    Private _cueBanner As String = ""

    Private _emptyImage As Bitmap

    ''' <summary>
    ''' The last item reported through SelectedItemChanged. Separator selections fall back to it,
    ''' and the collection handler clears it when it is removed.
    ''' </summary>
    Private previouslySelectedItem As ComboBoxExItem

    ''' <summary>
    ''' Shared by every instance and by both static transparent-image methods.
    ''' </summary>
    Private Shared lastTransparentImage As Bitmap

    ''' <summary>
    ''' The font for the Metro arrow glyph, with the control font as fallback.
    ''' </summary>
    Private segoeUiSymbol As Font

    Public Delegate Sub SelectedItemChangedEventHandler(sender As Object, e As SelectedItemChangedEventArgs)

    ''' <summary>
    ''' Carries the item just selected and the item reported before it. The previous item is Nothing
    ''' for the first selection and after it was removed from the list.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs")>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Class SelectedItemChangedEventArgs
        Inherits EventArgs

        Public Sub New(newItem As ComboBoxExItem, previousItem As ComboBoxExItem)
            Me._NewItem = newItem
            Me._PreviousItem = previousItem
        End Sub

        Public Sub New()
        End Sub

        Public ReadOnly Property NewItem() As ComboBoxExItem
            Get
                Return Me._NewItem
            End Get
        End Property

        Public ReadOnly Property PreviousItem() As ComboBoxExItem
            Get
                Return Me._PreviousItem
            End Get
        End Property

        Private _NewItem As ComboBoxExItem
        Private _PreviousItem As ComboBoxExItem
        ''' <summary>
        ''' A shared instance with both items set to Nothing.
        ''' </summary>
        Public Shared ReadOnly Empty As New SelectedItemChangedEventArgs

    End Class

    ''' <summary>
    ''' A list wrapper that raises CollectionChanged after every change, which the owning ComboBoxEx
    ''' copies into its base list. Each Add overload appends one item and announces it. Insert also
    ''' announces its index, AddRange announces all its items at once, and Clear announces Reset.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx.ComboBoxExItemCollection")>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Class ComboBoxExItemCollection
        Implements IEnumerable(Of ComboBoxExBaseItem), IList(Of ComboBoxExBaseItem), ICollection(Of ComboBoxExBaseItem), INotifyCollectionChanged

        Default Public Property Item(index As Integer) As ComboBoxExBaseItem Implements IList(Of ComboBoxExBaseItem).Item
            Get
                ' Reads out of range return Nothing instead of throwing, and OnDrawItem and
                ' MeasureItem rely on that for index -1. Writes go straight to the list and throw
                ' for a bad index.
                If ((index > -1) AndAlso (index < Me.list.Count)) Then
                    Return Me.list(index)
                End If
                Return Nothing
            End Get
            Set(value As ComboBoxExBaseItem)
                Dim oldItem As ComboBoxExBaseItem = Me.list(index)
                Me.list(index) = value
                ' The Replace notification carries the index, so the handler can overwrite the
                ' same slot in the base list.
                RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Replace, value, oldItem, index))
            End Set
        End Property

        Public Event CollectionChanged As NotifyCollectionChangedEventHandler Implements INotifyCollectionChanged.CollectionChanged

        Public Sub New()
            Me.list = New List(Of ComboBoxExBaseItem)()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of ComboBoxExBaseItem) Implements IEnumerable(Of ComboBoxExBaseItem).GetEnumerator
            Return Me.list.GetEnumerator()
        End Function

        Public Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Me.list.GetEnumerator()
        End Function

        Public Sub Add(item As ComboBoxExBaseItem) Implements ICollection(Of ComboBoxExBaseItem).Add
            Me.list.Add(item)
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        ''' <summary>
        ''' Adds an item to the <see cref="ComboBoxEx"/> <see cref="ComboBoxEx.Items">ComboBox item collection</see>.
        ''' </summary>
        ''' <param name="data">
        ''' The data to be associated with this item. Unless explicitly desired, this should be a string representing the
        ''' value of <paramref name="text"/> in a culture-invariant language (e.g. English) so that locating an item by the
        ''' data will always work the same. The <see cref="ComboBoxEx.SelectedItemData"/> property works based on this value.
        ''' </param>
        ''' <param name="text">The description for this item.</param>
        Public Sub Add(data As Object, text As String)
            ' The initializer sets Data after the constructor taking only text has run.
            Me.list.Add(New ComboBoxExItem(text) With {.Data = data})
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        Public Sub Add(data As Object, text As String, image As Image)
            Me.list.Add(New ComboBoxExItem(text) With {.Image = image, .Data = data})
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        Public Sub Add(data As Object, text As String, image As Image, textSubtitle As String)
            Me.list.Add(New ComboBoxExItem(text) With {.Image = image, .TextSubtitle = textSubtitle, .Data = data})
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        ''' <summary>
        ''' Adds an item to the <see cref="ComboBoxEx"/> <see cref="ComboBoxEx.Items">ComboBox item collection</see>.
        ''' </summary>
        ''' <param name="text">The description for this item.</param>
        Public Sub Add(text As String)
            Me.list.Add(New ComboBoxExItem(text))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        ''' <summary>
        ''' Adds an item to the <see cref="ComboBoxEx"/> <see cref="ComboBoxEx.Items">ComboBox item collection</see>.
        ''' </summary>
        ''' <param name="text">The description for this item.</param>
        ''' <param name="key">
        ''' An alias to identify related items in the collection, preferrably well-known on compile-time
        ''' and culture-invariant (e.g. an English string value).
        ''' </param>
        Public Sub Add(text As String, key As String)
            Me.list.Add(New ComboBoxExItem(text, key))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        Public Sub Add(text As String, key As String, image As Image)
            Me.list.Add(New ComboBoxExItem(text, image, key))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        Public Sub Add(text As String, key As String, image As Image, textSubtitle As String)
            Me.list.Add(New ComboBoxExItem(text, image, key) With {.TextSubtitle = textSubtitle})
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        Public Sub Add(text As String, image As Image)
            Me.list.Add(New ComboBoxExItem(text, image))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        Public Sub Add(text As String, image As Image, foreColor As Color)
            Me.list.Add(New ComboBoxExItem(text, image, foreColor))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        Public Sub Add(text As String, image As Image, foreColor As Color, data As Object)
            Me.list.Add(New ComboBoxExItem(text, image, foreColor, data))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        Public Sub AddSeparator(text As String, image As Image)
            Me.list.Add(New ComboBoxExItemSeparator(text, image))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        ''' <summary>
        ''' Adds a separator that allows no selection to the <see cref="ComboBoxEx"/> <see cref="ComboBoxEx.Items">ComboBox item collection</see>.
        ''' </summary>
        ''' <param name="text">
        ''' The description for this separator. If the text is null (Nothing in Visual Basic) or empty, it will just be
        ''' rendered as a line which can help you group the associated rows in general more visually.
        ''' </param>
        Public Sub AddSeparator(text As String)
            Me.list.Add(New ComboBoxExItemSeparator(text))
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        ''' <summary>
        ''' Adds a separator that allows no selection to the <see cref="ComboBoxEx"/> <see cref="ComboBoxEx.Items">ComboBox item collection</see>.
        ''' This separator is one that just draw a line (with no text) which can help you group the associated rows in general
        ''' more visually.
        ''' </summary>
        Public Sub AddSeparator()
            Me.list.Add(New ComboBoxExItemSeparator())
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, Me.list(Me.list.Count - 1)))
        End Sub

        ''' <summary>
        ''' A single notification carries all the items, and the handler appends them in array
        ''' order.
        ''' </summary>
        Public Sub AddRange(items() As ComboBoxExBaseItem)
            For Each b As ComboBoxExBaseItem In items
                Me.list.Add(b)
            Next
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, DirectCast(items, IList)))
        End Sub

        Public Sub Clear() Implements ICollection(Of ComboBoxExBaseItem).Clear
            Me.list.Clear()
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Reset))
        End Sub

        Public Function Contains(item As ComboBoxExBaseItem) As Boolean Implements ICollection(Of ComboBoxExBaseItem).Contains
            Return Me.list.Contains(item)
        End Function

        Public Sub CopyTo(array As ComboBoxExBaseItem(), arrayIndex As Integer) Implements ICollection(Of ComboBoxExBaseItem).CopyTo
            Me.list.CopyTo(array, arrayIndex)
        End Sub

        Public ReadOnly Property Count() As Integer Implements ICollection(Of ComboBoxExBaseItem).Count
            Get
                Return Me.list.Count
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean Implements ICollection(Of ComboBoxExBaseItem).IsReadOnly
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Remove is announced even when the item was absent (result False). The handler's base
        ''' removal then does nothing.
        ''' </summary>
        Public Function Remove(item As ComboBoxExBaseItem) As Boolean Implements ICollection(Of ComboBoxExBaseItem).Remove
            Dim result As Boolean = Me.list.Remove(item)
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Remove, item))
            Return result
        End Function

        Public Function IndexOf(item As ComboBoxExBaseItem) As Integer Implements IList(Of ComboBoxExBaseItem).IndexOf
            Return Me.list.IndexOf(item)
        End Function

        Public Sub Insert(index As Integer, item As ComboBoxExBaseItem) Implements IList(Of ComboBoxExBaseItem).Insert
            Me.list.Insert(index, item)
            ' The index lets the handler insert at the same position in the base list.
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Add, item, index))
        End Sub

        Public Sub RemoveAt(index As Integer) Implements IList(Of ComboBoxExBaseItem).RemoveAt
            ' The item is read before removal so the notification can name it. No index is passed,
            ' so the base list removes it by reference.
            Dim changedItem As ComboBoxExBaseItem = Me.list(index)
            Me.list.RemoveAt(index)
            RaiseEvent CollectionChanged(Me, New NotifyCollectionChangedEventArgs(NotifyCollectionChangedAction.Remove, changedItem))
        End Sub

        Private ReadOnly list As List(Of ComboBoxExBaseItem)
    End Class

    ''' <summary>
    ''' The common base for items and separators. It holds the Key used by the key lookups and the
    ''' Data used by the data lookups and SelectedItemData. Key starts as an empty string rather
    ''' than Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx.ComboBoxExBaseItem")>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Class ComboBoxExBaseItem
        ''' <summary>
        ''' Gets an alias to identify related items in the collection, preferrably well-known on compile-time
        ''' and culture-invariant (e.g. an English string value).
        ''' </summary>
        <ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True), ComponentModel.DefaultValue("")>
        Public Property Key() As String
            Get
                Return Me._Key
            End Get
            Set(value As String)
                Me._Key = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the data to be associated with this item. Unless explicitly desired, this should be a string
        ''' representing the text of the item in a culture-invariant language (e.g. English) so that
        ''' locating an item by the data will always work the same.
        ''' </summary>
        <ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True), ComponentModel.DefaultValue(GetType(Object), Nothing)>
        Public Property Data() As Object
            Get
                Return Me._Data
            End Get
            Set(value As Object)
                Me._Data = value
            End Set
        End Property

        Public Sub New()
            Me.Key = ""
        End Sub

        Private _Key As String

        Private _Data As Object
    End Class

    ''' <summary>
    ''' A selectable row with text, an optional image and subtitle, and the colours OnDrawItem and
    ''' OnPaint read. Constructors assign the fields directly. Anything not passed keeps the
    ''' defaults below: empty text and subtitle, ControlText for both fore and highlight colour, and
    ''' indent 2.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx.ComboBoxExItem")>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Class ComboBoxExItem
        Inherits ComboBoxExBaseItem
        Implements IDisposable

        ''' <summary>
        ''' Gets or sets the text for the item.
        ''' </summary>
        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(""), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property Text() As String
            Get
                Return Me._Text
            End Get
            Set(value As String)
                Me._Text = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the textSubtitle for the item.
        ''' </summary>
        <ComponentModel.Category(""), ComponentModel.DefaultValue(""), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property TextSubtitle() As String
            Get
                Return Me._textSubtitle
            End Get
            Set(value As String)
                Me._textSubtitle = value
            End Set
        End Property

        ''' <summary>
        ''' The image is drawn at its own size. The row height comes from the control's ImageSize,
        ''' not from this image.
        ''' </summary>
        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Image), Nothing), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property Image() As Image
            Get
                Return Me._Image
            End Get
            Set(value As Image)
                Me._Image = value
            End Set
        End Property

        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "ControlText"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property ForeColor() As Color
            Get
                Return Me._ForeColor
            End Get
            Set(value As Color)
                Me._ForeColor = value
            End Set
        End Property

        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "MenuHighlight"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property TextSubtitleForeColor() As Color
            Get
                Return Me._TextSubtitleForeColor
            End Get
            Set(value As Color)
                Me._TextSubtitleForeColor = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the highlight text color for the item. Should be set if <see cref="IsLink"/> is true.
        ''' </summary>
        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "ControlText"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property HighlightColor() As Color
            Get
                Return Me._HighlightColor
            End Get
            Set(value As Color)
                Me._HighlightColor = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets whether the item should be rendered as a link.
        ''' </summary>
        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(False), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property IsLink() As Boolean
            Get
                Return Me._IsLink
            End Get
            Set(value As Boolean)
                Me._IsLink = value
            End Set
        End Property

        ''' <summary>
        ''' This is the left start of the item's content in the drop-down. The control's IndentWidth
        ''' is added for items without an image.
        ''' </summary>
        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(2), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property IndentWidth() As Integer
            Get
                Return Me._IndentWidth
            End Get
            Set(value As Integer)
                Me._IndentWidth = value
            End Set
        End Property

        ''' <summary>
        ''' The overloads differ only in which of text, image, key, foreColor and data they set.
        ''' </summary>
        Public Sub New(text As String, image As Image, key As String, foreColor As Color, data As Object)
            Me._Text = text
            Me._Image = image
            Me.Key = key
            Me._ForeColor = foreColor
            Me.Data = data
        End Sub

        Public Sub New(text As String, image As Image, foreColor As Color, data As Object)
            Me._Text = text
            Me._Image = image
            Me._ForeColor = foreColor
            Me.Data = data
        End Sub

        Public Sub New(text As String, image As Image, key As String, data As Object)
            Me._Text = text
            Me._Image = image
            Me.Key = key
            Me.Data = data
        End Sub

        Public Sub New(text As String, image As Image, data As Object)
            Me._Text = text
            Me._Image = image
            Me.Data = data
        End Sub

        Public Sub New(text As String, image As Image, key As String, foreColor As Color)
            Me._Text = text
            Me._Image = image
            Me.Key = key
            Me._ForeColor = foreColor
        End Sub

        Public Sub New(text As String, image As Image, foreColor As Color)
            Me._Text = text
            Me._Image = image
            Me._ForeColor = foreColor
        End Sub

        Public Sub New(text As String, image As Image, key As String)
            Me._Text = text
            Me._Image = image
            Me.Key = key
        End Sub

        Public Sub New(text As String, image As Image)
            Me._Text = text
            Me._Image = image
        End Sub

        Public Sub New(text As String, key As String)
            Me._Text = text
            Me.Key = key
        End Sub

        Public Sub New(text As String)
            Me._Text = text
        End Sub

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Drops the references to the image and data without disposing the image. Whoever assigned
        ''' the Image still owns it.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If (Me.disposedValue = False) Then
                If (disposing) Then
                    Me._Image = Nothing
                    Me.Data = Nothing
                End If
                Me._Image = Nothing
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' The base ComboBox gets an item's text from ToString, so this returns Text, or "" when
        ''' Text is Nothing.
        ''' </summary>
        Public Overrides Function ToString() As String
            If (Me._Text Is Nothing) Then
                Return ""
            End If
            Return Me._Text
        End Function

        Private _Text As String = ""

        Private _textSubtitle As String = ""

        Private _Image As Image

        Private _ForeColor As Color = SystemColors.ControlText

        Private _TextSubtitleForeColor As Color = SystemColors.MenuHighlight

        Private _HighlightColor As Color = SystemColors.ControlText

        Private _IsLink As Boolean

        Private _IndentWidth As Integer = 2

        Private disposedValue As Boolean
    End Class

    ''' <summary>
    ''' A row that cannot be selected, drawn as an optional image, darkened text and a horizontal
    ''' line. Every constructor goes through the ForeColor setter, even with the default colour, so
    ''' the line pen and text colour exist once construction ends.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx.ComboBoxExItemSeparator")>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Class ComboBoxExItemSeparator
        Inherits ComboBoxExBaseItem
        Implements IDisposable

        ''' <summary>
        ''' Gets or sets the text for the item.
        ''' </summary>
        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(""), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property Text() As String
            Get
                Return Me._Text
            End Get
            Set(value As String)
                Me._Text = value
            End Set
        End Property

        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), "ActiveCaption"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property ForeColor() As Color
            Get
                Return Me._foreColor
            End Get
            Set(value As Color)
                Me._foreColor = value
                If (Not Me._foreColorPen Is Nothing) Then
                    Me._foreColorPen.Dispose()
                End If
                ' The previous pen is disposed above before this one replaces it. The separator
                ' owns the pen that OnDrawItem borrows.
                Me._foreColorPen = New Pen(Me._foreColor)
                ' ControlPaint.Dark with 0.3 gives the text a darker shade of the line colour.
                Me._ForeColorText = ControlPaint.Dark(Me._foreColor, 0.3!)
            End Set
        End Property

        Friend ReadOnly Property ForeColorPen() As Pen
            Get
                Return Me._foreColorPen
            End Get
        End Property

        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Color), Nothing), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Friend ReadOnly Property ForeColorText() As Color
            Get
                Return Me._ForeColorText
            End Get
        End Property

        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(GetType(Image), Nothing), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property Image() As Image
            Get
                Return Me._Image
            End Get
            Set(value As Image)
                Me._Image = value
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets whether the line (if any) of the item should be suppressed.
        ''' </summary>
        <ComponentModel.Category("Appearance"), ComponentModel.DefaultValue(False), ComponentModel.Description(""), ComponentModel.Browsable(True)>
        Public Property SuppressLine() As Boolean
            Get
                Return Me._SuppressLine
            End Get
            Set(value As Boolean)
                Me._SuppressLine = value
            End Set
        End Property

        Public Sub New(text As String, foreColor As Color, image As Image)
            Me._Text = text
            Me._Image = image
            Me.ForeColor = foreColor
        End Sub

        Public Sub New(text As String, foreColor As Color)
            Me._Text = text
            Me.ForeColor = foreColor
        End Sub

        Public Sub New(text As String, image As Image)
            Me._Text = text
            Me._Image = image
            Me.ForeColor = Me._foreColor
        End Sub

        Public Sub New(text As String)
            Me._Text = text
            Me.ForeColor = Me._foreColor
        End Sub

        Public Sub New(foreColor As Color)
            Me.ForeColor = foreColor
        End Sub

        Public Sub New()
            Me.ForeColor = Me._foreColor
        End Sub

        ''' <summary>
        ''' Disposes only the line pen. The image is left to whoever supplied it.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If (Not Me.disposedValue) Then
                If (disposing AndAlso Not Me._foreColorPen Is Nothing) Then
                    Me._foreColorPen.Dispose()
                End If
            End If
            Me.disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Me.Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        Private _Text As String = ""

        Private _foreColor As Color = SystemColors.ActiveCaption

        Private _foreColorPen As Pen

        Private _ForeColorText As Color

        Private _Image As Image

        Private _SuppressLine As Boolean

        Private disposedValue As Boolean
    End Class

    ''' <summary>
    ''' Vista has no branch of its own. Like PaintDotNetMetro, CreateHighlightBrush gives it the
    ''' four-stop vertical blend, and OnDrawItem fills Vista rows with that brush.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx.HighlightStyleFlag")>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum HighlightStyleFlag
        Normal
        Vista
        Metro
        Translucent
        TranslucentMetro
        PaintDotNet
        PaintDotNetMetro
    End Enum

    ''' <summary>
    ''' Read by OnPaint only when ComboBoxStyle is Metro.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx.MetroBorder")>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum MetroBorder
        DisplayAlways
        DisplayOnHover
    End Enum

    ''' <summary>
    ''' Normal draws with the visual-style button and arrow renderers. Metro draws a white face, an
    ''' optional border and a glyph arrow.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag")>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum ComboBoxStyleFlag
        Normal
        Metro
    End Enum

End Class
End Namespace
