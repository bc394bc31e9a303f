' Holds an app's top-level settings. The App constructor creates each section (application, about,
' system, startup, backup/restore, logging) and hands every one the same App; the parameterless
' constructor leaves them all unset. Shared Load reads an object of the caller's type from the
' app's settings file. Save writes the Custom object back to that same file. Both pick XML or JSON
' from the App's Serializer flag, and only the JSON path takes serializer options. Those options
' are read from the App's current Settings instance, so that instance must exist before a JSON
' Load.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.IO.File
Imports FW.IO.File.Serializer

Namespace AppFramework.Settings
''' <summary>
''' Newtonsoft opt-in mode means System, the only JsonProperty member, is the only one written to
''' JSON. For XmlSerializer, System and PrependFilenames are the public read/write properties not
''' marked XmlIgnore.
''' </summary>
<Editorbrowsable(ComponentModel.EditorBrowsableState.Advanced)>
<XmlType("VellaZa.Framework.AppFramework.Settings.AppSettings")>
<JsonObjectAttribute(MemberSerialization:=MemberSerialization.OptIn)>
Public Class AppSettings

#Region "ISupportsParent"


    ''' <summary>
    ''' Back-reference to the owning App. Save reads the serializer choice, the file path and the
    ''' options through it, so it must be set before Save runs.
    ''' </summary>
    <XmlIgnore>
    Friend _parent As App

    Public Sub New(app As App)
        Me._parent = app
        Application = New ApplicationSettings(_parent)
        About = New AboutSettings(_parent)
        [System] = New SystemSettings(_parent)
        Startup = New StartupSettings(_parent)
        Me.BackupRestore = New BackupRestoreSettings(_parent)
        Logging = New LogSettings(_parent)
    End Sub
    ''' <summary>
    ''' Leaves _parent and every section Nothing. Save and PerformMaintenance dereference them, so
    ''' an instance built this way needs them filled in first.
    ''' </summary>
    Public Sub New()
    End Sub

    <XmlIgnore>
    Public ReadOnly Property Parent As App
        Get
            Return Me._parent
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The field initializer is what makes this True; DefaultValue below only tells designers and
    ''' serializers what the default is.
    ''' </summary>
    Private _SaveSettings As Boolean = True
    <Category("")>
    <DefaultValue(True)>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property SaveSettings As Boolean
        Get
            Return Me._SaveSettings
        End Get
        Set
            Me._SaveSettings = Value
        End Set
    End Property

    ''' <summary>
    ''' Whatever is assigned here is what Save writes, not this AppSettings instance.
    ''' </summary>
    Private _Custom As Object
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <XmlIgnore>
    Public Property Custom As Object
        Get
            Return Me._Custom
        End Get
        Set
            Me._Custom = Value
        End Set
    End Property
    Private _PrependFilenames As String
    Public Property [PrependFilenames] As String
        Get
            Return Me._PrependFilenames
        End Get
        Set
            Me._PrependFilenames = Value
        End Set
    End Property


    ''' <summary>
    ''' Gets or sets serializer options
    ''' </summary>
    ''' <value>Current SerializerOptions. None is default</value>
    ''' <returns>Current SerializerOptions</returns>
    Private _SerializerOptions As Serializer.SerializerOptions = Serializer.SerializerOptions.None
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Serializer.SerializerOptions), "None")>
    <XmlIgnore>
    Public Property SerializerOptions As Serializer.SerializerOptions
        Get
            Return Me._SerializerOptions
        End Get
        Set
            Me._SerializerOptions = Value
        End Set
    End Property

    ''' <summary>
    ''' This class never assigns it, so it reads False unless assembly or derived-class code sets
    ''' it.
    ''' </summary>
    Protected Friend _isCustomFromDisk As Boolean
    <XmlIgnore>
    Public ReadOnly Property IsCustomFromDisk As Boolean
        Get
            Return Me._isCustomFromDisk
        End Get
    End Property

    Private _System As SystemSettings
    <JsonProperty>
    Public Property System As SystemSettings
        Get
            Return Me._System
        End Get
        Set
            Me._System = Value
        End Set
    End Property
    Private _Application As ApplicationSettings
    <XmlIgnore>
    Public Property Application As ApplicationSettings
        Get
            Return Me._Application
        End Get
        Set
            Me._Application = Value
        End Set
    End Property
    Private _About As AboutSettings
    <XmlIgnore>
    Public Property About As AboutSettings
        Get
            Return Me._About
        End Get
        Set
            Me._About = Value
        End Set
    End Property

    Private _Logging As LogSettings
    <XmlIgnore>
    Public Property Logging As LogSettings
        Get
            Return Me._Logging
        End Get
        Set
            Me._Logging = Value
        End Set
    End Property

    Private _Startup As StartupSettings
    <XmlIgnore>
    Public Property Startup As StartupSettings
        Get
            Return Me._Startup
        End Get
        Set
            Me._Startup = Value
        End Set
    End Property
    Private _BackupRestore As BackupRestoreSettings
    <XmlIgnore>
    Public Property BackupRestore As BackupRestoreSettings
        Get
            Return Me._BackupRestore
        End Get
        Set
            Me._BackupRestore = Value
        End Set
    End Property

    ''' <summary>
    ''' Trims the recently used colour list under System, so System must be set.
    ''' </summary>
    Public Sub PerformMaintenance()
        System.MostRecentlyUsed.Colors.TrimExcessItems()
    End Sub


    ''' <summary>
    ''' T is whatever type the caller expects the file to hold. Any Serializer value other than Xml
    ''' or Json raises ArgumentOutOfRangeException.
    ''' </summary>
    Public Shared Function Load(Of T)(app As App) As T
        Select Case app.Serializer
            Case App.SerializerFlag.Xml
                Return FW.IO.File.Xml.Load(Of T)(app.Locations.File.Settings)
            Case App.SerializerFlag.Json
                Return FW.IO.File.Serializer.LoadJson(Of T)(app.Locations.File.Settings, app.Settings._SerializerOptions)
            Case Else
                Throw New ArgumentOutOfRangeException(ParamName:="Serializer", message:=String.Format("The {0} parameter is not of a supported value.", "Serializer"))
        End Select

    End Function
    ''' <summary>
    ''' Returns True on success. For XML that is when Xml.Save returns Nothing; for JSON it is Item1
    ''' of SaveJson's tuple. Options come from _parent.Settings, not this instance, so they differ
    ''' if this object is not the parent's current Settings.
    ''' </summary>
    Public Function Save() As Boolean
        Select Case _parent.Serializer
            Case App.SerializerFlag.Xml
                Return FW.IO.File.Xml.Save(Custom, Parent.Locations.File.Settings) Is Nothing
            Case App.SerializerFlag.Json
                Return FW.IO.File.Serializer.SaveJson(Custom, Parent.Locations.File.Settings, _parent.Settings._SerializerOptions).Item1
            Case Else
                Throw New ArgumentOutOfRangeException(ParamName:="Serializer", message:=String.Format("The {0} parameter is not of a supported value.", "Serializer"))
        End Select
    End Function
End Class
End Namespace
