' Holds the content of the application's About window: title, subtitle, logos, version, release
' date, scroll and message text, disclaimer and a list of links. The constructor ties the settings
' to an App and fills Version from the application info, so that value is present without being
' set by hand but can still be overwritten. Links are built at runtime through AddLink, which
' wraps each text, URL and optional tooltip in a read-only AboutLink. Json.NET writes only the
' members opted in for JSON.
Imports System.CodeDom
Imports System.ComponentModel
Imports System.Diagnostics.CodeAnalysis
Imports System.Drawing
Imports System.Collections.ObjectModel
Imports FW.ExtensionMethods
Imports Newtonsoft.Json


Namespace AppFramework.Settings

	<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
	<Newtonsoft.Json.JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
	<Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Settings.AboutSettings")>
	Public Class AboutSettings

#Region "Constructors"
		''' <summary>
		'''   Initializes the Settings.About instance with the specified parent
		''' </summary>
		''' <param name="app">The instance holding these settings.</param>
		Public Sub New(ByVal app As App)
			_parent = app
			' Links is a read-only auto property, so its backing field has to be created here.
			' AddLink adds to this field directly and would fail on a Nothing collection.
			_Links = New Collection(Of AboutLink)

			' Reads the version through My.Application.Info and stores it as text after passing it
			' through TrimZeroesToString.
			Version = FW.ExtensionMethods.VersionExtensions.TrimZeroesToString(My.Application.Info.Version)

		End Sub

#End Region

#Region "Fields"
		''' <summary>
		''' Kept out of XML and JSON so that serializing the settings does not walk back into the
		''' App instance.
		''' </summary>
		<Xml.Serialization.XmlIgnore()>
		<JsonIgnore()>
		Friend _parent As App

#End Region

#Region "Properties"

#Region "Basic Properties"

#Region "Parent"
		<Xml.Serialization.XmlIgnore()>
		<JsonIgnore()>
		Public ReadOnly Property Parent As App
			Get
				Return _parent
			End Get
		End Property
#End Region

#Region "Title"
		''' <summary>
		'''   Gets or sets the title of the about window.
		''' </summary>
		<ComponentModel.Category("")>
		<ComponentModel.DefaultValue("")>
		<ComponentModel.Description("")>
		<ComponentModel.Browsable(True)>
		Public Property Title As String = ""

#End Region

#Region "TitleBody"
		''' <summary>
		'''   Gets or sets the lower-case description just below the title.
		''' </summary>
		<ComponentModel.Category("")>
		<ComponentModel.DefaultValue("Application information and links...")>
		<ComponentModel.Description("")>
		<ComponentModel.Browsable(True)>
		Public Property TitleBody As String = "Application information and links..."
#End Region

#Region "Logo48"
		''' <summary>
		'''   Gets or sets the 48 x 48 logo image.
		''' </summary>
		<ComponentModel.Category("")>
		<ComponentModel.Description("")>
		<ComponentModel.Browsable(True)>
		Public Property Logo48 As Image
		''' <summary>
		''' Under the ComponentModel pattern of ShouldSerialize plus a property name, the designer
		''' and property grid call this method to decide whether Logo48 holds a value to persist or
		''' to show as changed. With no image set, the property counts as default.
		''' </summary>
		<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
		<ComponentModel.Browsable(False)>
		Public Function ShouldSerializeLogo48() As Boolean
			Return Logo48 IsNot Nothing
		End Function
#End Region

#Region "Logo256"
		''' <summary>
		'''   Gets or sets the 256 x 256 logo image.
		''' </summary>
		<ComponentModel.Category("")>
		<ComponentModel.Description("")>
		<ComponentModel.Browsable(True)>
		Public Property Logo256 As Image
		''' <summary>
		''' Same pattern as ShouldSerializeLogo48, applied to the 256 x 256 image.
		''' </summary>
		<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
		<ComponentModel.Browsable(False)>
		Public Function ShouldSerializeLogo256() As Boolean
			Return Logo256 IsNot Nothing
		End Function

#End Region

#Region "Version"

		''' <summary>
		'''   Gets or sets the Version number of the application.
		''' </summary>
		<ComponentModel.Category("")>
		<ComponentModel.DefaultValue("")>
		<ComponentModel.Description("")>
		<ComponentModel.Browsable(True)>
		Public Property Version As String = ""
#End Region

#Region "ReleaseDate"
		''' <summary>
		'''   Gets or set the ReleaseDate of the application.
		''' </summary>
		<ComponentModel.Category("")>
		<ComponentModel.Description("")>
		<ComponentModel.Browsable(True)>
		Public Property ReleaseDate As Date
#End Region

#Region "ScrollText"
		''' <summary>
		'''   Gets or sets the text wihin the message area.
		''' </summary>
		<ComponentModel.Category("")>
		<ComponentModel.DefaultValue("")>
		<ComponentModel.Description("The text to display within the scroller part of the About form.")>
		<ComponentModel.Browsable(True)>
		Public Property ScrollText As String = ""

#End Region
#End Region


#Region "Message"
		''' <summary>
		'''   Gets or Sets the message to be
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		<ComponentModel.Category("")>
		<ComponentModel.DefaultValue("")>
		<ComponentModel.Description("")>
		<ComponentModel.Browsable(True)>
		Public Property Message As String = ""
#End Region

#Region "Disclaimer"
		''' <summary>
		'''   Gets or sets the disclaimer of the app.
		''' </summary>
		<ComponentModel.Category("")>
		<ComponentModel.DefaultValue(
			"The software provided is provided 'as is' without any express or implied warranty of any kind. Under no circumstances will Example Developer be held liable for any direct, indirect, incidental, special, exemplary or consequential damages."
		)>
		<ComponentModel.Description("")>
		<ComponentModel.Browsable(True)>
		Public Property Disclaimer As String = "The software provided is provided 'as is' without any express or implied warranty of any kind. Under no circumstances will Example Developer be held liable for any direct, indirect, incidental, special, exemplary or consequential damages."
#End Region

#Region "Links"
		''' <summary>
		''' Excluded from both XML and JSON output, so links are not stored with the settings and
		''' have to be added again through AddLink each time the settings are constructed.
		''' </summary>
		<Xml.Serialization.XmlIgnore()>
		<JsonIgnore()>
		Public ReadOnly Property Links As Collection(Of AboutLink)
#End Region

#End Region

#Region "Methods"
		''' <summary>
		''' Chooses the AboutLink constructor by whether toolTip counts as not empty. Otherwise the
		''' two-argument constructor leaves ToolTip at its "" initializer, so AddLink("Help", url)
		''' gives a link whose ToolTip is "". Text and URL are not checked for repeats, so each call
		''' adds a new entry.
		''' </summary>
		Public Sub AddLink(ByVal text As String, ByVal url As String, Optional ByVal toolTip As String = "")
			If toolTip.IsNotEmpty() Then
				_Links.Add(New AboutLink(text, url, toolTip))
			Else
				_Links.Add(New AboutLink(text, url))
			End If
		End Sub
#End Region

#Region "Classes"
		<JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
		<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
		<Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Settings.AboutSettings.AboutLink")>
		Public Class AboutLink


#Region "Constructors"
			Public Sub New(ByVal text As String, ByVal url As String, ByVal toolTip As String)
				_Text = text
				_Url = url
				_ToolTip = toolTip
			End Sub

			Public Sub New(ByVal text As String, ByVal url As String)
				_Text = text
				_Url = url
			End Sub

			''' <summary>
			''' Leaves Text, Url and ToolTip at their "" initializers.
			''' </summary>
			Public Sub New()
			End Sub

#End Region

#Region "Properties"
			''' <summary>
			''' Read-only auto properties, so their values can only be set by the constructors
			''' through the backing fields.
			''' </summary>
			Public ReadOnly Property Text() As String = ""

			Public ReadOnly Property Url As String = ""

			Public ReadOnly Property ToolTip As String = ""
#End Region

#Region "Methods"
			''' <summary>
			''' Lists and combo boxes that display items through ToString show the link text. When
			''' Text is empty, the method falls back to Object.ToString, which returns the type's
			''' full name.
			''' </summary>
			Public Overrides Function ToString() As String
				If Text.IsNotEmpty Then Return Text
				Return MyBase.ToString()
			End Function
#End Region
		End Class
#End Region

	End Class

End Namespace
