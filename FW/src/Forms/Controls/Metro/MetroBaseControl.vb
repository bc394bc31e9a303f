' Abstract base for themed Metro controls that turns back and fore AccentedColor roles into
' concrete colors and brushes through MetroBackend and registers the control as a drag handle on
' its MetroForm. The colors are kept current when the backend theme, the control's own BackColor
' or ForeColor, or the hosting form's activity changes. Outside design mode the constructor
' subscribes to MetroBackend, and a theme notification re-runs both theme setters and then
' RecreateColors, which derived controls override. ParentChanged attaches to the form found
' through FindForm and HandleDestroyed detaches from it, so the two handlers must stay paired.
Imports System.ComponentModel
Imports FW.Themes
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace Forms.Controls.Metro
    <ToolboxItem(False)>
    Partial Public MustInherit Class MetroBaseControl

#Region "Variables"
        ''' <summary>
        ''' Set only by ParentChanged when the control's form is a MetroForm; it stays Nothing
        ''' otherwise, and HandleDestroyed checks it before detaching.
        ''' </summary>
        Protected Friend _metroForm As MetroForm
        ''' <summary>
        ''' Read only when ParentChanged runs, so changing it later neither adds nor removes a
        ''' dragger registration that already exists.
        ''' </summary>
        Private _allowFormDrag As Boolean = True
        ''' <summary>
        ''' Records whether AddFormDragger ran, so HandleDestroyed calls RemoveFormDragger only for
        ''' a registration this control made.
        ''' </summary>
        Private _addedAsFormDragger As Boolean
        Private _isFormActive As Boolean
        ''' <summary>
        ''' The default BackColor role is the only back role re-resolved when the control's
        ''' BackColor changes (see the BackColorChanged handler).
        ''' </summary>
        Protected Friend _backTheme As AccentedColor = AccentedColor.BackColor
        Protected Friend _backThemeColor As Color = BackColor
        Protected Friend _backThemeBrush As SolidBrush = New SolidBrush(BackColor)
        Protected Friend _foreTheme As AccentedColor = AccentedColor.ForeColor
        Protected Friend _foreThemeColor As Color = ForeColor
        Protected Friend _foreThemeBrush As SolidBrush = New SolidBrush(ForeColor)
        ''' <summary>
        ''' WithEvents lets the Handles clause on Subscription_PropertyChanged bind; it stays
        ''' Nothing when the constructor sees DesignMode as true, so no backend theme updates arrive
        ''' then.
        ''' </summary>
        Friend WithEvents Subscription As MetroBackend.Subscription
#End Region

#Region "Enums"
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum Sides
            None
            Left
            Right
        End Enum
#End Region

        ''' <summary>
        ''' Plain holder of four edge offsets with no validation; any integer, negative included, is
        ''' kept as given.
        ''' </summary>
        Public Class ImageMargin
            Public Property Left() As Integer
            Public Property Right() As Integer
            Public Property Top() As Integer
            Public Property Bottom() As Integer
        End Class

#Region "Events"
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Class ThemeColorChangedEventArgs
            Inherits EventArgs

            Private _oldTheme As AccentedColor = AccentedColor.Accent
            Private _newTheme As AccentedColor = AccentedColor.Accent
            Private _oldColor As Color = Color.Empty
            Private _newColor As Color = Color.Empty

            ''' <summary>
            ''' Carries both the role and the resolved color before and after, and both pairs can be
            ''' equal when a setter re-applies the same theme.
            ''' </summary>
            Public Sub New(oldTheme As AccentedColor, newTheme As AccentedColor, oldColor As Color, newColor As Color)
                _oldTheme = oldTheme
                _newTheme = newTheme
                _oldColor = oldColor
                _newColor = newColor
            End Sub

            Public ReadOnly Property OldTheme As AccentedColor
                Get
                    Return _oldTheme
                End Get
            End Property

            Public ReadOnly Property NewTheme As AccentedColor
                Get
                    Return _newTheme
                End Get
            End Property

            Public ReadOnly Property OldColor As Color
                Get
                    Return _oldColor
                End Get
            End Property

            Public ReadOnly Property NewColor As Color
                Get
                    Return _newColor
                End Get
            End Property
        End Class
        Public Event BackThemeChanged(sender As Object, e As ThemeColorChangedEventArgs)
        Public Event ForeThemeChanged(sender As Object, e As ThemeColorChangedEventArgs)
        Public Event WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs)
#End Region

#Region "Properties"
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        <XmlIgnore(), JsonIgnore()>
        Public ReadOnly Property MetroForm() As MetroForm
            Get
                Return _metroForm
            End Get
        End Property

        <Browsable(True), Category("Behavior"), DefaultValue(True)>
        <Description("Gets or sets if the main form can be dragged around via the control.")>
        Public Property AllowFormDrag As Boolean
            Get
                Return _allowFormDrag
            End Get
            Set
                _allowFormDrag = Value
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsFormActive() As Boolean
            Get
                Return _isFormActive
            End Get
        End Property

        <Browsable(True), Category("Appearance"), DefaultValue(GetType(AccentedColor), NameOf(AccentedColor.BackColor)), Description("")>
        Public Property BackTheme() As AccentedColor
            Get
                Return _backTheme
            End Get
            Set(value As AccentedColor)
                ' The prior role and color are captured before the fields change so the event
                ' reports the state being replaced.
                Dim oldTheme As AccentedColor = _backTheme
                Dim oldColor As Color = _backThemeColor
                _backTheme = value
                ' The result depends on the current BackColor and ForeColor as well as the role,
                ' which is why the color-changed handlers and the subscription re-run this setter.
                _backThemeColor = MetroBackend.GetThemedColor(_backTheme, BackColor, ForeColor)
                ' The old brush is released before a new one replaces it, since derived painting
                ' reads _backThemeBrush.
                _backThemeBrush?.Dispose()
                _backThemeBrush = New SolidBrush(_backThemeColor)
                Invalidate()
                ' Raised on every assignment, including the re-assignment of an unchanged role
                ' from the subscription or color handlers.
                RaiseEvent BackThemeChanged(Me, New ThemeColorChangedEventArgs(oldTheme, _backTheme, oldColor, _backThemeColor))
            End Set
        End Property

        <Browsable(True), Category("Appearance"), DefaultValue(GetType(AccentedColor), NameOf(AccentedColor.ForeColor)), Description("")>
        Public Property ForeTheme() As AccentedColor
            Get
                Return _foreTheme
            End Get
            Set(value As AccentedColor)
                Dim oldTheme As AccentedColor = _foreTheme
                Dim oldColor As Color = _foreThemeColor
                _foreTheme = value
                ' Resolved the same way as the back color, from the role plus the current
                ' BackColor and ForeColor.
                _foreThemeColor = MetroBackend.GetThemedColor(_foreTheme, BackColor, ForeColor)
                _foreThemeBrush = New SolidBrush(_foreThemeColor)
                Invalidate()
                RaiseEvent ForeThemeChanged(Me, New ThemeColorChangedEventArgs(oldTheme, _foreTheme, oldColor, _foreThemeColor))
            End Set
        End Property
#End Region

        Protected Sub New()
            InitializeComponent()
            ' Only outside design mode does the control register with MetroBackend; otherwise no
            ' theme notifications reach it.
            If Not DesignMode Then
                Subscription = New MetroBackend.Subscription(Me)
                MetroBackend.AddSubscription(Subscription)
            End If
        End Sub

        ''' <summary>
        ''' Recreates theme colors and redraws the control. Derived controls rebuild their own
        ''' brushes first, then call this.
        ''' </summary>
        Public Overridable Sub RecreateColors()
            Invalidate()
        End Sub

        ''' <summary>
        ''' A theme change resolves both themes again against the new theme, then lets the control
        ''' rebuild its colors.
        ''' </summary>
        Private Sub Subscription_PropertyChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
            ' Assigning each field back to its own property runs the setters, rebuilding the
            ' brushes and raising both changed events even though the roles are unchanged;
            ' RecreateColors comes last so overrides see the new brushes.
            BackTheme = _backTheme
            ForeTheme = _foreTheme
            RecreateColors()
        End Sub

        Private Sub MetroBaseControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
            ' FindForm walks up the parent chain; a control not yet on a MetroForm is left
            ' unattached and may attach on a later parent change.
            If TypeOf FindForm() Is MetroForm Then
                _metroForm = DirectCast(FindForm(), MetroForm)
                ' HandleDestroyed undoes both this subscription and the dragger registration
                ' below.
                AddHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseControl_WindowActivityChanged
                If _allowFormDrag Then
                    _metroForm.AddFormDragger(Me)
                    _addedAsFormDragger = True
                End If
            End If
        End Sub

        Private Sub MetroBaseControl_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
            If _metroForm IsNot Nothing Then
                RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseControl_WindowActivityChanged
                If _addedAsFormDragger Then _metroForm.RemoveFormDragger(Me)
                _addedAsFormDragger = False
            End If
        End Sub

        Private Sub MetroBaseControl_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
            ' Re-resolve only when the back role is BackColor; any other role keeps the color
            ' resolved at its last assignment.
            If _backTheme = AccentedColor.BackColor Then
                BackTheme = _backTheme
            End If
        End Sub

        Private Sub MetroBaseControl_ForeColorChanged(sender As Object, e As EventArgs) Handles Me.ForeColorChanged
            ' Same rule for the fore side: only the ForeColor role is refreshed when ForeColor
            ' changes.
            If _foreTheme = AccentedColor.ForeColor Then
                ForeTheme = _foreTheme
            End If
        End Sub

        Private Sub MetroBaseControl_WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs)
            ' Activity is stored before RecreateColors so overrides reading IsFormActive see the
            ' new state; the form's sender and arguments are then forwarded unchanged.
            _isFormActive = e.IsActive
            RecreateColors()
            RaiseEvent WindowActivityChanged(sender, e)
        End Sub
    End Class
End Namespace
