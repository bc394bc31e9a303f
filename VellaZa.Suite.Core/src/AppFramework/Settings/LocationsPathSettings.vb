' Holds the directory paths the framework uses for one App instance. These are the application and
' application-data folders, the update and temporary update folders, PGO, plugins and their
' settings, languages, themes and tools. It also keeps a Custom dictionary of extra named paths
' and an AssemblyResolves list of strings. The path fields start empty and are Protected Friend,
' so code inside the assembly fills them while outside callers mostly read; Plugins, Custom and
' AssemblyResolves also have public setters. LocationsSettings reads Application and
' ApplicationData to write registry values, check writability and copy data between the two
' folders.
Imports Newtonsoft.Json
Imports System.ComponentModel

Namespace AppFramework.Settings
  ''' <summary>
  ''' Opt-in JSON mode writes only members marked JsonProperty. None here are, so even the unmarked
  ''' AssemblyResolves and PGO are left out of JSON output.
  ''' </summary>
  <JsonObject(MemberSerialization.OptIn), System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
  Public Class LocationsPathSettings
    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Friend _parent As App

    ''' <summary>
    ''' Both collections are private, so their setters are the only way to replace them, and the
    ''' constructor goes through those setters too.
    ''' </summary>
    Private _custom As Generic.Dictionary(Of String, String)
    Private _assemblyResolves As Generic.List(Of String)

    ''' <summary>
    ''' LocationsSettings checks this folder for existence and writability before touching marker
    ''' files. It also builds the Settings subfolder under it when copying data in.
    ''' </summary>
    Protected Friend _application As String = ""
    ''' <summary>
    ''' This folder is the source for both LocationsSettings.CopyAppDataToApp and CopyAppToAppData,
    ''' and CopyAppToAppData deletes it after a successful copy.
    ''' </summary>
    Protected Friend _applicationData As String = ""
    Protected Friend _updates As String = ""
    Protected Friend _updatesTemp As String = ""
    Protected Friend _pgo As String = ""
    Protected Friend _plugins As String = ""
    Protected Friend _pluginSettings As String = ""
    Protected Friend _languages As String = ""
    Protected Friend _themes As String = ""
    Protected Friend _tools As String = ""

    ''' <summary>
    ''' Both collections start empty rather than Nothing, though the public setters can later assign
    ''' Nothing.
    ''' </summary>
    Public Sub New(app As App)
      _parent = app

      AssemblyResolves = New Generic.List(Of String)
      Custom = New Generic.Dictionary(Of String, String)
    End Sub

    ''' <summary>
    ''' Instance of the parent object.
    ''' </summary>
    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember>
    Protected Friend ReadOnly Property Parent() As App
      Get
        Return _parent
      End Get
    End Property

    ''' <summary>
    ''' The property can be replaced wholesale, so any holder of the old reference keeps working on
    ''' the old dictionary.
    ''' </summary>
    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(GetType(Generic.Dictionary(Of String, String)), Nothing),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public Property Custom() As Generic.Dictionary(Of String, String)
      Get
        Return _custom
      End Get
      Set(ByVal value As Generic.Dictionary(Of String, String))
        _custom = value
      End Set
    End Property

    ''' <summary>
    ''' AssemblyResolves has no serializer-ignore attributes, so XmlSerializer, which handles public
    ''' read-write properties, includes this list.
    ''' </summary>
    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(GetType(Generic.List(Of String)), Nothing),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True)>
    Public Property AssemblyResolves() As Generic.List(Of String)
      Get
        Return _assemblyResolves
      End Get
      Set(ByVal value As Generic.List(Of String))
        _assemblyResolves = value
      End Set
    End Property


    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public ReadOnly Property Application() As String
      Get
        Return _application
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public ReadOnly Property ApplicationData() As String
      Get
        Return _applicationData
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public ReadOnly Property Updates() As String
      Get
        Return _updates
      End Get
    End Property

    ''' <summary>
    ''' The one path here marked Browsable(False), so a property grid hides it while the other paths
    ''' show.
    ''' </summary>
    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(False),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public ReadOnly Property UpdatesTemp() As String
      Get
        Return _updatesTemp
      End Get
    End Property

    ''' <summary>
    ''' Only component-model attributes are applied here, with no XML or data-contract ignore. Being
    ''' read-only, it is still skipped by XmlSerializer.
    ''' </summary>
    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True)>
    Public ReadOnly Property PGO() As String
      Get
        Return _pgo
      End Get
    End Property

    ''' <summary>
    ''' The only string path in this class with a public setter, so the plugin folder can be
    ''' redirected from outside the assembly.
    ''' </summary>
    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public Property Plugins() As String
      Get
        Return _plugins
      End Get
      Set(value As String)
        _plugins = value
      End Set
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public ReadOnly Property PluginSettings() As String
      Get
        Return _pluginSettings
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public ReadOnly Property Languages() As String
      Get
        Return _languages
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public ReadOnly Property Themes() As String
      Get
        Return _themes
      End Get
    End Property

    ''' <summary>
    ''' Path for tools supplied with the application.
    ''' </summary>
    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     System.Runtime.Serialization.IgnoreDataMember(),
     JsonIgnore()>
    Public ReadOnly Property Tools() As String
      Get
        Return _tools
      End Get
    End Property


  End Class
End Namespace
