' Draws a strip of caption buttons at the right of a form, sends mouse input to whichever button
' lies under the pointer, and lets each button act on the host form. The buttons live in an
' observable collection. Any change to that collection, or to a button's Checked, ForeColor,
' Enabled or Visible, runs RecalculateButtons. That method gives each button its owner references
' and clip rectangle, placing buttons leftwards from the right edge, resizes the control to fit,
' and repaints an off-screen bitmap. OnPaint copies that bitmap and then draws TextButton captions
' on top. A button only gets a clip rectangle and a parent form from that layout pass, so
' hit-testing, drawing and Click all depend on at least one layout pass having run with a parent
' form present.
Imports System.Collections.ObjectModel
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace Forms.Controls.Metro
Partial Public Class WindowButtons
    Inherits MetroBaseControl

    ''' <summary>
    ''' Off-screen image of all button backgrounds and glyphs. RecalculateButtons creates it or
    ''' replaces it when the size changes, RedrawButtons paints into it, and OnPaint only copies it.
    ''' It stays Nothing until a layout pass runs while a parent form exists.
    ''' </summary>
    Private buffer As Bitmap
    ''' <summary>
    ''' Size captured when the buffer was allocated. Layout uses the width as the starting right
    ''' edge, and OnPaint uses both values as the draw size.
    ''' </summary>
    Private bufferWidth, bufferHeight As Integer

    Public Sub New()
        MyBase.New()

        InitializeComponent()
        ' All painting happens in OnPaint with double buffering and no separate background erase.
        ' ResizeRedraw repaints on every size change, and SupportsTransparentBackColor lets
        ' BackColor be transparent.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        ' The collection must exist before CreateDefaultButtons runs. OnResize checks for Nothing
        ' because a resize can arrive during InitializeComponent, before this line.
        _buttons = New ButtonCollection

        ' Layout inside this call returns early while there is no parent form. The usable layout
        ' therefore comes later, from HandleCreated or OnResize.
        CreateDefaultButtons()
    End Sub

    ''' <summary>
    ''' The buffer holds only backgrounds and glyphs, so TextButton captions are drawn here on top
    ''' of it. An enabled button on an active MetroForm uses its own ForeColor. On an inactive or
    ''' non-MetroForm host every caption uses the theme Control colour. A disabled button on an
    ''' active form uses AccentLightLight.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' Nothing is painted until the first layout pass has allocated the buffer.
        If buffer Is Nothing Then
            Exit Sub
        End If
        ' False for any host that is not a MetroForm, so such hosts always get the inactive
        ' caption colour.
        Dim isActive As Boolean = (ParentForm IsNot Nothing AndAlso TypeOf ParentForm Is MetroForm AndAlso CType(ParentForm, MetroForm).IsActive)
        Dim gfx As Graphics = e.Graphics
        gfx.DrawImage(buffer, 0, 0, bufferWidth, bufferHeight)
        Dim tb As TextButton
        Dim c As Color
        For i As Integer = 0 To _buttons.Count - 1
            Dim b As Button = _buttons.Item(i)
            If TypeOf b Is TextButton AndAlso b.Visible Then
                tb = DirectCast(b, TextButton)
                If tb.Enabled AndAlso isActive Then
                    c = tb._foreColor
                ElseIf isActive = False Then
                    c = ActiveTheme.Colors.Control
                Else
                    c = ActiveTheme.Colors.AccentLightLight
                End If
                ' Uses the same font that RecalculateButtons measured the text with, so the
                ' caption fits the width set there. The text sits 3 px below the top of the clip
                ' rectangle.
                TextRenderer.DrawText(gfx, tb._text, ParentForm.Font, New Point(tb._clipRectangle.Left, tb._clipRectangle.Top + 3), c)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Every size change re-runs layout. This includes the width that RecalculateButtons sets
    ''' itself, which re-enters it once. On that nested pass the width already equals the total, so
    ''' no further resize follows.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        If Not _buttons Is Nothing Then
            RecalculateButtons(True)
        End If
    End Sub

#Region "[Public Methods]"

    ''' <summary>
    ''' WithEvents makes Buttons_CollectionChanged run for every add, remove, replace or clear.
    ''' </summary>
    Private WithEvents _buttons As ButtonCollection

    ''' <summary>
    ''' Hidden from the designer and from XML serialization. The contents are built in code, by
    ''' CreateDefaultButtons or a caller, rather than persisted.
    ''' </summary>
    <Category(""), DefaultValue(GetType(ButtonCollection), Nothing), Description(""), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore()> _
  Public ReadOnly Property Buttons() As ButtonCollection
        Get
            Return _buttons
        End Get
    End Property

#End Region

#Region "[Control Events]"

    ''' <summary>
    ''' Earlier layout calls return without doing anything while ParentForm is Nothing. This runs
    ''' layout again once a window handle exists.
    ''' </summary>
    Private Sub WindowButtons_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleCreated
        RecalculateButtons(True)
    End Sub

#End Region

#Region "[Metro Events]"

    ''' <summary>
    ''' Clears any hover highlight once the pointer leaves the control, and puts back the default
    ''' cursor that a hovered button may have replaced. It repaints only when at least one button
    ''' actually changed state.
    ''' </summary>
    Private Sub WindowButtons_MouseLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.MouseLeave
        Dim needsRedraw As Boolean
        For Each b As Button In _buttons
            If b._state = ButtonStates.Hover Then
                b._state = ButtonStates.Normal
                needsRedraw = True
            End If
        Next

        If Not Cursor Is Cursors.Default Then
            Cursor = Cursors.Default
        End If

        If needsRedraw Then
            RecalculateButtons(True)
        End If
    End Sub

    ''' <summary>
    ''' Only visible buttons are examined. An enabled button under the pointer becomes Hover and
    ''' receives MouseMove on every move, not just on entry. A button not under the pointer drops
    ''' back to Normal. A disabled button under the pointer keeps its state. Example: moving from
    ''' Close onto Maximize sets Close to Normal and Maximize to Hover, takes Maximize's tooltip,
    ''' and triggers one repaint.
    ''' </summary>
    Private Sub WindowButtons_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
        If _buttons.Count = 0 Then
            Exit Sub
        End If
        Dim needsRedraw As Boolean
        Dim toolTipText As String = Nothing
        ' The tooltip text is only captured when a button newly enters hover. If a redraw is
        ' caused only by leaving buttons, toolTipText stays Nothing and the tooltip text is cleared.
        For Each b As Button In _buttons
            ' A handler called earlier in this loop may have disposed the control, for example by
            ' closing the form. The loop stops instead of touching a disposed control.
            If Me.IsDisposed Then
                Exit Sub
            End If
            If b.Visible Then
                If b.ClipRectangle.Contains(e.Location) Then
                    If b.Enabled Then
                        If b._state <> ButtonStates.Hover Then
                            b._state = ButtonStates.Hover
                            toolTipText = b.ToolTip
                            needsRedraw = True
                        End If
                        ' Runs on every move while the pointer is inside an enabled button, not
                        ' only when hover begins.
                        b.MouseMove(Me, e)
                        ' The control takes the hovered button's cursor. The cursor is reset only
                        ' in MouseLeave, so moving off a button onto empty strip area keeps the
                        ' last button's cursor.
                        Cursor = b.Cursor
                    End If
                ElseIf Not b._state = ButtonStates.Normal Then
                    b._state = ButtonStates.Normal
                    needsRedraw = True
                End If
            End If
        Next
        If needsRedraw Then
            ' A single tooltip covers the whole control, not one per button. Passing Nothing
            ' clears it.
            Me.ToolTip.SetToolTip(Me, toolTipText)
            RecalculateButtons(True)
        End If
    End Sub

    ''' <summary>
    ''' Sends the press to each enabled, visible button whose clip rectangle holds the point. One
    ''' layout pass places clip rectangles side by side, so at most one button normally matches.
    ''' </summary>
    Private Sub WindowButtons_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseDown
        If _buttons.Count = 0 Then
            Exit Sub
        End If
        For Each b As Button In _buttons
            If Me.IsDisposed Then
                Exit Sub
            End If
            If b.Enabled AndAlso b.Visible Then
                If b.ClipRectangle.Contains(e.Location) Then
                    b.MouseDown(Me, e)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same hit test as MouseDown, forwarding the release.
    ''' </summary>
    Private Sub WindowButtons_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseUp
        If _buttons.Count = 0 Then
            Exit Sub
        End If
        For Each b As Button In _buttons
            If Me.IsDisposed Then
                Exit Sub
            End If
            If b.Enabled AndAlso b.Visible Then
                If b.ClipRectangle.Contains(e.Location) Then
                    b.MouseUp(Me, e)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Click carries no location, so the current cursor position is converted from screen to client
    ''' coordinates for the hit test.
    ''' </summary>
    Private Sub WindowButtons_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Click
        If _buttons.Count = 0 Then
            Exit Sub
        End If
        For Each b As Button In _buttons
            If Me.IsDisposed Then
                Exit Sub
            End If
            If b.Enabled AndAlso b.Visible Then
                ' CloseButton's Click closes the host form. That can dispose this control partway
                ' through the loop, which is why the IsDisposed check precedes each hit test.
                If b.ClipRectangle.Contains(PointToClient(MousePosition)) Then
                    b.Click(Me, e)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Button colours depend on whether the host MetroForm is active, so the buffer is repainted
    ''' whenever that changes.
    ''' </summary>
    Private Sub WindowButtons_WindowActivityChanged(ByVal sender As Object, ByVal e As MetroForm.WindowActivityChangedEventArgs) Handles Me.WindowActivityChanged
        RedrawButtons()
    End Sub

#End Region

#Region "[Control Private Methods]"

    ''' <summary>
    ''' Any change to the collection re-runs layout. CreateDefaultButtons therefore lays out once
    ''' for its Clear, once for each of its six Adds, and once more explicitly.
    ''' </summary>
    Private Sub Buttons_CollectionChanged(ByVal sender As Object, ByVal e As NotifyCollectionChangedEventArgs) Handles _buttons.CollectionChanged
        RecalculateButtons(True)
    End Sub


    ''' <summary>
    ''' Places buttons right to left in collection order, so item 0 sits at the right edge. Example:
    ''' three visible 24 px buttons with the default margin of 12 give totalWidth 24 + (12+24) +
    ''' (12+24) = 96. With the control 96 wide they get clip X values 72, 48 and 24. Margins widen
    ''' the control but are not subtracted from plotX.
    ''' </summary>
    Public Sub RecalculateButtons(ByVal forceRedraw As Boolean)
        Dim totalWidth As Integer = 0
        ' Without a host form there is no font to measure with and no form to act on. Returning
        ' before the buffer exists leaves OnPaint drawing nothing.
        If ParentForm Is Nothing Then
            Exit Sub
        End If

        ' The bitmap is reallocated only when its size differs from the control's. The old one is
        ' disposed first so its memory is released.
        If buffer Is Nothing OrElse Not buffer.Size.Equals(Me.Size) Then
            If buffer IsNot Nothing Then
                buffer.Dispose()
            End If

            bufferWidth = Me.Width
            bufferHeight = Me.Height
            ' Premultiplied 32-bit ARGB keeps alpha for a transparent BackColor and is the format
            ' GDI+ draws fastest.
            buffer = New Bitmap(bufferWidth, bufferHeight, Imaging.PixelFormat.Format32bppPArgb)
        End If

        ' With an empty collection, layout stops here. The control keeps its width and the buffer
        ' is not repainted even when forceRedraw is True.
        If _buttons.Count = 0 Then
            Exit Sub
        End If

        ' Every button gets the same display rectangle, covering the whole control. GetButtonPoint
        ' uses it to reach screen coordinates.
        Dim displayRectangle As New Rectangle(Point.Empty, buffer.Size)
        Dim plotX As Integer = bufferWidth
        Dim totalVisibleButtons As Integer = _buttons.Count
        For i As Integer = 0 To _buttons.Count - 1
            Dim cb As Button = _buttons.Item(i)
            ' The collection accepts Nothing entries, but layout rejects them by throwing.
            If cb Is Nothing Then
                Throw New InvalidOperationException("Ensure all added WindowButtons are instantiated; they cannot be null (Nothing in Visual Basic).")
            End If

            'Update references
            cb._parent = Me
            ' These references are refreshed on every pass. Buttons read them in Draw, Click and
            ' ToolTip, so they must be set before the button is drawn or clicked.
            cb._parentForm = ParentForm

            If cb.Visible Then
                ' totalVisibleButtons drops below Count only after one visible button has been
                ' counted. A margin is therefore added before every visible button except the
                ' first (rightmost), and hidden buttons add nothing.
                If totalVisibleButtons < _buttons.Count Then
                    totalWidth += cb.Margin
                End If
                ' The button's left edge is the running right edge minus its width. The clip
                ' rectangle's height is the button's own height, offset down by MarginTop.
                plotX -= cb.Size.Width
                cb._displayRectangle = displayRectangle
                cb._clipRectangle = New Rectangle(plotX, cb.MarginTop, cb.Size.Width, cb.Size.Height)
                If TypeOf cb Is TextButton Then
                    Dim useButton As TextButton = CType(cb, TextButton)
                    ' The clip rectangle was already set from the old width. The measured text
                    ' width counts toward totalWidth now and reaches the clip rectangle on the
                    ' next pass, such as the one triggered by the resize below.
                    Dim textSize As Size = TextRenderer.MeasureText(useButton._text, ParentForm.Font)
                    cb.Size = New Size(textSize.Width, cb.Size.Height)
                End If
                totalWidth += cb.Size.Width
                totalVisibleButtons -= 1
            End If
        Next

        ' A total of 0 (no visible buttons) leaves the width alone. A width change re-enters
        ' layout through OnResize, then the host MetroForm re-positions the strip, whose width has
        ' changed.
        If totalWidth > 0 AndAlso Width <> totalWidth Then
            Width = totalWidth
            If TypeOf ParentForm Is MetroForm Then
                CType(FindForm(), MetroForm).PositionWindowButtons()
            End If
        End If

        ' When False, only positions and size are updated and the buffer keeps its old image.
        ' Every call in this class passes True.
        If forceRedraw Then
            RedrawButtons()
        End If
    End Sub

    ''' <summary>
    ''' Clears the buffer to BackColor, then lets each visible button draw itself in collection
    ''' order, so later items paint over earlier ones where they overlap. Invalidate then makes
    ''' OnPaint copy the result. TextButton captions are not drawn here.
    ''' </summary>
    Public Sub RedrawButtons()
        If buffer Is Nothing Then
            Exit Sub
        End If

        Using gfx As Graphics = Graphics.FromImage(buffer)
            gfx.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit
            gfx.Clear(BackColor)
            For i As Integer = 0 To _buttons.Count - 1
                If _buttons.Item(i).Visible Then
                    _buttons.Item(i).Draw(gfx)
                End If
            Next
        End Using

        Invalidate()
    End Sub

    ''' <summary>
    ''' Only notifies each button. Nothing is repainted, so a caller wanting the new colours on
    ''' screen must also call RedrawButtons.
    ''' </summary>
    Public Sub FormActivationChanged(ByVal isActive As Boolean)
        For i As Integer = 0 To Buttons.Count - 1
            Buttons(i).MetroThemeChanged(isActive)
        Next
    End Sub

#End Region

#Region "Class 'WindowButtons' Shared (static) members"

    ''' <summary>
    ''' Compares exact runtime types, so a subclass of the requested type does not match. Returns
    ''' the first match in collection order, or Nothing.
    ''' </summary>
    Public Shared Function FindButtonByType(ByVal target As WindowButtons, ByVal type As Type) As Button
        For i As Integer = 0 To target.Buttons.Count - 1
            If target.Buttons.Item(i).GetType Is type Then
                Return target.Buttons.Item(i)
            End If
        Next
        Return Nothing
    End Function

#End Region

#Region "Add Buttons"

    ''' <summary>
    ''' Clear removes existing buttons without disposing them. Collection order decides placement:
    ''' close is rightmost, then maximize and minimize. If the hidden help, spacer and menu buttons
    ''' are shown later, they appear further left in that order.
    ''' </summary>
    Public Sub CreateDefaultButtons()
        _buttons.Clear()

        _buttons.Add(New WindowButtons.CloseButton)
        _buttons.Add(New WindowButtons.MaximizeButton)
        _buttons.Add(New WindowButtons.MinimizeButton)
        _buttons.Add(New WindowButtons.HelpButton With {.Visible = False})
        _buttons.Add(New WindowButtons.SpacerButton With {.Visible = False})
        _buttons.Add(New WindowButtons.SettingsButton("Menu") With {.Visible = False, .IsMenuButton = True})

        RecalculateButtons(True)
    End Sub

    ''' <summary>
    ''' Replaces BackColor with the accent colour only when the host MetroForm asks for an accented
    ''' strip; otherwise BackColor is left as it is. Each button is then told the current activity
    ''' state, and the buffer is repainted before the base handler runs.
    ''' </summary>
    Public Overrides Sub RecreateColors()
        If _metroForm IsNot Nothing AndAlso _metroForm.WindowButtonsBackColorAccented Then
            BackColor = ActiveTheme.Colors.Accent
        End If

        ' Redraw the buttons to reflect new theme colours
        If _buttons IsNot Nothing Then
            For i As Integer = 0 To _buttons.Count - 1
                _buttons(i).MetroThemeChanged(_metroForm IsNot Nothing AndAlso _metroForm.IsActive)
            Next
        End If
        RedrawButtons()

        MyBase.RecreateColors()
    End Sub

#End Region

#Region "Button Types"

    ''' <summary>
    ''' ObservableCollection raises CollectionChanged on every add, remove, replace and clear. The
    ''' owning control listens to it to re-run layout.
    ''' </summary>
    <Serializable(), EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.ButtonCollection")> _
    Public Class ButtonCollection
        Inherits ObservableCollection(Of Button)
    End Class

    ''' <summary>
    ''' Abstract base for one strip item. The owner fills in the parent references and rectangles
    ''' during layout and sets _state from mouse movement. The overridable hooks do nothing by
    ''' default.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.Button")> _
    Public MustInherit Class Button

        ''' <summary>
        ''' Raised after every Checked assignment, even when the value is unchanged, and after the
        ''' owner has already re-laid out and repainted.
        ''' </summary>
        Public Event OnCheckedChanged(ByVal sender As Object, ByVal e As EventArgs)

        Friend _parent As WindowButtons
        Friend _parentForm As Form
        Friend _displayRectangle As Rectangle = Rectangle.Empty
        ''' <summary>
        ''' Stays empty until the first layout pass. An empty rectangle contains no point, so a
        ''' button that has not been laid out never receives mouse input.
        ''' </summary>
        Friend _clipRectangle As Rectangle = Rectangle.Empty
        ''' <summary>
        ''' The owner switches this between Normal and Hover as the pointer moves. Draw overrides
        ''' read it to shade the hovered button.
        ''' </summary>
        Friend _state As ButtonStates = ButtonStates.Normal
        Private _checked As Boolean
        ''' <summary>
        ''' Taken from the theme once, when the button is constructed. Later theme changes do not
        ''' update it.
        ''' </summary>
        Friend _foreColor As Color = ActiveTheme.Colors.ControlDarkDark
        Private _enabled As Boolean = True
        Private _visible As Boolean = True
        ''' <summary>
        ''' Values saved by StoreGraphics so that RestoreGraphics can put them back after a Draw
        ''' override changes them.
        ''' </summary>
        Private _smoothingMode As SmoothingMode
        Private penWidth As Integer

        <Category(""), DefaultValue(GetType(WindowButtons), Nothing), Description("The WindowButtons control that owns the Button instance."), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore()> _
        Public ReadOnly Property Parent() As WindowButtons
            Get
                Return _parent
            End Get
        End Property

        <Category(""), DefaultValue(GetType(Form), Nothing), Description("Retrieves the form that the Button is on."), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore()> _
        Public ReadOnly Property ParentForm() As Form
            Get
                Return _parentForm
            End Get
        End Property

        <Category(""), DefaultValue(GetType(Rectangle), "0,0,0,0"), Description("The rectangle for the entire WindowButtons control."), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore()> _
        Public ReadOnly Property DisplayRectangle() As Rectangle
            Get
                Return _displayRectangle
            End Get
        End Property

        <Category("The rectangle in which to paint."), DefaultValue(GetType(Rectangle), "0,0,0,0"), Description(""), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore()> _
        Public ReadOnly Property ClipRectangle() As Rectangle
            Get
                Return _clipRectangle
            End Get
        End Property

        <Category("Behavior"), DefaultValue(GetType(ButtonStates), "Normal"), Description(""), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore()> _
        Public ReadOnly Property State() As ButtonStates
            Get
                Return _state
            End Get
        End Property

        <Category("Behavior"), Description(""), Browsable(True), DefaultValue(False)> _
        Public Property Checked() As Boolean
            Get
                Return _checked
            End Get
            Set(ByVal value As Boolean)
                ' When the button belongs to a strip, each of these setters triggers a full layout
                ' and repaint. Setting several properties in a row costs several passes. Before
                ' the button is attached, the value is only stored.
                _checked = value
                If _parent IsNot Nothing Then
                    _parent.RecalculateButtons(True)
                End If
                RaiseEvent OnCheckedChanged(Me, EventArgs.Empty)
            End Set
        End Property

        ''' <summary>
        ''' Read by the owner when the pointer first hovers the button. MaximizeButton and
        ''' CloseButton override it to build the text from the host form's state.
        ''' </summary>
        <Category(""), DefaultValue(""), Description(""), Browsable(True)> _
        Public Overridable Property ToolTip As String

        <Category("Appearance"), Description(""), Browsable(True)> _
        Public Property ForeColor() As Color
            Get
                Return _foreColor
            End Get
            Set(ByVal value As Color)
                _foreColor = value
                If _parent IsNot Nothing Then
                    _parent.RecalculateButtons(True)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Applied to the whole control while this button is hovered and enabled.
        ''' </summary>
        Public Property Cursor As Cursor = Cursors.Default

        <Category("Behavior"), DefaultValue(True), Description(""), Browsable(True)> _
        Public Property Enabled() As Boolean
            Get
                Return _enabled
            End Get
            Set(ByVal value As Boolean)
                _enabled = value
                If _parent IsNot Nothing Then
                    _parent.RecalculateButtons(True)
                End If
            End Set
        End Property

        <Category("Appearance"), DefaultValue(True), Description(""), Browsable(True)> _
        Public Property Visible() As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                _visible = value
                If _parent IsNot Nothing Then
                    _parent.RecalculateButtons(True)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Default 24x24. A TextButton's width is replaced by its measured text width on each
        ''' layout pass.
        ''' </summary>
        Public Property Size As Size = New Size(24, 24)

        ''' <summary>
        ''' Added to the control's total width before every visible button except the rightmost.
        ''' SpacerButton sets it to 0.
        ''' </summary>
        Public Property Margin As Integer = 12

        ''' <summary>
        ''' Vertical offset of the clip rectangle from the top of the control.
        ''' </summary>
        Public Property MarginTop As Integer

        ''' <summary>
        ''' Called by RedrawButtons for visible buttons only. It draws onto the shared buffer in
        ''' control coordinates, using ClipRectangle as the button's area.
        ''' </summary>
        Public Overridable Sub Draw(ByVal gfx As Graphics)
        End Sub

        ''' <summary>
        ''' The owner calls the mouse hooks only when the button is enabled and visible and the
        ''' pointer is inside its clip rectangle.
        ''' </summary>
        Public Overridable Sub MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        End Sub

        Public Overridable Sub MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        End Sub

        Public Overridable Sub MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        End Sub

        Public Overridable Sub Click(ByVal sender As Object, ByVal e As EventArgs)
        End Sub

        ''' <summary>
        ''' Called when colours or form activity change. The argument is False when the host is not
        ''' a MetroForm.
        ''' </summary>
        Public Overridable Sub MetroThemeChanged(ByVal isFormActive As Boolean)
        End Sub

        ''' <summary>
        ''' Saves the smoothing mode and the pen width so a Draw override can restore them
        ''' afterwards. The width is rounded to an integer by CInt. The values are kept per button,
        ''' so one store/restore pair must finish before the next begins.
        ''' </summary>
        Public Sub StoreGraphics(ByVal gfx As Graphics, ByVal pen As Pen)
            _smoothingMode = gfx.SmoothingMode
            penWidth = CInt(pen.Width)
        End Sub

        Public Sub StoreGraphics(ByVal gfx As Graphics)
            _smoothingMode = gfx.SmoothingMode
        End Sub

        Public Sub RestoreGraphics(ByVal gfx As Graphics, ByVal pen As Pen)
            gfx.SmoothingMode = _smoothingMode
            pen.Width = penWidth
        End Sub

        Public Sub RestoreGraphics(ByVal gfx As Graphics)
            gfx.SmoothingMode = _smoothingMode
        End Sub

        ''' <summary>
        ''' Converts the shared display rectangle to screen coordinates and adds the button's
        ''' horizontal position, for example to open a menu at the button. topPadding is added to Y
        ''' in every case. Top positions use the control's top edge and bottom positions its bottom
        ''' edge. Example: control at screen (1000, 5), height 30, clip left 48: BottomLeft gives
        ''' (1048, 36).
        ''' </summary>
        Public Function GetButtonPoint(ByVal relativeLocation As ButtonLocation, Optional ByVal leftPadding As Integer = 0, Optional ByVal topPadding As Integer = 1, Optional ByVal rightPadding As Integer = 0, Optional ByVal bottomPadding As Integer = 0) As Point
            ' Before the first layout pass there is no owner, so no screen position can be found.
            If _parent Is Nothing Then
                Return Point.Empty
            End If

            Dim screenRectangle As Rectangle = _parent.RectangleToScreen(_displayRectangle)
            Dim result As Point = Point.Empty
            Select Case relativeLocation
                Case ButtonLocation.TopRight
                    result = New Point(screenRectangle.X + _clipRectangle.Left + _clipRectangle.Width, screenRectangle.Y + topPadding)
                Case ButtonLocation.TopLeft
                    result = New Point(screenRectangle.X + _clipRectangle.Left, screenRectangle.Y + topPadding)
                Case ButtonLocation.MiddleCentre
                    result = New Point(screenRectangle.X + _clipRectangle.Left + _clipRectangle.Width \ 2, screenRectangle.Y + _displayRectangle.Height \ 2 + topPadding)
                Case ButtonLocation.BottomLeft
                    result = New Point(screenRectangle.X + _clipRectangle.Left, screenRectangle.Y + _displayRectangle.Height + topPadding)
                Case ButtonLocation.BottomRight
                    result = New Point(screenRectangle.X + _clipRectangle.Left + _clipRectangle.Width, screenRectangle.Y + _displayRectangle.Height + topPadding)
            End Select
            Return result
        End Function

        ''' <summary>
        ''' Defaults to the bottom-left corner with a 1 px downward offset.
        ''' </summary>
        Public Function GetButtonPoint(Optional ByVal leftPadding As Integer = 0, Optional ByVal topPadding As Integer = 1, Optional ByVal rightPadding As Integer = 0, Optional ByVal bottomPadding As Integer = 0) As Point
            Return GetButtonPoint(ButtonLocation.BottomLeft, leftPadding, topPadding, rightPadding, bottomPadding)
        End Function

        ''' <summary>
        ''' Calls Click directly, skipping the owner's Enabled, Visible and hit-test checks, so even
        ''' a disabled or hidden button performs its action.
        ''' </summary>
        Public Sub PerformClick()
            Click(Me, New EventArgs())
        End Sub

        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.Button.ClickedEventArgs")> _
        Public Class ClickedEventArgs
            Inherits EventArgs

            Public Sub New(ByVal clickedButton As Button)
                _Button = clickedButton
            End Sub

            Public ReadOnly Property Button As Button
        End Class

    End Class

    ''' <summary>
    ''' Draws a question mark with a hover shade, shows the help cursor, and raises Clicked. It can
    ''' also forward the host form's HelpButtonClicked event to the MetroForm.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.HelpButton")> _
    Public Class HelpButton
        Inherits Button
        Implements IDisposable

        Public Event Clicked(ByVal sender As Object, ByVal e As Button.ClickedEventArgs)

        Private glyphFont As Font
        Private _hoverBackBrush As SolidBrush
        Private _attachedToFormEvents As Boolean
        Private disposedValue As Boolean

        Public ReadOnly Property AttachedToFormEvents() As Boolean
            Get
                Return _attachedToFormEvents
            End Get
        End Property

        ''' <summary>
        ''' AttachToFormEvents subscribes only when ParentForm is already set. Otherwise
        ''' AttachedToFormEvents stays False.
        ''' </summary>
        Public Sub New(ByVal attachToFormEvents As Boolean)
            Me.New()
            If attachToFormEvents Then
                Me.AttachToFormEvents()
            End If
        End Sub

        ''' <summary>
        ''' The translucent brush (alpha 20) gives a faint dark hover shade. The button owns it and
        ''' disposes it.
        ''' </summary>
        Public Sub New()
            Cursor = Cursors.Help
            ToolTip = "Help"
            glyphFont = ActiveTheme.Fonts.Glyph
            _hoverBackBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
        End Sub

        ''' <summary>
        ''' Fills the hover shade first, then draws the question mark 4 px in from the left of the
        ''' clip rectangle.
        ''' </summary>
        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            If State = ButtonStates.Hover Then
                gfx.FillRectangle(_hoverBackBrush, ClipRectangle)
            End If
            Dim textColor As Color = ActiveTheme.Colors.Glyph
            TextRenderer.DrawText(gfx, "?", ActiveTheme.Fonts.Caption, New Point(_clipRectangle.X + 4, _clipRectangle.Y), textColor)
        End Sub

        ''' <summary>
        ''' Passes on the sender it was given, which is the owning control when the owner forwards
        ''' the click. Most other buttons raise Clicked with themselves as sender.
        ''' </summary>
        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            RaiseEvent Clicked(sender, New Button.ClickedEventArgs(Me))
        End Sub

        Private Sub AttachToFormEvents()
            If ParentForm IsNot Nothing Then
                AddHandler ParentForm.HelpButtonClicked, AddressOf Form_HelpButtonClicked
                _attachedToFormEvents = True
            End If
        End Sub

        Private Sub DetachFromFormEvents()
            If ParentForm IsNot Nothing Then
                RemoveHandler ParentForm.HelpButtonClicked, AddressOf Form_HelpButtonClicked
                _attachedToFormEvents = False
            End If
        End Sub

        ''' <summary>
        ''' Relays the host form's help click through the MetroForm, passing the same
        ''' CancelEventArgs. Any other form type throws.
        ''' </summary>
        Private Sub Form_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs)
            If TypeOf ParentForm Is MetroForm Then
                CType(ParentForm, MetroForm).RaiseOnHelpButtonClickedEvent(sender, e)
                Return
            End If
            Throw New InvalidOperationException("Attaching to a form's events can only be done on a parent form that is of the MetroForm type.")
        End Sub

        ''' <summary>
        ''' Releases only the hover brush, and only when called with disposing True. The flag is set
        ''' either way, so later calls do nothing.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing AndAlso _hoverBackBrush IsNot Nothing Then
                    _hoverBackBrush.Dispose()
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    ''' <summary>
    ''' Draws a glyph with a hover shade. A click minimizes the host form unless a handler cancels
    ''' it.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.MinimizeButton")> _
    Public Class MinimizeButton
        Inherits Button
        Implements IDisposable

        Private _hoverBackBrush As SolidBrush

        Public Event OnMinimize(ByVal sender As Object, ByVal e As OnMinimizeEventArgs)

        Private disposedValue As Boolean

        Public Sub New()
            ToolTip = "Minimise"
            _hoverBackBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
        End Sub

        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            If State = ButtonStates.Hover Then
                gfx.FillRectangle(_hoverBackBrush, ClipRectangle)
            End If
            TextRenderer.DrawText(gfx, "0", ActiveTheme.Fonts.Glyph, New Rectangle(_clipRectangle.Left, _clipRectangle.Top - 5, _clipRectangle.Width, _clipRectangle.Height + 6), ActiveTheme.Colors.Glyph)
        End Sub

        ''' <summary>
        ''' The button's own OnMinimize event is raised first, then the MetroForm's event with the
        ''' same arguments, so a handler of either can set Cancel before the window state changes.
        ''' </summary>
        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            Dim minimizeArgs As New OnMinimizeEventArgs()
            RaiseEvent OnMinimize(Me, minimizeArgs)
            If TypeOf _parentForm Is MetroForm Then
                CType(_parentForm, MetroForm).RaiseOnMinimizeButtonClickedEvent(minimizeArgs)
            End If
            If Not minimizeArgs.Cancel Then
                If TypeOf _parentForm Is MetroForm Then
                    ' A MetroForm host has its window state set through the MetroForm type, and
                    ' any other host through Form. _parentForm must already be set by layout.
                    CType(_parentForm, MetroForm).WindowState = FormWindowState.Minimized
                    Return
                End If
                _parentForm.WindowState = FormWindowState.Minimized
            End If
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing AndAlso _hoverBackBrush IsNot Nothing Then
                    _hoverBackBrush.Dispose()
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.MinimizeButton.OnMinimizeEventArgs")> _
        Public Class OnMinimizeEventArgs
            Inherits EventArgs

            ''' <summary>
            ''' Set by an OnMinimize handler to keep the window from minimizing.
            ''' </summary>
            <Category(""), Description(""), Browsable(True), DefaultValue(False)> _
            Public Property Cancel As Boolean
        End Class
    End Class

    ''' <summary>
    ''' Toggles the host form between normal and maximized. Its glyph and tooltip follow the form's
    ''' current window state.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.MaximizeButton")> _
    Public Class MaximizeButton
        Inherits Button
        Implements IDisposable

        Private _hoverBackBrush As SolidBrush
        Private _toolTip As String
        Private disposedValue As Boolean

        Public Sub New()
            _toolTip = "Maximise"
            _hoverBackBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
        End Sub

        ''' <summary>
        ''' The text is worked out on each read from the window state, so the hover tooltip matches
        ''' the state at hover time. Any state other than Normal, including Minimized, reads
        ''' "Restore". This requires _parentForm to be set.
        ''' </summary>
        <Category(""), DefaultValue("Maximise"), Description(""), Browsable(True)> _
        Public Overrides Property ToolTip() As String
            Get
                If _parentForm.WindowState <> FormWindowState.Normal Then
                    Return "Restore"
                End If
                Return "Maximise"
            End Get
            Set(ByVal value As String)
                _toolTip = value
            End Set
        End Property

        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            If State = ButtonStates.Hover Then
                gfx.FillRectangle(_hoverBackBrush, ClipRectangle)
            End If
            ' Picks one glyph character for the Normal state and another for any other state.
            TextRenderer.DrawText(gfx, If(_parentForm.WindowState = FormWindowState.Normal, "1", "2"), ActiveTheme.Fonts.Glyph, New Rectangle(_clipRectangle.Left, _clipRectangle.Top - 5, _clipRectangle.Width, _clipRectangle.Height + 6), ActiveTheme.Colors.Glyph)
        End Sub

        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            ' Normal becomes Maximized, and any other state, including Minimized, becomes Normal.
            _parentForm.WindowState = If(_parentForm.WindowState = FormWindowState.Normal, FormWindowState.Maximized, FormWindowState.Normal)
            If _parentForm.WindowState = FormWindowState.Normal Then
                ToolTip = "Maximise"
                Return
            End If
            ToolTip = "Minimise"
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing AndAlso _hoverBackBrush IsNot Nothing Then
                    _hoverBackBrush.Dispose()
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    ''' <summary>
    ''' Collapses the host form to its minimum height, makes it topmost, and can show a named
    ''' control. A second click restores the saved height, topmost flag and sizing.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.WindowShadeButton")> _
    Public Class WindowShadeButton
        Inherits Button

        Public Event WindowShadeChanging(ByVal sender As Object, ByVal e As WindowShadeChangingEventArgs)
        Public Event WindowShadeChanged(ByVal sender As Object, ByVal e As WindowShadeChangedEventArgs)

        Public Property ShadeControlName As String
        Public Property ShadeControlLocation As Point

        ''' <summary>
        ''' Whether the form is currently collapsed. The pre-shade fields below are only meaningful
        ''' while it is True.
        ''' </summary>
        Private isShaded As Boolean
        Private preShadedHeight As Integer
        Private preShadeResizable As Boolean
        Private preShadedFormBorderStyle As FormBorderStyle
        Private preShadeTopMost As Boolean

        Public Sub New()
            ShadeControlLocation = Point.Empty
            ToolTip = "Windowshade"
        End Sub

        ''' <summary>
        ''' Draws one horizontal line along the top of the clip rectangle, using the glyph pen when
        ''' Normal and the ControlDark pen otherwise. There is no hover shade.
        ''' </summary>
        Public Overrides Sub Draw(ByVal gfx As Graphics)
            Dim linePen As Pen = If(_state = ButtonStates.Normal, ActiveTheme.Pens.Glyph, ActiveTheme.Pens.ControlDark)
            gfx.DrawLine(linePen, _clipRectangle.Left + 1, _clipRectangle.Top, _clipRectangle.Right - 1, _clipRectangle.Top)
        End Sub

        ''' <summary>
        ''' The Changing event is raised with the owning control as sender and the state before the
        ''' toggle, and Cancel stops everything. The Changed event reports the new state only after
        ''' the form has been changed.
        ''' </summary>
        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            Dim changingArgs As New WindowShadeChangingEventArgs(Me, isShaded)
            Dim maxButton As Button
            RaiseEvent WindowShadeChanging(Parent, changingArgs)
            If Not changingArgs.Cancel Then
                ' Maximize is disabled while collapsed and re-enabled on restore. Its Enabled
                ' setter re-runs layout.
                maxButton = WindowButtons.FindButtonByType(Parent, GetType(MaximizeButton))
                If Not isShaded Then
                    preShadedHeight = _parentForm.Height
                    preShadeTopMost = _parentForm.TopMost
                    If TypeOf _parentForm Is MetroForm Then
                        preShadeResizable = CType(_parentForm, MetroForm).Sizable
                        ' On a MetroForm, resizing is turned off and the previous Sizable value
                        ' saved. On other forms the border style is saved and then replaced.
                        CType(_parentForm, MetroForm).Sizable = False
                    Else
                        preShadedFormBorderStyle = _parentForm.FormBorderStyle
                        _parentForm.FormBorderStyle = FormBorderStyle.Sizable
                    End If
                    If maxButton IsNot Nothing Then
                        maxButton.Enabled = False
                    End If
                    ' Collapses the form to its MinimumSize height and keeps it on top while
                    ' collapsed.
                    _parentForm.Height = _parentForm.MinimumSize.Height
                    _parentForm.TopMost = True
                    ActivateShadeControl()
                Else
                    If TypeOf _parentForm Is MetroForm Then
                        CType(_parentForm, MetroForm).Sizable = preShadeResizable
                    Else
                        _parentForm.FormBorderStyle = preShadedFormBorderStyle
                    End If
                    If maxButton IsNot Nothing Then
                        maxButton.Enabled = True
                    End If
                    _parentForm.Height = preShadedHeight
                    _parentForm.TopMost = preShadeTopMost
                    DeactivateShadeControl()
                End If
                ' The flag flips only after the form has been changed, so a cancelled click leaves
                ' it untouched.
                isShaded = Not isShaded
                RaiseEvent WindowShadeChanged(Parent, New WindowShadeChangedEventArgs(Me, isShaded))
            End If
        End Sub

        ''' <summary>
        ''' Searches the form and all nested children by name, then moves the first match to
        ''' ShadeControlLocation and shows it. In VB, a Nothing name compares equal to "", so an
        ''' unset name does nothing.
        ''' </summary>
        Public Sub ActivateShadeControl()
            If ShadeControlName <> "" Then
                Dim found As Control() = _parentForm.Controls.Find(ShadeControlName, True)
                If found IsNot Nothing AndAlso found.Length <> 0 Then
                    found(0).Location = ShadeControlLocation
                    found(0).Visible = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Hides the first control found by name without moving it back.
        ''' </summary>
        Public Sub DeactivateShadeControl()
            If ShadeControlName <> "" Then
                Dim found As Control() = _parentForm.Controls.Find(ShadeControlName, True)
                If found IsNot Nothing AndAlso found.Length <> 0 Then
                    found(0).Visible = False
                End If
            End If
        End Sub

        ''' <summary>
        ''' Sent before collapsing or restoring. IsShaded gives the state before the change, and a
        ''' handler sets Cancel to veto it.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.WindowShadeButton.WindowShadeChangingEventArgs")> _
        Public Class WindowShadeChangingEventArgs
            Inherits EventArgs

            Public Property WindowShadeButton As WindowShadeButton
            Public Property IsShaded As Boolean
            Public Property Cancel As Boolean

            Public Sub New(ByVal shadeButton As WindowShadeButton, ByVal shaded As Boolean)
                Me.WindowShadeButton = shadeButton
                IsShaded = shaded
            End Sub
        End Class

        ''' <summary>
        ''' Sent after the change, with IsShaded giving the new state.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.WindowShadeButton.WindowShadeChangedEventArgs")> _
        Public Class WindowShadeChangedEventArgs
            Inherits EventArgs

            Public Property WindowShadeButton As WindowShadeButton
            Public Property IsShaded As Boolean

            Public Sub New(ByVal shadeButton As WindowShadeButton, ByVal shaded As Boolean)
                Me.WindowShadeButton = shadeButton
                IsShaded = shaded
            End Sub
        End Class
    End Class

    ''' <summary>
    ''' Draws a tray image with a hover shade and raises Clicked with itself as sender. Nothing in
    ''' this class acts on the form itself.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.MinimiseToTrayButton")> _
    Public Class MinimiseToTrayButton
        Inherits Button
        Implements IDisposable

        Public Event Clicked(ByVal sender As Object, ByVal e As Button.ClickedEventArgs)

        Private glyph As Image
        Private _hoverBackBrush As SolidBrush
        Private disposedValue As Boolean

        Public Sub New()
            ToolTip = "Minimise to System Tray"
            glyph = My.Resources.WindowButtons_MinimiseToTray
            _hoverBackBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
        End Sub

        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            If State = ButtonStates.Hover Then
                gfx.FillRectangle(_hoverBackBrush, ClipRectangle)
            End If
            ' The image is scaled to the settings resource's size, placed a quarter of that width
            ' in from the clip's left edge, and centred against the clip height, 2 px higher. For
            ' a 16x16 resource and clip left 24, height 24, it lands at (28, 2).
            gfx.DrawImage(glyph, _clipRectangle.Left + My.Resources.WindowButtons_Settings.Width \ 2 \ 2, _clipRectangle.Height \ 2 - My.Resources.WindowButtons_Settings.Height \ 2 - 2, My.Resources.WindowButtons_Settings.Width, My.Resources.WindowButtons_Settings.Height)
        End Sub

        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            RaiseEvent Clicked(Me, New Button.ClickedEventArgs(Me))
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing AndAlso _hoverBackBrush IsNot Nothing Then
                    _hoverBackBrush.Dispose()
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    ''' <summary>
    ''' Draws an icon chosen by IconStyle with a hover shade and raises Clicked. When IsMenuButton
    ''' is set on a MetroForm host, it also raises the form's menu event.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.SettingsButton")> _
    Public Class SettingsButton
        Inherits Button
        Implements IDisposable

        Public Event Clicked(ByVal sender As Object, ByVal e As Button.ClickedEventArgs)

        ''' <summary>
        ''' Defaults to the Android icon. The IconStyle setter replaces the image.
        ''' </summary>
        Private _iconImage As Image = My.Resources.WindowButtons_Settings
        Private _iconStyle As IconStyleFlag = IconStyleFlag.Android
        Private _hoverBackBrush As SolidBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
        Private _isMenuButton As Boolean
        Private disposedValue As Boolean

        ''' <summary>
        ''' Assigning IconStyle through the property also swaps in the matching image.
        ''' </summary>
        Public Sub New(ByVal style As IconStyleFlag, ByVal toolTipText As String)
            IconStyle = style
            ToolTip = toolTipText
        End Sub

        Public Sub New(ByVal style As IconStyleFlag)
            Me.New(style, "Settings")
        End Sub

        ''' <summary>
        ''' Keeps the Android default style. CreateDefaultButtons uses this constructor for the
        ''' hidden menu button.
        ''' </summary>
        Public Sub New(ByVal toolTipText As String)
            ToolTip = toolTipText
        End Sub

        Public Sub New()
            ToolTip = "Settings"
            ' A Nothing result from the OS check counts as False, leaving the Android style.
            If OperatingSystem.IsWindows10orAbove.GetValueOrDefault() Then
                IconStyle = IconStyleFlag.Windows10
            End If
        End Sub

        <Category(""), Description(""), Browsable(True), DefaultValue(GetType(IconStyleFlag), "Android")> _
        Public Property IconStyle() As IconStyleFlag
            Get
                Return _iconStyle
            End Get
            Set(ByVal value As IconStyleFlag)
                _iconStyle = value
                ' A value outside the four listed styles keeps the previous image.
                Select Case _iconStyle
                    Case IconStyleFlag.Android
                        _iconImage = My.Resources.WindowButtons_Settings
                    Case IconStyleFlag.Ellipse
                        _iconImage = My.Resources.WindowButtons_Settings_Ellipse
                    Case IconStyleFlag.Windows10
                        _iconImage = My.Resources.WindowButtons_Settings_Hamburger
                    Case IconStyleFlag.WindowsPhone
                        _iconImage = My.Resources.WindowButtons_Settings_Waffle
                End Select
            End Set
        End Property

        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            If State = ButtonStates.Hover Then
                gfx.FillRectangle(_hoverBackBrush, ClipRectangle)
            End If
            ' Uses the same placement as the tray button, but centred 1 px higher. Every style is
            ' scaled to the Android resource's dimensions.
            gfx.DrawImage(_iconImage, _clipRectangle.Left + My.Resources.WindowButtons_Settings.Width \ 2 \ 2, _clipRectangle.Height \ 2 - My.Resources.WindowButtons_Settings.Height \ 2 - 1, My.Resources.WindowButtons_Settings.Width, My.Resources.WindowButtons_Settings.Height)
        End Sub

        ''' <summary>
        ''' Clicked is raised first, then the MetroForm menu event when this is the menu button.
        ''' </summary>
        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            RaiseEvent Clicked(Me, New Button.ClickedEventArgs(Me))
            If _isMenuButton AndAlso TypeOf _parentForm Is MetroForm Then
                CType(_parentForm, MetroForm).RaiseOnMenuButtonClickedEvent(Me, EventArgs.Empty)
            End If
        End Sub

        <Category(""), Description(""), Browsable(True), DefaultValue(False)> _
        Public Property IsMenuButton() As Boolean
            Get
                Return _isMenuButton
            End Get
            Set(ByVal value As Boolean)
                _isMenuButton = value
            End Set
        End Property

        ''' <summary>
        ''' Releases the icon image and the hover brush when disposing is True.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    If _iconImage IsNot Nothing Then
                        _iconImage.Dispose()
                    End If
                    If _hoverBackBrush IsNot Nothing Then
                        _hoverBackBrush.Dispose()
                    End If
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.SettingsButton.IconStyleFlag")> _
        Public Enum IconStyleFlag As Integer
            Android = 0
            Windows10 = 1
            WindowsPhone = 2
            Ellipse = 3
        End Enum
    End Class

    ''' <summary>
    ''' Draws a glyph with a hover shade and closes the host form when clicked.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.CloseButton")> _
    Public Class CloseButton
        Inherits Button
        Implements IDisposable

        Private _hoverBackBrush As SolidBrush
        Private disposedValue As Boolean

        ''' <summary>
        ''' The button has no parent form at construction, so this stores plain "Close". The getter
        ''' adds the key hint once layout has set the form.
        ''' </summary>
        Public Sub New()
            Dim hostForm As MetroForm = If(ParentForm IsNot Nothing AndAlso TypeOf ParentForm Is MetroForm, CType(ParentForm, MetroForm), Nothing)
            ToolTip = If(hostForm IsNot Nothing AndAlso hostForm.CloseBox AndAlso hostForm.EscapeKeyAction = MetroForm.FormActions.Close, "Close [Key: Escape]", "Close")
            _hoverBackBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
        End Sub

        Private _toolTip As String

        ''' <summary>
        ''' The Escape hint is appended only when the stored text is exactly "Close" and the host is
        ''' a MetroForm with CloseBox on and Escape set to close. Custom text is returned unchanged.
        ''' </summary>
        <Category(""), DefaultValue("Close"), Description(""), Browsable(True)> _
        Public Overrides Property ToolTip() As String
            Get
                Dim hostForm As MetroForm = TryCast(_parentForm, MetroForm)
                If _toolTip = "Close" AndAlso hostForm IsNot Nothing AndAlso hostForm.CloseBox AndAlso hostForm.EscapeKeyAction = MetroForm.FormActions.Close Then
                    Return "Close [Key: Escape]"
                End If
                Return _toolTip
            End Get
            Set(ByVal value As String)
                _toolTip = value
            End Set
        End Property

        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            If State = ButtonStates.Hover Then
                gfx.FillRectangle(_hoverBackBrush, ClipRectangle)
            End If
            ' The glyph is drawn into the clip rectangle shifted 1 px right and down, with 4 px
            ' less height.
            TextRenderer.DrawText(gfx, "r", ActiveTheme.Fonts.Glyph, New Rectangle(_clipRectangle.Left + 1, _clipRectangle.Top + 1, _clipRectangle.Width, _clipRectangle.Height - 4), ActiveTheme.Colors.Glyph)
        End Sub

        ''' <summary>
        ''' Closing the form can dispose the owning control, which is why the owner's mouse loops
        ''' check IsDisposed.
        ''' </summary>
        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            _parentForm.Close()
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing AndAlso _hoverBackBrush IsNot Nothing Then
                    _hoverBackBrush.Dispose()
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    ''' <summary>
    ''' A text item whose width follows its measured text. It shades its background here, while the
    ''' owner's OnPaint draws the caption text, and it can show a checked gradient.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.TextButton")> _
    Public Class TextButton
        Inherits Button
        Implements IDisposable

        Private _toolTip As String
        Private _checkedBackBrush As LinearGradientBrush
        Private _hoverBackBrush As SolidBrush

        Public Event Clicked(ByVal sender As Object, ByVal e As Button.ClickedEventArgs)

        ''' <summary>
        ''' Stored already padded. Layout and OnPaint read it directly to measure and draw the
        ''' caption.
        ''' </summary>
        Protected Friend _text As String = ""
        Private disposedValue As Boolean

        ''' <summary>
        ''' Brushes are built before anything else so Draw always has them. The Checked handler
        ''' rebuilds the gradient to fit the button once it has a clip rectangle.
        ''' </summary>
        Public Sub New(ByVal buttonText As String, ByVal toolTipText As String, ByVal textColor As Color)
            RecreateBrushes()
            Text = buttonText
            _toolTip = toolTipText
            ToolTip = toolTipText
            ' The button has no owner yet, so this only stores the colour without a layout pass.
            ForeColor = textColor
            AddHandler OnCheckedChanged, AddressOf CheckedChanged
        End Sub

        Public Sub New(ByVal buttonText As String, ByVal toolTipText As String)
            RecreateBrushes()
            Text = buttonText
            _toolTip = toolTipText
            ToolTip = toolTipText
            AddHandler OnCheckedChanged, AddressOf CheckedChanged
        End Sub

        Public Sub New(ByVal buttonText As String)
            RecreateBrushes()
            Text = buttonText
            _toolTip = buttonText
            ToolTip = buttonText
            AddHandler OnCheckedChanged, AddressOf CheckedChanged
        End Sub

        Public Property Text() As String
            Get
                Return _text
            End Get
            Set(ByVal value As String)
                ' One space is added on each side, and the getter returns the padded value:
                ' setting "Edit" reads back " Edit ". The spaces widen the measured text and give
                ' horizontal padding.
                _text = " " & value & " "
            End Set
        End Property

        ''' <summary>
        ''' Rebuilds the brushes so the checked gradient uses the active or inactive colour.
        ''' </summary>
        Public Overrides Sub MetroThemeChanged(ByVal isFormActive As Boolean)
            MyBase.MetroThemeChanged(isFormActive)
            RecreateBrushes()
        End Sub

        ''' <summary>
        ''' Draws only backgrounds, the checked gradient and then the hover shade. The caption is
        ''' painted later by the owner's OnPaint over the copied buffer.
        ''' </summary>
        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            If Checked Then
                gfx.FillRectangle(_checkedBackBrush, _clipRectangle)
            End If
            If _state = ButtonStates.Hover Then
                gfx.FillRectangle(_hoverBackBrush, _clipRectangle)
            End If
        End Sub

        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            RaiseEvent Clicked(Me, New Button.ClickedEventArgs(Me))
        End Sub

        ''' <summary>
        ''' Disposes and recreates both brushes. The checked gradient runs top to bottom from
        ''' AccentLightLight on an active host, or Control otherwise, to transparent over a fixed
        ''' 80x24 area that repeats across wider buttons.
        ''' </summary>
        Private Sub RecreateBrushes()
            Dim isActive As Boolean = _parentForm IsNot Nothing AndAlso CType(_parentForm, MetroForm).IsActive
            If _checkedBackBrush IsNot Nothing Then
                _checkedBackBrush.Dispose()
            End If
            If _hoverBackBrush IsNot Nothing Then
                _hoverBackBrush.Dispose()
            End If
            _checkedBackBrush = New LinearGradientBrush(New Rectangle(0, 0, 80, 24), If(isActive, ActiveTheme.Colors.AccentLightLight, ActiveTheme.Colors.Control), Color.Transparent, LinearGradientMode.Vertical)
            _hoverBackBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
        End Sub

        ''' <summary>
        ''' Resizes the checked gradient to exactly the button's clip rectangle, always starting
        ''' from AccentLightLight. It is skipped until the first layout pass has given the button a
        ''' rectangle.
        ''' </summary>
        Private Sub CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
            If Not _clipRectangle.IsEmpty Then
                If _checkedBackBrush IsNot Nothing Then
                    _checkedBackBrush.Dispose()
                End If
                _checkedBackBrush = New LinearGradientBrush(_clipRectangle, ActiveTheme.Colors.AccentLightLight, Color.Transparent, LinearGradientMode.Vertical)
            End If
        End Sub

        ''' <summary>
        ''' Releases both brushes when disposing is True.
        ''' </summary>
        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    If _hoverBackBrush IsNot Nothing Then
                        _hoverBackBrush.Dispose()
                    End If
                    If _checkedBackBrush IsNot Nothing Then
                        _checkedBackBrush.Dispose()
                    End If
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    ''' <summary>
    ''' Draws a supplied image at its natural size with a hover shade and raises Clicked. Dispose
    ''' releases only the brush, leaving the image to whoever supplied it.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.ImageButton")> _
    Public Class ImageButton
        Inherits Button
        Implements IDisposable

        Public Event Clicked(ByVal sender As Object, ByVal e As Button.ClickedEventArgs)

        Private _toolTip As String
        Private _hoverBackBrush As SolidBrush
        Private _image As Image
        Private _imageWidth As Integer
        Private _imageHeight As Integer
        Private disposedValue As Boolean

        <Category("Appearance"), Description(""), Browsable(True), DefaultValue(GetType(Image), Nothing)> _
        Public Property Image() As Image
            Get
                Return _image
            End Get
            Set(ByVal value As Image)
                _image = value
                ' The size is cached when the image is assigned. A Nothing image gives 0x0, and
                ' Draw skips it.
                _imageWidth = If(_image IsNot Nothing, _image.Width, 0)
                _imageHeight = If(_image IsNot Nothing, _image.Height, 0)
            End Set
        End Property

        Public Sub New(ByVal buttonImage As Image, ByVal toolTipText As String)
            _hoverBackBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
            Image = buttonImage
            _toolTip = toolTipText
            ToolTip = toolTipText
        End Sub

        Public Sub New(ByVal buttonImage As Image)
            _hoverBackBrush = New SolidBrush(Color.FromArgb(20, Color.Black))
            Image = buttonImage
        End Sub

        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            If State = ButtonStates.Hover Then
                gfx.FillRectangle(_hoverBackBrush, ClipRectangle)
            End If
            If _image IsNot Nothing Then
                ' The image sits 4 px in from the left and 3 px down from the top of the clip
                ' rectangle.
                gfx.DrawImage(_image, _clipRectangle.Left + 4, _clipRectangle.Top + 3, _imageWidth, _imageHeight)
            End If
        End Sub

        Public Overrides Sub Click(ByVal sender As Object, ByVal e As EventArgs)
            MyBase.Click(sender, e)
            RaiseEvent Clicked(Me, New Button.ClickedEventArgs(Me))
        End Sub

        Protected Overridable Sub Dispose(ByVal disposing As Boolean)
            If Not disposedValue Then
                If disposing AndAlso _hoverBackBrush IsNot Nothing Then
                    _hoverBackBrush.Dispose()
                End If
            End If
            disposedValue = True
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
    End Class

    ''' <summary>
    ''' An empty-space item with zero margin, so it adds only its own width to the strip. It is 10
    ''' px wide by default, with the base default height of 24, and optionally draws a separator.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.SpacerButton")> _
    Public Class SpacerButton
        Inherits Button

        Private _SeparatorStyle As SeparatorStyleFlag = SeparatorStyleFlag.None

        Public Sub New(ByVal width As Integer, ByVal style As SeparatorStyleFlag)
            Size = New Size(width, Size.Height)
            Margin = 0
            _SeparatorStyle = style
        End Sub

        Public Sub New(ByVal style As SeparatorStyleFlag)
            Size = New Size(10, Size.Height)
            Margin = 0
            _SeparatorStyle = style
        End Sub

        Public Sub New(ByVal width As Integer)
            Size = New Size(width, Size.Height)
            Margin = 0
        End Sub

        Public Sub New()
            Size = New Size(10, Size.Height)
            Margin = 0
        End Sub

        Public ReadOnly Property SeparatorStyle() As SeparatorStyleFlag
            Get
                Return _SeparatorStyle
            End Get
        End Property

        Public Overrides Sub Draw(ByVal gfx As Graphics)
            MyBase.Draw(gfx)
            ' Draws a line down the middle, from a quarter of the clip height to Bottom minus half
            ' of Bottom plus 4. With width 10, top 0 and height 24, it runs at x = left + 5 from y
            ' 6 to y 16.
            If _SeparatorStyle = SeparatorStyleFlag.Line Then
                gfx.DrawLine(ActiveTheme.Pens.AccentDark, _clipRectangle.Left + Size.Width \ 2, _clipRectangle.Top + _clipRectangle.Height \ 4, _clipRectangle.Left + Size.Width \ 2, _clipRectangle.Bottom - _clipRectangle.Bottom \ 2 + 4)
                Return
            End If
            ' Any style other than Line, including None, takes this path. It fills a 1 px column
            ' fading from the accent colour on an active MetroForm, or Control otherwise, to
            ' transparent. With top 0 and bottom 24 the column is 16 px tall.
            Dim lineColor As Color = If(_parentForm IsNot Nothing AndAlso TypeOf _parentForm Is MetroForm AndAlso CType(_parentForm, MetroForm).IsActive, ActiveTheme.Colors.Accent, ActiveTheme.Colors.Control)
            Using gradientBrush As New LinearGradientBrush(New Point(_clipRectangle.Left + Size.Width \ 2, _clipRectangle.Top), New Point(_clipRectangle.Left + Size.Width \ 2, _clipRectangle.Bottom - _clipRectangle.Bottom \ 2 + 4), lineColor, Color.Transparent)
                gfx.FillRectangle(gradientBrush, _clipRectangle.Left + Size.Width \ 2, _clipRectangle.Top, 1, _clipRectangle.Bottom - _clipRectangle.Bottom \ 2 + 4)
            End Using
        End Sub

        <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.SpacerButton.SeparatorStyleFlag")> _
        Public Enum SeparatorStyleFlag As Integer
            None = 0
            Line = 1
            LineGradient = 2
        End Enum
    End Class

    ''' <summary>
    ''' Reference points for GetButtonPoint. Horizontal positions follow the button, while Top and
    ''' Bottom refer to the whole control's edges.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.ButtonLocation")> _
    Public Enum ButtonLocation As Integer
        TopLeft = 0
        TopRight = 1
        MiddleCentre = 2
        BottomLeft = 3
        BottomRight = 4
    End Enum

    ''' <summary>
    ''' The owner switches buttons between Normal and Hover as the pointer moves, and Draw overrides
    ''' test for Hover to shade the button.
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced), XmlType("VellaZa.Framework.Forms.Controls.Metro.WindowButtons.ButtonStates")> _
    Public Enum ButtonStates As Integer
        Normal = 0
        Hover = 1
        Pressed = 2
    End Enum

#End Region

End Class
End Namespace
