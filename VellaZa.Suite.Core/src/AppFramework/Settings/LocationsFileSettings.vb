' Holds the file paths the framework works with for one App instance as strings that start empty:
' application, settings, system, statistics, plugins, portable and lock markers, license, restart,
' archiver, log and PGO. Most values are exposed through read-only properties, so code in the same
' assembly or in derived classes assigns them through the Protected Friend fields. Only PGO has a
' public setter. The Parent reference is kept out of XML, JSON and data-contract output, and no
' member here is marked for opt-in JSON.
Imports Newtonsoft.Json
Imports System.ComponentModel


Namespace AppFramework.Settings
  ''' <summary>
  ''' With opt-in serialization Json.NET writes only members marked JsonProperty, and every member
  ''' in this file is either unmarked or marked JsonIgnore, so a JSON dump of this object carries
  ''' none of these paths.
  ''' </summary>
  <JsonObject(MemberSerialization.OptIn),
   System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
  Public Class LocationsFileSettings
    ''' <summary>
    ''' Back-reference to the owning App, set once by the constructor and excluded from all three
    ''' serializers.
    ''' </summary>
    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Friend _parent As App
    ''' <summary>
    ''' Extra named file paths. The dictionary is created in the constructor and exposed read-only,
    ''' so callers can add and remove keys but cannot replace it. Keys use the default
    ''' case-sensitive string comparer, so "Log" and "log" are separate entries.
    ''' </summary>
    Protected Friend _custom As Generic.Dictionary(Of String, String)

    ''' <summary>
    ''' Each path starts as an empty string rather than Nothing, so reading a property before the
    ''' paths are assigned yields "" and string calls on it do not throw.
    ''' </summary>
    Protected Friend _application As String = ""
    Protected Friend _settings As String = ""
    Protected Friend _system As String = ""
    Protected Friend _statistics As String = ""
    Protected Friend _plugins As String = ""
    ''' <summary>
    ''' LocationsSettings.ManagePortableFile reads this field directly to test for, create and
    ''' delete the portable marker file.
    ''' </summary>
    Protected Friend _portable As String = ""
    ''' <summary>
    ''' LocationsSettings.ManageLockFile reads this field directly to test for, create and delete
    ''' the marker file whose text says the application is running.
    ''' </summary>
    Protected Friend _lock As String = ""
    Protected Friend _license As String = ""
    Protected Friend _restarting As String = ""
    Protected Friend _archiver As String = ""

    Protected Friend _log As String = ""
    ''' <summary>
    ''' Private, unlike the other path fields, so it can only change through the PGO property
    ''' setter.
    ''' </summary>
    Private _pgo As String = ""

    ''' <summary>
    ''' Stores the owner and creates the empty Custom dictionary. The path fields keep their empty
    ''' defaults until they are assigned.
    ''' </summary>
    Public Sub New(app As App)
      _parent = app
      _custom = New Generic.Dictionary(Of String, String)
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
    ''' The component-model attributes carry empty category and description text. Browsable(True)
    ''' lets a property grid show the member, and the three ignore attributes keep it out of XML,
    ''' JSON and data-contract output.
    ''' </summary>
    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property Custom() As Generic.Dictionary(Of String, String)
      Get
        Return _custom
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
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
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property Settings() As String
      Get
        Return _settings
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property System() As String
      Get
        Return _system
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property Statistics() As String
      Get
        Return _statistics
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property Plugins() As String
      Get
        Return _plugins
      End Get
    End Property

    ''' <summary>
    ''' Portable, Lock and Restarting carry no attributes and use the component-model defaults.
    ''' Because they are read-only, XmlSerializer still does not write them.
    ''' </summary>
    Public ReadOnly Property Portable() As String
      Get
        Return _portable
      End Get
    End Property

    Public ReadOnly Property Lock() As String
      Get
        Return _lock
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property License() As String
      Get
        Return _license
      End Get
    End Property

    Public ReadOnly Property Restarting() As String
      Get
        Return _restarting
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property Archiver() As String
      Get
        Return _archiver
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property Log() As String
      Get
        Return _log
      End Get
    End Property

    ''' <summary>
    ''' The only read-write property in this class. It can be set from outside the assembly, while
    ''' Lock and Portable are filled only through their fields.
    ''' </summary>
    <System.ComponentModel.Category(""),
     System.ComponentModel.DefaultValue(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public Property PGO() As String
      Get
        Return Me._pgo
      End Get
      Set(ByVal value As String)
        Me._pgo = value
      End Set
    End Property

  End Class
End Namespace
