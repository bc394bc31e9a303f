Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Serialization

''' <summary>
''' This is the only constructor, so every instance needs all six values, and serializers that
''' require a parameterless constructor cannot create this type.
''' </summary>
<XmlType("FS.Plugins.TriggerInformation")>
<EditorBrowsable(EditorBrowsableState.Advanced)>
<DebuggerDisplay("{Name}: {Summary}")>
Public Class TriggerInformation

  ''' <summary>
  '''  Initializes a new instance of the class.
  ''' </summary>
  ''' <param name="name">The Name of the Trigger.</param>
  ''' <param name="version">The Version</param>
  ''' <param name="guid">The GUID of the Trigger.</param>
  Sub New(name As String, version As Version, guid As String, type As PluginType, category As String, author As String)

    ' Arguments are stored as given. A Nothing argument overrides the "" initializer, and then
    ' that property no longer matches its DefaultValue("").
    Me.Name = name
    Me.Version = version
    ' ProfileTriggerData saves this guid to find the trigger again after loading. Changing it
    ' for an existing trigger breaks that link.
    Me.Guid = guid
    ' The constructor always sets Type, so the Method default applies only to values that are
    ' left out when reading serialized data.
    Me.Type = type
    Me.Category = category
    Me.Author = author

  End Sub

  ''' <summary>
  ''' Gets or sets the name of the Trigger.
  ''' </summary>
  ''' <value>The name as String.</value>
  <Category("Behavior")>
  <Description("The name of the Trigger.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property Name As String = ""

  ''' <summary>
  ''' Gets or sets the Version of the Trigger.
  ''' </summary>
  ''' <value>The version number.</value>
  <Category("Behavior")>
  <Description("The Version of the Trigger.")>
  <Browsable(True)>
  Public Property Version As Version

  ''' <summary>
  ''' Version has no DefaultValue, so this is what leaves it out of the output when it is Nothing.
  ''' </summary>
  Public Function ShouldSerializeVersion() As Boolean
    Return Version IsNot Nothing
  End Function

  ''' <summary>
  ''' Gets or sets the identifier that uniquely identifies the Trigger.
  ''' </summary>
  ''' <value>The identifier as String.</value>
  <Category("Behavior")>
  <Description("The identifier that uniquely identifies the Trigger.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property Guid As String = ""

  ''' <summary>
  ''' Gets or sets the name of the author of the Trigger.
  ''' </summary>
  ''' <value>The name as String.</value>
  <Category("Behavior")>
  <Description("The name of the author of the Trigger.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property Author As String = ""

  ''' <summary>
  ''' Gets or sets the email address of the author of the Plugin.
  ''' </summary>
  ''' <value>The email address as String.</value>
  <Category("")>
  <Description("")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property AuthorEmail As String = ""

  ''' <summary>
  ''' Gets or sets the website of the author of the Plugin.
  ''' </summary>
  ''' <value>The website as String.</value>
  <Category("Behavior")>
  <Description("The website of the author of the Plugin.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property Website As String = ""

  ''' <summary>
  ''' Gets or sets the online documentation for the Trigger.
  ''' </summary>
  ''' <value>The link at which the documentation can be found.</value>
  <Category("Behavior")>
  <Description("The online documentation for the Trigger.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property Documentation As String = ""

  ''' <summary>
  ''' Gets or sets the short Summary of the purpose of the Trigger.
  ''' </summary>
  ''' <value>Summary on the Trigger as String.</value>
  <Category("Behavior")>
  <Description("A short summary on the purpose of the Trigger.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property Summary As String = ""

  ''' <summary>
  ''' Gets or sets the more detailed Description of the purpose of the Trigger. 
  ''' </summary>
  ''' <value>Detailed information about the Trigger as String.</value>
  <Category("Behavior")>
  <Description("A longer version of the Summary that goes into detail on what the Trigger does.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property Description As String = ""

  ''' <summary>
  ''' Gets or sets the Category in which the Trigger can be found in the Workflow editor Toolbox.
  ''' </summary>
  ''' <value>The category name as String.</value>
  <Category("Behavior")>
  <Description("Determines which ListViewGroup the Trigger is shown within.")>
  <Browsable(True)>
  <DefaultValue("")>
  Public Property Category As String = ""

  ''' <summary>
  ''' Gets or sets the PluginType of the Trigger. Default: Method
  ''' </summary>
  ''' <value>The method type as PluginType.</value>
  <Category("Behavior")>
  <Description("The type of plugin the Trigger is.")>
  <Browsable(True)>
  <DefaultValue(GetType(PluginType), "Method")>
  Public Property Type As PluginType = PluginType.Method

  ''' <summary>
  ''' Gets or sets the Logo of the Trigger.
  ''' </summary>
  ''' <value>The logo as Image.</value>
  <Category("Appearance")>
  <Description("The 16x16 Image for the Trigger.")>
  <Browsable(True)>
  Public Property Logo16 As Image

  Public Function ShouldSerializeLogo16() As Boolean
    Return Logo16 IsNot Nothing
  End Function

End Class
