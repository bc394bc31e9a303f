' Carries a theme's descriptive metadata: name, version, description and author details. These are
' plain settable properties for display in a property grid and for serialization. ToString
' combines name and version for use in lists.
Imports Newtonsoft.Json
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Security.Permissions

Namespace AppFramework.Theming

	''' <summary>
	''' Represents theme information.
	''' </summary>
	<Serializable()> _
	Public Class ThemeInfo

		''' <summary>
		''' Used by Theme's named constructor, which passes version 1.0.
		''' </summary>
		Public Sub New(name As String, version As Version)
			Me.Name = name
			Me.Version = version
		End Sub

		''' <summary>
		''' Keeps the field defaults, which are empty strings and version 0.0.0.0.
		''' </summary>
		Public Sub New()
		End Sub

#Region "Properties"

		Private _name As String = ""
		''' <summary>
		''' ParenthesizePropertyName shows the name in parentheses in a PropertyGrid, which sorts it
		''' ahead of the other entries.
		''' </summary>
		<Category("(Theme)")> _
		<DefaultValue("")> _
		<ParenthesizePropertyName(True)> _
		<Description("")> _
		<Browsable(True)> _
		Public Property Name As String
			Get
				Return _name
			End Get
			Set(ByVal value As String)
				_name = value
			End Set
		End Property

		''' <summary>
		''' The initial value agrees with the DefaultValue text "0,0,0,0" below.
		''' </summary>
		Private _version As New Version(0, 0, 0, 0)
		<Category("(Theme)")> _
		<DefaultValue(GetType(Version), "0,0,0,0")> _
		<ParenthesizePropertyName(True)> _
		<Description("")> _
		<Browsable(True)> _
		Public Property Version As Version
			Get
				Return _version
			End Get
			Set(ByVal value As Version)
				_version = value
			End Set
		End Property

		Private _description As String = ""
		<Category("(Theme)")> _
		<DefaultValue("")> _
		<Description("")> _
		<Browsable(True)> _
	Property Description As String
			Get
				Return _description
			End Get
			Set(ByVal value As String)
				_description = value
			End Set
		End Property


#Region "Author Information"

		Private _author As String = ""
		<Category("Author")> _
		<DefaultValue("")> _
		<Description("")> _
		<Browsable(True)> _
	Property Author As String
			Get
				Return _author
			End Get
			Set(ByVal value As String)
				_author = value
			End Set
		End Property

		Private _email As String = ""
		<Category("Author")> _
		<DefaultValue("")> _
		<Description("")> _
		<Browsable(True)> _
	Property Email As String
			Get
				Return _email
			End Get
			Set(ByVal value As String)
				_email = value
			End Set
		End Property

		Private _website As String = ""
		<Category("Author")> _
		<DefaultValue("")> _
		<Description("")> _
		<Browsable(True)> _
	Property Website As String
			Get
				Return _website
			End Get
			Set(ByVal value As String)
				_website = value
			End Set
		End Property


#End Region

#End Region

		''' <summary>
		''' Returns a String that represents the current Object.
		''' </summary>
		''' <returns></returns>
		Public Overrides Function ToString() As String
			' For example, name "Dark" with version 1.0 gives "Dark v1.0". An empty or null name
			' falls back to the type name from Object.ToString.
			If Me.Name IsNot Nothing AndAlso Me.Name.Length > 0 Then
				Return _name & " v" & _version.ToString
			Else
				Return MyBase.ToString
			End If
		End Function

	End Class

End Namespace
