' Draws a group box by hand: a one-pixel frame in the themed color, with the top edge broken where
' the caption sits, and the caption text at the left. Recalculate measures the caption whenever
' the text, font, theme color or owning form's activity changes. OnPaint uses that cached size to
' place the gap. A backend subscription's property change re-applies ThemeColor to rebuild the pen
' and brush. The box binds to the enclosing MetroForm as a drag surface and activity listener on
' each parent change, and unbinds when its handle is destroyed.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports VellaZa.Suite.Metro.Themes
Imports System.Xml.Serialization

Namespace Controls
<DefaultEvent("Click")>
<DefaultProperty("Text")>
<ToolboxItem(True)>
Public Class MetroGroupBox
    Inherits GroupBox

    Friend WithEvents Subscription As MetroBackend.Subscription

    Protected Friend _themeColor As AccentedColors = AccentedColors.AccentLightLight
    Public Sub New()
        InitializeComponent()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or
                 ControlStyles.UserPaint Or
                 ControlStyles.OptimizedDoubleBuffer Or
                 ControlStyles.SupportsTransparentBackColor Or
                 ControlStyles.ResizeRedraw, True)

        ' The subscription is created and passed to AddSubscription before the first ThemeColor
        ' assignment.
        Subscription = New MetroBackend.Subscription(Me)
        AddSubscription(Subscription)
        ' Re-assigning the field through the property creates the pen; without it OnPaint would
        ' draw with Nothing. Recalculate(False) then measures the caption without requesting a
        ' repaint.
        ThemeColor = _themeColor
        Recalculate(False)
    End Sub

#Region "TextSize"
    ''' <summary>
    ''' Cached caption size, read by OnPaint to position the frame's gap and top line.
    ''' </summary>
    Private textSize As Size

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        Recalculate()
    End Sub

    Protected Overrides Sub OnFontChanged(e As EventArgs)
        MyBase.OnFontChanged(e)
        Recalculate()
    End Sub
#End Region

#Region "Border"
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' With a caption 60 wide and 15 high: y = 15 \ 2 + 1 = 8, the left stub runs from 0 to 7,
        ' and the right segment starts at x = 7 + 60 - 2 = 65, leaving the gap over the text drawn
        ' at (7, 0).
        Dim x As Integer = 3 + 4 + textSize.Width - 2
        Dim y As Integer = textSize.Height \ 2 + 1
        e.Graphics.DrawLine(_themeForeColorPen, 0, y, 3 + 4, y)
        e.Graphics.DrawLine(_themeForeColorPen, x, y, ClientRectangle.Width - 1, y)
        e.Graphics.DrawLine(_themeForeColorPen, 0, y, 0, ClientRectangle.Height - 1)
        e.Graphics.DrawLine(_themeForeColorPen, 0, ClientRectangle.Height - 1, ClientRectangle.Width - 1, ClientRectangle.Height - 1)
        e.Graphics.DrawLine(_themeForeColorPen, ClientRectangle.Width - 1, y, ClientRectangle.Width - 1, ClientRectangle.Height - 1)

        ' Draw the text.
        If Text.IsNotEmpty Then TextRenderer.DrawText(e.Graphics, Text, Font, New Point(3 + 4, 0), ForeColor)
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
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(AccentedColors), "AccentLightLight")>
    Public Property ThemeColor() As AccentedColors
        Get
            Return _themeColor
        End Get
        Set(value As AccentedColors)
            _themeColor = value
            ' Unlike the footer, BackColor is not replaced here, so repeated assignments always
            ' start from the same inputs.
            _themeForeColor = GetThemedColor(_themeColor, BackColor, ForeColor)
            If _themeForeColorBrush IsNot Nothing Then _themeForeColorBrush.Dispose()
            If _themeForeColorPen IsNot Nothing Then _themeForeColorPen.Dispose()
            _themeForeColorBrush = New SolidBrush(_themeForeColor)
            _themeForeColorPen = New Pen(_themeForeColor)
            Recalculate()
        End Set
    End Property
#End Region

#Region "MetroForm"
    Private _metroForm As MetroForm
    ''' <summary>
    ''' The previous form is unbound first, so moving the box between forms leaves no handler or
    ''' dragger on the old one.
    ''' </summary>
    Private Sub MetroGroupBox_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
        If _metroForm IsNot Nothing Then
            RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroGroupBox_WindowActivityChanged
            _metroForm.RemoveFormDragger(Me)
            _metroForm = Nothing
        End If
        If TypeOf FindForm() Is MetroForm Then
            _metroForm = FindForm()
            MetroForm.AddFormDragger(Me)
            AddHandler _metroForm.WindowActivityChanged, AddressOf MetroGroupBox_WindowActivityChanged
        End If
    End Sub

    ''' <summary>
    ''' The form reference is kept, so a later parent change unbinds it again before rebinding.
    ''' </summary>
    Private Sub MetroGroupBox_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        If _metroForm IsNot Nothing Then
            RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroGroupBox_WindowActivityChanged
            _metroForm.RemoveFormDragger(Me)
        End If
    End Sub
#End Region

#Region "Subscription"
    ''' <summary>
    ''' Activity changes only re-measure and repaint; the colors are not recomputed here.
    ''' </summary>
    Private Sub MetroGroupBox_WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs)
        Recalculate()
    End Sub

    Private Sub Subscription_PropertyChanged(e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
        ' Re-applying the current value recomputes the themed color and rebuilds the pen and brush
        ' from the backend's changed state.
        ThemeColor = _themeColor
        Invalidate()
    End Sub
#End Region

#Region "Methods"
    Protected Friend _themeForeColor As Color = ActiveTheme.Colors.AccentLightLight
    Protected Friend _themeForeColorPen As Pen
    Protected Friend _themeForeColorBrush As SolidBrush
    ''' <summary>
    ''' The Using block disposes the temporary Graphics used for measuring. Callers pass False only
    ''' when a repaint is not yet wanted, as in the constructor.
    ''' </summary>
    Private Sub Recalculate(Optional ByVal forceInvalidate As Boolean = True)
        ' Measure the size of the text.
        Using gfx As Graphics = CreateGraphics()
            textSize = TextRenderer.MeasureText(gfx, Text, Font)
        End Using

        If forceInvalidate Then Invalidate()
    End Sub

    Private Sub MetroGroupBox_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Both GDI objects are released, each only if it was created.
        If _themeForeColorBrush IsNot Nothing Then _themeForeColorBrush.Dispose()
        If _themeForeColorPen IsNot Nothing Then _themeForeColorPen.Dispose()
    End Sub
#End Region
End Class
End Namespace
