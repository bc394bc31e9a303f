Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Drawing
Imports System.Xml.Serialization
Imports FW.ExtensionMethods



''' <summary>
''' Descriptive details for one plugin. The XmlType name fixes the serialized type name, so changing
''' it changes what XmlSerializer writes and expects.
''' </summary>
<XmlType("FS.Plugins.Information")>
<DebuggerDisplay("{Name}: {Summary}")>
Public Class Information
	''' <summary>
	''' Arguments are stored as given, so passing Nothing replaces the declared default, such as
	''' "Miscellaneous" for Category. Only Version is set through its property.
	''' </summary>
	Public Sub New(ByVal name As String, ByVal version As Version, ByVal guid As String,
				   ByVal type As PluginType, ByVal category As String, ByVal author As String)

		_Name = name
		Me.Version = version
		_Guid = guid
		_Type = type
		_Category = category
		_Author = author

	End Sub


#Region "Behavior category"

	''' <summary>
	''' The name of the plugin.
	''' </summary>
	<Category("Behavior")>
	<Description("The name of the plugin.")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Name As String = ""


	''' <summary>
	''' Empty means "not set": NameExtended then reports Name instead.
	''' </summary>
	Private _nameExtended As String = ""

	''' <summary>
	''' The name of the plugin, along with any additional information (such as set options). This is used for displaying at-a-glance method name and options. Returns Name, if not specified.
	''' </summary>
	<Category("Behavior")>
	<DefaultValue("")>
	<Description("The name of the plugin, along with any additional information (such as set options). This is used for displaying at-a-glance method name and options. Returns Name, if not specified.")>
	<Browsable(True)>
	Public Property NameExtended As String
		Get
			' Falls back to Name whenever no extended text has been set.
			If Not _nameExtended.IsNotEmpty Then Return _Name
			Return _nameExtended
		End Get
		Set
			' Stored as given; the fallback is decided on each read, so later changes to Name
			' still show while this stays empty.
			_nameExtended = Value
		End Set
	End Property


	''' <summary>
	''' The version number of the plugin.
	''' </summary>
	<Category("Behavior")>
	<Description("The version of the plugin.")>
	<Browsable(True)>
	Public Overloads Property Version As Version

	''' <summary>
	''' Version has no DefaultValue, so this ShouldSerialize method is what tells designers and
	''' serializers to skip it while it is Nothing.
	''' </summary>
	Public Shadows Function ShouldSerializeVersion() As Boolean
		Return _Version IsNot Nothing
	End Function


	''' <summary>
	''' The unique identifier that identifies the Plugin.
	''' </summary>
	<Category("Behavior")>
	<Description("The unique identifier that identifies the Plugin.")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Guid As String = ""


	''' <summary>
	''' The name of the author of the Plugin.
	''' </summary>
	<Category("Behavior")>
	<Description("The name of the author of the Plugin.")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Author As String = ""

	''' <summary>
	''' The 'from' email address of the Plugin author.
	''' </summary>
	<Category("")>
	<DefaultValue("")>
	<Description("")>
	<Browsable(True)>
	Public Property AuthorEmail As String = ""

	''' <summary>
	''' The website of the author of the Plugin.
	''' </summary>
	<Category("Behavior")>
	<Description("The website of the author of the Plugin.")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Website As String = ""

	''' <summary>
	''' The online documentation for the Plugin.
	''' </summary>
	<Category("Behavior")>
	<Description("The online documentation for the Plugin.")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Documentation As String = ""


	''' <summary>
	''' A short summary on the purpose of the Plugin.
	''' </summary>
	<Category("Behavior")>
	<Description("A short summary on the purpose of the Plugin.")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Summary As String = ""

	''' <summary>
	''' A longer version of the Summary that goes into detail on what the Plugin does.
	''' </summary>
	<Category("Behavior")>
	<Description("A longer version of the Summary that goes into detail on what the Plugin does.")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Description As String = ""

	''' <summary>
	''' The custom category that the Plugin belongs to.
	''' Default: Miscellaneous
	''' </summary>
	<Category("Behavior")>
	<Description("The custom category that the Plugin belongs to. Default: Miscellaneous")>
	<Browsable(True)>
	<DefaultValue("Miscellaneous")>
	Public Property Category As String = "Miscellaneous"

	''' <summary>
	''' The PluginType of the Plugin which determines how the Plugin is executed.
	''' </summary>
	<Category("Behavior")>
	<Description("The PluginType of the Plugin which determines how the Plugin is executed.")>
	<Browsable(True)>
	<DefaultValue(GetType(PluginType), "Method")>
	Public Property Type As PluginType = PluginType.Method

#End Region


#Region "Appearance category"

	''' <summary>
	''' The 16x16 Image for the Plugin.
	''' </summary>
	<Category("Appearance")>
	<Description("The 16x16 Image for the Plugin.")>
	<Browsable(True)>
	Public Property Logo16 As Image

	Public Function ShouldSerializeLogo16() As Boolean
		Return (Me._Logo16 IsNot Nothing)
	End Function

#End Region

End Class
