#Region " Imports "

Imports FS.Plugins.ProfileClasses
Imports FW.ExtensionMethods

#End Region

#Region "ProfileConditions"

''' <summary>
''' Plain settings holder with no behaviour of its own. Every value comes from the initializers
''' or from deserialization.
''' </summary>
<System.Xml.Serialization.XmlType("FS.Plugins.ProfileConditions")>
Public Class ProfileConditions


#Region "Enumerations"

	''' <summary>
	''' The values are pinned to 0 and 1, so reordering the members cannot change what a
	''' numerically stored setting means.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<System.Xml.Serialization.XmlType("FS.Plugins.ProfileConditions.NetworkConnectionPresentModifiers")>
	Public Enum NetworkConnectionPresentModifiers

		IsPresent = 0

		IsNotPresent = 1

	End Enum

#End Region

#Region "Properties"

	''' <summary>
	''' Keep the DefaultValue attribute equal to the initializer. XmlSerializer omits a value
	''' that equals the attribute, and the initializer then supplies it on load, so a mismatch
	''' would silently change saved settings.
	''' </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("Determines whether the system's internet connection state should be a factor within the condition check. Default: False")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue(False)>
	Public Property NetworkConnectionPresent As Boolean = False

	''' <summary>
	''' Per its description, this chooses whether the connection must be present or absent. The
	''' DefaultValue string must name an existing enum member.
	''' </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("Determines whether the presence of an internet connection is required.")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue(GetType(NetworkConnectionPresentModifiers), "IsPresent")>
	Public Property NetworkConnectionPresentModifier As NetworkConnectionPresentModifiers = NetworkConnectionPresentModifiers.IsPresent

#End Region

End Class

#End Region

#Region "ProfileEvents"

''' <summary>
''' Holds the command strings for the before and after processing steps. An empty string is the
''' default for both.
''' </summary>
<System.Xml.Serialization.XmlType("FS.Plugins.ProfileEvents")>
Public Class ProfileEvents


#Region "Constructors / Destructors"

	''' <summary>
	''' Parent is read-only and is assigned only here. Both serializers ignore it, so it is
	''' never restored by deserialization.
	''' </summary>
	Public Sub New(parentProfile As Profile)
		_Parent = parentProfile
	End Sub

	''' <summary>
	''' Needed by the serializers. Instances built this way have Parent Nothing until replaced
	''' by one made with the other constructor.
	''' </summary>
	Public Sub New()

	End Sub

#End Region

#Region "Properties"

	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The application to run before the Profile has started processing.")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public Property RunBeforeProcessing As String = ""

	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The application to run after the Profile has finished processing.")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public Property RunAfterProcessing As String = ""

#End Region

#Region "Variables"
	'' The reference to the parent Profile this class instance belongs to
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore()>
	Public ReadOnly Property Parent As Profile

#End Region

End Class

#End Region

#Region "ProfileMethodData"
''' <summary> Holds the reference to a Method plugin (Method) and the object holding its settings (MethodSettings). </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.ProfileMethodData")>
Public Class ProfileMethodData

#Region "Variables"

	''' <summary>
	''' The plugin object itself is never serialized. Only its GUID below persists, and only
	''' through Json.NET.
	''' </summary>
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore>
	Private _method As FW.AppFramework.Plugins.Plugin

	''' <summary>
	''' Json.NET writes this private field because of JsonProperty. XmlSerializer skips private
	''' fields and the read-only MethodGuid, so an XML round trip loses the GUID.
	''' </summary>
	<Newtonsoft.Json.JsonProperty()>
	Private _methodGuid As String = ""

	''' <summary>
	''' Typed as Object so any plugin's settings class fits. Its concrete type depends on the
	''' chosen Method.
	''' </summary>
	Private _MethodSettings As Object

#End Region

#Region "Properties"

	''' <summary>
	''' Setting the plugin also refreshes the stored GUID, so the two always change together
	''' through this setter.
	''' </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore>
	Public Property Method As FW.AppFramework.Plugins.Plugin
		Set(value As FW.AppFramework.Plugins.Plugin)
			_method = value
			' Assigning Nothing makes the GUID Nothing rather than the empty-string default.
			_methodGuid = _method?.Guid
		End Set
		Get
			Return _method
		End Get
	End Property

	''' <summary>
	''' Found by name through the ShouldSerialize convention, which also drives PropertyGrid's
	''' bold and reset display.
	''' </summary>
	Public Function ShouldSerializeMethod() As Boolean
		Return (_method IsNot Nothing)
	End Function

	''' <summary>
	''' Read-only. It changes only when Method is set or when Json.NET fills the backing field.
	''' </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public ReadOnly Property MethodGuid As String
		Get
			Return _methodGuid
		End Get
	End Property

	''' <summary>
	''' There is no link to Method here, so replacing Method leaves any old settings object in
	''' place.
	''' </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	Public Property MethodSettings As Object
		Set(value As Object)
			_MethodSettings = value
		End Set
		Get
			Return _MethodSettings
		End Get
	End Property

	''' <summary>
	''' A null settings object is omitted instead of being written as an empty element or a
	''' null.
	''' </summary>
	Public Function ShouldSerializeMethodSettings() As Boolean
		Return (Me.MethodSettings IsNot Nothing)
	End Function

#End Region

End Class

#End Region

#Region "ProfileModifierData"
''' <summary> Holds the reference to a Modifier plugin (Modifier) and the object holding its settings (ModifierSettings). </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.ProfileModifierData")>
Public Class ProfileModifierData

#Region "Variables"

	''' <summary>
	''' Not serialized; only the GUID below survives a JSON round trip.
	''' </summary>
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore>
	Private _modifier As FW.AppFramework.Plugins.Plugin

	''' <summary>
	''' Json.NET persists this private field. XmlSerializer does not.
	''' </summary>
	<Newtonsoft.Json.JsonProperty()>
	Private _modifierGuid As String = ""

	''' <summary>
	''' Typed as Object to hold whichever settings class the Modifier uses.
	''' </summary>
	Private _ModifierSettings As Object

#End Region

#Region "Properties"

	''' <summary>
	''' Like Method in ProfileMethodData, setting this also updates the stored GUID.
	''' </summary>
	<System.ComponentModel.Category("")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore>
	Public Property Modifier As FW.AppFramework.Plugins.Plugin
		Set(value As FW.AppFramework.Plugins.Plugin)
			_modifier = value
			' Assigning Nothing makes the GUID Nothing, not the empty string.
			_modifierGuid = _modifier?.Guid
		End Set
		Get
			Return _modifier
		End Get
	End Property

	''' <summary>
	''' Matched by name through the ShouldSerialize convention.
	''' </summary>
	Public Function ShouldSerializeModifier() As Boolean
		Return (_modifier IsNot Nothing)
	End Function

	''' <summary>
	''' Changes only through Modifier or Json.NET population of the backing field.
	''' </summary>
	<System.ComponentModel.Category("")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public ReadOnly Property ModifierGuid As String
		Get
			Return _modifierGuid
		End Get
	End Property

	''' <summary>
	''' Not tied to Modifier, so swapping Modifier keeps any previous settings object.
	''' </summary>
	<System.ComponentModel.Category("")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	Public Property ModifierSettings As Object
		Set(value As Object)
			_ModifierSettings = value
		End Set
		Get
			Return _ModifierSettings
		End Get
	End Property

	''' <summary>
	''' Leaves a null settings object out of the output.
	''' </summary>
	Public Function ShouldSerializeModifierSettings() As Boolean
		Return (Me.ModifierSettings IsNot Nothing)
	End Function

#End Region

End Class

#End Region

#Region "ProfileProxy"

''' <summary>
''' Opt-in: Json.NET writes only members marked JsonProperty. No member here has that mark, so
''' no path or loaded profile is written.
''' </summary>
<Newtonsoft.Json.JsonObject(Newtonsoft.Json.MemberSerialization.OptIn)>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.ProfileProxy")>
Public Class ProfileProxy

#Region "Constructors / Destructors"

	''' <summary>
	''' Loading is deferred. The constructor only records the path and does no file access.
	''' </summary>
	Public Sub New(pathAndFileName As String)
		_pathAndFileName = pathAndFileName
		' Placeholder name taken from the file name, for example a path ending in Backup.json
		' gives Backup. It is replaced after a successful load.
		_Name = IO.Path.GetFileNameWithoutExtension(_pathAndFileName)
	End Sub

#End Region

#Region "Properties"

	<System.ComponentModel.Category("")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public ReadOnly Property Name As String = ""

	''' <summary>
	''' First access triggers the load, so reading this can hit the file system.
	''' </summary>
	<System.ComponentModel.Category("")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	Public ReadOnly Property Profile As Profile
		Get
			' A failed load is remembered, so later reads return Nothing without retrying the
			' file.
			If _profile Is Nothing AndAlso _profileLoadFailed = False Then Load()
			Return _profile
		End Get
	End Property

	''' <summary>
	''' Does not trigger loading. It stays False both before any access and after a failed load.
	''' </summary>
	<System.ComponentModel.Category("")>
	<System.ComponentModel.Description("")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue(False)>
	Public ReadOnly Property IsLoaded() As Boolean
		Get
			Return (_profile IsNot Nothing)
		End Get
	End Property

#End Region

#Region "Methods"

	''' <summary>
	''' Runs once per proxy: after success _profile is set, and after failure the flag blocks
	''' another call from the getter.
	''' </summary>
	Private Sub Load()

		_profile = FS.Plugins.Profile.Load(_pathAndFileName)
		' A Nothing result counts as failure. Any exception from Profile.Load is not caught
		' here and reaches the caller of the Profile getter.
		_profileLoadFailed = (_profile Is Nothing)

		' Keeps the file-derived name when loading fails.
		If _profile IsNot Nothing Then
			_Name = _profile.Name
		End If

	End Sub

#End Region

#Region "Variables"

	''' <summary>
	''' Fixed at construction. The proxy always refers to this one file.
	''' </summary>
	Private ReadOnly _pathAndFileName As String
	Private _profile As Profile
	''' <summary>
	''' Once True, it is never reset.
	''' </summary>
	Private _profileLoadFailed As Boolean

#End Region

End Class

#End Region

#Region "RegexExample"
''' <summary> Provides regular expression examples for use with a regular expression client or pattern list. </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.RegexExample")>
<System.Diagnostics.DebuggerDisplay("{RegEx}")>
Public Class RegexExample


#Region "Constructors / Destructors"
	''' <summary> Initialize a new instance of the RegexExample class. </summary>
	Public Sub New(name As String, group As String, regEx As String, description As String)
		' Every argument is stored as given, so a Nothing argument replaces the empty-string
		' default.
		Me.Name = name
		Me.Group = group
		Me.RegEx = regEx
		Me.Description = description
	End Sub
	''' <summary> Initialize a new instance of the RegexExample class. </summary>
	Public Sub New(name As String, group As String, regEx As String)
		' Description keeps its empty-string default.
		Me.Name = name
		Me.Group = group
		Me.RegEx = regEx
	End Sub
	''' <summary> Initialize a new instance of the RegexExample class. </summary>
	Public Sub New(name As String)
		' Group, RegEx and Description keep their empty-string defaults.
		Me.Name = name
	End Sub
	''' <summary> Initialize a new instance of the RegexExample class. </summary>
	Public Sub New()

	End Sub
#End Region

#Region "Properties"
	''' <summary> Gets or sets a value defining the name of the example. </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The name of the example, describing its purpose.")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public Property Name As String = ""
	''' <summary> Determines whether the RegexExample should be shown. Default: True </summary>
	<System.ComponentModel.Category("Appearance")>
	<System.ComponentModel.Description("Determines if the example should be shown within any examples. Default: True")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue(True)>
	Public Property Visible As Boolean = True
	''' <summary> Gets or sets a value defining the ListViewGroup that the example should be shown within. </summary>
	<System.ComponentModel.Category("Appearance")>
	<System.ComponentModel.Description("The ListViewGroup the example should be displayed within to help with categorisation.")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public Property Group As String = ""
	''' <summary> Gets or sets a value defining the regular expression for the example. The default/basic value is an empty string. </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The Regex expression for the example.")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public Property RegEx As String = ""
	''' <summary> Gets or sets a value defining the description for the example. </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The description for the example to describe its purpose.")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue("")>
	Public Property Description As String = ""
#End Region

End Class

#End Region

#Region "RegexPattern"
''' <summary> Defines a pattern intended for evaluating a string against a regular expression using the pattern's saved parameters. </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.RegexPattern")>
<System.Diagnostics.DebuggerDisplay("{PatternType}: {Pattern}")>
Public Class RegexPattern

#Region "Enumerations"
	''' <summary> The types of patterns. </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<System.Xml.Serialization.XmlType("FS.Plugins.RegexPattern.RegexPatternTypes")>
	Public Enum RegexPatternTypes
		''' <summary> The pattern is used to allow exclusions detected by the ignore patterns for a particular string. </summary>
		Allow
		''' <summary> The pattern is used to ignore a string that would otherwise be included based on the include patterns. </summary>
		Ignore
		''' <summary> Not a pattern's type: asks for the patterns of every type (SourceItem.GetPatternsAsString). </summary>
		All
	End Enum
	''' <summary> The status of a pattern. </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<System.Xml.Serialization.XmlType("FS.Plugins.RegexPattern.RegexPatternStatues")>
	Public Enum RegexPatternStatues
		''' <summary> The pattern has not been initialized. </summary>
		None
		''' <summary> The pattern has been initialized but apparently has not been used yet. </summary>
		Initialised
		''' <summary> Initialization failed and an error was raised. </summary>
		[Error]
	End Enum
#End Region

#Region "Constructors / Destructors"
	''' <summary> Initialize a new instance of the RegexPattern class. </summary>
	Public Sub New(patternType As RegexPatternTypes, pattern As String, options As System.Text.RegularExpressions.RegexOptions)
		' Any argument left out by the shorter overloads keeps the default: Pattern .* and
		' options IgnoreCase, Singleline.
		Me.PatternType = patternType
		Me.Pattern = pattern
		Me.PatternOptions = options
	End Sub
	''' <summary> Initialize a new instance of the RegexPattern class. </summary>
	Public Sub New(patternType As RegexPatternTypes, pattern As String)
		Me.PatternType = patternType
		Me.Pattern = pattern
	End Sub
	''' <summary> Initialize a new instance of the RegexPattern class. </summary>
	Public Sub New(patternType As RegexPatternTypes)
		Me.PatternType = patternType
	End Sub
	''' <summary> Initialize a new instance of the RegexPattern class. </summary>
	Public Sub New()

	End Sub
#End Region

#Region "Properties"
	''' <summary> Gets or sets a value determining whether the pattern is enabled. Default: True </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("Determines whether the pattern is enabled. Default: True")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue(True)>
	Public Property IsEnabled As Boolean = True
	''' <summary> Gets or sets a value defining the regular expression pattern associated with the pattern. Default: .* </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The regular expression pattern for the RegexPattern.")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue(".*")>
	Public Property Pattern As String = ".*"
	''' <summary> Gets or sets a value defining the regular expression options associated with the pattern. Default: IgnoreCase, Singleline </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The regular expression options for the RegexPattern. Default: IgnoreCase, Singleline")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue(GetType(System.Text.RegularExpressions.RegexOptions), "IgnoreCase, Singleline")>
	Public Property PatternOptions As System.Text.RegularExpressions.RegexOptions = System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Singleline
	''' <summary> Gets a value showing the current regular expression state of the pattern. </summary>
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore>
	Public ReadOnly Property PatternRegex() As System.Text.RegularExpressions.Regex
		Get
			' Nothing until InitializeRegEx succeeds. Changing Pattern, PatternOptions or
			' MatchTimeout afterwards does not rebuild it.
			Return _patternRegex
		End Get
	End Property
	''' <summary> Gets or sets a value defining the pattern type. Default: Allow </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The type of RegexPattern, determining whether match flow should continue or be halted. Default: Allow")>
	<System.ComponentModel.Browsable(True)>
	<System.ComponentModel.DefaultValue(GetType(RegexPatternTypes), "Allow")>
	Public Property PatternType As RegexPatternTypes = RegexPatternTypes.Allow
	''' <summary> Gets or sets a value defining the Timeout value for string matching iteration. Default: 30 seconds </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The maximum time interval that can elapse in a pattern-matching operation before matching is halted. Default: 30 seconds")>
	<System.ComponentModel.Browsable(True)>
	Public Property MatchTimeout As TimeSpan = New System.TimeSpan(0, 0, 30)
	''' <summary>
	''' Replaces a DefaultValue attribute, which cannot hold a TimeSpan. The 30-second default
	''' is left out of serialized output.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<System.ComponentModel.Browsable(False)>
	Public Function ShouldSerializeMatchTimeout() As Boolean
		' Compares whole durations in seconds. For example, 30.5 seconds differs from 30, so
		' it is written.
		Return (_matchTimeout.TotalSeconds <> New TimeSpan(0, 0, 30).TotalSeconds)
	End Function
	''' <summary> Gets the current status of the pattern. </summary>
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore>
	Public ReadOnly Property Status As RegexPatternStatues = RegexPatternStatues.None
	''' <summary> Gets the last exception message detected after the attempt to initialize the pattern's regular expression for use. </summary>
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore>
	Public ReadOnly Property LastInitializeRegExError As String = ""
#End Region

#Region "Methods"

	''' <summary>
	''' Builds the Regex from the current settings. It returns True only when a usable Regex now
	''' exists; disabled, blank and invalid patterns all return False.
	''' </summary>
	Public Function InitializeRegEx() As Boolean

		' A disabled pattern drops any previously built Regex and reports status None, not
		' Error.
		If IsEnabled = False Then
			_patternRegex = Nothing
			_Status = RegexPatternStatues.None
			Return False
		End If

		' A blank pattern is treated like a disabled one instead of compiling to a
		' match-everything Regex.
		If Pattern.IsEmpty(True) Then
			_patternRegex = Nothing
			_Status = RegexPatternStatues.None
			Return False
		End If

		Try
			' The constructor validates the pattern and options here. An invalid pattern,
			' invalid options or an out-of-range timeout throws.
			_patternRegex = New System.Text.RegularExpressions.Regex(pattern:=Pattern, options:=PatternOptions, matchTimeout:=_matchTimeout)
		Catch ex As Exception
			' Only the message is kept. Status Error tells this case apart from disabled or
			' blank patterns.
			_LastInitializeRegExError = ex.Message
			_patternRegex = Nothing
			_Status = RegexPatternStatues.Error
			Return False
		End Try

		' LastInitializeRegExError is not cleared on success, so it can still hold an earlier
		' failure message.
		_Status = RegexPatternStatues.Initialised
		Return True

	End Function

#End Region

#Region "Variables"
	''' <summary>
	''' Rebuilt or cleared only by InitializeRegEx.
	''' </summary>
	<Newtonsoft.Json.JsonIgnore>
	<System.Xml.Serialization.XmlIgnore>
	Private _patternRegex As System.Text.RegularExpressions.Regex

#End Region

End Class

#End Region

#Region "Rule"
''' <summary> Defines a rule used in file and folder renaming operations. When an item is matched against a rule by comparing the specified field value with the regex, the action will be applied to the item. </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.Rule")>
Public Class Rule

#Region "Enumerations"
	''' <summary>
	''' Members are numbered implicitly 0, 1, 2, so inserting or reordering members changes
	''' numerically stored actions.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<System.Xml.Serialization.XmlType("FS.Plugins.Rule.Actions")>
	Public Enum Actions
		''' <summary> File or folder names matching the condition will not be processed. </summary>
		Ignore
		''' <summary> File or folder names matching a condition will be overwritten when the processing destination already contains an item with the same name. </summary>
		Overwrite
		''' <summary> File or folder names matching the condition will be renamed using the RenameMask value. </summary>
		RenameUsingMask
	End Enum
#End Region

#Region "Constructors / Destructors"
	''' <summary> Initialize a new instance of the Rule class. </summary>
	Public Sub New(field As Fields, regEx As String)
		' RegEx is stored as given. Nothing replaces the empty-string default.
		Me.Field = field
		Me.RegEx = regEx
	End Sub
	''' <summary> Initialize a new instance of the Rule class. </summary>
	Public Sub New(field As Fields)
		' RegEx keeps its empty-string default.
		Me.Field = field
	End Sub
	''' <summary> Initialize a new instance of the Rule class. </summary>
	Public Sub New()

	End Sub
#End Region

#Region "Properties"
	''' <summary> Gets or sets a value determining whether the rule is enabled. Default: True </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("Determines if the Rule is enabled. If <c>False</c>, the Rule will be ignored during processing. Default: True")>
	<System.ComponentModel.DefaultValue(True)>
	<System.ComponentModel.Browsable(True)>
	<System.Xml.Serialization.XmlAttribute>
	Public Property IsEnabled As Boolean = True
	''' <summary> Gets or sets a value determining the file system field being interrogated based on the rule regex and subsequent rule action. Default: NewFilenameExtension </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The field the Rule is actively being applied to. Default: NewFilenameExtension")>
	<System.ComponentModel.DefaultValue(GetType(Fields), "NewFilenameExtension")>
	<System.ComponentModel.Browsable(True)>
	<System.Xml.Serialization.XmlAttribute>
	Public Property Field As Fields = Fields.NewFilenameExtension
	''' <summary> Gets or sets a value determining the regular expression pattern used to match the monitored Field. Default: An empty string, meaning the condition will always be met. </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The regular expression pattern for the Rule.")>
	<System.ComponentModel.DefaultValue("")>
	<System.ComponentModel.Browsable(True)>
	<System.Xml.Serialization.XmlAttribute>
	Public Property RegEx As String = ""
	''' <summary> Gets or sets a value determining the action the Rule applies when the RegEx value successfully matches the Field value. </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The action to perform upon successful Rule matching. Default: RenameUsingMask")>
	<System.ComponentModel.DefaultValue(GetType(Actions), "RenameUsingMask")>
	<System.ComponentModel.Browsable(True)>
	<System.Xml.Serialization.XmlAttribute>
	Public Property Action As Actions = Actions.RenameUsingMask
	''' <summary> RenameMask is used with the Caption field and defines the mask to use when renaming the source file. The renamed filename is the replacement for the current Caption of a given source (at the start of a Rules collection instance, Caption and Filename will have the same value unless a Category Rule has been applied). </summary>
	<System.ComponentModel.Category("Behavior")>
	<System.ComponentModel.Description("The renaming mask to use when Action is set to RenameUsingMask upon successful rule matching. Default: %file_name% (%file_number%).%file_ext%")>
	<System.ComponentModel.DefaultValue("%file_name% (%file_number%).%file_ext%")>
	<System.ComponentModel.Browsable(True)>
	<System.Xml.Serialization.XmlAttribute>
	Public Property RenameMask As String = "%file_name% (%file_number%).%file_ext%"
#End Region

End Class

#End Region
