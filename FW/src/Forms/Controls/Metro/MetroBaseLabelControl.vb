' A transparent, user-painted Label base that follows its form's activation and the backend theme,
' and redraws itself through RecreateColors. When the handle is created or the parent changes, it
' looks up the containing form. With a MetroForm it hooks WindowActivityChanged, records
' IsFormActive, re-raises the event and registers itself as a drag handle according to
' AllowFormDrag. With any other Form it hooks Activated and Deactivate instead. It also subscribes
' to MetroBackend when DesignMode is False at construction; HandleDestroyed unhooks the form
' events and the drag registration, and Disposed releases the theme brush.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports FW.Themes

Namespace Forms.Controls.Metro
Partial Public Class MetroBaseLabelControl
	Inherits Label
	
	''' <summary>
	''' Declared WithEvents so that Subscription_PropertyChanged receives the backend's property
	''' changes for this control.
	''' </summary>
	Friend WithEvents Subscription As MetroBackend.Subscription
	Public Event WindowActivityChanged(ByVal sender As Object, ByVal e As MetroForm.WindowActivityChangedEventArgs)
	
	Protected Friend _parentForm As Form
	Protected Friend _metroForm As MetroForm
	Private _allowFormDrag As Boolean = True
	''' <summary>
	''' Records whether this control is registered with _metroForm as a drag handle, so
	''' AddFormDragger and RemoveFormDragger are each called only when the state actually flips.
	''' </summary>
	Private _addedAsFormDragger As Boolean
	''' <summary>
	''' Only updated by the MetroForm WindowActivityChanged handler, so it stays False while the
	''' control sits on a plain Form.
	''' </summary>
	Private _isFormActive As Boolean
	
	Protected Friend _themeColor As AccentedColor = AccentedColor.ForeColor
	Protected Friend _themeForeColor As Color
	''' <summary>
	''' Built by the ThemeColor setter from _themeForeColor and disposed in the Disposed handler.
	''' </summary>
	Protected Friend _themeForeColorBrush As SolidBrush

	#Region " Common Properties "
	Public Sub New()
		InitializeComponent()
		If DesignMode = False Then
			Me.Subscription = New MetroBackend.Subscription(Me)
			MetroBackend.AddSubscription(Me.Subscription)
		End If
		
		' Set style flags
		SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or ControlStyles.ContainerControl Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
		' Transparent is accepted only because SupportsTransparentBackColor was enabled just
		' above; setting it before SetStyle would make the BackColor setter throw.
		BackColor = Color.Transparent
		
		' Apply theme colors by default
		RecreateColors()
	End Sub

	<Category(""), Description(""), Browsable(False), XmlIgnore(), Newtonsoft.Json.JsonIgnore()>
	Shadows ReadOnly Property ParentForm As Form
		Get
			Return _parentForm
		End Get
	End Property

	<Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), XmlIgnore(), Newtonsoft.Json.JsonIgnore()>
	Shadows ReadOnly Property MetroForm() As MetroForm
		Get
			Return _metroForm
		End Get
	End Property

	<Category("Behavior"), Browsable(True), DefaultValue(True), Description("Determines if the parent form can be dragged around via the control. Default: True")>
	Public Property AllowFormDrag As Boolean
		Get
			Return _allowFormDrag
		End Get
		Set(ByVal value As Boolean)
			_allowFormDrag = value
			' Without a known MetroForm the new value is only stored; ParentChanged or
			' InitialiseForParent applies it once the form is found.
			If _metroForm IsNot Nothing Then
				If Not _addedAsFormDragger AndAlso _allowFormDrag Then
					_metroForm.AddFormDragger(Me)
					_addedAsFormDragger = True
				ElseIf _addedAsFormDragger AndAlso Not _allowFormDrag Then
					_metroForm.RemoveFormDragger(Me)
					_addedAsFormDragger = False
				End If
			End If
		End Set
	End Property
	
	<Browsable(False)>
	Public ReadOnly Property IsFormActive As Boolean
		Get
			Return _isFormActive
		End Get
	End Property

	<Category("Appearance"),
	Description(""),
	Browsable(True),
	DefaultValue(GetType(AccentedColor), "ForeColor")>
	Public Property ThemeColor As AccentedColor
		Get
			Return _themeColor
		End Get
		Set(value As AccentedColor)
			_themeColor = value
			' The colour is resolved against the BackColor and ForeColor current at this moment,
			' and the old brush is disposed before being replaced.
			_themeForeColor = MetroBackend.GetThemedColor(_themeColor, Me.BackColor, Me.ForeColor)
			If _themeForeColorBrush IsNot Nothing Then _themeForeColorBrush.Dispose()
			_themeForeColorBrush = New SolidBrush(_themeForeColor)
			Me.Invalidate()
		End Set
	End Property
	
	#End Region
	
	#Region " Event Handlers "
	''' <summary>
	''' True while Activated and Deactivate handlers are attached to _parentForm, so they can be
	''' detached before switching forms or on handle destruction.
	''' </summary>
	Private formEventsAlreadyAdded As Boolean
	''' <summary>
	''' Set by InitialiseForParent after it hooks the MetroForm; HandleDestroyed clears it so a
	''' recreated handle installs the hooks again.
	''' </summary>
	Private handlersInstalled As Boolean

	''' <summary>
	''' Recreates theme colors and redraws the controls
	''' </summary>
	Public Overridable Sub RecreateColors()
		' The base version only invalidates; subclasses override it to rebuild their colours and
		' brushes before repainting.
		Invalidate()
	End Sub

	Private Sub MetroForm_Deactivate(ByVal sender As Object, ByVal e As EventArgs)
		RecreateColors()
	End Sub

	Private Sub MetroForm_Activated(ByVal sender As Object, ByVal e As EventArgs)
		RecreateColors()
	End Sub

	Private Sub MetroBaseLabelControl_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.HandleCreated
		' Running both setup paths here covers a control whose parent was assigned before its
		' handle existed.
		InitialiseForParent()
		MetroBaseLabelControl_ParentChanged(Me, EventArgs.Empty)
	End Sub

	Private Sub MetroBaseLabelControl_ParentChanged(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.ParentChanged
		Dim form = FindForm()
		If form IsNot Nothing Then
			If TypeOf form Is MetroForm Then
				_metroForm = DirectCast(FindForm(), MetroForm)
				' Removing before adding leaves exactly one subscription even though HandleCreated
				' and ParentChanged both run for the same form; removing an unattached delegate
				' does nothing.
				RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseLabelControl_WindowActivityChanged
				AddHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseLabelControl_WindowActivityChanged
				If Not _addedAsFormDragger AndAlso _allowFormDrag Then
					_metroForm.AddFormDragger(Me)
					_addedAsFormDragger = True
				ElseIf _addedAsFormDragger AndAlso Not _allowFormDrag Then
					_metroForm.RemoveFormDragger(Me)
					_addedAsFormDragger = False
				End If
			ElseIf TypeOf form Is Form Then
				' Handlers on the previously tracked plain form are detached before _parentForm is
				' replaced, so the old form stops driving repaints.
				If formEventsAlreadyAdded AndAlso _parentForm IsNot Nothing Then
					RemoveHandler _parentForm.Activated, AddressOf MetroForm_Activated
					RemoveHandler _parentForm.Deactivate, AddressOf MetroForm_Deactivate
				End If
				_parentForm = form
				AddHandler _parentForm.Activated, AddressOf MetroForm_Activated
				AddHandler _parentForm.Deactivate, AddressOf MetroForm_Deactivate
				formEventsAlreadyAdded = True
			End If
		End If
	End Sub

	Private Sub MetroBaseLabelControl_HandleDestroyed(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.HandleDestroyed
		' The MetroForm event and drag registration are only undone when InitialiseForParent
		' recorded installing them.
		If _metroForm IsNot Nothing AndAlso handlersInstalled Then
			RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseLabelControl_WindowActivityChanged
			If _addedAsFormDragger Then
				_metroForm.RemoveFormDragger(Me)
				_addedAsFormDragger = False
			End If
			handlersInstalled = False
		End If
		If _parentForm IsNot Nothing AndAlso formEventsAlreadyAdded Then
			RemoveHandler _parentForm.Activated, AddressOf MetroForm_Activated
			RemoveHandler _parentForm.Deactivate, AddressOf MetroForm_Deactivate
			formEventsAlreadyAdded = False
		End If
	End Sub

	Private Sub MetroBaseLabelControl_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
		If _themeForeColorBrush IsNot Nothing Then _themeForeColorBrush.Dispose()
		_themeForeColorBrush = Nothing
	End Sub

	Private Sub MetroBaseLabelControl_WindowActivityChanged(ByVal sender As Object, ByVal e As MetroForm.WindowActivityChangedEventArgs)
		' The state is stored before RecreateColors so overrides can read IsFormActive, and the
		' form remains the sender of the re-raised event.
		_isFormActive = e.IsActive
		RecreateColors()
		RaiseEvent WindowActivityChanged(sender, e)
	End Sub

	Private Sub Subscription_PropertyChanged(ByVal sender As Object, ByVal e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
		RecreateColors()
	End Sub

	Private Sub InitialiseForParent()
		Dim form = FindForm()
		If TypeOf form Is MetroForm Then
			_metroForm = DirectCast(form, MetroForm)
			' Guards against reinstalling on repeated calls for the same handle.
			If Not handlersInstalled Then
				If Not _addedAsFormDragger AndAlso _allowFormDrag Then
					MetroForm.AddFormDragger(Me)
					_addedAsFormDragger = True
				ElseIf _addedAsFormDragger AndAlso Not _allowFormDrag Then
					MetroForm.RemoveFormDragger(Me)
					_addedAsFormDragger = False
				End If
				RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseLabelControl_WindowActivityChanged
				AddHandler _metroForm.WindowActivityChanged, AddressOf MetroBaseLabelControl_WindowActivityChanged
				RecreateColors()
				handlersInstalled = True
			End If
		End If
	End Sub
	#End Region
	
End Class
End Namespace
