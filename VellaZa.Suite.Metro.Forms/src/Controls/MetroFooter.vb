' Implements a footer panel that holds three right-anchored buttons (okay, cancel, auxiliary).
' Each button shows only while its text is non-empty, and its clicks are raised again as the
' footer's own events. A text change that flips a button's visibility runs RecalculateButtons,
' which lays the buttons out right to left from the panel's right edge. When the handle is created
' inside a MetroForm, the panel becomes a drag surface and follows the form's activation to switch
' its BackColor. SetupDefaultButtons maps the buttons onto the owner form's AcceptButton and
' CancelButton from the texts present at call time.
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports VellaZa.Suite.Metro.Themes
Imports System.Xml.Serialization

Namespace Controls
<DefaultProperty("ButtonOkayText")>
<DefaultEvent("OkayClicked")>
Public Class MetroFooter
    Inherits Panel

    ''' <summary>
    ''' The sender is the footer, not the button, and each raise gets a fresh, empty argument
    ''' object.
    ''' </summary>
    Public Event OkayClicked(sender As Object, e As MetroFooter.OkayClickedEventArgs)
    Public Class OkayClickedEventArgs
        Inherits EventArgs

        Public Sub New()
        End Sub
    End Class
    Public Event CancelClicked(sender As Object, e As MetroFooter.CancelClickedEventArgs)
    Public Class CancelClickedEventArgs
        Inherits EventArgs

        Public Sub New()
        End Sub
    End Class
    Public Event AuxillaryClicked(sender As Object, e As MetroFooter.AuxillaryClickedEventArgs)
    Public Class AuxillaryClickedEventArgs
        Inherits EventArgs

        Public Sub New()
        End Sub
    End Class

    Private _metroForm As MetroForm
    ''' <summary>
    ''' Only the ThemeColor setter and SetAccents turn this selection into actual colors.
    ''' </summary>
    Protected Friend _themeColor As AccentedColors = AccentedColors.Accent
    Protected Friend _themeForeColor As Color
    ''' <summary>
    ''' Rebuilt on every ThemeColor assignment after the previous brush is disposed.
    ''' </summary>
    Protected Friend _themeForeColorBrush As SolidBrush

    ''' <summary>
    ''' An empty text keeps the matching button hidden, so all three buttons start hidden.
    ''' </summary>
    Private _buttonOkayText As String = ""
    Private _buttonCancelText As String = ""
    Private _buttonAuxillaryText As String = ""

    Public Sub New()
        InitializeComponent()
        ' UserPaint with OptimizedDoubleBuffer lets OnPaint draw the whole surface without
        ' flicker, and ResizeRedraw repaints on every resize; UpdateStyles applies the new flags
        ' at once.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or
                ControlStyles.UserPaint Or
                ControlStyles.OptimizedDoubleBuffer Or
                ControlStyles.ResizeRedraw Or
                ControlStyles.ContainerControl Or
                ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()

        ' Horizontal placement is left to RecalculateButtons; the top-right anchor keeps each
        ' button at a fixed distance from the right edge as the footer widens.
        _buttonOkay = New MetroButton
        _buttonOkay.Visible = False
        _buttonOkay.Top = 7
        _buttonOkay.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)

        _buttonCancel = New MetroButton
        _buttonCancel.Visible = False
        _buttonCancel.Top = 7
        _buttonCancel.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)

        _buttonAuxillary = New MetroButton
        _buttonAuxillary.Visible = False
        _buttonAuxillary.Top = 7
        _buttonAuxillary.Anchor = (AnchorStyles.Top Or AnchorStyles.Right)

        Controls.AddRange(New MetroButton() {_buttonOkay, _buttonCancel, _buttonAuxillary})
        ' Going through the property, not the field, computes the themed color and sets BackColor
        ' and the brush.
        ThemeColor = AccentedColors.Accent
    End Sub

    ''' <summary>
    ''' Clearing after the base call paints over anything the base drew; the child buttons paint
    ''' themselves on top.
    ''' </summary>
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' Fills the whole surface with the current BackColor.
        e.Graphics.Clear(BackColor)
    End Sub
    ''' <summary>
    ''' Binding waits for the handle because FindForm only finds a form once the panel is parented.
    ''' Nothing is attached when the top-level form is not a MetroForm.
    ''' </summary>
    Private Sub MetroFooter_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        If TypeOf FindForm() Is MetroForm Then
            _metroForm = FindForm()
            MetroForm.AddFormDragger(Me)
            AddHandler _metroForm.Activated, AddressOf Form_Activated
            AddHandler _metroForm.Deactivate, AddressOf Form_Deactivated
            AddHandler _metroForm.FormClosing, AddressOf Form_Closing
        End If
    End Sub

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
    <DefaultValue(GetType(AccentedColors), "Accent")>
    Public Property ThemeColor() As AccentedColors
        Get
            Return _themeColor
        End Get
        Set(value As AccentedColors)
            _themeColor = value
            ' GetThemedColor receives the current BackColor and ForeColor, and the result then
            ' replaces BackColor, so each later assignment starts from the color chosen by the
            ' previous one.
            _themeForeColor = GetThemedColor(_themeColor, BackColor, ForeColor)
            _themeForeColorBrush?.Dispose()
            _themeForeColorBrush = New SolidBrush(_themeForeColor)
            BackColor = _themeForeColor
        End Set
    End Property

    Private Sub MetroFooter_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Setting the field to Nothing keeps a later ThemeColor assignment from disposing the
        ' brush a second time.
        _themeForeColorBrush?.Dispose()
        _themeForeColorBrush = Nothing
    End Sub

    Private Sub Form_Activated(sender As Object, e As EventArgs)
        SetAccents(True)
    End Sub

    Private Sub Form_Deactivated(sender As Object, e As EventArgs)
        SetAccents(False)
    End Sub

    Private Sub Form_Closing(sender As Object, e As FormClosingEventArgs)
        ' FormClosing handlers that ran earlier may have cancelled the close; the handlers stay
        ' attached then, so activation tracking continues while the form stays open.
        If e.Cancel Then Return
        RemoveHandler _metroForm.Activated, AddressOf Form_Activated
        RemoveHandler _metroForm.Deactivate, AddressOf Form_Deactivated
        RemoveHandler _metroForm.FormClosing, AddressOf Form_Closing
    End Sub

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ButtonOkayText As String
        Get
            Return _buttonOkayText
        End Get
        Set(value As String)
            _buttonOkayText = value
            _buttonOkay.Text = _buttonOkayText
            ' AndAlso binds tighter than OrElse, so layout reruns only when the text crosses
            ' between empty and non-empty against the current visibility: changing "OK" to "Okay"
            ' while the button is visible skips RecalculateButtons.
            If _buttonOkayText.IsNotEmpty() AndAlso Not _buttonOkay.Visible OrElse _buttonOkayText.IsEmpty AndAlso _buttonOkay.Visible Then
                RecalculateButtons()
            End If
        End Set
    End Property
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ButtonCancelText As String
        Get
            Return _buttonCancelText
        End Get
        Set(value As String)
            _buttonCancelText = value
            _buttonCancel.Text = _buttonCancelText
            If _buttonCancelText.IsNotEmpty AndAlso Not _buttonCancel.Visible OrElse _buttonCancelText.IsEmpty AndAlso _buttonCancel.Visible Then
                RecalculateButtons()
            End If
        End Set
    End Property
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ButtonAuxillaryText As String
        Get
            Return _buttonAuxillaryText
        End Get
        Set(value As String)
            _buttonAuxillaryText = value
            _buttonAuxillary.Text = _buttonAuxillaryText
            If _buttonAuxillaryText.IsNotEmpty AndAlso Not _buttonAuxillary.Visible OrElse _buttonAuxillaryText.IsEmpty AndAlso _buttonAuxillary.Visible Then
                RecalculateButtons()
            End If
        End Set
    End Property
    Private WithEvents _buttonOkay As MetroButton

    <XmlIgnore>
    <JsonIgnore>
    <Browsable(False)>
    Public ReadOnly Property ButtonOkay As MetroButton
        Get
            Return _buttonOkay
        End Get
    End Property
    Private WithEvents _buttonCancel As MetroButton

    <XmlIgnore>
    <JsonIgnore>
    <Browsable(False)>
    Public ReadOnly Property ButtonCancel As MetroButton
        Get
            Return _buttonCancel
        End Get
    End Property
    Private WithEvents _buttonAuxillary As MetroButton

    <XmlIgnore>
    <JsonIgnore>
    <Browsable(False)>
    Public ReadOnly Property ButtonAuxillary As MetroButton
        Get
            Return _buttonAuxillary
        End Get
    End Property

    ''' <summary>
    ''' The click is re-raised as the footer's own event so callers can subscribe to the footer.
    ''' </summary>
    Private Sub _buttonOkay_Click(sender As Object, e As EventArgs) Handles _buttonOkay.Click
        RaiseEvent OkayClicked(Me, New OkayClickedEventArgs)
    End Sub
    Private Sub _buttonCancel_Click(sender As Object, e As EventArgs) Handles _buttonCancel.Click
        RaiseEvent CancelClicked(Me, New CancelClickedEventArgs)
    End Sub
    Private Sub _buttonAuxillary_Click(sender As Object, e As EventArgs) Handles _buttonAuxillary.Click
        RaiseEvent AuxillaryClicked(Me, New AuxillaryClickedEventArgs)
    End Sub

    Public Sub SetupDefaultButtons()
        ' Falls back to FindForm so the call also works before HandleCreated has stored the
        ' MetroForm; with no form at all nothing changes.
        Dim ownerForm As Form = _metroForm
        If ownerForm Is Nothing Then ownerForm = FindForm()
        If ownerForm IsNot Nothing Then
            ' With only a cancel text, Enter activates the cancel button, which is bolded in the
            ' okay button's font. Otherwise okay becomes the bold accept button and cancel the
            ' Escape button, each only when its text is set.
            If _buttonOkayText.IsEmpty AndAlso _buttonCancelText.IsNotEmpty Then
                _buttonCancel.Font = New Font(_buttonOkay.Font.Name, _buttonOkay.Font.Size, FontStyle.Bold)
                ownerForm.AcceptButton = _buttonCancel
            Else
                If _buttonOkayText.IsNotEmpty Then
                    _buttonOkay.Font = New Font(_buttonOkay.Font.Name, _buttonOkay.Font.Size, FontStyle.Bold)
                    ownerForm.AcceptButton = _buttonOkay
                End If
                If _buttonCancelText.IsNotEmpty Then
                    ownerForm.CancelButton = _buttonCancel
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' All three positions are computed even for hidden buttons, so a hidden cancel still reserves
    ''' its slot. With Width 400 and each button 75 wide: cancel 318, okay 238, auxiliary 158.
    ''' </summary>
    Private Sub RecalculateButtons()
        _buttonOkay.Visible = _buttonOkayText.IsNotEmpty
        _buttonCancel.Visible = _buttonCancelText.IsNotEmpty
        _buttonAuxillary.Visible = _buttonAuxillaryText.IsNotEmpty

        _buttonCancel.Left = Width - _buttonCancel.Width - 7
        _buttonOkay.Left = _buttonCancel.Left - _buttonOkay.Width - 5
        _buttonAuxillary.Left = _buttonOkay.Left - _buttonAuxillary.Width - 5
    End Sub

    Public Sub SetAccents(active As Boolean)
        ' Active uses GetThemedColor with ForeColor and BackColor in that order; inactive falls
        ' back to the theme's ControlLightLight.
        BackColor = If(active, GetThemedColor(_themeColor, ForeColor, BackColor), ActiveTheme.Colors.ControlLightLight)
        Invalidate()
    End Sub

End Class
End Namespace
