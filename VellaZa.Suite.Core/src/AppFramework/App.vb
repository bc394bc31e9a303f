' Builds the framework's language catalog and its plugin model. Languages reads every JSON file in
' the owning App's languages folder and keeps each one that Language.Load turns into an object. A
' plugin class carries a PluginAttribute. The Plugin constructor copies identity fields from that
' attribute and wraps its descriptive text in PluginInformation, while the settings object and
' file name are assigned afterwards and written through Serializer.SaveJson. PluginHost lets code
' in the assembly raise UI-request events with the App as sender, and PluginSettings gives a
' settings object a back-reference so it can save through its plugin.
Imports VellaZa.Suite.Core.AppFramework.Plugins
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports VellaZa.Suite.FileSystem
Imports VellaZa.Suite.FileSystem.IO.File
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml.Serialization

Namespace AppFramework

    Namespace Languages

        ''' <summary>
        ''' Holds the languages found for one App; the list starts empty and only Setup fills it.
        ''' </summary>
        Public NotInheritable Class Languages

            ''' <summary>
            ''' Back-reference to the owning App; Setup reads the language folder path through it,
            ''' so it must not be Nothing when Setup runs.
            ''' </summary>
            Protected Friend _parent As App

            Private _list As List(Of Language)

            Public Sub New(ByVal parent As App)
                _parent = parent
                _list = New List(Of Language)
            End Sub

            ''' <summary>
            ''' Ignored by the XML, Json.NET and data-contract serializers, so serializing the
            ''' catalog does not walk back into the App.
            ''' </summary>
            <XmlIgnore, JsonIgnore, IgnoreDataMember>
            Friend ReadOnly Property Parent As App
                Get
                    Return _parent
                End Get
            End Property

            ''' <summary>
            ''' Returns the live list itself, so additions or removals made by callers change the
            ''' catalog directly.
            ''' </summary>
            Public ReadOnly Property List As List(Of Language)
                Get
                    Return _list
                End Get
            End Property

            ''' <summary>
            ''' Searches the App's languages folder with the JSON search options and adds each
            ''' loaded language. The list is not cleared first, so a second call appends the same
            ''' languages again.
            ''' </summary>
            Protected Friend Sub Setup()

                Dim languageFiles As IO.Directory.FileItems = IO.Directory.GetFiles(_parent.Locations.Path.Languages, IO.Directory.SearchOptions.JsonOptions)
                ' An empty folder leaves the list as it was.
                If Not languageFiles.Items.Count = 0 Then
                    For Each i As IO.Directory.FileItems.FileItem In languageFiles.Items
                        Dim loadedLanguage As Language = Language.Load(i)
                        ' Files that Language.Load cannot turn into a Language come back as
                        ' Nothing and are skipped without stopping the loop.
                        If loadedLanguage IsNot Nothing Then
                            _list.Add(loadedLanguage)
                        End If
                    Next i
                End If

            End Sub

        End Class

    End Namespace

    Namespace Plugins

        ''' <summary>
        ''' With OptIn, Json.NET writes only members marked JsonProperty, which in this class are
        ''' Guid, Name and Enabled; Information, Settings, Category and the rest stay out of the
        ''' plugin's JSON.
        ''' </summary>
        <Serializable(), JsonObject(memberSerialization:=MemberSerialization.OptIn)>
        Public Class Plugin

            Private _guid As String = ""

            Private _name As String = ""

            Protected Friend _category As String = ""

            Private _information As PluginInformation

            Private _version As Version

            ''' <summary>
            ''' Neither constructor assigns the live plugin instance, so it stays Nothing until code
            ''' in the assembly sets this field.
            ''' </summary>
            Protected Friend _iplugin As IPlugin

            Private _enabled As Boolean = True

            Private _path As String = ""

            Private _fileName As String = ""

            ''' <summary>
            ''' The three settings fields are set after construction, either by assembly code or
            ''' through the Settings and SettingsFilename setters; neither constructor touches them.
            ''' </summary>
            Protected Friend _settingsType As Type

            Protected Friend _settings As Object

            Protected Friend _settingsFilename As String = ""

            ''' <summary>
            ''' Starts as Unavailable and changes only when assembly code writes the field, since
            ''' the property has no setter.
            ''' </summary>
            Protected Friend _initializationResult As PluginInitializationResults = PluginInitializationResults.Unavailable

            Private _userCanDisable As Boolean = True

            Private _userVisible As Boolean = True

            ''' <summary>
            ''' Copies identity from the attribute. A path of "plugins\Foo.dll" gives FileName
            ''' "Foo.dll". Category, settings type, UserCanDisable and UserVisible are not read from
            ''' the attribute here, so the last two stay True.
            ''' </summary>
            Public Sub New(ByVal attribute As PluginAttribute, ByVal path As String)
                _information = New PluginInformation(attribute)
                _path = path
                _fileName = System.IO.Path.GetFileName(path)
                _guid = attribute.Guid
                _version = attribute.Version
                _name = attribute.Name
            End Sub

            ''' <summary>
            ''' Parameterless form for deserializers. It leaves Guid, Name, Path and FileName empty,
            ''' Version Nothing, and Information with empty text.
            ''' </summary>
            Public Sub New()
                _information = New PluginInformation()
            End Sub

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute, JsonProperty>
            Public Property [Guid] As String
                Get
                    Return _guid
                End Get
                Set(ByVal value As String)
                    _guid = value
                End Set
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute, JsonProperty>
            Public Property Name As String
                Get
                    Return _name
                End Get
                Set(ByVal value As String)
                    _name = value
                End Set
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property Category As String
                Get
                    Return _category
                End Get
            End Property

            Public ReadOnly Property Information As PluginInformation
                Get
                    Return _information
                End Get
            End Property

            <Category(""), Description(""), Browsable(True)>
            Public Property Version As Version
                Get
                    Return _version
                End Get
                Set(ByVal value As Version)
                    _version = value
                End Set
            End Property

            ''' <summary>
            ''' The live plugin instance is excluded from every serializer.
            ''' </summary>
            <XmlIgnore, IgnoreDataMember, JsonIgnore>
            Public ReadOnly Property IPlugin As IPlugin
                Get
                    Return _iplugin
                End Get
            End Property

            ''' <summary>
            ''' XmlAttribute writes it as an attribute, and DataMember with EmitDefaultValue False
            ''' drops it from data-contract output when it is False.
            ''' </summary>
            <Category(""), DefaultValue(True), Description(""), Browsable(True), XmlAttribute, DataMember(EmitDefaultValue:=False), JsonProperty>
            Public Property Enabled As Boolean
                Get
                    Return _enabled
                End Get
                Set(ByVal value As Boolean)
                    _enabled = value
                End Set
            End Property

            ''' <summary>
            ''' Path and FileName are set only by the attribute constructor and are excluded from
            ''' serialization, so a deserialized Plugin has both empty.
            ''' </summary>
            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore, IgnoreDataMember, JsonIgnore>
            Public ReadOnly Property Path As String
                Get
                    Return _path
                End Get
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlIgnore, IgnoreDataMember, JsonIgnore>
            Public ReadOnly Property FileName As String
                Get
                    Return _fileName
                End Get
            End Property

            ''' <summary>
            ''' Typed as Object although the backing field holds a Type, so callers must cast to use
            ''' it as a Type.
            ''' </summary>
            Public ReadOnly Property SettingsType As Object
                Get
                    Return _settingsType
                End Get
            End Property

            Public Property Settings As Object
                Get
                    Return _settings
                End Get
                Set(ByVal value As Object)
                    _settings = value
                End Set
            End Property

            Public Property SettingsFilename As String
                Get
                    Return _settingsFilename
                End Get
                Set(value As String)
                    _settingsFilename = value
                End Set
            End Property

            <XmlIgnore, IgnoreDataMember, JsonIgnore>
            Public ReadOnly Property InitializationResult As PluginInitializationResults
                Get
                    Return _initializationResult
                End Get
            End Property

            <Category(""), DefaultValue(True), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property UserCanDisable As Boolean
                Get
                    Return _userCanDisable
                End Get
            End Property

            <Category(""), DefaultValue(True), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property UserVisible As Boolean
                Get
                    Return _userVisible
                End Get
            End Property

            ''' <summary>
            ''' Returns False without writing anything when there is no settings object or no file
            ''' name. Otherwise it returns True only when SaveJson returns Nothing.
            ''' </summary>
            Public Function SaveSettings() As Boolean
                If (_settings Is Nothing) OrElse _settingsFilename Is Nothing OrElse _settingsFilename.Length = 0 Then
                    Return False
                End If
                Return Serializer.SaveJson(_settings, _settingsFilename, Serializer.SerializerOptions.None) Is Nothing
            End Function

            ''' <summary>
            ''' Runs the same checks and the same save call as the overload above; T has no effect
            ''' on what is written.
            ''' </summary>
            Public Function SaveSettings(Of T)() As Boolean
                If (_settings Is Nothing) OrElse _settingsFilename Is Nothing OrElse _settingsFilename.Length = 0 Then
                    Return False
                End If
                Return Serializer.SaveJson(_settings, _settingsFilename, Serializer.SerializerOptions.None) Is Nothing
            End Function

            ''' <summary>
            ''' A Plugin named "Backup" loaded from "Backup.dll" yields the runtime type name
            ''' followed by ": Backup (Backup.dll)". With an empty or missing name, only the type
            ''' name is returned.
            ''' </summary>
            Public Overrides Function ToString() As String
                If _name IsNot Nothing AndAlso _name.Length > 0 Then
                    Return String.Format("{0}: {1} ({2})", MyBase.ToString, _name, _fileName)
                Else
                    Return MyBase.ToString
                End If
            End Function

            ''' <summary>
            ''' Descriptive text taken from a PluginAttribute; Summary is the only member with a
            ''' setter.
            ''' </summary>
            <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
            Public Class PluginInformation

                Private _author As String = ""
                Private _summary As String = ""
                ''' <summary>
                ''' Protected Friend so assembly code can replace the description after
                ''' construction, since the property is read-only.
                ''' </summary>
                Protected Friend _description As String = ""
                Private _website As String = ""

                ''' <summary>
                ''' Me.New runs first and the fields are then overwritten. Description falls back to
                ''' Summary: with Description "" and Summary "Adds backups", Description becomes
                ''' "Adds backups".
                ''' </summary>
                Public Sub New(ByVal att As PluginAttribute)
                    Me.New
                    _author = att.Author
                    _summary = att.Summary
                    _description = If((att.Description IsNot Nothing AndAlso att.Description.Length > 0), att.Description, att.Summary)
                    _website = att.Website
                End Sub

                Public Sub New()
                End Sub

                <Description(""), Browsable(True), XmlAttribute, JsonProperty>
                Public ReadOnly Property Author As String
                    Get
                        Return _author
                    End Get
                End Property

                <Description(""), Browsable(True), XmlAttribute, JsonProperty>
                Public Property Summary As String
                    Get
                        Return _summary
                    End Get
                    Set(ByVal value As String)
                        _summary = value
                    End Set
                End Property

                <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute, JsonProperty>
                Public ReadOnly Property Description As String
                    Get
                        Return _description
                    End Get
                End Property

                <Description(""), Browsable(True), XmlAttribute, JsonProperty>
                Public ReadOnly Property Website As String
                    Get
                        Return _website
                    End Get
                End Property

            End Class

        End Class

        ''' <summary>
        ''' Marks a plugin class. The Plugin constructor reads Guid, Version and Name from it, and
        ''' PluginInformation reads Author, Summary, Description and Website.
        ''' </summary>
        <AttributeUsage(AttributeTargets.Class), JsonObject(memberSerialization:=MemberSerialization.OptIn)>
        Public Class PluginAttribute
            Inherits Attribute

            ''' <summary>
            ''' Only guid is validated. A guid that IsEmpty rejects throws ArgumentNullException
            ''' before any field is set. The version string goes through Version.TryParse, so
            ''' "1.2.3" yields 1.2.3, while text that does not parse leaves Version as Nothing
            ''' instead of throwing.
            ''' </summary>
            Public Sub New(ByVal type As PluginTypes, ByVal editor As PluginEditors, ByVal guid As String, ByVal name As String, ByVal version As String, ByVal summary As String, ByVal description As String, Optional ByVal category As String = "", Optional ByVal settingsType As Type = Nothing, Optional ByVal author As String = "", Optional ByVal website As String = "", Optional ByVal userCanDisable As Boolean = True, Optional ByVal userVisible As Boolean = True, Optional ByVal isPremium As Boolean = False)
                If guid.IsEmpty Then
                    Throw New ArgumentNullException("guid", "The Guid property must not be null (Nothing in Visual Basic) or empty.")
                End If
                _type = type
                _editor = editor
                _guid = guid
                _name = name
                _category = category
                _settingsType = settingsType
                _summary = summary
                _description = description
                _author = author
                _website = website
                _isPremium = isPremium
                _userCanDisable = userCanDisable
                _userVisible = userVisible
                System.Version.TryParse(version, _version)
            End Sub

            Private _name As String = ""
            Private _guid As String = ""
            Private _type As PluginTypes = PluginTypes.Standard
            Private _editor As PluginEditors = PluginEditors.None
            Private _version As Version
            Private _category As String = ""
            Private _settingsType As Type
            Private _summary As String = ""
            Private _description As String = ""
            Private _author As String = ""
            Private _website As String = ""

            Private _isPremium As Boolean
            Private _userCanDisable As Boolean = True
            Private _userVisible As Boolean = True

            <Category(""), DefaultValue(""), ParenthesizePropertyName(True), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property Name As String
                Get
                    Return _name
                End Get
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property [Guid] As String
                Get
                    Return _guid
                End Get
            End Property

            <Category(""), DefaultValue(GetType(PluginTypes), "Standard"), Description(""), Browsable(True)>
            Public ReadOnly Property Type As PluginTypes
                Get
                    Return _type
                End Get
            End Property

            <Category(""), DefaultValue(GetType(PluginEditors), "None"), Description(""), Browsable(True)>
            Public ReadOnly Property Editor As PluginEditors
                Get
                    Return _editor
                End Get
            End Property

            ''' <summary>
            ''' DefaultValue only informs property grids and designers; the actual value is whatever
            ''' TryParse produced in the constructor.
            ''' </summary>
            <Category(""), DefaultValue(GetType(Version), "1.0.0.0"), Description(""), Browsable(True), XmlIgnore, JsonIgnore>
            Public ReadOnly Property Version As Version
                Get
                    Return _version
                End Get
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property Category As String
                Get
                    Return _category
                End Get
            End Property

            <XmlAttribute>
            Public ReadOnly Property SettingsType As Type
                Get
                    Return _settingsType
                End Get
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property Summary As String
                Get
                    Return _summary
                End Get
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property Description As String
                Get
                    Return _description
                End Get
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property Author As String
                Get
                    Return _author
                End Get
            End Property

            <Category(""), DefaultValue(""), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property Website As String
                Get
                    Return _website
                End Get
            End Property

            ''' <summary>
            ''' Kept out of XML and JSON; only the constructor argument sets it.
            ''' </summary>
            <Category(""), DefaultValue(False), Description(""), Browsable(True), XmlIgnore, JsonIgnore>
            Public ReadOnly Property IsPremium As Boolean
                Get
                    Return _isPremium
                End Get
            End Property

            <Category(""), DefaultValue(True), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property UserCanDisable As Boolean
                Get
                    Return _userCanDisable
                End Get
            End Property

            <Category(""), DefaultValue(True), Description(""), Browsable(True), XmlAttribute>
            Public ReadOnly Property UserVisible As Boolean
                Get
                    Return _userVisible
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Relays requests to show framework screens. Code inside the assembly calls the On
        ''' methods, and subscribers receive the App, not the host, as sender.
        ''' </summary>
        Public Class PluginHost

            Public Sub New(ByVal app As App)
                _app = app
            End Sub

            Public Event ShowingBackupRestore(ByVal sender As Object, ByVal e As EventArgs)

            Public Event ShowingLog(ByVal sender As Object, ByVal e As EventArgs)

            Public Event ShowingThemeEditor(ByVal sender As Object, ByVal e As EventArgs)

            Public Event ShowingLanguageEditor(ByVal sender As Object, ByVal e As EventArgs)

            Public Event ShowingAbout(ByVal sender As Object, ByVal e As EventArgs)

            ''' <summary>
            ''' Friend so assembly code can read it directly; excluded from serializers so the host
            ''' never serializes its App.
            ''' </summary>
            <XmlIgnore, JsonIgnore, IgnoreDataMember>
            Friend _app As App

            <XmlIgnore, JsonIgnore, IgnoreDataMember>
            Public ReadOnly Property App As App
                Get
                    Return _app
                End Get
            End Property

            ''' <summary>
            ''' Each On method raises its event with _app as sender; when no handler is attached,
            ''' RaiseEvent does nothing.
            ''' </summary>
            Friend Sub OnShowingBackupRestore(ByVal e As EventArgs)
                RaiseEvent ShowingBackupRestore(_app, e)
            End Sub

            Friend Sub OnShowingLog(e As EventArgs)
                RaiseEvent ShowingLog(_app, e)
            End Sub

            Friend Sub OnShowingAbout(e As EventArgs)
                RaiseEvent ShowingAbout(_app, e)
            End Sub

            Friend Sub OnShowingThemeEditor(ByVal e As EventArgs)
                RaiseEvent ShowingThemeEditor(_app, e)
            End Sub

            Friend Sub OnShowingLanguageEditor(e As EventArgs)
                RaiseEvent ShowingLanguageEditor(_app, e)
            End Sub

        End Class

#Region "Plugin Settings"

        ''' <summary>
        ''' Base for a plugin's settings object, with a back-reference to the plugin that owns it.
        ''' </summary>
        <Serializable>
        Public Class PluginSettings

            ''' <summary>
            ''' Kept out of JSON so that saving the settings does not also write the owning plugin.
            ''' </summary>
            <JsonIgnore>
            Protected Friend parentPlugin As Plugin

            Public Sub New(ByVal parentPlugin As Plugin)
                Me.parentPlugin = parentPlugin
            End Sub

            ''' <summary>
            ''' Leaves parentPlugin Nothing, so parentPlugin must be assigned before Save is called
            ''' or reading its Settings throws NullReferenceException.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' Writes the parent plugin's Settings object, which need not be this instance, to that
            ''' plugin's SettingsFilename. Unlike Plugin.SaveSettings, it checks nothing first and
            ''' discards SaveJson's result.
            ''' </summary>
            Public Sub Save()
                Serializer.SaveJson(parentPlugin.Settings, parentPlugin.SettingsFilename, Serializer.SerializerOptions.None)
            End Sub

        End Class

#End Region

    End Namespace

End Namespace
