' Implements a footer panel with up to three right-aligned dialog buttons (Okay, Cancel,
' Auxillary) that fills itself with a theme-derived colour. The constructor builds the buttons and
' subscribes to the Metro backend. Setting each button's text decides whether that button is
' shown, and RecalculateButtons then lays the buttons out from the right edge. When the handle is
' created, the footer binds to its containing MetroForm and listens to the form's activation. It
' then switches between the accent colour and a grey colour through SetAccents, and it turns the
' button clicks into its own events.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft
Imports FW.ExtensionMethods

Namespace Forms.Controls.Metro
''' <summary>
''' A metro-like footer with dialog buttons.
''' </summary>
<DefaultProperty("ButtonOkayText")>
<DefaultEvent("OkayClicked")>
<XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroFooter")>
Public Partial Class MetroFooter : Inherits Panel
    ''' <summary>
    ''' Registered with MetroBackend in the constructor; its PropertyChanged event makes the footer
    ''' reapply its accent colour for the owning form's current activity state.
    ''' </summary>
    Friend WithEvents Subscription As MetroBackend.Subscription

#Region " Constructors "

    Public Sub New()
        Me.InitializeComponent
        Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or
                    ControlStyles.AllPaintingInWmPaint Or
                    ControlStyles.ResizeRedraw Or
                    ControlStyles.ContainerControl Or
                    ControlStyles.UserPaint Or
                    ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles
        ' The buttons start hidden and are shown only once RecalculateButtons sees non-empty text
        ' for them; the right anchor keeps them at the right edge when the parent resizes.
        Me._buttonOkay = New MetroButton With {.Visible = False, .Top = 7, .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Me._buttonCancel = New MetroButton With {.Visible = False, .Top = 7, .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        Me._buttonAuxillary = New MetroButton With {.Visible = False, .Top = 7, .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
        ' NeverDim is set on all three buttons, so their text stays undimmed on the footer's
        ' coloured background.
        Me.ButtonOkay.ForeColorMode = MetroButton.ForeColorModeFlag.NeverDim
        Me.ButtonCancel.ForeColorMode = MetroButton.ForeColorModeFlag.NeverDim
        Me.ButtonAuxillary.ForeColorMode = MetroButton.ForeColorModeFlag.NeverDim
        Me.Controls.AddRange({Me._buttonOkay, Me._buttonCancel, Me._buttonAuxillary})

        ' The subscription is skipped when DesignMode reports a design surface, so the designer's
        ' instance does not follow theme changes.
        If Not Me.DesignMode Then
            Me.Subscription = New MetroBackend.Subscription(Me)
            MetroBackend.AddSubscription(Me.Subscription)
        End If

        ' Going through the property setter computes _themeForeColor and creates the brush, which
        ' OnPaint depends on.
        Me.ThemeColor = FW.Themes.AccentedColor.Accent
    End Sub


    Public Event OkayClicked(ByVal sender As Object, ByVal e As OkayClickedEventArgs)
    Public Event CancelClicked(ByVal sender As Object, ByVal e As CancelClickedEventArgs)
    Public Event AuxillaryClicked(ByVal sender As Object, ByVal e As AuxillaryClickedEventArgs)

#End Region

#Region " Overridden Methods "

    ''' <summary>
    ''' Resizing changes Width, and RecalculateButtons measures every button position from Width.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
        MyBase.OnResize(eventargs)
        Me.RecalculateButtons
    End Sub

    ''' <summary>
    ''' Fills the whole client area with the current accent or grey colour; the buttons are child
    ''' controls and paint themselves over this fill.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        e.Graphics.Clear(Me._themeForeColor)
    End Sub

#End Region

#Region " Properties & Fields "


    Private _metroForm As MetroForm

    ''' <summary>
    ''' Gets the form this control is drawn on top of.
    ''' </summary>
    ''' <value>The containing form.</value>
    ''' <remarks>For internal use only!</remarks>
    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <XmlIgnore>
    <Json.JsonIgnore>
    Public ReadOnly Property MetroForm() As MetroForm
        Get
            Return Me._metroForm
        End Get
    End Property

    ''' <summary>
    ''' The accent choice is kept separately from the resolved colour, so that SetAccents and
    ''' ThemeColor can resolve it again against BackColor and ForeColor.
    ''' </summary>
    Protected Friend _themeColor As FW.Themes.AccentedColor = FW.Themes.AccentedColor.Accent
    Protected Friend _themeForeColor As Color
    Protected Friend _themeForeColorBrush As SolidBrush


    ''' <summary>
    ''' Gets or sets the font color of this control.
    ''' </summary>
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(FW.Themes.AccentedColor), "Accent")>
    Public Property ThemeColor As FW.Themes.AccentedColor
        Get
            Return Me._themeColor
        End Get
        Set(ByVal value As FW.Themes.AccentedColor)
            ' GetThemedColor resolves the accent against the current BackColor and ForeColor; the
            ' old brush is disposed before it is replaced, so that repeated sets do not leak GDI
            ' handles.
            Me._themeColor = value
            Me._themeForeColor = MetroBackend.GetThemedColor(Me._themeColor, Me.BackColor, Me.ForeColor)
            If Me._themeForeColorBrush IsNot Nothing Then Me._themeForeColorBrush.Dispose()
            Me._themeForeColorBrush = New SolidBrush(Me._themeForeColor)
        End Set
    End Property

    Private _buttonOkayText As String = ""
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ButtonOkayText As String
        Get
            Return Me._buttonOkayText
        End Get
        Set(ByVal value As String)
            ' The text goes to the button straight away, but a relayout runs only when the
            ' visibility has to flip: text became non-empty while the button is hidden, or became
            ' empty while it is shown. Changing one non-empty text to another therefore keeps the
            ' current layout.
            Me._buttonOkayText = value
            Me._buttonOkay.Text = Me._buttonOkayText
            If Me._buttonOkayText.IsNotEmpty AndAlso Not Me._buttonOkay.Visible OrElse Me._buttonOkayText.IsEmpty(True) AndAlso Me._buttonOkay.Visible Then Me.RecalculateButtons
        End Set
    End Property

    Private _buttonCancelText As String = ""
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ButtonCancelText As String
        Get
            Return Me._buttonCancelText
        End Get
        Set(ByVal value As String)
            ' Same rule as ButtonOkayText, applied to the Cancel button.
            Me._buttonCancelText = value
            Me._buttonCancel.Text = Me._buttonCancelText
            If Me._buttonCancelText.IsNotEmpty AndAlso Not Me._buttonCancel.Visible OrElse Me._buttonCancelText.IsEmpty(True) AndAlso Me._buttonCancel.Visible Then Me.RecalculateButtons
        End Set
    End Property

    Private _buttonAuxillaryText As String = ""
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ButtonAuxillaryText As String
        Get
            Return Me._buttonAuxillaryText
        End Get
        Set(ByVal value As String)
            ' Same rule as ButtonOkayText, applied to the Auxillary button.
            Me._buttonAuxillaryText = value
            Me._buttonAuxillary.Text = Me._buttonAuxillaryText
            If Me._buttonAuxillaryText.IsNotEmpty AndAlso Not Me._buttonAuxillary.Visible OrElse Me._buttonAuxillaryText.IsEmpty(True) AndAlso Me._buttonAuxillary.Visible Then Me.RecalculateButtons
        End Set
    End Property

    Private WithEvents _buttonOkay As MetroButton  'Need to live over designer initializations
    <XmlIgnore>
    <Json.JsonIgnore>
    <Browsable(False)>
    Public ReadOnly Property ButtonOkay As MetroButton
        Get
            Return Me._buttonOkay
        End Get
    End Property

    Private WithEvents _buttonCancel As MetroButton 'Need to live over designer initializations
    <XmlIgnore>
    <Json.JsonIgnore>
    <Browsable(False)>
    Public ReadOnly Property ButtonCancel As MetroButton
        Get
            Return Me._buttonCancel
        End Get
    End Property

    Private WithEvents _buttonAuxillary As MetroButton 'Need to live over designer initializations
    <XmlIgnore>
    <Json.JsonIgnore>
    <Browsable(False)>
    Public ReadOnly Property ButtonAuxillary As MetroButton
        Get
            Return Me._buttonAuxillary
        End Get
    End Property

#End Region

#Region " Method Handles "

    Private Sub MetroFooter_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleCreated
        ' Binding happens only when the control sits on a MetroForm; on any other form the footer
        ' keeps its constructor colour and never reacts to activation.
        Dim parentForm As Form = Me.FindForm()
        If TypeOf parentForm Is MetroForm Then
            Me._metroForm = DirectCast(parentForm, MetroForm)
            Me.MetroForm.AddFormDragger(Me)

            ' Each button gets the form reference before InitialiseForParent and RecreateColors
            ' are called, and those two calls run in that order for every button.
            Me.ButtonOkay._metroForm = Me._metroForm
            Me.ButtonCancel._metroForm = Me._metroForm
            Me.ButtonAuxillary._metroForm = Me._metroForm

            Me.ButtonOkay.InitialiseForParent()
            Me.ButtonCancel.InitialiseForParent()
            Me.ButtonAuxillary.InitialiseForParent()

            Me.ButtonOkay.RecreateColors()
            Me.ButtonCancel.RecreateColors()
            Me.ButtonAuxillary.RecreateColors()

            ' These three handlers are detached again in Form_Closed.
            AddHandler Me._metroForm.Activated, AddressOf Me.Form_Activated
            AddHandler Me._metroForm.Deactivate, AddressOf Me.Form_Deactivated
            AddHandler Me._metroForm.FormClosed, AddressOf Me.Form_Closed
        End If
    End Sub

    ''' <summary>
    ''' Activation restores the themed accent, and deactivation switches to the theme's grey text
    ''' colour.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As EventArgs)
        Me.SetAccents(True)
    End Sub

    Private Sub Form_Deactivated(ByVal sender As Object, ByVal e As EventArgs)
        Me.SetAccents(False)
    End Sub

    ''' <summary>
    ''' Detaching here means the form no longer references this footer through these events once it
    ''' closes. FormClosed is not raised when closing is cancelled, so a form that stays open keeps them.
    ''' </summary>
    Private Sub Form_Closed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        RemoveHandler Me._metroForm.Activated, AddressOf Me.Form_Activated
        RemoveHandler Me._metroForm.Deactivate, AddressOf Me.Form_Deactivated
        RemoveHandler Me._metroForm.FormClosed, AddressOf Me.Form_Closed
    End Sub

    Private Sub MetroFooter_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Releases the brush the ThemeColor setter created; setting it to Nothing also stops a
        ' later ThemeColor set from disposing it a second time.
        If Me._themeForeColorBrush IsNot Nothing Then Me._themeForeColorBrush.Dispose()
        Me._themeForeColorBrush = Nothing
    End Sub
    

    Private Sub _buttonOkay_Click(sender As Object, e As EventArgs) Handles _buttonOkay.Click
        ' The sender is the footer itself, not the button that was clicked; the argument objects
        ' carry no data.
        RaiseEvent OkayClicked(Me, New OkayClickedEventArgs())
    End Sub

    Private Sub _buttonCancel_Click(sender As Object, e As EventArgs) Handles _buttonCancel.Click
        RaiseEvent CancelClicked(Me, New CancelClickedEventArgs())
    End Sub

    Private Sub _buttonAuxillary_Click(sender As Object, e As EventArgs) Handles _buttonAuxillary.Click
        RaiseEvent AuxillaryClicked(Me, New AuxillaryClickedEventArgs())
    End Sub

    Private Sub Subscription_PropertyChanged(ByVal sender As Object, ByVal e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
        ' Without a bound MetroForm there is no activity state to follow, so theme changes are
        ' ignored until HandleCreated has found one.
        If Me._metroForm IsNot Nothing AndAlso TypeOf Me._metroForm Is MetroForm Then Me.SetAccents(Me._metroForm.IsActive)
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Falls back to FindForm when the handle has not yet bound a MetroForm, and does nothing when
    ''' the control is on no form.
    ''' </summary>
    Public Sub SetupDefaultButtons()
        Dim ownerForm As Form = Me._metroForm

        If ownerForm Is Nothing Then ownerForm = Me.FindForm

        If ownerForm IsNot Nothing Then
            ' When only Cancel has text, it becomes the bold AcceptButton so that Enter presses
            ' it, and the method returns before CancelButton is set. Its bold font copies the name
            ' and size of the Okay button's font.
            If Me._buttonOkayText.IsEmpty(True) AndAlso Me._buttonCancelText.IsNotEmpty Then
                Me._buttonCancel.Font = New Font(Me._buttonOkay.Font.Name, Me._buttonOkay.Font.Size, FontStyle.Bold)
                ownerForm.AcceptButton = Me._buttonCancel
                Return
            End If
            ' In the normal case Okay becomes the bold AcceptButton, and Cancel, if it has text,
            ' is bound as the form's CancelButton for Escape.
            If Me._buttonOkayText.IsNotEmpty Then
                Me._buttonOkay.Font = New Font(Me._buttonOkay.Font.Name, Me._buttonOkay.Font.Size, FontStyle.Bold)
                ownerForm.AcceptButton = Me._buttonOkay
            End If
            If Me._buttonCancelText.IsNotEmpty Then ownerForm.CancelButton = Me._buttonCancel
        End If
    End Sub

    ''' <summary>
    ''' Shows each button only when its text is non-empty, then places the buttons from right to
    ''' left with a 6 px right margin and 4 px gaps. Positions are set whether or not a button is
    ''' visible, so each button keeps a fixed slot. For example, with Width 400 and every button 75
    ''' wide, Cancel.Left is 319, Okay.Left is 240 and Auxillary.Left is 161, even when Cancel is
    ''' hidden.
    ''' </summary>
    Private Sub RecalculateButtons()
        If Me._buttonOkay IsNot Nothing Then Me._buttonOkay.Visible = Me._buttonOkayText.IsNotEmpty
        If Me._buttonCancel IsNot Nothing Then Me._buttonCancel.Visible = Me._buttonCancelText.IsNotEmpty
        If Me._buttonAuxillary IsNot Nothing Then Me._buttonAuxillary.Visible = Me._buttonAuxillaryText.IsNotEmpty
        If Me._buttonCancel IsNot Nothing Then Me._buttonCancel.Left = Me.Width - Me._buttonCancel.Width - 6
        If Me._buttonOkay IsNot Nothing Then Me._buttonOkay.Left = Me._buttonCancel.Left - Me._buttonOkay.Width - 4
        If Me._buttonAuxillary IsNot Nothing Then Me._buttonAuxillary.Left = Me._buttonOkay.Left - Me._buttonAuxillary.Width - 4
    End Sub

    ''' <summary>
    ''' Only _themeForeColor changes, and Invalidate makes OnPaint use it; the brush built by
    ''' ThemeColor stays as it was.
    ''' </summary>
    Public Sub SetAccents(ByVal active As Boolean)
        Me._themeForeColor = If(active, MetroBackend.GetThemedColor(Me._themeColor, Me.BackColor, Me.ForeColor), MetroBackend.ActiveTheme.Colors.AccentGreyText)
        Me.Invalidate
    End Sub

#End Region

    ''' <summary>
    ''' This class and the next two are empty EventArgs types that give each click event its own
    ''' signature.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroFooter.OkayClickedEventArgs")>
    Public Class OkayClickedEventArgs : Inherits EventArgs
        Public Sub New
        End Sub
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroFooter.CancelClickedEventArgs")>
    Public Class CancelClickedEventArgs : Inherits EventArgs
        Public Sub New
        End Sub
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroFooter.AuxillaryClickedEventArgs")>
    Public Class AuxillaryClickedEventArgs : Inherits EventArgs
        Public Sub New
        End Sub
    End Class

End Class
End Namespace
