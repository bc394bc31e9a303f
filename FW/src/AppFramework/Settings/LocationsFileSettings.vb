' Holds the application's file locations, each exposed as a read-only string property over a
' Protected Friend field that other code in the assembly fills in, starting from an empty string.
' Five font fields instead start as bare font file names. SetupFontLocations joins each of them
' with a base directory, so the font properties return bare names until it has run. Custom holds
' extra named locations in a dictionary that the constructor creates. JSON opt-in mode with no
' member marked JsonProperty, plus XmlIgnore on every property, means neither Json.NET nor
' XmlSerializer writes any of these values.
Imports System.ComponentModel
Imports System.IO
Imports System.Xml.Serialization
Imports FW.AppFramework.Settings
Imports Newtonsoft.Json
Namespace AppFramework.Settings
<EditorBrowsable(EditorBrowsableState.Advanced), JsonObject(MemberSerialization.OptIn), XmlType("VellaZa.Framework.AppFramework.Settings.LocationsFileSettings")>
Public Class LocationsFileSettings
    ''' <summary>
    ''' This holds the App passed to the constructor, exposed through Parent, and is excluded from
    ''' XML serialization.
    ''' </summary>
    <XmlIgnore> Friend _parent As App
    'Represents the underlying collection of custom settings.
    Protected Friend _custom As Dictionary(Of String, String)
    ''' <summary>
    ''' The location fields below start empty and can only be assigned within the assembly or by
    ''' subclasses, because the public properties over them are read-only.
    ''' </summary>
    Protected Friend _application As String = ""
    Protected Friend _settings As String = ""
    Protected Friend _system As String = ""
    Protected Friend _statistics As String = ""
    Protected Friend _plugins As String = ""
    Protected Friend _portable As String = ""
    Protected Friend _lock As String = ""
    Protected Friend _log As String = ""
    ''' <summary>
    ''' The font fields hold only file names until SetupFontLocations prefixes them with a
    ''' directory.
    ''' </summary>
    Protected Friend _fontAwesomeBrands As String = "Font Awesome 5 Brands-Regular-400.otf"
    ''' <summary>
    ''' This is a font family name, not a file name, so SetupFontLocations never combines it with a
    ''' path.
    ''' </summary>
    Public Const FONT_AWESOME_DUTO_TONE_NAME As String = "Font Awesome 5 Duotone Solid"
    Protected Friend _fontAwesomeDuotone As String = "Font Awesome 5 Duotone-Solid-900.otf"
    Protected Friend _fontAwesomeProLight As String = "Font Awesome 5 Pro-Light-300.otf"
    Protected Friend _fontAwesomeProRegular As String = "Font Awesome 5 Pro-Regular-400.otf"
    Protected Friend _fontAwesomeProSolid As String = "Font Awesome 5 Pro-Solid-900.otf"
    Protected Friend _license As String = ""
    Protected Friend _restarting As String = ""
    Protected Friend _archiver As String = ""
    ''' <summary>
    ''' The constructor needs the owning App and creates the dictionary, so Custom starts non-null
    ''' for instances built this way.
    ''' </summary>
    Public Sub New(app As App)
        _parent = app
        Me._custom = New Dictionary(Of String, String)
    End Sub

    <XmlIgnore>
    Protected Friend ReadOnly Property Parent As App
        Get
            Return _parent
        End Get
    End Property

    ''' <summary>
    ''' The reference is read-only but the dictionary is not, so callers add or change custom
    ''' entries directly on the returned object.
    ''' </summary>
    <Category(""), Description(""), Browsable(True), XmlIgnore()>
    Public ReadOnly Property Custom As Dictionary(Of String, String)
        Get
            Return Me._custom
        End Get
    End Property

    ''' <summary>
    ''' DefaultValue("") here and on the similar properties below is metadata that matches the empty
    ''' starting field value; it does not assign anything.
    ''' </summary>
    <Category("Behavior"), Browsable(True), XmlIgnore(), Description(""), DefaultValue("")>
    Public ReadOnly Property Application As String
        Get
            Return Me._application
        End Get
    End Property

    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public ReadOnly Property Settings As String
        Get
            Return Me._settings
        End Get
    End Property

    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public ReadOnly Property System As String
        Get
            Return Me._system
        End Get
    End Property

    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public ReadOnly Property Statistics As String
        Get
            Return Me._statistics
        End Get
    End Property

    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public ReadOnly Property Plugins As String
        Get
            Return Me._plugins
        End Get
    End Property

    ''' <summary>
    ''' Portable, Lock and Restarting carry no Browsable attribute, so a property grid shows them by
    ''' default. No code in this class assigns them.
    ''' </summary>
    <XmlIgnore>
    Public ReadOnly Property Portable As String
        Get
            Return Me._portable
        End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property Lock As String
        Get
            Return Me._lock
        End Get
    End Property

    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public ReadOnly Property Log As String
        Get
            Return Me._log
        End Get
    End Property

    ''' <summary>
    ''' Gets the full filename for the Font Awesome Brands font.
    ''' </summary>
    ''' <value>The name of the Font Awesome 5 Brands font.</value>
    <JsonIgnore, XmlIgnore>
    Public ReadOnly Property FontAwesomeBrands As String
        Get
            ' This and the other font properties return the bare file name before
            ' SetupFontLocations runs and the combined path after it.
            Return Me._fontAwesomeBrands
        End Get
    End Property

    ''' <summary>
    ''' Gets the full filename for the Font Awesome Duotone Solid font.
    ''' </summary>
    ''' <value>The name of the Font Awesome 5 Duo-Tone Solid font.</value>
    <JsonIgnore, XmlIgnore>
    Public ReadOnly Property FontAwesomeDuotone() As String
        Get
            Return Me._fontAwesomeDuotone
        End Get
    End Property

    ''' <summary>
    ''' Gets the full filename for the Font Awesome Light font.
    ''' </summary>
    ''' <value>The full file name the Font Awesome 5 Pro Light font.</value>
    <JsonIgnore, XmlIgnore>
    Public ReadOnly Property FontAwesomeProLight As String
        Get
            Return Me._fontAwesomeProLight
        End Get
    End Property

    ''' <summary>
    ''' Gets the full filename for the Font Awesome Regular font.
    ''' </summary>
    ''' <value>The full file name the Font Awesome 5 Pro Regular fonts.</value>
    <JsonIgnore, XmlIgnore>
    Public ReadOnly Property FontAwesomeProRegular() As String
        Get
            Return Me._fontAwesomeProRegular
        End Get
    End Property

    ''' <summary>
    ''' Gets the full filename for the Font Awesome Solid font.
    ''' </summary>
    ''' <value>The full file name the Font Awesome 5 Pro Solid font.</value>
    <JsonIgnore, XmlIgnore>
    Public ReadOnly Property FontAwesomeProSolid() As String
        Get
            Return Me._fontAwesomeProSolid
        End Get
    End Property

    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public ReadOnly Property License As String
        Get
            Return Me._license
        End Get
    End Property

    <XmlIgnore>
    Public ReadOnly Property Restarting As String
        Get
            Return Me._restarting
        End Get
    End Property

    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public ReadOnly Property Archiver As String
        Get
            Return Me._archiver
        End Get
    End Property

    ''' <summary>
    ''' PGO is the only location in this class with a public setter, so code outside the assembly
    ''' can assign it.
    ''' </summary>
    Private _PGO As String = ""
    <Category(""), DefaultValue(""), Browsable(True), XmlIgnore(), Description("")>
    Public Property PGO As String
        Get
            Return _PGO
        End Get
        Set(value As String)
            _PGO = value
        End Set
    End Property

    ''' <summary>
    ''' Path.Combine joins basePath with whatever each of the five font fields holds at call time. A
    ''' bare name such as the Brands file becomes basePath followed by that name. If a field already
    ''' holds a rooted path, Path.Combine returns that path unchanged and ignores basePath.
    ''' </summary>
    Friend Sub SetupFontLocations(basePath As String)
        _fontAwesomeBrands = Path.Combine(basePath, _fontAwesomeBrands)
        _fontAwesomeDuotone = Path.Combine(basePath, _fontAwesomeDuotone)
        _fontAwesomeProLight = Path.Combine(basePath, _fontAwesomeProLight)
        _fontAwesomeProRegular = Path.Combine(basePath, _fontAwesomeProRegular)
        _fontAwesomeProSolid = Path.Combine(basePath, _fontAwesomeProSolid)
    End Sub
End Class
End Namespace
