Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.ExtensionMethods

Namespace AppFramework.Plugins

  ''' <summary>
  ''' A base class for representing plugins within the application.
  ''' </summary>
  <System.Serializable()> _
  <JsonObjectAttribute(MemberSerialization.OptIn)> _
  <XmlType("VellaZa.AppFramework.Plugins.Plugin")>
  Public Class Plugin

    ' Fields

    ''' <summary>
    ''' Provides the field for the <see cref="Guid"/> property.
    ''' </summary>
    Private _Guid As String

    ''' <summary>
    ''' Provides the field for the <see cref="Name"/> property.
    ''' </summary>
    Private _Name As String

    ''' <summary>
    ''' Provides the field for the <see cref="Category"/> property.
    ''' </summary>
    Protected Friend _category As String = ""

    ''' <summary>
    ''' Provides the field for the <see cref="Information"/> property.
    ''' </summary>
    Private _Information As PluginInformation

    ''' <summary>
    ''' Provides the field for the <see cref="Version"/> property.
    ''' </summary>
    Private _Version As Version

    ''' <summary>
    ''' Provides the field for the <see cref="IPlugin"/> property.
    ''' </summary>
    Protected Friend _iplugin As IPlugin

    ''' <summary>
    ''' Provides the field for the <see cref="Enabled"/> property.
    ''' </summary>
    Private _Enabled As Boolean = True

    ''' <summary>
    ''' Provides the field for the <see cref="Path"/> property.
    ''' </summary>
    Private _Path As String = ""

    ''' <summary>
    ''' Provides the field for the <see cref="FileName"/> property.
    ''' </summary>
    Private _FileName As String = ""

    ''' <summary>
    ''' Holds the settings type for this plugin; the SettingsType property hands it out typed as
    ''' Object, not as Type.
    ''' </summary>
    Protected Friend _settingsType As Type

    ''' <summary>
    ''' SaveSettings writes this object as JSON and refuses to write anything while it is Nothing.
    ''' </summary>
    Protected Friend _settings As Object

    ''' <summary>
    ''' Starts empty, so SaveSettings returns (False, message) until a file name is assigned.
    ''' </summary>
    Protected Friend _settingsFilename As String = ""

    ''' <summary>
    ''' Starts as Unavailable; the property is read-only, so only this assembly or a derived class
    ''' can move it to another result.
    ''' </summary>
    Protected Friend _initializationResult As PluginInitializationResult = PluginInitializationResult.Unavailable


    ''' <summary>
    ''' Provides the field for the <see cref="UserCanDisable"/> property.
    ''' </summary>
    Private _UserCanDisable As Boolean

    ''' <summary>
    ''' Provides the field for the <see cref="UserVisible"/> property.
    ''' </summary>
    Private _UserVisible As Boolean

    ' Constructors

    ''' <summary>
    ''' Initializes a new instance of the <see cref="Plugin"/> class.
    ''' </summary>
    ''' <param name="attribute">The <see cref="PluginAttribute"/> describing the plugin.</param>
    ''' <param name="path">The path on-disk of the plugin.</param>
    Public Sub New(attribute As PluginAttribute, path As String)

      ' Information is built from the same attribute, so its Description falls back to the
      ' attribute's Summary when the attribute gives no description.
      _Information = New PluginInformation(attribute)
      _Path = path
      ' Keeps only the last path segment, for example "Tools.dll" from a full path ending in
      ' "\Plugins\Tools.dll". A Nothing path gives Nothing here, not the empty default, and
      ' invalid path characters throw ArgumentException.
      _FileName = System.IO.Path.GetFileName(path)
      ' Guid, Version, Name, Category, settings type, UserCanDisable and UserVisible are copied
      ' from the attribute.
      _Guid = attribute.Guid
      _Version = attribute.Version
      _Name = attribute.Name
      _category = attribute.Category
      _settingsType = attribute.SettingsType
      _UserCanDisable = attribute.UserCanDisable
      _UserVisible = attribute.UserVisible

    End Sub

    ''' <summary>
    ''' Initialises a new instance of the plugin.
    ''' </summary>
    Public Sub New()

      ' Parameterless constructor for serializers and for callers that fill the object in later.
      ' Guid, Name and Version stay Nothing here; Path and FileName stay empty.
      _Information = New PluginInformation()

    End Sub


    ' Properties

    ''' <summary>
    ''' Gets or sets the unique identifier ('GUID') for the plugin.
    ''' </summary>
    ''' <value>The GUID for the plugin.</value>
    <Description("The unique identifier for the plugin."),
     Category("Behavior"),
     DefaultValue(""),
     XmlAttribute(),
     Browsable(True)>
    <JsonPropertyAttribute()>
    Public Property Guid() As String
      Get
        Return _Guid
      End Get
      Set(value As String)
        _Guid = value
      End Set
    End Property

    ''' <summary>
    ''' Gets or sets the name of the plugin.
    ''' </summary>
    ''' <value>The name of the plugin.</value>
    <Description(""),
     Category("Behavior"),
     DefaultValue(""),
     XmlAttribute(),
     Browsable(True)>
    <JsonPropertyAttribute()>
    Public Property Name() As String
      Get
        Return _Name
      End Get
      Set(ByVal value As String)
        _Name = value
      End Set
    End Property

    ''' <summary>
    ''' Gets the category of the plugin.
    ''' </summary>
    ''' <value>The category of the plugin.</value>
    ''' <remarks>
    ''' Plugins can define a <see cref="Category"/> to group similar types of plugins together.
    ''' </remarks>
    <Description(""),
     Category("Behavior"),
     DefaultValue(""),
     XmlAttribute(),
     Browsable(True)>
    Public ReadOnly Property Category() As String
      Get
        ' Has no JsonProperty attribute, so under the class's opt-in JSON rule the category is
        ' never written to or read from JSON.
        Return _category
      End Get
    End Property

    ''' <summary>
    ''' Gets the <see cref="PluginInformation"/> for the plugin.
    ''' </summary>
    ''' <value>The <see cref="PluginInformation"/> of the plugin.</value>
    <Description("The PluginInformation for the plugin."),
     Category("Behavior")>
    Public ReadOnly Property Information() As PluginInformation
      Get
        ' Not marked for JSON either, so author, summary, description and website are left out of
        ' this plugin's JSON even though PluginInformation marks its own members.
        Return _Information
      End Get
    End Property

    ''' <summary>
    ''' Gets the version of the plugin.
    ''' </summary>
    ''' <value>The version of the plugin.</value>
    <Description(""),
     Category("Behavior"),
     Browsable(True)>
    Public Property Version As Version
      Get
        ' Has no JsonProperty attribute, so the version is not part of the JSON; only Guid, Name
        ' and Enabled are opted in.
        Return _Version
      End Get
      Set(value As Version)
        _Version = value
      End Set
    End Property

    ''' <summary>
    ''' Gets the <see cref="IPlugin"/> instance.
    ''' </summary>
    ''' <value>
    ''' The <see cref="IPlugin"/> instance representing the plugin.
    ''' </value>
    <IgnoreDataMember()>
    <XmlIgnore()>
    <JsonIgnoreAttribute()>
    Public ReadOnly Property IPlugin() As IPlugin
      Get
        ' Excluded from every serializer, because the live plugin instance has to be supplied
        ' again after loading.
        Return _iplugin
      End Get
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether the <see cref="Plugin"/> is enabled.
    ''' </summary>
    ''' <value>
    ''' <b>True</b> if enabled; otherwise, <b>false</b>.
    ''' </value>
    <Description("The enabled state of the plugin."),
     Category("Behavior"),
     DefaultValue(True),
     XmlAttribute(),
     Browsable(True)>
    <JsonPropertyAttribute()> _
    <DataMember(EmitDefaultValue:=False)>
    Public Property Enabled() As Boolean
      Get
        Return _Enabled
      End Get
      Set(ByVal value As Boolean)
        _Enabled = value
      End Set
    End Property

    ''' <summary>
    ''' Gets the path on-disk that the plugin resides in.
    ''' </summary>
    ''' <value>The disk path of the plugin.</value>
    <Description("The full path and filename of the plugin on-disk."),
     Category("Behavior"),
     DefaultValue(""),
     Browsable(True)> _
    <XmlIgnore()>
    <IgnoreDataMember()>
    <JsonIgnoreAttribute()>
    Public ReadOnly Property Path() As String
      Get
        ' Ignored by XML, JSON and data-contract serialization, so a deserialized plugin has an
        ' empty Path until it is built again with the path constructor.
        Return _Path
      End Get
    End Property

    ''' <summary>
    ''' Gets the filename of the plugin, including its extension.
    ''' </summary>
    ''' <value>The filename of the plugin.</value>
    <Description("The filename component, including extension, of the plugin."),
     Category("Behavior"),
     DefaultValue(""),
     Browsable(True)>
    <XmlIgnore()>
    Public ReadOnly Property FileName() As String
      Get
        ' Only XML ignores this property explicitly; JSON leaves it out because the class only
        ' serializes opted-in members.
        Return _FileName
      End Get
    End Property

    ''' <summary>
    ''' Declared as Object, so callers must cast the value back to Type before using it as one.
    ''' </summary>
    Public ReadOnly Property SettingsType As Object
      Get
        Return _settingsType
      End Get
    End Property

    ''' <summary>
    ''' Not opted in to JSON, so the plugin's own JSON never includes its settings; they are written
    ''' separately by SaveSettings.
    ''' </summary>
    Public Property Settings As Object
      Get
        Return _settings
      End Get
      Set(value As Object)
        _settings = value
      End Set
    End Property

    ''' <summary>
    ''' Not opted in to JSON either; the settings file location has to be set again after the plugin
    ''' is deserialized.
    ''' </summary>
    Public Property SettingsFilename As String
      Get
        Return _settingsFilename
      End Get
      Set(value As String)
        _settingsFilename = value
      End Set
    End Property

    ''' <summary>
    ''' Not serialized, so every deserialized plugin reports Unavailable until it is initialized
    ''' again.
    ''' </summary>
    <IgnoreDataMember()>
    <XmlIgnore()>
    <JsonIgnoreAttribute()>
    Public ReadOnly Property InitializationResult As PluginInitializationResult
      Get
        Return _initializationResult
      End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the user can choose to disable the plugin from initialising with the application.
    ''' </summary>
    ''' <value>
    ''' <b>True</b> if the user can choose to disable the plugin from automatically initialising with the application; otherwise, <b>false</b>.
    ''' </value>
    <Description("Determines whether the user can choose to disable the plugin from initialising with the application."),
     Category("Behavior"),
     DefaultValue(True),
     XmlAttribute(),
     Browsable(True)>
    Public ReadOnly Property UserCanDisable() As Boolean
      Get
        ' The field starts False and only the attribute constructor assigns it. DefaultValue(True) is only
        ' metadata for designers and does not set the value.
        Return _UserCanDisable
      End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the user can see the plugin.
    ''' </summary>
    ''' <value>
    ''' <b>True</b> if the user can see the plugin; otherwise, <b>false</b>.
    ''' </value>
    <Description("Determines if the user can see the plugin within the Plugin Manager."),
     Category("Behavior"),
     DefaultValue(True),
     XmlAttribute(),
     Browsable(True)>
    Public ReadOnly Property UserVisible() As Boolean
      Get
        ' Like UserCanDisable, this starts False and only the attribute constructor copies the
        ' attribute's UserVisible.
        Return _UserVisible
      End Get
    End Property

    ''' <summary>
    ''' Returns (success, message). Nothing is written when Settings is Nothing or the file name is
    ''' Nothing or empty. Otherwise the result of SaveJson is passed back unchanged.
    ''' </summary>
    Public Function SaveSettings() As (Boolean, String)

      ' One message covers all three failing conditions, so callers cannot tell a missing settings
      ' object from a missing file name.
      If _settings Is Nothing OrElse _settingsFilename Is Nothing OrElse _settingsFilename.Length = 0 Then Return New ValueTuple(Of Boolean, String)(False, "Settings or SettingsFilename is null.")
      Return FW.IO.File.Serializer.SaveJson(_settings, _settingsFilename, FW.IO.File.Serializer.SerializerOptions.None)

    End Function

    ''' <summary>
    ''' Runs the same checks and the same save call as the non-generic overload and returns the same
    ''' kind of result.
    ''' </summary>
    Public Function SaveSettings(Of T)() As (Boolean, String)

      If _settings Is Nothing OrElse _settingsFilename Is Nothing OrElse _settingsFilename.Length = 0 Then Return New ValueTuple(Of Boolean, String)(False, "Settings or SettingsFilename is null.")
      Return FW.IO.File.Serializer.SaveJson(_settings, _settingsFilename, FW.IO.File.Serializer.SerializerOptions.None)

    End Function

    Public Overrides Function ToString() As String

      ' With no name, only the type's full name is returned, so the file name is omitted as well.
      If Not _Name.IsNotEmpty Then Return MyBase.ToString
      ' Produces the type's full name followed by the name and file name, for example "...Plugin:
      ' Tools (Tools.dll)".
      Return $"{MyBase.ToString}: {_Name} ({_FileName})"

    End Function


    ''' <summary>
    ''' Provides detailed information about a <see cref="Plugin"/>.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.AppFramework.Plugins.Plugin.PluginInformation")>
    Public Class PluginInformation

      ' Fields

      ''' <summary>
      ''' Provides the field for the <see cref="Author"/> property.
      ''' </summary>
      Private _Author As String

      ''' <summary>
      ''' Provides the field for the <see cref="Summary"/> property.
      ''' </summary>
      Private _Summary As String

      ''' <summary>
      ''' Provides the field for the <see cref="Description"/> property.
      ''' </summary>
      Protected Friend _description As String = ""

      ''' <summary>
      ''' Provides the field for the <see cref="Website"/> property.
      ''' </summary>
      Private _Website As String

      ' Constructors

      Public Sub New(att As PluginAttribute)

        ' Copies values only once. Later changes to the attribute do not reach this object, and
        ' Summary is the only member that can be changed afterwards.
        _Author = att.Author
        _Summary = att.Summary
        ' Falls back to the summary when the description is Nothing or empty. For example, summary
        ' "Adds tools" with description "" gives Description "Adds tools".
        _description = If(att.Description IsNot Nothing AndAlso att.Description.Length > 0, att.Description, att.Summary)
        _Website = att.Website

      End Sub

      ''' <summary>
      ''' Initializes a new instance of the <see cref="PluginInformation"/> class.
      ''' </summary>
      Public Sub New()
      End Sub

      ' Properties

      ''' <summary>
      ''' Gets the author of the plugin.
      ''' </summary>
      ''' <value>The author of the plugin.</value>
      <Description("The author of the plugin."),
       Browsable(True)>
      <XmlAttribute()>
      <JsonPropertyAttribute()>
      Public ReadOnly Property Author() As String
        Get
          Return _Author
        End Get
      End Property

      ''' <summary>
      ''' Gets a very brief description of the plugin.
      ''' </summary>
      ''' <value>A summary of the plugin.</value>
      <Description("The summary of the plugin."), Browsable(True)>
      <XmlAttribute()>
      <JsonPropertyAttribute()>
      Public Property Summary() As String
        Get
          Return _Summary
        End Get
        Set(ByVal value As String)
          _Summary = value
        End Set
      End Property

      ''' <summary>
      ''' Gets a more complete description of the plugin.
      ''' </summary>
      ''' <value>The description of the plugin.</value>
      <Description(""),
       Category("The more complete description for the plugin."),
       DefaultValue(""),
       XmlAttribute(),
       Browsable(True)>
      <JsonPropertyAttribute()>
      Public ReadOnly Property Description() As String
        Get
          Return _description
        End Get
      End Property

      ''' <summary>
      ''' Gets the address of the plugin's website.
      ''' </summary>
      ''' <value>The address of the plugin's website.</value>
      <Description("The website of the plugin."),
       Browsable(True)>
      <XmlAttribute()>
      <JsonPropertyAttribute()>
      Public ReadOnly Property Website() As String
        Get
          Return _Website
        End Get
      End Property

    End Class

  End Class

  ''' <summary>
  '''  Provides information about a plugin itself.
  ''' </summary>
  <System.AttributeUsage(System.AttributeTargets.Class)> _
  <JsonObjectAttribute(MemberSerialization.OptIn)> _
  <XmlType("VellaZa.Framework.AppFramework.Plugins.PluginAttribute")>
  Public Class PluginAttribute
    Inherits Attribute

    ' Fields

    ''' <summary>
    ''' Provides the field for the <see cref="Name"/> property.
    ''' </summary>
    Private _Name As String

    ''' <summary>
    ''' Provides the field for the <see cref="Guid"/> property.
    ''' </summary>
    Private _Guid As String = ""

    ''' <summary>
    ''' Provides the field for the <see cref="Type"/> property.
    ''' </summary>
    Private _Type As PluginType = PluginType.Standard

    ''' <summary>
    ''' Provides the field for the <see cref="Editor"/> property.
    ''' </summary>
    Private _Editor As PluginEditor = PluginEditor.None

    ''' <summary>
    ''' Provides the field for the <see cref="Version"/> property.
    ''' </summary>
    Private _Version As Version

    ''' <summary>
    ''' Provides the field for the <see cref="Category"/> property.
    ''' </summary>
    Private _Category As String = ""

    ''' <summary>
    ''' Comes from the optional constructor argument and is Nothing when the plugin declares no
    ''' settings type.
    ''' </summary>
    Private _SettingsType As Type

    ''' <summary>
    ''' Provides the field for the <see cref="Summary"/> property.
    ''' </summary>
    Private _Summary As String = ""

    ''' <summary>
    ''' Provides the field for the <see cref="Description"/> property.
    ''' </summary>
    Private _Description As String = ""

    ''' <summary>
    ''' Provides the field for the <see cref="Author"/> property.
    ''' </summary>
    Private _Author As String = ""

    ''' <summary>
    ''' Provides the field for the <see cref="Website"/> property.
    ''' </summary>
    Private _Website As String = ""

    ''' <summary>
    ''' Provides the field for the <see cref="IsPremium"/> property.
    ''' </summary>
    Private _IsPremium As Boolean

    ''' <summary>
    ''' Provides the field for the <see cref="UserCanDisable"/> property.
    ''' </summary>
    Private _UserCanDisable As Boolean = True

    ''' <summary>
    ''' Provides the field for the <see cref="UserVisible"/> property.
    ''' </summary>
    Private _UserVisible As Boolean = True

    ' Constructors

    ''' <summary>
    ''' Initializes a new instance of the <see cref="PluginAttribute"/> class.
    ''' </summary>
    ''' <param name="type">The type of plugin.</param>
    ''' <param name="editor">The type of editor associated with the plugin.</param>
    ''' <param name="guid">The unique identifier for the plugin.</param>
    ''' <param name="name">The name of the plugin.</param>
    ''' <param name="version">The plugin's version.</param>
    ''' <param name="summary">A very brief summary of the plugin.</param>
    ''' <param name="description">A more complete description of the plugin's features and functionality.</param>
    ''' <param name="category">The category of the plugin.</param>
    ''' <param name="author">The author of the plugin.</param>
    ''' <param name="website">A website that provides updated versions of the plugin, and also other information.</param>
    ''' <param name="isPremium">Determines whether the plugin is only available to users with a premium licence/edition of the app.</param>
    ''' <param name="userCanDisable">Determines whether the user has the option of disabling the plugin using its state.</param>
    ''' <param name="userVisible">Determines if the user can see the plugin within the Plugin Manager.</param>
    Public Sub New(ByVal type As PluginType, editor As PluginEditor, ByVal guid As String, ByVal name As String, ByVal version As String, ByVal summary As String, ByVal description As String, Optional ByVal category As String = "", Optional settingsType As Type = Nothing, Optional ByVal author As String = "", Optional ByVal website As String = "", Optional ByVal userCanDisable As Boolean = True, Optional ByVal userVisible As Boolean = True, Optional ByVal isPremium As Boolean = False)

      ' Throws before any field is set, so an attribute never exists with an identifier that fails
      ' IsEmpty(True). The exception is ArgumentNullException even when the value is empty rather
      ' than Nothing.
      If guid.IsEmpty(True) Then Throw New ArgumentNullException("guid", $"The {NameOf(guid)} property must not be null (Nothing in Visual Basic) or empty.")

      _Type = type
      _Editor = editor
      _Guid = guid
      _Name = name
      _Category = category
      _SettingsType = settingsType
      _Summary = summary
      _Description = description
      _Author = author
      _Website = website
      _IsPremium = isPremium

      _UserCanDisable = userCanDisable
      _UserVisible = userVisible

      System.Version.TryParse(version, _Version)

    End Sub

#Region "Properties"

    ''' <summary>
    ''' Gets the name of the plugin.
    ''' </summary>
    ''' <value>The name of the plugin.</value>
    <Description(""),
     Category(""),
     DefaultValue(""),
     Browsable(True),
     ParenthesizePropertyName(True)>
    <XmlAttribute()>
    Public ReadOnly Property Name() As String
      Get
        Return _Name
      End Get
    End Property

    ''' <summary>
    ''' Gets the unique identifier for the plugin.
    ''' </summary>
    ''' <value>The unique identifier for the plugin.</value>
    <Description(""),
     Category(""),
     DefaultValue(""),
     Browsable(True)>
    <XmlAttribute()>
    Public ReadOnly Property Guid() As String
      Get
        Return _Guid
      End Get
    End Property

    ''' <summary>
    ''' Gets the type of plugin.
    ''' </summary>
    ''' <value>The type of plugin.</value>
    <Description(""),
     Category(""),
     DefaultValue(GetType(PluginType), "Standard"),
     Browsable(True)>
    Public ReadOnly Property Type() As PluginType
      Get
        Return _Type
      End Get
    End Property

    ''' <summary>
    ''' Gets the type of editor associated with the plugin.
    ''' </summary>
    ''' <value>The type of editor associated with the plugin.</value>
    <Description(""),
     Category(""),
     DefaultValue(GetType(PluginEditor), "None"),
     Browsable(True)>
    Public ReadOnly Property Editor() As PluginEditor
      Get
        Return _Editor
      End Get
    End Property

    ''' <summary>
    ''' Gets the version of the plugin.
    ''' </summary>
    ''' <value>The version of the plugin.</value>
    <Description(""),
     Category(""),
     DefaultValue(GetType(Version), "1.0.0.0"),
     Browsable(True)>
    <XmlIgnore(), JsonIgnoreAttribute()>
    Public ReadOnly Property Version As Version
      Get
        ' Ignored by XML and JSON, so a serialized attribute carries no version; it can only come
        ' from the constructor argument.
        Return _Version
      End Get
    End Property

    ''' <summary>
    ''' Gets the category of the plugin.
    ''' </summary>
    ''' <value>The category of the plugin.</value>
    ''' <remarks>
    ''' Plugins can define a <see cref="Category"/> to group similar types of plugins together.
    ''' </remarks>
    <Description(""),
     Category(""),
     DefaultValue(""),
     Browsable(True)>
    <XmlAttribute()>
    Public ReadOnly Property Category() As String
      Get
        Return _Category
      End Get
    End Property

    <XmlAttribute()>
    Public ReadOnly Property SettingsType() As Type
      Get
        Return _SettingsType
      End Get
    End Property

    ''' <summary>
    ''' Gets a very brief description of the plugin.
    ''' </summary>
    ''' <value>A summary of the plugin.</value>
    <Description(""),
     Category(""),
     DefaultValue(""),
     Browsable(True)>
    <XmlAttribute()>
    Public ReadOnly Property Summary() As String
      Get
        Return _Summary
      End Get
    End Property

    ''' <summary>
    ''' Gets a more complete description of the plugin.
    ''' </summary>
    ''' <value>The description of the plugin.</value>
    <Description(""),
     Category(""),
     DefaultValue(""),
     Browsable(True)>
    <XmlAttribute()>
    Public ReadOnly Property Description() As String
      Get
        Return _Description
      End Get
    End Property

    ''' <summary>
    ''' Gets the author of the plugin.
    ''' </summary>
    ''' <value>The author of the plugin.</value>
    <Description(""),
     Category(""),
     DefaultValue(""),
     Browsable(True)>
    <XmlAttribute()>
    Public ReadOnly Property Author() As String
      Get
        Return _Author
      End Get
    End Property

    ''' <summary>
    ''' Gets the address of the plugin's website.
    ''' </summary>
    ''' <value>The address of the plugin's website.</value>
    <Description(""),
     Category(""),
     DefaultValue(""),
     Browsable(True)>
    <XmlAttribute()>
    Public ReadOnly Property Website() As String
      Get
        Return _Website
      End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the plugin is a premium feature.
    ''' </summary>
    ''' <value>
    ''' <b>True</b> if the plugin is a premium feature; otherwise, <b>false</b>.
    ''' </value>
    <Description(""),
     Category(""),
     DefaultValue(False),
     Browsable(True),
     XmlIgnore()>
    Public ReadOnly Property IsPremium() As Boolean
      Get
        Return _IsPremium
      End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the user can choose to disable the plugin from initialising with the application.
    ''' </summary>
    ''' <value>
    ''' <b>True</b> if the user can choose to disable the plugin from automatically initialising with the application; otherwise, <b>false</b>.
    ''' </value>
    <Description("Determines if the user can choose to disable the plugin from initialising with the application."),
     Category(""),
     DefaultValue(True),
     XmlAttribute(),
     Browsable(True)>
    Public ReadOnly Property UserCanDisable() As Boolean
      Get
        Return _UserCanDisable
      End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the user can see the plugin.
    ''' </summary>
    ''' <value>
    ''' <b>True</b> if the user can see the plugin; otherwise, <b>false</b>.
    ''' </value>
    <Description("Determines if the user can see the plugin within the Plugin Manager."),
     Category(""),
     DefaultValue(True),
     XmlAttribute(),
     Browsable(True)>
    Public ReadOnly Property UserVisible() As Boolean
      Get
        Return _UserVisible
      End Get
    End Property

#End Region

  End Class

End Namespace
