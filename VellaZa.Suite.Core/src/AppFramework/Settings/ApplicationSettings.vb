' Holds the start-up options of an App: a back-reference to the owning App, a name and an app
' path, and switches for visual styles, languages, theming, plugins, events, compatible font
' rendering, single-instance mode and a user-idle interval. Every property is a plain get/set
' wrapper over a private field, so starting values come from the field initializers and not from
' the DefaultValue attributes. The class opts in to Json.NET serialization and no member carries
' JsonProperty, so Json.NET writes none of these members. The only properties not marked XmlIgnore
' are NameAppPath and UserIdleEventInterval.
Imports System.ComponentModel
Imports Newtonsoft.Json

Namespace AppFramework.Settings
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced), JsonObject(MemberSerialization.OptIn)>
    Public Class ApplicationSettings


#Region "IdleTimeStructure"

        ''' <summary>
        ''' Values are in milliseconds: 60000 ms / 1000 = 60 s, which is one minute, and 300000 ms /
        ''' 1000 = 300 s, which is five minutes.
        ''' </summary>
        Public Class IdleTimes
            Public Const ONE_MINUTE As Integer = 60000
            Public Const TWO_MINUITES As Integer = 120000
            Public Const FIVE_MINUTES As Integer = 300000
            Public Const TEN_MINUTES As Integer = 600000
        End Class

#End Region

#Region "Constructor"

        ''' <summary>
        ''' Only keeps the reference to the owning App and copies nothing from it; no Nothing check
        ''' is made.
        ''' </summary>
        Public Sub New(app As App)
            Me._parent = app
        End Sub

#End Region


        <JsonIgnore, Xml.Serialization.XmlIgnore, Runtime.Serialization.IgnoreDataMember()>
        Public ReadOnly Property Parent As App
            Get
                Return Me._parent
            End Get
        End Property

        ''' <summary>
        ''' There is no setter, so the value can only be filled through the Protected Friend _name
        ''' field, by code in this assembly or in a subclass; until then it is Nothing.
        ''' </summary>
        <JsonIgnore, Runtime.Serialization.IgnoreDataMember(), ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(GetType(String), Nothing), ComponentModel.Description(""), Xml.Serialization.XmlIgnore()>
        Public ReadOnly Property Name As String
            Get
                Return Me._name
            End Get
        End Property

        ''' <summary>
        ''' Code in the same assembly can also write the Protected Friend _nameAppPath field
        ''' directly, bypassing this setter.
        ''' </summary>
        <ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(GetType(String), Nothing), ComponentModel.Description("")>
        Public Property NameAppPath As String
            Get
                Return Me._nameAppPath
            End Get
            Set(ByVal value As String)
                Me._nameAppPath = value
            End Set
        End Property

        ''' <summary>
        ''' DefaultValue(True) matches the True initializer on _enableVisualStyles; keep the two in
        ''' step, because a property grid shows and resets values against the attribute, not against
        ''' the field.
        ''' </summary>
        <JsonIgnore, Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember(), ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(True), ComponentModel.Description("")>
        Public Property EnableVisualStyles As Boolean
            Get
                Return Me._enableVisualStyles
            End Get
            Set(ByVal value As Boolean)
                Me._enableVisualStyles = value
            End Set
        End Property

        <JsonIgnore, Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember(), ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(False), ComponentModel.Description("")>
        Public Property EnableLanguages As Boolean
            Get
                Return Me._enableLanguages
            End Get
            Set(ByVal value As Boolean)
                Me._enableLanguages = value
            End Set
        End Property

        <JsonIgnore, Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember(), ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(False), ComponentModel.Description("")>
        Public Property EnableTheming As Boolean
            Get
                Return Me._enableTheming
            End Get
            Set(ByVal value As Boolean)
                Me._enableTheming = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike its neighbours, this property has no Browsable or DefaultValue attributes; it
        ''' starts at PluginModes.Disabled from its field initializer.
        ''' </summary>
        <JsonIgnore, Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember()>
        Public Property EnablePlugins As PluginModes
            Get
                Return Me._enablePlugins
            End Get
            Set(ByVal value As PluginModes)
                Me._enablePlugins = value
            End Set
        End Property

        <JsonIgnore, Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember(), Runtime.Serialization.DataMember(EmitDefaultValue:=False), ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(True), ComponentModel.Description("")>
        Public Property EnableEvents As Boolean
            Get
                Return Me._enableEvents
            End Get
            Set(ByVal value As Boolean)
                Me._enableEvents = value
            End Set
        End Property

        <JsonIgnore, Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember(), ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(False), ComponentModel.Description("")>
        Public Property SetCompatibleFontRendering As Boolean
            Get
                Return Me._setCompatibleFontRendering
            End Get
            Set(ByVal value As Boolean)
                Me._setCompatibleFontRendering = value
            End Set
        End Property

        <JsonIgnore, Xml.Serialization.XmlIgnore(), Runtime.Serialization.IgnoreDataMember(), ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(True), ComponentModel.Description("")>
        Public Property SingleInstance As Boolean
            Get
                Return Me._singleInstance
            End Get
            Set(ByVal value As Boolean)
                Me._singleInstance = value
            End Set
        End Property

        ''' <summary>
        ''' Starts at 0, and any Integer is accepted because the setter has no range check.
        ''' </summary>
        <ComponentModel.Browsable(True), ComponentModel.Category(""), ComponentModel.DefaultValue(0), ComponentModel.Description("")>
        Public Property UserIdleEventInterval As Integer
            Get
                Return Me._userIdleEventInterval
            End Get
            Set(ByVal value As Integer)
                Me._userIdleEventInterval = value
            End Set
        End Property

        ''' <summary>
        ''' Not a Flags enum, so the modes are exclusive; each mode after Disabled names one more
        ''' step than the mode before it. The values run 0 to 4 in declaration order, and Disabled
        ''' (0) is the field default.
        ''' </summary>
        <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Enum PluginModes
            Disabled
            Scan
            ScanInstantiate
            ScanInstantiateInitialize
            ScanInstantiateInitializeNoSettings
        End Enum

#Region "Fields"

        ''' <summary>
        ''' Being Friend, this field can be assigned by code in the same assembly without going
        ''' through the constructor.
        ''' </summary>
        <JsonIgnore, Xml.Serialization.XmlIgnore, Runtime.Serialization.IgnoreDataMember()>
        Friend _parent As App

#Region "ReadOnly"

        ''' <summary>
        ''' These Protected Friend fields back the read-only Name and the settable NameAppPath.
        ''' </summary>
        Protected Friend _name As String

        Protected Friend _nameAppPath As String

#End Region

        Private _enableVisualStyles As Boolean = True

        Private _enableLanguages As Boolean

        Private _enableTheming As Boolean

        Private _enablePlugins As PluginModes = PluginModes.Disabled

        Private _enableEvents As Boolean = True

        Private _setCompatibleFontRendering As Boolean

        Private _singleInstance As Boolean = True

        Private _userIdleEventInterval As Integer

#End Region

    End Class

End Namespace
