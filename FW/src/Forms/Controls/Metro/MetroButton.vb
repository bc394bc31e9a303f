' A custom-painted WinForms button with an optional 24-pixel split section on the left or right,
' drawing theme fills, a dropdown arrow, centered text and an optional image. Mouse events record
' which section the pointer is over and swap brushes between transparent, hover and pressed.
' MouseUp raises Click or SplitButtonClick, and the split section can open a context menu. Space
' key presses reuse the mouse handlers through synthetic left-button events. RecreateColors takes
' its colors from the active theme and reruns on enable changes, resize, theme subscription
' changes and activity changes of the hosting MetroForm, which InitialiseForParent hooks once a
' MetroForm is found.
#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Design
Imports FW.MetroBackend
Imports Newtonsoft.Json
Imports System.Xml.Serialization

#End Region

Namespace Forms.Controls.Metro
Partial Public Class MetroButton

#Region "Declarations"

    ''' <summary>
    ''' Insets used by OnPaint: with X at 1 and Y at 0, the unsplit button rectangle on a 100x30
    ''' control is (1, 0, 98, 29), one pixel inside the border on the right and bottom.
    ''' </summary>
    Private Const PEN_PADDING As Integer = 0
    Private Const CONTAINER_PADDING_X As Integer = 1
    Private Const CONTAINER_PADDING_Y As Integer = 0

    Private displayRect As Rectangle
    ''' <summary>
    ''' Rebuilt on every paint from SplitSide and the current size; MouseMove and MouseUp hit-test
    ''' against the values from the last paint.
    ''' </summary>
    Private buttonRect As Rectangle
    Private splitRect As Rectangle

    ''' <summary>
    ''' Declared WithEvents so Subscription_PropertyChanged receives theme changes once the
    ''' constructor assigns it.
    ''' </summary>
    Friend WithEvents Subscription As Subscription

#End Region

#Region "Constructor"

    ' Constructor
    Public Sub New()
        InitializeComponent()
        ' UserPaint with AllPaintingInWmPaint and OptimizedDoubleBuffer makes OnPaint draw
        ' everything into a buffer; ResizeRedraw repaints on resize; Selectable lets the button
        ' take focus, so Space reaches OnKeyDown.
        SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        displayRect = New Rectangle(0, 0, Width, Height)

        ' Set Defaults
        Font = ActiveTheme.Fonts.Body

        ' Create Colors
        RecreateColors()

        ' Subscribe to ThemeChanged
        Subscription = New Subscription(Me)
        AddSubscription(Subscription)
    End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Private Enum Locations As Integer
        [None] = 0
        Split = 1
        Button = 2
    End Enum

    ''' <summary>
    ''' Stays Nothing until a MetroForm ancestor is found; RecreateColors then treats the form as
    ''' active.
    ''' </summary>
    Protected Friend _metroForm As MetroForm
    Private _foreColorMode As ForeColorModeFlag = ForeColorModeFlag.Normal
    ''' <summary>
    ''' Keeps InitialiseForParent from registering the dragger or adding the activity handler a
    ''' second time.
    ''' </summary>
    Private _addedAsFormDragger As Boolean
    ''' <summary>
    ''' _imageProcessed refers to the same object as _image; _imageDisabled is a separate greyscale
    ''' copy, disposed when Image is next set.
    ''' </summary>
    Private _image As Image
    Private _imageWidth As Integer
    Private _imageHeight As Integer
    Private _imageProcessed As Image
    Private _imageProcessedWidth As Integer
    Private _imageProcessedHeight As Integer
    Private _imageDisabled As Image
    Private _imageDisabledWidth As Integer
    Private _imageDisabledHeight As Integer
    Private _splitSide As MetroBaseControl.Sides = MetroBaseControl.Sides.None
    Private _splitContextMenu As ContextMenuStrip
    Private mouseIsInsideOf As Locations = Locations.None
    Private activeBackground As LinearGradientBrush
    Private activeTextBrush As Brush
    Private activeControlBrush As Brush
    Private activeBorderPen As Pen
    ''' <summary>
    ''' Starts transparent; RecreateColors resets only the main button brush, so this one changes
    ''' only through the mouse handlers.
    ''' </summary>
    Private activeSplitButtonControlBrush As Brush = Brushes.Transparent
    ''' <summary>
    ''' Translucent black overlays (alpha 16 and 32 of 255), so hover and press darken whatever
    ''' background shows through.
    ''' </summary>
    Private ReadOnly hoverBrush As Brush = New SolidBrush(Color.FromArgb(16, Color.Black))
    Private ReadOnly pressedBrush As Brush = New SolidBrush(Color.FromArgb(32, Color.Black))
    Private activeTextColor As Color

#End Region

#Region "Overloads"

    ''' <summary>
    ''' A Space press runs the MouseDown logic, which shades the section recorded by the last
    ''' MouseMove, or nothing if the pointer is outside.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(kevent As KeyEventArgs)
        If kevent.KeyCode = Keys.Space Then
            MetroButton_MouseDown(Me, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
        MyBase.OnKeyDown(kevent)
    End Sub

    ''' <summary>
    ''' A Space release runs MouseUp at 0, 0. With a left split and the pointer last over it, 0, 0
    ''' lies in splitRect (0, 0, 24, H), so Space raises SplitButtonClick and opens the menu; with a
    ''' right split it falls through to Click.
    ''' </summary>
    Protected Overrides Sub OnKeyUp(kevent As KeyEventArgs)
        If kevent.KeyCode = Keys.Space Then
            MetroButton_MouseUp(Me, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        End If
        MyBase.OnKeyUp(kevent)
    End Sub

    ''' <summary>
    ''' Switches to the disabled theme colors; which image is drawn is picked from Enabled directly
    ''' during paint.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        RecreateColors()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)

        ' Draw parent background DO NOT USE StyleHelper.RenderElementParentBackground

        InvokePaintBackground(Me, e)

        ' The split section is always 24 pixels wide. On a 100x30 control, Right gives buttonRect
        ' (1, 0, 75, 29) and splitRect (76, 0, 24, 30); Left gives buttonRect (24, 0, 75, 29) and
        ' splitRect (0, 0, 24, 30).
        Select Case _splitSide
            Case MetroBaseControl.Sides.Left
                buttonRect = New Rectangle(24, CONTAINER_PADDING_Y, Width - CONTAINER_PADDING_X - 24, Height - CONTAINER_PADDING_Y - 1)
                splitRect = New Rectangle(0, 0, 24, Height)
            Case MetroBaseControl.Sides.Right
                buttonRect = New Rectangle(CONTAINER_PADDING_X, CONTAINER_PADDING_Y, Width - CONTAINER_PADDING_X - 24, Height - CONTAINER_PADDING_Y - 1)
                splitRect = New Rectangle(Width - 24, 0, 24, Height)
            Case MetroBaseControl.Sides.None
                buttonRect = New Rectangle(CONTAINER_PADDING_X, CONTAINER_PADDING_Y, Width - CONTAINER_PADDING_X - 1, Height - CONTAINER_PADDING_Y - 1)
                splitRect = Rectangle.Empty
        End Select

        ' Draw Split Button
        e.Graphics.FillRectangle(activeSplitButtonControlBrush, splitRect)

        ' Draw Button
        e.Graphics.FillRectangle(activeControlBrush, buttonRect)

        ' Draw Split Button Border and Line
        If _splitSide <> MetroBaseControl.Sides.None Then
            ' The divider sits on the inner edge of the 24-pixel strip, and the arrow is placed at
            ' a fixed offset inside it, vertically near the middle.
            Select Case _splitSide
                Case MetroBaseControl.Sides.Left
                    e.Graphics.DrawLine(activeBorderPen, 23, 1, 23, Height - 2)
                    FW.Utility.Image.DrawArrow(e.Graphics, Brushes.Black, 9, (Height \ 2) - 2, 7, 4)
                Case MetroBaseControl.Sides.Right
                    e.Graphics.DrawLine(activeBorderPen, Width - 24, 1, Width - 24, Height - 2)
                    FW.Utility.Image.DrawArrow(e.Graphics, Brushes.Black, Width - 16, Height \ 2 - 2, 7, 4)
            End Select
        End If

        ' These serve only to decide where the image goes; textTop never changes, and the text
        ' itself is always centered in buttonRect.
        Dim textLeft As Integer = buttonRect.Left
        Dim textTop As Integer = buttonRect.Top

        ' Draw Text
        If Text.IsNotEmpty Then
            ' Moves textLeft only when there is text and an image. A 1-pixel-wide image gives 1 \
            ' 2 = 0, so textLeft stays put and the image is still centered over the text.
            If _imageProcessed IsNot Nothing Then textLeft += _imageProcessedWidth \ 2
            TextRenderer.DrawText(e.Graphics, Text, Font, buttonRect, activeTextColor, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End If

        ' Draw Image
        If _image IsNot Nothing Then
            If textLeft = buttonRect.Left AndAlso textTop = buttonRect.Top Then
                ' Centered on the whole control, not on buttonRect. Width 100 with a 16-pixel
                ' image gives x = 50 - 8 = 42, whatever SplitSide is. The disabled image is drawn
                ' at _imageProcessed's size.
                e.Graphics.DrawImage(If(Enabled, _imageProcessed, _imageDisabled), (Width \ 2) - (_imageProcessedWidth \ 2), (Height \ 2) - (_imageProcessedHeight \ 2), _imageProcessedWidth, _imageProcessedHeight)
            Else
                ' Beside text, the image is pinned at 4, 4 from the control's top-left corner,
                ' regardless of SplitSide.
                e.Graphics.DrawImage(If(Enabled, _imageProcessed, _imageDisabled), 4, 4, _imageProcessedWidth, _imageProcessedHeight)
            End If
        End If

        ' Draw Border
        e.Graphics.DrawRectangle(activeBorderPen, PEN_PADDING, CONTAINER_PADDING_Y, Width - PEN_PADDING - 1, Height - CONTAINER_PADDING_Y - 1)

        ' Draw Focus Rectangle
        If ShowKeyboardCues AndAlso ContainsFocus Then ControlPaint.DrawBorder(e.Graphics, New Rectangle(2, 2, Width - PEN_PADDING - 4, Height - CONTAINER_PADDING_Y - 4), ActiveTheme.Colors.AccentLightLight, ButtonBorderStyle.Dotted)

    End Sub

    ''' <summary>
    ''' Besides refreshing colors, this resets the button fill to transparent; ResizeRedraw already
    ''' triggers the repaint.
    ''' </summary>
    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        displayRect = New Rectangle(0, 0, Width, Height)
        RecreateColors()
    End Sub

#End Region

#Region "Properties"

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <XmlIgnore>
    <JsonIgnore>
    Public ReadOnly Property MetroForm As MetroForm
        Get
            Return _metroForm
        End Get
    End Property

    ''' <summary>
    ''' Setting a new value disposes the previous greyscale copy but never disposes the assigned
    ''' image. Nothing clears every cached size to 0, so OnPaint draws no image.
    ''' </summary>
    <Category("")>
    <DefaultValue(GetType(Image), Nothing)>
    <Description("")>
    <Browsable(True)>
    Public Shadows Property Image As Image
        Get
            Return _image
        End Get
        Set(value As Image)
            If _imageDisabled IsNot Nothing Then _imageDisabled.Dispose()
            _image = value
            If _image IsNot Nothing Then
                _imageWidth = _image.Width
                _imageHeight = _image.Height
                _imageProcessed = _image
                _imageProcessedWidth = _imageProcessed.Width
                _imageProcessedHeight = _imageProcessed.Height
                ' The greyscale copy made by FW.Utility.Image.GreyscaleImage is what OnPaint draws
                ' while the control is disabled.
                _imageDisabled = FW.Utility.Image.GreyscaleImage(_image, 0.5F)
                _imageDisabledWidth = _imageDisabled.Width
                _imageDisabledHeight = _imageDisabled.Height
            Else
                _imageProcessed = Nothing
                _imageDisabled = Nothing
                _imageWidth = 0
                _imageHeight = 0
                _imageProcessedWidth = 0
                _imageProcessedHeight = 0
                _imageDisabledWidth = 0
                _imageDisabledHeight = 0
            End If
            Invalidate()
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(MetroBaseControl.Sides), "None")>
    Public Property SplitSide As MetroBaseControl.Sides
        Get
            Return _splitSide
        End Get
        Set(value As MetroBaseControl.Sides)
            ' The new rectangles exist only after the repaint this queues, and hit-testing uses
            ' them from then on.
            _splitSide = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Normal greys the text while the hosting MetroForm is inactive; NeverDim keeps ForeColor.
    ''' </summary>
    <Category("Appearance")>
    <Description("Gets or sets if the text is dimmed while the form is inactive.")>
    <Browsable(True)>
    <DefaultValue(GetType(ForeColorModeFlag), "Normal")>
    Public Property ForeColorMode As ForeColorModeFlag
        Get
            Return _foreColorMode
        End Get
        Set(value As ForeColorModeFlag)
            _foreColorMode = value
            RecreateColors()
        End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ForeColorModeFlag
        Normal = 0
        NeverDim = 1
    End Enum

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(ContextMenuStrip), Nothing)>
    Public Property SplitContextMenu As ContextMenuStrip
        Get
            Return _splitContextMenu
        End Get
        Set(value As ContextMenuStrip)
            ' No repaint is needed: the menu is read only when a left release lands in the split
            ' section.
            _splitContextMenu = value
        End Set
    End Property

#End Region

#Region "Events"

    ' Events
    Public Shadows Event Click(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Raised only by MetroButton_MouseUp. Click is declared Shadows, so handlers added through
    ''' MetroButton's Click receive only the events raised there.
    ''' </summary>
    Public Event SplitButtonClick(sender As Object, e As EventArgs)

#End Region

#Region "Event Handlers"

    ' Event Handlers
    Private Sub MetroButton_ParentChanged(sender As Object, e As System.EventArgs) Handles Me.ParentChanged
        ' FindForm returns Nothing while an ancestor container is not yet on a form; HandleCreated
        ' handles that case.
        If TypeOf FindForm() Is MetroForm Then

            _metroForm = CType(FindForm(), MetroForm)
            InitialiseForParent()

        End If
    End Sub

    ''' <summary>
    ''' A button placed in a container before the container joined its form finds the form here.
    ''' </summary>
    Private Sub MetroButton_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' Runs only when ParentChanged found no form. RecreateColors then applies the form's
        ' current activity to the text color.
        If _metroForm Is Nothing AndAlso TypeOf FindForm() Is MetroForm Then
            _metroForm = CType(FindForm(), MetroForm)
            InitialiseForParent()
            RecreateColors()
        End If
    End Sub

    ''' <summary>
    ''' Activating or deactivating the form switches the text between ForeColor and the dimmed grey.
    ''' </summary>
    Private Sub MetroForm_WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs)
        RecreateColors()
    End Sub

    Private Sub MetroButton_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove

        ' The early exits stop a brush swap and a repaint on every move within the same section.
        ' With no split side, splitRect is empty, so the whole control counts as the button
        ' section.
        If splitRect.Contains(e.Location) Then
            If mouseIsInsideOf = Locations.Split Then Exit Sub
            activeControlBrush = Brushes.Transparent
            activeSplitButtonControlBrush = hoverBrush
            mouseIsInsideOf = Locations.Split
        Else
            If mouseIsInsideOf = Locations.Button Then Exit Sub
            activeControlBrush = hoverBrush
            activeSplitButtonControlBrush = Brushes.Transparent
            mouseIsInsideOf = Locations.Button
        End If
        Invalidate()

    End Sub

    ''' <summary>
    ''' Clearing both fills and setting None makes the next MouseMove count as entering a section
    ''' and repaint.
    ''' </summary>
    Private Sub MetroButton_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        activeControlBrush = Brushes.Transparent
        activeSplitButtonControlBrush = Brushes.Transparent
        mouseIsInsideOf = Locations.None
        Invalidate()
    End Sub

    ''' <summary>
    ''' Only the section the pointer was last seen in gets the pressed overlay; it returns to hover
    ''' on release.
    ''' </summary>
    Private Sub MetroButton_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
        If e.Button = MouseButtons.Left Then
            Select Case mouseIsInsideOf
                Case Locations.Split
                    activeSplitButtonControlBrush = pressedBrush
                Case Locations.Button
                    activeControlBrush = pressedBrush
            End Select
            Invalidate()
        End If
    End Sub

    Private Sub MetroButton_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        If e.Button = MouseButtons.Left Then
            Select Case mouseIsInsideOf
                Case Locations.Split
                    activeSplitButtonControlBrush = hoverBrush
                Case Locations.Button
                    activeControlBrush = hoverBrush
            End Select
            Invalidate()
            ' A release inside the section recorded by the last MouseMove clicks that section. Any
            ' other release inside the control, such as the synthetic one from Space at 0, 0,
            ' clicks the button; a release outside the control is no click.
            If mouseIsInsideOf = Locations.Split AndAlso splitRect.Contains(e.Location) Then
                RaiseEvent SplitButtonClick(Me, EventArgs.Empty)
                ' Opens just below the control's bottom-left corner, in the button's client
                ' coordinates.
                If _splitContextMenu IsNot Nothing Then _splitContextMenu.Show(Me, 0, Height + 1)
            ElseIf mouseIsInsideOf = Locations.Button AndAlso buttonRect.Contains(e.Location) Then
                RaiseEvent Click(Me, EventArgs.Empty)
            ElseIf ClientRectangle.Contains(e.Location) Then
                RaiseEvent Click(Me, EventArgs.Empty)
            End If
        End If
    End Sub

    ''' <summary>
    ''' RecreateColors already invalidates, so the second Invalidate only queues the same repaint.
    ''' </summary>
    Private Sub Subscription_PropertyChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
        RecreateColors()
        Invalidate()
    End Sub

#End Region

#Region "Methods"

    ' Methods
    ''' <summary>
    ''' Registers the button with its MetroForm (set by ParentChanged or by a hosting control) as a
    ''' drag handle and follows the form's activity. Runs once per form.
    ''' </summary>
    Public Sub InitialiseForParent()
        ' Exits while no form is known, so a later call from HandleCreated can still complete the
        ' registration.
        If _metroForm Is Nothing OrElse _addedAsFormDragger Then Exit Sub
        _metroForm.AddFormDragger(Me)
        AddHandler _metroForm.WindowActivityChanged, AddressOf MetroForm_WindowActivityChanged
        _addedAsFormDragger = True
    End Sub

    Public Sub RecreateColors()

        ' Drops any hover or pressed shading on the button section; the split section's fill is
        ' left as it was.
        activeControlBrush = Brushes.Transparent

        ' When disabled, the grey text and the lighter border apply regardless of ForeColorMode or
        ' form activity.
        If Enabled Then
            activeTextBrush = ActiveTheme.Brushes.ControlText
            activeBorderPen = ActiveTheme.Pens.ControlDark
            ' Dimmed only on an inactive MetroForm, unless ForeColorMode says never.
            If _foreColorMode = ForeColorModeFlag.NeverDim OrElse _metroForm Is Nothing OrElse _metroForm.IsActive Then
                activeTextColor = ForeColor
            Else
                activeTextColor = ActiveTheme.Colors.ControlGreyText
            End If
        Else
            activeTextBrush = ActiveTheme.Brushes.AccentGreyText
            activeBorderPen = ActiveTheme.Pens.Control
            activeTextColor = ActiveTheme.Colors.ControlGreyText
        End If

        Invalidate()

    End Sub

#End Region

End Class
End Namespace
