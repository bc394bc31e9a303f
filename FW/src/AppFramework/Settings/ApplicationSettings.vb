' Holds the application-level section of the settings: names, start-up switches, plugin mode, an
' idle interval and custom colour swatches. Each property sits over a backing field whose
' initializer gives the starting value. The constructor stores the owning App and gives
' CustomSwatches an empty list; PopulateDefaultCustomSwatches later replaces its contents with six
' fixed colours. IdleTimes supplies millisecond constants sized to fit Integer properties.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports Newtonsoft.Json

namespace AppFramework.Settings
''' <summary>
''' With Newtonsoft opt-in and no JsonProperty marks, no member of this class goes into JSON. Under
''' XmlSerializer only NameAppPath, UserIdleEventInterval and CustomSwatches lack XmlIgnore.
''' </summary>
<Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
<XmlType("VellaZa.Framework.AppFramework.Settings.ApplicationSettings")>
<JsonObjectAttribute(MemberSerialization:=MemberSerialization.OptIn)>
Public Class ApplicationSettings


    <XmlIgnore>
    Friend _parent As App

    ''' <summary>
    ''' Only the parent and an empty swatch list are set here; every other value comes from its
    ''' field initializer.
    ''' </summary>
    Public Sub New(app As App)
        Me._parent = app
        CustomSwatches = New List(Of Color)
    End Sub


    <XmlIgnore>
    Public ReadOnly Property Parent As App
        Get
            Return Me._parent
        End Get
    End Property

    ''' <summary>
    ''' The field is Protected Friend while Name has no setter, so only assembly or derived code can
    ''' change it. Until then Name reads Nothing.
    ''' </summary>
    Protected Friend _name As String
    <Category("")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public ReadOnly Property Name As String
        Get
            Return Me._name
        End Get
    End Property

    Protected Friend _nameAppPath As String
    <Category("")>
    <DefaultValue("")>
    <Description("")>
    <Browsable(True)>
    Public Property [NameAppPath] As String
        Get
            Return Me._nameAppPath
        End Get
        Set
            Me._nameAppPath = Value
        End Set
    End Property

    Private _NameReadable As String
    <Category("Behavior")>
    <Description("The human-readable name of the application.")>
    <Browsable(True)>
    <DefaultValue("")>
    <XmlIgnore>
    Public Property [NameReadable] As String
        Get
            Return Me._NameReadable
        End Get
        Set
            Me._NameReadable = Value
        End Set
    End Property


    Private _EnableVisualStyles As Boolean = True
    <Category("")>
    <DefaultValue(True)>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property [EnableVisualStyles] As Boolean
        Get
            Return Me._EnableVisualStyles
        End Get
        Set
            Me._EnableVisualStyles = Value
        End Set
    End Property

    Private _EnableLanguages As Boolean
    <Category("")>
    <DefaultValue(False)>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property [EnableLanguages] As Boolean
        Get
            Return Me._EnableLanguages
        End Get
        Set
            Me._EnableLanguages = Value
        End Set
    End Property

    Private _EnableTheming As Boolean
    <Category("")>
    <DefaultValue(False)>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property [EnableTheming] As Boolean
        Get
            Return Me._EnableTheming
        End Get
        Set
            Me._EnableTheming = Value
        End Set
    End Property

    <Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.ApplicationSettings.PluginMode")>
    Public Enum PluginMode As Integer
        Disabled
        Scan
        ScanInstantiate
        ScanInstantiateInitialize
        ScanInstantiateInitializeNoSettings
    End Enum


    Private _EnablePlugins As PluginMode = PluginMode.Disabled
    ''' <summary>
    ''' The string form names the member; the designer turns "Disabled" into PluginMode.Disabled
    ''' through the enum's type converter.
    ''' </summary>
    <DefaultValue(GetType(PluginMode), "Disabled")>
    <XmlIgnore>
    Public Property EnablePlugins As PluginMode
        Get
            Return Me._EnablePlugins
        End Get
        Set
            Me._EnablePlugins = Value
        End Set
    End Property

    Private _EnableEvents As Boolean = True
    <Category("")>
    <DefaultValue(True)>
    <DataMember(EmitDefaultValue:=False)>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property [EnableEvents] As Boolean
        Get
            Return Me._EnableEvents
        End Get
        Set
            Me._EnableEvents = Value
        End Set
    End Property


    Private _SetCompatibleFontRendering As Boolean = False
    <Category("")>
    <DefaultValue(False)>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property [SetCompatibleFontRendering] As Boolean
        Get
            Return Me._SetCompatibleFontRendering
        End Get
        Set
            Me._SetCompatibleFontRendering = Value
        End Set
    End Property

    Private _SingleInstance As Boolean = True
    <Category("")>
    <DefaultValue(True)>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property [SingleInstance] As Boolean
        Get
            Return Me._SingleInstance
        End Get
        Set
            Me._SingleInstance = Value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0. An IdleTimes constant can be assigned directly, e.g. FIVE_MINUTES is 5 × 60 ×
    ''' 1000 = 300000.
    ''' </summary>
    Private _UserIdleEventInterval As Integer
    <Category("")>
    <DefaultValue(0)>
    <Description("")>
    <Browsable(True)>
    Public Property [UserIdleEventInterval] As Integer
        Get
            Return Me._UserIdleEventInterval
        End Get
        Set
            Me._UserIdleEventInterval = Value
        End Set
    End Property

    <EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.ApplicationSettings.IdleTimes")>
    Public NotInheritable Class IdleTimes
        ''' <summary>
        ''' All values are milliseconds: ONE_HOUR is 60 × 60 × 1000 = 3600000, and ONE_WEEK is 7 ×
        ''' 86400000 = 604800000. Integer tops out at 2147483647, about 24.8 days, so a 30-day
        ''' constant would not fit this type.
        ''' </summary>
        Public Const ONE_MINUTE As Integer = 60000
        Public Const TWO_MINUTES As Integer = 120000
        Public Const FIVE_MINUTES As Integer = 300000
        Public Const TEN_MINUTES As Integer = 600000
        Public Const FIFTEEN_MINUTES As Integer = 900000

        Public Const ONE_HOUR As Integer = 3600000
        Public Const ONE_DAY As Integer = 86400000
        Public Const ONE_WEEK As Integer = 604800000
    End Class

    ''' <summary>
    ''' The public setter allows replacing the list or setting it to Nothing, and
    ''' PopulateDefaultCustomSwatches needs a non-Nothing list.
    ''' </summary>
    <Category("Behavior")>
    <Description("The custom swatches for the application.")>
    <Browsable(True)>
    Public Property CustomSwatches As List(Of Color)

    ''' <summary>
    ''' Clears before adding, so calling it twice still leaves exactly six colours, Gold first and
    ''' Indigo last, and any user swatches are discarded.
    ''' </summary>
    Public Sub PopulateDefaultCustomSwatches()
        CustomSwatches.Clear()
        CustomSwatches.AddRange(New Color() {Color.Gold, Color.Orange, Color.Red, Color.MediumOrchid, Color.DarkOrchid, Color.Indigo})
    End Sub

End Class
End Namespace
