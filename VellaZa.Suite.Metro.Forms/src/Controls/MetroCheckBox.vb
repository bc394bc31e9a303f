' A checkbox that paints itself from the active theme of a shared backend: a 12-pixel box, a
' filled square or triangle for the checked or indeterminate state, the label, and optional
' wrapped description text below it. It subscribes to the backend, and every theme change runs
' RecreateColors. That method rebuilds the pens and brushes used in painting, and a 32-step colour
' ramp from the back colour to a light accent. Mouse enter and leave play that ramp forwards or
' backwards, and each step swaps the hover brush and repaints. Once the control sits on a
' MetroForm, it registers as a form dragger and follows the form's activity; handle destruction
' undoes both.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports VellaZa.Suite.Metro.Forms.Controls
Imports VellaZa.Suite.Metro.Utility

Namespace Controls
Partial Public Class MetroCheckBox
    Inherits CheckBox

    ''' <summary>
    ''' Created in the constructor; its PropertyChanged event is handled below, so theme changes
    ''' reach this control.
    ''' </summary>
    Friend WithEvents Subscription As MetroBackend.Subscription

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        ' RecreateColors must run before the first paint, because OnPaint draws with
        ' activeBorderPen and activeFillBrush, which stay Nothing until it runs.
        Subscription = New MetroBackend.Subscription(Me)
        MetroBackend.AddSubscription(Subscription)
        Font = MetroBackend.ActiveTheme.Fonts.Body

        RecreateColors()
    End Sub

    ''' <summary>
    ''' Returning False suppresses the stock focus rectangle; OnPaint draws its own dotted accent
    ''' border instead.
    ''' </summary>
    Protected Overrides ReadOnly Property ShowFocusCues() As Boolean
        Get
            Return False
        End Get
    End Property

    Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
        MyBase.OnLayout(levent)
        InitialiseForParent()
    End Sub

    'Overridden fromm base control           
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        InvokePaintBackground(Me, e)

        If m_Enabled Then
            e.Graphics.DrawRectangle(activeBorderPen, 0, 2, 12, 12)
        Else
            e.Graphics.DrawRectangle(activeBorderPen, 0, 2, 12, 12)
        End If

        ' Border sits at (0,2) with size 12, so this 11x11 fill at (1,3) clears the inside. The
        ' mark is inset one pixel more: 9x9 at (2,4).
        e.Graphics.FillRectangle(MetroBackend.ActiveTheme.Brushes.WindowBackColor, 1, 3, 11, 11)

        If CheckState = CheckState.Checked Then
            e.Graphics.FillRectangle(activeFillBrush, 2, 4, 9, 9)
        ElseIf CheckState = CheckState.Indeterminate Then
            ' The points (2,4), (11,4) and (2,13) cover the upper-left half of the 9x9 mark area.
            e.Graphics.FillPolygon(activeFillBrush, New Point() {New Point(2, 4), New Point(11, 4), New Point(2, 13)})
        Else
            ' The hover fill appears only while unchecked. It shows while the pointer is over the
            ' control or the fade-out is still running. hoverBrush is Nothing until the first ramp
            ' step or the first uncheck.
            If hoverBrush IsNot Nothing Then
                If mouseHovering OrElse mouseHoveringOut Then
                    e.Graphics.FillRectangle(hoverBrush, 2, 4, 9, 9)
                End If
            End If
        End If

        If Text IsNot Nothing AndAlso Text.Length > 0 Then
            ' The measured label size places the description below the label and sizes the focus
            ' border.
            Dim textSize = TextRenderer.MeasureText(e.Graphics, Text, Font)
            TextRenderer.DrawText(e.Graphics, Text, Font, m_TextOffset, If(m_Enabled, MetroBackend.ActiveTheme.Colors.ControlText, MetroBackend.ActiveTheme.Colors.ControlGreyText))
            If m_TextDescription.IsNotEmpty Then
                ' With the default offset (16,5) and a label 15 pixels high, the description box
                ' starts at (16,20) and is Width-16 wide and Height-20 tall; text wraps at word
                ' breaks.
                TextRenderer.DrawText(e.Graphics, m_TextDescription, Font, New Rectangle(m_TextDescriptionOffset.X, textSize.Height + m_TextDescriptionOffset.Y, Width - m_TextDescriptionOffset.X, Height - (textSize.Height + m_TextDescriptionOffset.Y)), If(m_Enabled, MetroBackend.ActiveTheme.Colors.AccentDarkDark, MetroBackend.ActiveTheme.Colors.ControlGreyText), TextFormatFlags.WordBreak)
            End If

            If ShowKeyboardCues AndAlso ContainsFocus Then
                ControlPaint.DrawBorder(e.Graphics, New Rectangle(m_TextOffset.X - 1, m_TextOffset.Y, textSize.Width, textSize.Height), MetroBackend.ActiveTheme.Colors.Accent, ButtonBorderStyle.Dotted)
            End If
        ElseIf ShowKeyboardCues AndAlso ContainsFocus Then
            ' With no label text, the focus border surrounds the box itself.
            ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 1, 14, 15), MetroBackend.ActiveTheme.Colors.Accent, ButtonBorderStyle.Dotted)
        End If

    End Sub

    ''' <summary>
    ''' Created on the first RecreateColors call; declared WithEvents so each ramp step raises
    ''' ColorChanging here.
    ''' </summary>
    Private WithEvents ColorRamp As ColorRamp

    Private mouseHovering As Boolean
    Private mouseHoveringOut As Boolean
    ''' <summary>
    ''' Set when the box becomes unchecked, so the next MouseLeave skips one fade-out and only
    ''' clears this flag.
    ''' </summary>
    Private mouseHoveringClicked As Boolean
    Private hoverBrush As Brush
    Private uncheckedBrush As SolidBrush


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
    ''' Filled by InitialiseForParent and cleared when the handle is destroyed.
    ''' </summary>
    Private _metroForm As MetroForm

    <DefaultValue(True)>
    <Browsable(True)>
    <Category("")>
    <Description("")>
    Public Property Enabled As Boolean
        Get
            ' This own flag, not the base property, is what OnPaint and RecreateColors read.
            Return m_Enabled
        End Get
        Set(ByVal value As Boolean)
            m_Enabled = value
            MyBase.Enabled = m_Enabled

            RecreateColors()
        End Set
    End Property

    Private m_Enabled As Boolean = True

    <DefaultValue(GetType(Point), "16,2")>
    <Browsable(True)>
    <Category("")>
    <Description("")>
    Public Property TextOffset As Point
        Get
            Return m_TextOffset
        End Get
        Set(ByVal value As Point)
            m_TextOffset = value
            Invalidate()
        End Set
    End Property

    Private m_TextOffset As Point = New Point(16, 2)

    <DefaultValue("")>
    <Browsable(True)>
    <Category("")>
    <Description("")>
    <Editor(GetType(System.ComponentModel.Design.MultilineStringEditor), GetType(System.Drawing.Design.UITypeEditor))>
    Public Property TextDescription As String
        Get
            Return m_TextDescription
        End Get
        Set(ByVal value As String)
            m_TextDescription = value
            ' A non-empty description turns AutoSize off so the control's size can leave room for
            ' the description; otherwise a repaint is enough.
            If m_TextDescription.IsNotEmpty AndAlso AutoSize Then
                AutoSize = False
            Else
                Invalidate()
            End If
        End Set
    End Property

    Private m_TextDescription As String = ""

    <DefaultValue(GetType(Point), "16,5")>
    <Browsable(True)>
    <Category("")>
    <Description("")>
    Public Property TextDescriptionOffset As Point
        Get
            Return m_TextDescriptionOffset
        End Get
        Set(ByVal value As Point)
            m_TextDescriptionOffset = value
            Invalidate()
        End Set
    End Property

    Private m_TextDescriptionOffset As Point = New Point(16, 5)


#End Region

#Region "Class extensions"

    Private Sub MetroCheckBox_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        InitialiseForParent()
    End Sub

    Private handlersInstalled As Boolean
    Private Sub MetroCheckBox_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        ' The flag ensures only handlers that were actually added get removed.
        If _metroForm IsNot Nothing AndAlso handlersInstalled Then
            RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroCheckBox_WindowActivityChanged
            _metroForm.RemoveFormDragger(Me)
            handlersInstalled = False
            ' Clearing the form lets InitialiseForParent look it up again if a new handle is
            ' created.
            _metroForm = Nothing
        End If
    End Sub

    Private Sub MetroCheckBox_EnabledChanged(sender As Object, e As EventArgs) Handles Me.EnabledChanged
        RecreateColors()
    End Sub

    Private Sub MetroCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles Me.CheckedChanged
        ' Only the transition to unchecked resets the hover state.
        If Checked = False Then
            mouseHovering = False
            ' Marks the click so the MouseLeave that follows does not start a fade from the reset
            ' brush.
            mouseHoveringClicked = True

            'now here we introduce a problem
            'if the backColor of the checkbox changed
            'we have to make sure that the empty brush is set to the original back color again
            'so we set it here
            If uncheckedBrush IsNot Nothing Then uncheckedBrush.Dispose()
            uncheckedBrush = New SolidBrush(BackColor)
            ' Until the next ramp step, the box is filled with the plain back colour, so no
            ' leftover highlight shows.
            hoverBrush = uncheckedBrush

            Invalidate()
        End If
    End Sub

    Private Sub MetroCheckBox_MouseEnter(sender As Object, e As EventArgs) Handles Me.MouseEnter
        ' Enabled here is this class's property, so it reflects m_Enabled.
        If Not DesignMode AndAlso Enabled = True Then
            mouseHovering = True
            mouseHoveringOut = False
            mouseHoveringClicked = False

            ' The ramp only runs when unchecked, since the hover fill is only drawn in that state.
            If Checked = False Then
                ColorRamp.Direction = ColorRamp.Directions.Forwards
                ColorRamp.StartAnimation()
            End If
        End If
    End Sub

    Private Sub MetroCheckBox_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
        If Not DesignMode AndAlso Enabled = True AndAlso Checked = False Then
            ' After a click unchecks the box, the first leave just consumes the flag instead of
            ' fading out.
            If mouseHoveringClicked = False Then
                mouseHovering = False
                mouseHoveringOut = True

                ColorRamp.Direction = ColorRamp.Directions.Backwards
                ColorRamp.StartAnimation()
            Else
                mouseHoveringClicked = False
            End If
        End If
    End Sub

    Private Sub MetroCheckBox_WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs)
        RecreateColors()
    End Sub

    Private Sub ColorRamp_ColorChanging(sender As Object, e As ColorRamp.ColorChangedEventArgs) Handles ColorRamp.ColorChanging
        ' On the last ramp step, clearing the fade-out flag stops the hover fill from being drawn,
        ' once mouseHovering is also False.
        If e.RampTotal = e.RampIndex AndAlso mouseHoveringOut Then
            mouseHoveringOut = False 'just making sure...
        End If

        ' Ramp brushes exist because the ramp was built with CreateRampBrushes set.
        hoverBrush = e.Brush
        Invalidate()
    End Sub

    Private Sub Subscription_PropertyChanged(e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
        RecreateColors()
        Invalidate()
    End Sub

#End Region

    Private activeTextBrush As Brush
    Private activeFillBrush As Brush
    Private activeBorderPen As Pen

    Private Sub InitialiseForParent()
        ' FindForm returns Nothing until the control sits on a form, so this runs from both
        ' HandleCreated and OnLayout; once a MetroForm is found it is not looked up again until
        ' the handle is destroyed.
        If _metroForm Is Nothing Then
            Dim candidateForm = FindForm()

            If TypeOf candidateForm Is MetroForm Then
                _metroForm = DirectCast(candidateForm, MetroForm)
                If Not handlersInstalled Then
                    MetroForm.AddFormDragger(Me)
                    AddHandler _metroForm.WindowActivityChanged, AddressOf MetroCheckBox_WindowActivityChanged
                    RecreateColors()
                    handlersInstalled = True
                End If
            End If
        End If
    End Sub

    Private Sub RecreateColors()
        If ColorRamp Is Nothing Then
            ' The ramp is built once with 32 steps and a brush per step; later calls reuse it.
            ColorRamp = New ColorRamp With {.CreateRampBrushes = True, .Steps = 32}
        Else
            ' Stopping first keeps a running animation from emitting brushes of the old ramp while
            ' it is rebuilt.
            ColorRamp.StopAnimation()
        End If

        ' Forwards runs from the back colour to AccentLightLight; Backwards returns to the back
        ' colour.
        ColorRamp.StartColor = BackColor
        ColorRamp.EndColor = MetroBackend.ActiveTheme.Colors.AccentLightLight
        ColorRamp.CreateRamp()

        If m_Enabled Then
            activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlText
            ' The accent fill is used only when the form is known and active. Before a MetroForm
            ' is found, or while the form is inactive, the mark is grey.
            activeFillBrush = If(_metroForm IsNot Nothing AndAlso _metroForm.IsActive, MetroBackend.ActiveTheme.Brushes.Accent, MetroBackend.ActiveTheme.Brushes.ControlGreyText)
            activeBorderPen = MetroBackend.ActiveTheme.Pens.ControlDarkDark
        Else
            activeTextBrush = MetroBackend.ActiveTheme.Brushes.ControlGreyText
            activeFillBrush = MetroBackend.ActiveTheme.Brushes.AccentDisabled
            activeBorderPen = MetroBackend.ActiveTheme.Pens.Control
        End If
        Invalidate()
    End Sub

End Class
End Namespace
