' Serves as the root settings object for an App, holding the settings groups and loading or saving
' the app's settings file with the serializer the App selects. The App-taking constructor builds
' every group against the same App, while the parameterless one leaves groups and parent unset.
' Load reads the file into any type T, and Save writes the Custom object rather than this
' instance. The JSON serializer options stored here are used by both.
Imports System.ComponentModel
Imports VellaZa.Suite.FileSystem.IO


Namespace AppFramework.Settings

  <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
  <Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)>
  Public Class AppSettings

#Region "Fields"

    <Xml.Serialization.XmlIgnore>
    <Newtonsoft.Json.JsonIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    Friend _parent As App
    Private _saveSettings As Boolean = True

    ''' <summary>
    ''' The object Save writes to the settings file; it is excluded from this class's own
    ''' serialization.
    ''' </summary>
    Private _Custom As Object
    ''' <summary>
    ''' Passed to the JSON loader and saver; None by default.
    ''' </summary>
    Private _SerializerOptions As File.Serializer.SerializerOptions = File.Serializer.SerializerOptions.None

#End Region

#Region " Constructors "

    ''' <summary>
    ''' Every group is built with the same App reference held in _parent.
    ''' </summary>
    Sub New(app As App)
      _parent = app
      Me.Application = New ApplicationSettings(_parent)
      Me.About = New AboutSettings(_parent)
      Me.System = New SystemSettings(_parent)
      Me.Startup = New StartupSettings(_parent)
      Me.BackupRestore = New BackupRestoreSettings(_parent)
      Me.Logging = New LogSettings(_parent)
    End Sub


    ''' <summary>
    ''' Leaves Parent and every group Nothing, and Save reads _parent, so whatever creates an
    ''' instance this way must supply them first.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Properties "

    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public ReadOnly Property Parent As App
      Get
        Return _parent
      End Get
    End Property


    <Browsable(True)>
    <DefaultValue(True)>
    <Description("")>
    <Category("")>
    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public Property SaveSettings As Boolean
      Get
        Return _saveSettings
      End Get
      Set(value As Boolean)
        _saveSettings = value
      End Set
    End Property


    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public Property Custom As Object
      Get
        Return _Custom
      End Get
      Set(value As Object)
        _Custom = value
      End Set
    End Property


    <Browsable(True)>
    <DefaultValue(GetType(File.Serializer.SerializerOptions), "None")>
    <Description("")>
    <Category("")>
    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public Property SerializerOptions As File.Serializer.SerializerOptions
      Get
        Return _SerializerOptions
      End Get
      Set(value As File.Serializer.SerializerOptions)
        _SerializerOptions = value
      End Set
    End Property

    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public ReadOnly Property IsCustomFromDisk As Boolean
      Get
        ' Reports the flag held in _isCustomFromDisk; nothing in this class assigns it.
        Return _isCustomFromDisk
      End Get
    End Property

#End Region

#Region " Common Settings "

    ''' <summary>
    ''' Settable by code in the same assembly or by derived classes.
    ''' </summary>
    Protected Friend _isCustomFromDisk As Boolean

    ''' <summary>
    ''' Under OptIn JSON serialization this is the only member marked for JSON output; DataMember
    ''' also marks it for data-contract serialization.
    ''' </summary>
    <Global.System.Runtime.Serialization.DataMember>
    <Newtonsoft.Json.JsonProperty>
    Public Property System As SystemSettings

    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public Property Application As ApplicationSettings


    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public Property About As AboutSettings

    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public Property Logging As LogSettings

    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public Property Startup As StartupSettings

    <Xml.Serialization.XmlIgnore>
    <Global.System.Runtime.Serialization.IgnoreDataMember>
    <Newtonsoft.Json.JsonIgnore>
    Public Property BackupRestore As BackupRestoreSettings

#End Region

#Region " Functions "

    ''' <summary>
    ''' Reads the settings file path from app.Locations and picks the format from app.Serializer,
    ''' throwing ArgumentException for any other serializer value. The JSON branch reads options
    ''' from app.Settings, so app.Settings must already be set before this is called.
    ''' </summary>
    Public Shared Function Load(Of T)(app As App) As T

      If app.Serializer = App.Serializers.Xml Then

        Return File.Xml.Load(Of T)(app.Locations.File.Settings)

      ElseIf app.Serializer = App.Serializers.Json Then

        Return File.Serializer.LoadJson(Of T)(app.Locations.File.Settings, app.Settings._SerializerOptions)

      Else
        Throw New ArgumentException("The app.Serializer parameter is not of a supported type.", "app.Serializer")
      End If

    End Function


    ''' <summary>
    ''' Mirrors Load with the same file, serializer choice, options and ArgumentException for an
    ''' unsupported serializer, but it writes Custom.
    ''' </summary>
    Public Sub Save()

      If _parent.Serializer = App.Serializers.Xml Then
        File.Xml.Save(Custom, Me.Parent.Locations.File.Settings)
      ElseIf _parent.Serializer = App.Serializers.Json Then
        File.Serializer.SaveJson(Custom, Me.Parent.Locations.File.Settings, _parent.Settings._SerializerOptions)
      Else
        Throw New ArgumentException("The App.Serializer parameter is not of a supported type.", "App.Serializer")
      End If

    End Sub

#End Region

  End Class

End Namespace
