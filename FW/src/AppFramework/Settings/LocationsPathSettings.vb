' Holds the application's directory locations. Most are read-only string properties over Protected
' Friend fields that start empty and are assigned elsewhere in the assembly. Plugins has a public
' setter, and there are also a dictionary of custom paths, a list of AssemblyResolves entries and
' a log-file limit. The constructor records the owning App and creates both collections. In JSON
' opt-in mode only members marked JsonProperty are written, and none here are marked. XmlIgnore
' keeps every property except MaximumLogFiles out of XML.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.AppFramework.Settings
Imports Newtonsoft.Json
Namespace AppFramework.Settings
<EditorBrowsable(EditorBrowsableState.Advanced), JsonObject(MemberSerialization.OptIn), XmlType("VellaZa.Framework.AppFramework.Settings.LocationsPathSettings")>
Public Class LocationsPathSettings
    ''' <summary>
    ''' This holds the App given to the constructor and is read through Parent.
    ''' </summary>
    <XmlIgnore> Friend _parent As App
    ''' <summary>
    ''' Both collections start empty and non-null. Each has a public setter, so callers can still
    ''' replace them afterwards.
    ''' </summary>
    Public Sub New(app As App)
        Me._parent = app
        Me.AssemblyResolves = New List(Of String)
        Me.Custom = New Dictionary(Of String, String)
    End Sub

    <XmlIgnore>
    Protected Friend ReadOnly Property Parent As App
        Get
            Return Me._parent
        End Get
    End Property

    <Category(""), Description(""), Browsable(True), XmlIgnore()>
    Public Property Custom As Dictionary(Of String, String)

    <Category(""), Description(""), Browsable(True), XmlIgnore()>
    Public Property AssemblyResolves As List(Of String)

    Protected Friend _application As String = ""
    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public ReadOnly Property Application As String
        Get
            Return Me._application
        End Get
    End Property

    Protected Friend _applicationData As String = ""
    ''' <summary>
    ''' Gets the default path where application data is stored.
    ''' </summary>
    <Category(""), Description(""), DefaultValue(""), Browsable(True), XmlIgnore()>
    Public ReadOnly Property ApplicationData As String
        Get
            Return Me._applicationData
        End Get
    End Property

    Protected Friend _applicationDataBase As String = ""
    <Category(""), Description(""), Browsable(True), DefaultValue(""), XmlIgnore()>
    Public ReadOnly Property ApplicationDataBase As String
        Get
            Return Me._applicationDataBase
        End Get
    End Property

    ''' <summary>
    ''' ApplicationFonts is left out of both JSON and XML, and unlike most paths here it carries no
    ''' DefaultValue or Category metadata.
    ''' </summary>
    Protected Friend _applicationFonts As String = ""
    <XmlIgnore, JsonIgnore>
    Public ReadOnly Property ApplicationFonts As String
        Get
            Return Me._applicationFonts
        End Get
    End Property

    Protected Friend _logs As String = ""
    <Category(""), Description(""), Browsable(True), DefaultValue(""), XmlIgnore()>
    Public ReadOnly Property Logs As String
        Get
            Return Me._logs
        End Get
    End Property

    Protected Friend _updates As String = ""
    <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore()>
    Public ReadOnly Property Updates As String
        Get
            Return Me._updates
        End Get
    End Property

    ''' <summary>
    ''' Browsable(False) hides this from a property grid, but code can still read it.
    ''' </summary>
    Protected Friend _updatesTemp As String = ""
    ''' <summary>
    ''' Gets the path of the temporary Updates location.
    ''' </summary>
    <Category(""), DefaultValue(""), Description(""), Browsable(False), XmlIgnore()>
    Public ReadOnly Property UpdatesTemp As String
        Get
            Return Me._updatesTemp
        End Get
    End Property

    Protected Friend _pgo As String = ""
    <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore()>
    Public ReadOnly Property PGO As String
        Get
            Return Me._pgo
        End Get
    End Property

    ''' <summary>
    ''' Plugins is the only string location here that code outside the assembly can assign.
    ''' </summary>
    Protected Friend _plugins As String = ""
    <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore()>
    Public Property Plugins As String
        Get
            Return Me._plugins
        End Get
        Set(value As String)
            Me._plugins = value
        End Set
    End Property

    Protected Friend _pluginSettings As String = ""
    <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore()>
    Public ReadOnly Property PluginSettings As String
        Get
            Return Me._pluginSettings
        End Get
    End Property

    Protected Friend _languages As String = ""
    <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore()>
    Public ReadOnly Property Languages As String
        Get
            Return Me._languages
        End Get
    End Property

    Protected Friend _themes As String = ""
    <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore()>
    Public ReadOnly Property Themes As String
        Get
            Return Me._themes
        End Get
    End Property

    Protected Friend _tools As String = ""
    <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore()>
    Public ReadOnly Property Tools As String
        Get
            Return Me._tools
        End Get
    End Property

    ''' <summary>
    ''' The field starts at 0. DefaultValue(10) only tells designers and serializers which value
    ''' counts as the default and does not set 10, so a new instance reports 0 until it is assigned.
    ''' This property has no XmlIgnore, so XmlSerializer writes it and omits it when it equals 10.
    ''' </summary>
    Private _MaximumLogFiles As Integer
    <Category(""), Description(""), Browsable(True), DefaultValue(10)>
    Public Property MaximumLogFiles As Integer
        Get
            Return _MaximumLogFiles
        End Get
        Set(value As Integer)
            _MaximumLogFiles = value
        End Set
    End Property
End Class
End Namespace
