' Describes how a WinForms LinkLabel should look in a theme. The five link-specific settings are
' kept here, and the shared appearance comes from BaseControl. Apply first lets the base class
' style the control, then casts it to System.Windows.Forms.LinkLabel and copies across each link
' setting that differs. The DefaultValue attributes repeat the field initializers, so designers
' and serializers that honour them treat an untouched value as the default.
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms

	''' <summary>
	''' Represents the LinkLabel control.
	''' </summary>
	<Serializable()> _
	<XmlType("AppFramework.Theming.BaseControls.WinForms.LinkLabel")> _
	Public Class LinkLabel
		Inherits BaseControl

		Public Sub New()
			' Passes the WinForms type this entry targets, plus a toolbox image resource, to
			' BaseControl.
			MyBase.New(GetType(System.Windows.Forms.LinkLabel), My.Resources._16_VSToolBox2017_LinkLabel)
			_origin = Origins.WinForms
			' Starting colours follow the system control colours, as a fresh WinForms LinkLabel
			' does.
			Me.BackColor = SystemColors.Control
			Me.ForeColor = SystemColors.ControlText
		End Sub

#Region "Fields"

		''' <summary>
		''' Each initializer must stay equal to the DefaultValue on its property. For example,
		''' VisitedLinkColor starts at RGB 128,0,128 and its attribute reads "128,0,128".
		''' </summary>
		Private _linkBehavior As LinkBehavior = System.Windows.Forms.LinkBehavior.SystemDefault
		Private _linkColor As Color = Color.Blue
		Private _activeLinkColor As Color = Color.Red
		Private _visitedLinkColor As Color = Color.FromArgb(128, 0, 128)
		Private _disabledLinkColor As Color = Color.FromArgb(133, 133, 133)

#End Region

#Region "Properties"

		<Category("Appearance - LinkLabel")> _
		<DefaultValue(GetType(LinkBehavior), "SystemDefault")> _
		<DisplayName("Link Behavior")> _
		<Description("")> _
		<Browsable(True)> _
		<XmlAttribute()>
		Public Property LinkBehavior As LinkBehavior
			Get
				Return _linkBehavior
			End Get
			Set(ByVal value As LinkBehavior)
				_linkBehavior = value
			End Set
		End Property

		<Category("Appearance - LinkLabel")> _
		<DefaultValue(GetType(Color), "Blue")> _
		<DisplayName("Link Color")> _
		<Description("")> _
		<Browsable(True)> _
	<XmlAttribute()>
		Public Property LinkColor As Color
			Get
				Return _linkColor
			End Get
			Set(ByVal value As Color)
				_linkColor = value
			End Set
		End Property

		<Category("Appearance - LinkLabel")> _
		<DefaultValue(GetType(Color), "Red")> _
		<DisplayName("Link Color, Active")> _
		<Description("")> _
		<Browsable(True)> _
	<XmlAttribute()>
		Public Property ActiveLinkColor As Color
			Get
				Return _activeLinkColor
			End Get
			Set(ByVal value As Color)
				_activeLinkColor = value
			End Set
		End Property

		<Category("Appearance - LinkLabel")> _
		<DefaultValue(GetType(Color), "128,0,128")> _
		<DisplayName("Link Color, Visited")> _
		<Description("")> _
		<Browsable(True)> _
	<XmlAttribute()>
		Public Property VisitedLinkColor As Color
			Get
				Return _visitedLinkColor
			End Get
			Set(ByVal value As Color)
				_visitedLinkColor = value
			End Set
		End Property

		<Category("Appearance - LinkLabel")> _
		<DefaultValue(GetType(Color), "133,133,133")> _
		<DisplayName("Link Color, Disabled")> _
		<Description("")> _
		<Browsable(True)> _
	<XmlAttribute()>
		Public Property DisabledLinkColor As Color
			Get
				Return _disabledLinkColor
			End Get
			Set(ByVal value As Color)
				_disabledLinkColor = value
			End Set
		End Property

#End Region

#Region "Methods"

		''' <summary>
		''' Applies this data to the specified control object.
		''' </summary>
		''' <param name="control">The control to apply values to.</param>
		Public Overrides Sub Apply(control As Object)
			' The base call runs first so the shared properties are set before the link-specific
			' ones below.
			MyBase.Apply(control)

			' CType throws InvalidCastException if the caller passes anything that is not a
			' WinForms LinkLabel.
			Dim typedControl = CType(control, System.Windows.Forms.LinkLabel)

			' Each setting is written only when it differs from the control's current value, so
			' applying the same theme again leaves an already matching control untouched.
			If _linkBehavior <> typedControl.LinkBehavior Then
				typedControl.LinkBehavior = _linkBehavior
			End If
			If _linkColor <> typedControl.LinkColor Then
				typedControl.LinkColor = _linkColor
			End If
			If _activeLinkColor <> typedControl.ActiveLinkColor Then
				typedControl.ActiveLinkColor = _activeLinkColor
			End If
			If _visitedLinkColor <> typedControl.VisitedLinkColor Then
				typedControl.VisitedLinkColor = _visitedLinkColor
			End If
			If _disabledLinkColor <> typedControl.DisabledLinkColor Then
				typedControl.DisabledLinkColor = _disabledLinkColor
			End If
		End Sub

#End Region

	End Class

End Namespace
