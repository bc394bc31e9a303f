' Base label control with a single themed fore color: ThemeColor resolves an AccentedColors role
' through MetroBackend into _themeForeColor and a matching brush. It also registers the label as a
' drag handle on its MetroForm and tracks that form's activity. ParentChanged first runs the
' HandleDestroyed cleanup to detach from the previous form, then attaches to the current one, and
' HandleCreated repeats that attach step. The brush is released when the control is disposed.
Imports System.ComponentModel
Imports VellaZa.Suite.Metro.Themes
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace Controls
    <ToolboxItem(False)>
    Partial Public Class MetroBaseLabelControl

#Region "Variables"
        Protected Friend _metroForm As MetroForm
        Private _allowFormDrag As Boolean = True
        Private _addedAsFormDragger As Boolean
        Private _isFormActive As Boolean
        ''' <summary>
        ''' _themeForeColor stays Color.Empty and the brush stays Nothing until ThemeColor is first
        ''' assigned, so the brush can be Nothing during painting.
        ''' </summary>
        Protected Friend _themeColor As Themes.AccentedColors = Themes.AccentedColors.ForeColor
        Protected Friend _themeForeColor As Color
        Protected Friend _themeForeColorBrush As SolidBrush
#End Region

#Region "Events"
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

        <Browsable(True), Category("Appearance"), DefaultValue(GetType(AccentedColors), NameOf(AccentedColors.ForeColor)), Description("")>
        Public Property ThemeColor() As AccentedColors
            Get
                Return _themeColor
            End Get
            Set(value As AccentedColors)
                _themeColor = value
                ' Resolved once per assignment; nothing here re-resolves when BackColor or
                ' ForeColor change afterwards.
                _themeForeColor = MetroBackend.GetThemedColor(_themeColor, BackColor, ForeColor)
                ' The old brush is released before the new one takes its place.
                If _themeForeColorBrush IsNot Nothing Then _themeForeColorBrush.Dispose()
                _themeForeColorBrush = New SolidBrush(_themeForeColor)
                Invalidate()
            End Set
        End Property
#End Region
        Public Sub New()
            InitializeComponent()
        End Sub

        Private Sub MetroBaseLabelControl_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
            ' Cleared after disposal so the null checks in ThemeColor and here skip an already
            ' released brush.
            If _themeForeColorBrush IsNot Nothing Then _themeForeColorBrush.Dispose()
            _themeForeColorBrush = Nothing
        End Sub

        Private Sub MetroBaseLabelControl_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
            ' Re-running the parent logic when a handle is created reattaches after a handle
            ' recreation, because HandleDestroyed had detached.
            MetroBaseLabelControl_ParentChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub MetroBaseLabelControl_ParentChanged(sender As Object, e As EventArgs) Handles Me.ParentChanged
            ' Cleanup comes first so the label leaves the previous form; _metroForm keeps that old
            ' value when the new parent chain has no MetroForm.
            MetroBaseLabelControl_HandleDestroyed(Me, EventArgs.Empty)
            If TypeOf FindForm() Is MetroForm Then
                _metroForm = FindForm()
                AddHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseLabelControl_WindowActivityChanged
                If _allowFormDrag Then
                    _metroForm.AddFormDragger(Me)
                    _addedAsFormDragger = True
                End If
            End If
        End Sub

        Private Sub MetroBaseLabelControl_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
            If _metroForm IsNot Nothing Then
                RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseLabelControl_WindowActivityChanged
                If _addedAsFormDragger Then _metroForm.RemoveFormDragger(Me)
                ' Reset so a later cleanup does not call RemoveFormDragger for a registration
                ' already removed.
                _addedAsFormDragger = False
            End If
        End Sub

        Private Sub MetroBaseLabelControl_WindowActivityChanged(sender As Object, e As MetroForm.WindowActivityChangedEventArgs)
            ' Only stores the activity and forwards the event; no redraw is requested here.
            _isFormActive = e.IsActive
            RaiseEvent WindowActivityChanged(sender, e)
        End Sub
    End Class
End Namespace
