' Gathers the program's settings into eleven section objects, from Gui to Windows, each behind a
' plain get/set property. Every section is created when a Settings is constructed, so even an
' instance built by a serializer through the parameterless constructor starts fully populated. The
' shared ActiveSettings field holds one instance for the whole process and is left out of both
' JSON and XML output.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FS.Plugins.SettingsClasses.ExtrasClasses
Imports Newtonsoft.Json
Imports FS.Plugins.SettingsClasses

''' <summary>
''' Provides the default values for the settings.
''' </summary>
<XmlType("FS.Plugins.Settings")>
<EditorBrowsable(EditorBrowsableState.Advanced)>
Public Class Settings

  ''' <summary>
  ''' Being Shared, this one reference is seen by all code in the process; the two ignore attributes
  ''' keep it from being written out as part of each serialized instance. Nothing in this class
  ''' assigns it, so it stays Nothing until a caller sets it.
  ''' </summary>
  <JsonIgnore>
  <XmlIgnore>
  Public Shared ActiveSettings As Settings

  ''' <summary>
  ''' Each section gets a new default instance here. Code reading a freshly constructed Settings can
  ''' then dereference sections without null checks, and a section missing from deserialized input
  ''' keeps its default object.
  ''' </summary>
  Private _Gui As New Gui
  ''' <summary>
  ''' Qualified with SettingsClasses to tell this type apart from the Profile type that
  ''' ProfileTriggerData refers to.
  ''' </summary>
  Private _Profile As New SettingsClasses.Profile
  Private _Items As New Items
  Private _Processing As New Processing
  Private _Simulation As New Simulation
  Private _Advanced As New Advanced
  Private _Account As New Account
  Private _Extras As New Extras
  Private _FolderCreator As New FolderCreator
  Private _Theme As New Theme
  Private _Windows As New Windows

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Gui As Gui
    Get
      Return _Gui
    End Get
    Set(value As Gui)
      ' Each setter stores the value as given with no null check, so assigning Nothing replaces
      ' the default section and later reads of that property return Nothing.
      _Gui = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Profile As SettingsClasses.Profile
    Get
      Return _Profile
    End Get
    Set(value As SettingsClasses.Profile)
      _Profile = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Items As Items
    Get
      Return _Items
    End Get
    Set(value As Items)
      _Items = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Processing As Processing
    Get
      Return _Processing
    End Get
    Set(value As Processing)
      _Processing = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Simulation As Simulation
    Get
      Return _Simulation
    End Get
    Set(value As Simulation)
      _Simulation = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Advanced As Advanced
    Get
      Return _Advanced
    End Get
    Set(value As Advanced)
      _Advanced = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Account As Account
    Get
      Return _Account
    End Get
    Set(value As Account)
      _Account = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Extras As Extras
    Get
      Return _Extras
    End Get
    Set(value As Extras)
      _Extras = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property FolderCreator As FolderCreator
    Get
      Return _FolderCreator
    End Get
    Set(value As FolderCreator)
      _FolderCreator = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Theme As Theme
    Get
      Return _Theme
    End Get
    Set(value As Theme)
      _Theme = value
    End Set
  End Property

  <Category("")>
  <Description("")>
  <Browsable(True)>
  Public Property Windows As Windows
    Get
      Return _Windows
    End Get
    Set(value As Windows)
      _Windows = value
    End Set
  End Property

End Class
