Imports FW.ExtensionMethods

#Region "Profile Object Class"

''' <summary>
''' Represents a Profile object.
''' </summary>
<System.Xml.Serialization.XmlType("FS.Plugins.Profile")>
Public Class Profile

    ''' <summary>
    ''' Profiles loaded with a lower ProfileVersion are migrated by MigrateOlderProfile and
    ''' restamped with this value.
    ''' </summary>
    Public Const PROFILE_VERSION As Integer = 2
    Public Const FILE_EXTENSION As String = "fsp"
    Private _ProfileWasUpgraded As Boolean
    Public ReadOnly Property ProfileWasUpgraded As Boolean
        Get
            Return _ProfileWasUpgraded
        End Get
    End Property

    Public Shared Property PluginHandlerList As Generic.List(Of Container)

    ''' <summary>
    ''' Returns or sets the ActiveProfile object.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore, Newtonsoft.Json.JsonIgnore()>
    Public Shared Property ActiveProfile As Profile

    ''' <summary>
    ''' Initalises a new Profile object.
    ''' </summary>
    ''' <param name="name">The name for the Profile.</param>
    ''' <param name="path">The path to which to save the Profile's Xml file.</param>
    Public Sub New(ByVal name As String, ByVal path As String)
        _name = name
        _path = path
        RegenerateFileName()
        Me.ProfileVersion = PROFILE_VERSION


        ' Field initializers run before the constructor body, so _Guid is "" here and a new GUID
        ' is always made. During JSON deserialization the parameterless constructor runs first. A
        ' stored Guid then overwrites this generated one, so a profile keeps its identity across
        ' loads.
        If _Guid.IsEmpty(True) Then
            _Guid = System.Guid.NewGuid.ToString()
        End If

    End Sub

    ''' <summary>
    ''' Initalises a new Profile object.
    ''' </summary>
    Public Sub New()

        If _Guid.IsEmpty(True) Then
            _Guid = System.Guid.NewGuid.ToString()
        End If

    End Sub

    ''' <summary>
    ''' The path to which the Profile should be saved.
    ''' </summary>
    Dim _path As String
    ''' <summary>
    ''' The version of the Profile. Used for detecting Profiles that are outdated and need to be upgraded.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The version of the Profile. Used for detecting Profiles that are outdated and need to be upgraded.")>
    <ComponentModel.Browsable(True), ComponentModel.DefaultValue(0)>
    Public Property ProfileVersion As Integer

    ''' <summary>
    ''' The name of the Profile.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("The name of the Profile.")>
    <ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute>
    Public Property Name As String
        Get
            Return _name
        End Get
        Set(ByVal value As String)
            _name = value
            ' Renaming also moves FileName. The next Save writes a new file and leaves the file
            ' under the old name on disk. During deserialization _path is still Nothing, so
            ' FileName is untouched until Load sets it.
            Me.RegenerateFileName()
        End Set
    End Property
    Dim _name As String = ""
    ''' <summary>
    ''' The unique identifier for the Profile. The Guid is used for referencing the 
    ''' Profile directly as it never changes; this allows the Name property to be 
    ''' freely changed without breaking any references.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("The unique identifier for the Profile. The Guid is used for referencing the Profile directly as it never changes; this allows the Name property to be freely changed without breaking any references.")>
    <ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute>
    Public Property Guid As String = ""


    ''' <summary>
    ''' Determines whether the Profile is enabled and should be allowed to be Processed.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("Determines whether the Profile is enabled and should be allowed to be Processed. Default: True")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    <System.Xml.Serialization.XmlAttribute>
    Public Property IsEnabled As Boolean = True

    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property ShowInWindowsExplorer As Boolean = True

    ''' <summary>
    ''' Determines whether FileSieve should immediately start processing the Profile if it's selected via the 
    ''' FileSieve Launcher.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("Determines whether FileSieve should immediately start processing the Profile if it's selected via the FileSieve Launcher. Default: False")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(False)>
    Public Property DoNotAutoProcessViaLauncher As Boolean

    ''' <summary>
    ''' Determines which ListViewGroup the Profile is shown within.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("Determines which ListViewGroup the Profile is shown within.")>
    <ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute>
    Public Property Group As String = ""

    ''' <summary>
    ''' The SourceItems that are contained within the Profile.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The SourceItems that are contained within the Profile.")>
    <ComponentModel.Browsable(True)>
    Public Property SourceItems As Generic.List(Of SourceItem) = New Generic.List(Of SourceItem)
    ''' <summary>
    ''' Determines whether to save the SourceItems List to the Source Items section.
    ''' </summary>
    Public Function ShouldSerializeSourceItems() As Boolean

        ' Newtonsoft.Json calls these ShouldSerialize methods, so empty lists are left out of the
        ' file.
        Return SourceItems.IsNotEmpty

    End Function

    ''' <summary>
    ''' Determines whether processing should only start if all of the source items within SourceItems exist.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("Determines whether processing should only start if all of the source items within SourceItems exist. Default: True")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property EnsureSourceItemsExist As Boolean = True

    ''' <summary>
    ''' The root destination that processed items are placed within, with any %codes% encoded. Additional destinations
    ''' are specified via the Destinations property.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("The root destination that processed items are placed within, with any %codes% encoded. Additional destinations are specified via the Destinations property.")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue("")>
    <System.Xml.Serialization.XmlAttribute, Newtonsoft.Json.JsonIgnore, System.Xml.Serialization.XmlIgnore()>
    Public Property DestinationEncoded As String
    ''' <summary>
    ''' Defines whether the destination property contains % codes which need dynamic encoding.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DefaultValue(False)>
    <Newtonsoft.Json.JsonIgnore()>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property DestinationRequiresEncoding As Boolean
    ''' <summary>
    ''' The root destination that processed items are placed within. Additional destinations
    ''' are specified via the Destinations property.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("The root destination that processed items are placed within. Additional destinations are specified via the Destinations property.")>
    <ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute>
    Public Property Destination As String
        Get
            Return _destination
        End Get
        Set(value As String)
            _destination = value
            ' Any "%" at all, even one not part of a known code, routes the value through Encode.
            Me.DestinationRequiresEncoding = If(_destination, "").Contains("%")

            If Me.DestinationRequiresEncoding Then

                ' Create an encoded version of the destination
                Me.DestinationEncoded = Encode(_destination, Me, Me.GetRandomSourceItem(True)?.Path)

            Else
                Me.DestinationEncoded = _destination

            End If
        End Set
    End Property
    Dim _destination As String

    ''' <summary>
    ''' The additional root destinations that processed items are placed within, in addition to the main Destination
    ''' property location.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The additional root destinations that processed items are placed within, in addition to the main Destination property location.")>
    <ComponentModel.Browsable(True)>
    Public Property Destinations As Generic.List(Of Destination) = New Generic.List(Of Destination)
    ''' <summary>
    ''' Determines whether to save the Destinations List to the Destinations section.
    ''' </summary>
    Public Function ShouldSerializeDestinations() As Boolean

        Return _Destinations IsNot Nothing AndAlso _Destinations.Count > 0

    End Function

    ''' <summary>
    ''' The options relating to how the Overwrite Rules should implement file comparison checking.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The options relating to how the Overwrite Rules should implement file comparison checking.")>
    <ComponentModel.Browsable(True)>
    Public Property OverwriteOptions As New ProfileClasses.OverwriteOptionsClass

    ''' <summary>
    ''' Determines which conditions Overwrite Rules should be applied.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("Determines which conditions Overwrite Rules should be applied. Default: None")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(OverwritePrerequisites), "None")>
    <System.Xml.Serialization.XmlAttribute>
    Public Property OverwritePrerequisite As OverwritePrerequisites = OverwritePrerequisites.None

    ''' <summary>
    ''' Determines the rules determining the conditions under which already-existing items
    ''' are overwritten, if at all.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("Determines the rules determining the conditions under which already-existing items are overwritten, if at all.")>
    <ComponentModel.Browsable(True)>
    Public Property OverwriteRules As Generic.List(Of Rule) = New Generic.List(Of Rule)
    ''' <summary>
    ''' Determines whether to save the Overwrite Rules List to the Overwite Rules section.
    ''' </summary>
    Public Function ShouldSerializeOverwriteRules() As Boolean

        Return _OverwriteRules IsNot Nothing AndAlso _OverwriteRules.Count > 0

    End Function

    ''' <summary>
    ''' Determines the overwrite action to perform if none of the OverwriteRules were matched.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue(GetType(OverwriteNoMatchActions), "Ignore")>
    <ComponentModel.Description("Determines the overwrite action to perform if none of the OverwriteRules were matched. Default: Ignore")>
    <ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute>
    Public Property OverwriteNoMatchAction As OverwriteNoMatchActions = OverwriteNoMatchActions.Ignore

    ''' <summary>
    ''' The action to perform when the Profile has completed processing. Default: None
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue(GetType(CompleteActions), "None")>
    <ComponentModel.Description("The action to perform when the Profile has completed processing. Default: None")>
    <ComponentModel.Browsable(True)>
    Public Property CompleteAction As CompleteActions = CompleteActions.None

    ''' <summary>
    ''' Determines the allowed modes that can be set for the Profile.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue(GetType(CopyModes), "Copy,Move,Simulate")>
    <ComponentModel.Description("Determines the allowed modes that can be set for the Profile. Default: Simulate, Copy, Move")>
    <ComponentModel.Browsable(True)>
    Public Property AllowedModes As CopyModes = CopyModes.Simulate Or CopyModes.Copy Or CopyModes.Move

    ''' <summary>
    ''' Determines the copy mode for the Profile. This is used for specifying how files 
    ''' should be processed at an I/O level.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue(GetType(CopyModes), "Simulate")>
    <ComponentModel.Description("Determines the copy mode for the Profile. This is used for specifying how files should be processed at an I/O level. Default: Simulate")>
    <ComponentModel.Browsable(True)>
    Public Property CopyMode As CopyModes = CopyModes.Simulate

    ''' <summary>
    ''' If CopyMode is set to Delete, then setting this property to True will delete
    ''' the item to the Recycle Bin as opposed to deleting it outright from disk. Default: True
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("If CopyMode is set to Delete, then setting this property to True will delete the item to the Recycle Bin as opposed to deleting it outright from disk. Default: True")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(True)>
    Public Property DeleteCopyModeToRecycleBin As Boolean = True

    ''' <summary>
    ''' The number of threads to use for pre-scanning Source Items for files. Set to zero (0) for auto. Default: 0
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The number of threads to use for pre-scanning Source Items for files. Set to zero (0) for auto. Default: 0")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(0)>
    Public Property PreScanThreads As Integer

    ''' <summary>
    ''' The last added SourceItem's path; allows us to set FS.Main.Forms.Main.dlgSourceItems_Folder to this
    ''' so it doesn't just keep going back to the root and requiring the user to drill back down to
    ''' the last path.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The last added SourceItem's path; allows us to set FS.Main.Forms.Main.dlgSourceItems_Folder to this so it doesn't just keep going back to the root and requiring the user to drill back down to the last path.")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue("")>
    Public Property LastAddedSourceItemPath As String

    ''' <summary>
    ''' The Guid of the active Method plugin. This is persisted to the Profile so the Method can be found by its unique identifier.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The Guid of the active Method plugin. This is persisted to the Profile so the Method can be found by its unique identifier.")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue("")>
    Public Property ActiveMethodGuid As String
    ''' <summary>
    ''' A reference to the active Plugin from within the Methods collection.
    ''' </summary>
    <Newtonsoft.Json.JsonIgnore()>
    Public Property ActiveMethod As ProfileMethodData
        Get
            Return _activeMethod
        End Get
        Set(ByVal value As ProfileMethodData)
            _activeMethod = value

            If _activeMethod IsNot Nothing Then
                ' Writes the backing field so the guid is what gets persisted. Clearing
                ' ActiveMethod also clears the saved guid.
                _ActiveMethodGuid = _activeMethod.MethodGuid
            Else
                _ActiveMethodGuid = Nothing
            End If

        End Set
    End Property
    <Newtonsoft.Json.JsonIgnore()>
    Dim _activeMethod As ProfileMethodData
    '''<summary>
    ''' The list of Methods that have had their settings changed by the user; this is to
    ''' ensure the user's changes are not lost even though the methods may not be necessarily
    ''' active.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The list of Methods that have had their settings changed by the user; this is to ensure the user's changes are not lost even though the methods may not be necessarily active.")>
    <ComponentModel.Browsable(True)>
    Public Property Methods As Generic.List(Of ProfileMethodData)
        Get
            Return _methods
        End Get
        Set(ByVal value As Generic.List(Of ProfileMethodData))
            _methods = value

            ' Link the two active method plugin to this method so
            ' that changes to the plugin are reflected in this
            ' profile method data collection
            If _activeMethod IsNot Nothing AndAlso _methods.IsNotEmpty Then
                For Each methodData As ProfileMethodData In _methods
                    ' Points _activeMethod at the matching entry of the new list, compared
                    ' case-insensitively. Changes made through ActiveMethod then land in the
                    ' serialized Methods list. There is no early exit, so with duplicate guids the
                    ' last match wins. ActiveMethod is not serialized, so this relinking only
                    ' happens when Methods is assigned after ActiveMethod.
                    If _activeMethod.MethodGuid.ToUpperInvariant = methodData.MethodGuid.ToUpperInvariant Then
                        _activeMethod = methodData
                    End If
                Next
            End If

        End Set
    End Property
    Dim _methods As New Generic.List(Of ProfileMethodData)
    ''' <summary>
    ''' Determines whether to save the Methods List to the Methods section.
    ''' </summary>
    Public Function ShouldSerializeMethods() As Boolean

        Return _methods IsNot Nothing AndAlso _methods.Count > 0

    End Function

    ''' <summary>
    ''' The collection of Guids for the currently active Modifiers.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The collection of Guids for the currently active Modifiers.")>
    <ComponentModel.Browsable(True)>
    Public ReadOnly Property ActiveModifierGuids As ObjectModel.ReadOnlyCollection(Of String)
        Get
            Return _activeModifierGuids.AsReadOnly
        End Get
    End Property
    ''' <summary>
    ''' The public property is read-only, so this field carries the guids through the JSON round
    ''' trip.
    ''' </summary>
    <Newtonsoft.Json.JsonProperty()>
    Friend _activeModifierGuids As Generic.List(Of String) = New Generic.List(Of String)
    ''' <summary>
    ''' Determines whether to save the ActiveModifierGuids List to the ActiveModifierGuids section.
    ''' </summary>
    Public Function ShouldSerializeActiveModifierGuids() As Boolean

        Return _activeModifierGuids IsNot Nothing AndAlso _activeModifierGuids.Count > 0

    End Function

    ''' <summary>
    ''' The references to the active Plugin from within the Modifiers collection.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The references to the active Plugin from within the Modifiers collection.")>
    <ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlIgnore(), Newtonsoft.Json.JsonIgnore()>
    Public Property ActiveModifiers As Generic.List(Of ProfileModifierData)
        Get
            Return _activeModifiers
        End Get
        Set(value As Generic.List(Of ProfileModifierData))
            _activeModifiers = value
            Me.UpdateModifierMetadata()
        End Set
    End Property
    Dim _activeModifiers As Generic.List(Of ProfileModifierData) = New Generic.List(Of ProfileModifierData)
    ''' <summary>
    ''' Determines whether to save the ActiveModifiers List to the ActiveModifiers section.
    ''' </summary>
    Public Function ShouldSerializeActiveModifiers() As Boolean

        Return _activeModifiers IsNot Nothing AndAlso _activeModifiers.Count > 0

    End Function

    ''' <summary>
    ''' The list of Modifiers that have had their settings changed by the user; this is to
    ''' ensure the user's changes are not lost even though the modifiers may not be necessarily
    ''' active.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The list of Modifiers that have had their settings changed by the user; this is to ensure the user's changes are not lost even though the modifiers may not be necessarily active.")>
    <ComponentModel.Browsable(True)>
    Public Property Modifiers As Generic.List(Of ProfileModifierData)
        Get
            Return _modifiers
        End Get
        Set(ByVal value As Generic.List(Of ProfileModifierData))
            _modifiers = value
            ' Rebuilds the guid list from _activeModifiers, not from this list. Assigning
            ' Modifiers refreshes the active guids as a side effect.
            Me.UpdateModifierMetadata()
        End Set
    End Property
    Dim _modifiers As New Generic.List(Of ProfileModifierData)
    ''' <summary>
    ''' Determines whether to save the Modifiers List to the Modifiers section.
    ''' </summary>
    Public Function ShouldSerializeModifiers() As Boolean

        Return _modifiers IsNot Nothing AndAlso _modifiers.Count > 0

    End Function

    ''' <summary>
    ''' The Triggers for the Profile.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The Triggers for the Profile.")>
    <ComponentModel.Browsable(True)>
    Public Property Triggers As Generic.List(Of ProfileTriggerData) = New Generic.List(Of ProfileTriggerData)
    ''' <summary>
    ''' Determines whether to save the Triggers List to the Triggers section.
    ''' </summary>
    Public Function ShouldSerializeTriggers() As Boolean

        Return _Triggers IsNot Nothing AndAlso _Triggers.Count > 0

    End Function

    ''' <summary>
    ''' The conditions that should be met before the Profile can be processed. Default: &lt;none&gt;
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The conditions that should be met before the Profile can be processed. Default: <none>")>
    <ComponentModel.Browsable(True)>
    Public Property Conditions As ProfileConditions = New ProfileConditions
    ''' <summary>
    ''' Determines whether to save the Conditions List to the Conditions section.
    ''' </summary>
    Public Function ShouldSerializeConditions() As Boolean

        ' Conditions and Events are written whenever they exist, even when they hold nothing.
        Return _Conditions IsNot Nothing

    End Function

    ''' <summary>
    ''' The automation events for the Profile. These events allow the Profile to automatically
    ''' start processing when raised, without any user interaction. Default: &lt;none&gt;
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The automation events for the Profile. These events allow the Profile to automatically start processing when raised, without any user interaction. Default: <none>")>
    <ComponentModel.Browsable(True)>
    Public Property Events As ProfileEvents = New ProfileEvents(Me)
    ''' <summary>
    ''' Determines whether to save the Events List to the Events section.
    ''' </summary>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    Public Function ShouldSerializeEvents() As Boolean

        Return _Events IsNot Nothing

    End Function

    ''' <summary>
    ''' The list of character substitutions to perform when certain characters are encountered within a filename.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The list of character substitutions to perform when certain characters are encountered within a filename.")>
    <ComponentModel.Browsable(True)>
    Public Property InvalidPathFilenameSubstitutions As Generic.List(Of InvalidSubstitution) = New Generic.List(Of InvalidSubstitution)
    ''' <summary>
    ''' Determines whether to save the InvalidPathFilenameSubstitutions List to the InvalidPathFilenameSubstitutions section.
    ''' </summary>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Never)>
    Public Function ShouldSerializeInvalidPathFilenameSubstitutions() As Boolean

        Return _InvalidPathFilenameSubstitutions IsNot Nothing AndAlso _InvalidPathFilenameSubstitutions.Count > 0

    End Function

    ''' <summary>
    ''' The matching mode for determining how regular expressions are matched. Default: Match
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The matching mode for determining how regular expressions are matched. Default: Match")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(RegexTesterMatchModes), "Match")>
    Public Property RegexTester_MatchMode As RegexTesterMatchModes = RegexTesterMatchModes.Match

    ''' <summary>
    ''' The last-entered Regex by the user within the Regex tester form. Default: .*
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The last-entered Regex by the user within the Regex tester form. Default: .*")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(".*")>
    Public Property RegexTester_Regex As String = ".*"

    ''' <summary>
    ''' The test data that should be tested against by the user-entered RegexTester_Regex
    ''' expression. Default: &lt;none&gt;
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The test data that should be tested against by the user-entered RegexTester_Regex expression. Default: <none>")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue("")>
    Public Property RegexTester_TestData As String

    ''' <summary>
    ''' The last-selected FilterFields value by the user within the Simulation form. Default: OldPathAndFilename
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The last-selected FilterFields value by the user within the Simulation form. Default: OldPathAndFilename")>
    <ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(Enumerations.FilterFields), "OldPathAndFilename")>
    Public Property LastSimuluationFilterField As Enumerations.FilterFields = Enumerations.FilterFields.OldPathAndFilename
    Dim _FileName As String
    <Newtonsoft.Json.JsonIgnore()>
    Public ReadOnly Property FileName As String
        Get
            Return _FileName
        End Get
    End Property
    Public Sub RegenerateFileName(Optional savePath As String = Nothing)
        ' An empty savePath keeps the stored path.
        If savePath.IsNotEmpty() Then
            _path = savePath
        End If

        If Not _path.IsEmpty(True) Then
            ' Example: path "C:\Profiles" and name "Daily" give "C:\Profiles\Daily.fsp". With no
            ' path set, FileName keeps its previous value.
            _FileName = IO.Path.Combine(_path, String.Format("{0}.{1}", _name.MakeFilesystemLegal(False), FILE_EXTENSION))
        End If
    End Sub

    ''' <summary>
    ''' Changes the displayed name while FileName keeps pointing at the existing file.
    ''' </summary>
    Public Sub ChangeNameOnly(name As String)
        _name = name
    End Sub

    Public Sub InitializeRegexPatterns()
        If _SourceItems.IsEmpty Then Exit Sub

        For i As Integer = 0 To Me.SourceItems.Count - 1
            With Me.SourceItems.Item(i)
                If Not .IsEnabled Then Continue For

                .InitializePatterns()
            End With
        Next

    End Sub

    Public Function GetOverwriteOptionsSummary() As String

        ' Zero is treated as the metadata comparison. For content comparison the algorithm name is
        ' upper-cased and a dash inserted, so a value named Sha256 reads "SHA-256".
        If OverwriteOptions.ComparisonMethod = ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Metadata Then
            ' ============================================================ '
            ' Metadata

            If OverwriteOptions.ComparisonMetadataFields = ProfileClasses.OverwriteOptionsClass.ComparisonFields.None Then
                Return "- none -"
            End If

            ' Example: FileName and FileSize give "Metadata: FileName, FileSize" once the trailing
            ' ", " is cut.
            Dim sb As New Text.StringBuilder(1024)
            sb.Append("Metadata: ")

            If OverwriteOptions.ComparisonMetadataFields.HasFlag(ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileName) Then sb.Append("FileName, ")
            If OverwriteOptions.ComparisonMetadataFields.HasFlag(ProfileClasses.OverwriteOptionsClass.ComparisonFields.FileSize) Then sb.Append("FileSize, ")
            If OverwriteOptions.ComparisonMetadataFields.HasFlag(ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateCreated) Then sb.Append("Date Created, ")
            If OverwriteOptions.ComparisonMetadataFields.HasFlag(ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateModified) Then sb.Append("Date Modified, ")
            If OverwriteOptions.ComparisonMetadataFields.HasFlag(ProfileClasses.OverwriteOptionsClass.ComparisonFields.DateAccessed) Then sb.Append("Date Accessed, ")

            Return sb.RemoveRight(2, 0)

        ElseIf OverwriteOptions.ComparisonMethod = ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Content Then
            ' ============================================================ '
            ' Content

            Return String.Format("Content: {0}", OverwriteOptions.ComparisonContentHashAlgorithm.ToString.ToUpper.Replace("SHA", "SHA-"))

        Else
            ' ============================================================ '

            ' comparison method is set to none (sanity check)
            Return ""

        End If

    End Function

    ''' <summary>
    ''' Returns a summary of the overwrite rules.
    ''' </summary>
    Public Function GetOverwriteRulesSummary() As String

        If Me.OverwriteRules.IsEmpty Then
            Return "- none -"
        End If

        Dim str As New Text.StringBuilder(2048)

        For i As Integer = 0 To Me.OverwriteRules.Count - 1
            With Me.OverwriteRules.Item(i)
                If Not .IsEnabled Then Continue For

                str.Append(.Field.ToString)

                str.Append(" -> ")

                str.Append(.Action.ToString)

                str.Append(", ")
            End With
        Next

        ' With every rule disabled nothing is appended, so the empty builder falls back to "- none
        ' -".
        Return If(str.Length > 2, str.RemoveRight(2, 0), "- none -")

    End Function

    ''' <summary>
    ''' Counts the total number of enabled overwrite rules.
    ''' </summary>
    Public Function GetOverwriteRulesEnabledCount() As Integer

        If _OverwriteRules.Count = 0 Then
            Return 0
        End If

        Dim totalEnabled As Integer

        For i As Integer = 0 To Me.OverwriteRules.Count - 1
            If Not Me.OverwriteRules.Item(i).IsEnabled Then Continue For

            totalEnabled += 1
        Next

        Return totalEnabled

    End Function

    ''' <summary>
    ''' Counts the total number of enabled destinations.
    ''' </summary>
    Public Function GetActiveMirroredDestinationCount() As Integer

        Dim totalEnabled As Integer

        For i As Integer = 0 To Me.Destinations.Count - 1
            If Not Me.Destinations.Item(i).IsEnabled Then Continue For
            ' A destination counts only when it is enabled and has a non-empty path.
            If Me.Destinations.Item(i).Path.IsEmpty Then Continue For

            totalEnabled += 1
        Next

        Return totalEnabled

    End Function

    ''' <summary>
    ''' Returns the Destination object from the specified path.
    ''' </summary>
    ''' <param name="path">The path of the destination to retrieve.</param>
    ''' <returns>Returns the Destination object for the specified path, if found.</returns>
    Public Function GetMirroredDestinationByPath(ByVal path As String) As Destination

        ' Paths are compared lowercased under the current UI culture, with no other normalisation.
        ' A trailing separator or a relative form will not match. The first match wins.
        path = path.ToLower(Globalization.CultureInfo.CurrentUICulture)

        For i As Integer = 0 To Me.Destinations.Count - 1
            If Me.Destinations.Item(i).Path.ToLower(Globalization.CultureInfo.CurrentUICulture) <> path Then Continue For

            Return Me.Destinations.Item(i)
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns a reference to the specified method data object via its Guid (MethodGuid) property.
    ''' </summary>
    ''' <param name="guid">The unique identifier of the method data object.</param>
    Public Function GetMethodData(ByVal guid As String) As ProfileMethodData

        ' An empty or whitespace guid returns Nothing without searching.
        If guid.IsEmpty(True) Then
            Return Nothing
        End If

        ' Upper-casing uses the current UI culture here, while the Methods setter compares with
        ' the invariant culture.
        guid = guid.ToUpper(Globalization.CultureInfo.CurrentUICulture)

        For i As Integer = 0 To _methods.Count - 1
            If _methods.Item(i).MethodGuid.ToUpper(Globalization.CultureInfo.CurrentUICulture) <> guid Then
                Continue For
            Else
                Return _methods.Item(i)
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Returns a reference to the specified modifier data object via its Guid (ModifierGuid) property.
    ''' </summary>
    ''' <param name="guid">The unique identifier of the modifier data object.</param>
    Public Function GetModifierData(ByVal guid As String) As ProfileModifierData

        If guid.IsEmpty(True) Then
            Return Nothing
        End If

        guid = guid.ToUpper(Globalization.CultureInfo.CurrentUICulture)

        For i As Integer = 0 To _modifiers.Count - 1
            If _modifiers.Item(i).ModifierGuid.ToUpper(Globalization.CultureInfo.CurrentUICulture) <> guid Then
                Continue For
            Else
                Return _modifiers.Item(i)
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Removes all Modifiers from the active Modifiers collection.
    ''' </summary>
    Public Function RemoveModifiers() As Integer

        Dim total As Integer

        ' Iterates backwards because RemoveModifier removes from _activeModifiers during the loop.
        ' The count includes only modifiers whose guid was in the guid list.
        For i As Integer = _activeModifiers.Count - 1 To 0 Step -1
            If Me.RemoveModifier(_activeModifiers.Item(i).ModifierGuid) Then
                total += 1
            End If
        Next

        Return total

    End Function

    Public Function RemoveModifier(guid As String) As Boolean

        ' Membership is decided by the guid list, not by _activeModifiers. A guid that is listed
        ' but has no active entry still returns True.
        If Not _activeModifierGuids.Contains(guid) Then
            Return False
        End If

        _activeModifierGuids.Remove(guid)

        For index As Integer = _activeModifiers.Count - 1 To 0 Step -1
            ' Matching here is exact and case-sensitive, unlike GetModifierData. Only the last
            ' matching entry is removed.
            If _activeModifiers.Item(index).ModifierGuid = guid Then
                _activeModifiers.RemoveAt(index)
                Exit For
            End If
        Next

        Return True

    End Function

    ''' <summary>
    ''' An empty active list returns without clearing. Guids loaded from JSON therefore stay until a
    ''' non-empty list of active modifiers is assigned. Otherwise the guid list is rebuilt in the
    ''' same order as _activeModifiers.
    ''' </summary>
    Public Sub UpdateModifierMetadata()

        ' Add the modifier guids to `_activeModifierGuids`
        If _activeModifiers.IsEmpty Then Exit Sub

        _activeModifierGuids.Clear()

        For i As Integer = 0 To _activeModifiers.Count - 1
            _activeModifierGuids.Add(_activeModifiers.Item(i).ModifierGuid)
        Next

    End Sub

    Public Sub PopulateDefaultInvalidFilenameSubstitutions()

        If _InvalidPathFilenameSubstitutions Is Nothing Then
            _InvalidPathFilenameSubstitutions = New Generic.List(Of InvalidSubstitution)
        Else
            _InvalidPathFilenameSubstitutions.Clear()
        End If

        ' Replaces any existing substitutions. These are the characters Windows forbids in file
        ' names. A colon becomes " - ", a double quote becomes an apostrophe, and the rest are
        ' removed.
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution("<", ""))
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution(">", ""))
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution(":", " - "))
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution("""", "'"))
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution("/", ""))
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution("\", ""))
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution("|", ""))
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution("?", ""))
        _InvalidPathFilenameSubstitutions.Add(New InvalidSubstitution("*", ""))

    End Sub

    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.CleanResult")>
    Public Class CleanResult

        Inherits EventArgs

        Public Sub New(profile As Profile, totalMethodSettingsRemoved As Integer, totalModifierSettingsRemoved As Integer, originalFilesize As Long, newFilesize As Long)
            _Profile = profile
            _TotalMethodSettingsRemoved = totalMethodSettingsRemoved
            _TotalModifierSettingsRemoved = totalModifierSettingsRemoved
            _OriginalFilesizeOnDisk = originalFilesize
            _NewFilesizeOnDisk = newFilesize
        End Sub

        Public ReadOnly Property Profile As Profile
        Public ReadOnly Property TotalMethodSettingsRemoved As Integer
        Public ReadOnly Property TotalModifierSettingsRemoved As Integer
        Public ReadOnly Property TotalSettingsRemoved As Integer
            Get
                ' Derived on every read from the two stored counts.
                Return _TotalMethodSettingsRemoved + _TotalModifierSettingsRemoved
            End Get
        End Property
        Public ReadOnly Property OriginalFilesizeOnDisk As Long
        Public ReadOnly Property NewFilesizeOnDisk As Long

    End Class

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.CleanOptions"), Flags()>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum CleanOptions

        None = 0
        Methods = 1
        Modifiers = 2
        ''' <summary>
        ''' All is 3, Methods combined with Modifiers.
        ''' </summary>
        All = 3

    End Enum

    Public Function Clean(Optional options As CleanOptions = CleanOptions.All) As CleanResult

        ' Saving first makes the "original" size measure the current in-memory settings rather
        ' than a stale file.
        Me.Save()

        ' -----

        Dim totalMethodSettingsRemoved As Integer
        Dim totalModifierSettingsRemoved As Integer

        Dim originalFilesize As Long = Me.FileName.SizeOnDisk.Item2
        Dim newFilesize As Long

        ' -----

        For index As Integer = _methods.Count - 1 To 0 Step -1

            ' =================================================================== '
            ' Delete Method plugin settings that aren't the active method         ||

            Dim methodData As FS.Plugins.ProfileMethodData = _methods.Item(index)

            ' The comparison is by reference. A list entry that merely has the same MethodGuid as
            ' the active method is still removed. Only the exact instance held by ActiveMethod
            ' survives.
            If Not Object.ReferenceEquals(_activeMethod, methodData) Then

                _methods.Remove(methodData)
                totalMethodSettingsRemoved += 1

            End If

        Next

        ' -----

        For index As Integer = _modifiers.Count - 1 To 0 Step -1

            ' =================================================================== '
            ' Delete Modifier plugin settings that aren't active                  ||

            Dim modifierData As FS.Plugins.ProfileModifierData = _modifiers.Item(index)

            ' A modifier entry is kept only when its plugin instance exists and is enabled.
            ' Settings for plugins that failed to load are dropped.
            If modifierData.Modifier Is Nothing OrElse Not modifierData.Modifier.Enabled Then

                _modifiers.Remove(modifierData)
                totalModifierSettingsRemoved += 1

            End If

        Next

        ' -----

        Me.Save()

        ' Measured after the second Save, so the difference reflects only what this clean removed.
        newFilesize = Me.FileName.SizeOnDisk.Item2

        Return New CleanResult(Me, totalMethodSettingsRemoved, totalModifierSettingsRemoved, originalFilesize, newFilesize)

    End Function

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.OverwriteNoMatchActions")>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum OverwriteNoMatchActions

        Ignore = 0
        Overwrite
        Overwrite_IfDifferent
        Overwrite_IfSourceNewer
        Overwrite_IfSourceOlder
        Overwrite_IfSourceBigger
        Overwrite_IfSourceSmaller
        Ignore_IfDifferent
        Ignore_IfSourceNewer
        Ignore_IfSourceOlder
        Ignore_IfSourceBigger
        Ignore_IfSourceSmaller

    End Enum

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.OverwriteActions")>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum OverwriteActions

        Ignore = 0
        RenameMask
        Overwrite
        DeleteSource
        DeleteDestination

    End Enum

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.WipeActions")>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum WipeActions

        None = 0

    End Enum

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.CompleteActions")>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum CompleteActions

        None = 0
        FileSieve_Exit
        FileSieve_Minimise
        FileSieve_Show
        FileSieve_Hide
        Profile_OpenDestination
        SystemLock
        SystemLogOff
        SystemRestart
        SystemSleep
        SystemHibernate
        SystemShutdown

    End Enum

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.OverwritePrerequisites")>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum OverwritePrerequisites

        None = 0
        DestinationIdenticalToSource

    End Enum

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.CopyModes"), Flags()>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum CopyModes

        None = 0
        Simulate = 1
        Copy = 2
        Move = 4
        Delete = 8
        CreateFolders = 16
        ''' <summary>
        ''' All is 31, every mode combined. AllowedModes defaults to 7: Simulate, Copy and Move.
        ''' </summary>
        All = Simulate Or Copy Or Move Or Delete Or CreateFolders

    End Enum

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.LoadProfilesOptions"), Flags()>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum LoadProfilesOptions

        None = 0
        ShowInWindowsExplorer = 1
        ''' <summary>
        ''' The launcher's name for ShowInWindowsExplorer: the profiles listed in the Explorer menu.
        ''' </summary>
        InDocumentsList = ShowInWindowsExplorer

    End Enum

    <System.Xml.Serialization.XmlType("FS.Plugins.Profile.RegexTesterMatchModes")>
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    Public Enum RegexTesterMatchModes

        Match
        Capture

    End Enum

    Public Shared Function LoadProfiles(path As String, Optional loadOptions As LoadProfilesOptions = LoadProfilesOptions.None) As Generic.List(Of Profile)
        Dim profiles As New Generic.List(Of Profile)
        ' Searches every subfolder and picks up only files ending in ".fsp".
        Dim files As FW.IO.Directory.FileItems = FW.IO.Directory.GetFiles(path, New FW.IO.Directory.SearchOptions("\.(fsp)$", IO.SearchOption.AllDirectories))

        If files.Items.IsEmpty Then Return profiles
        Dim loadedProfile As Profile

        For i As Integer = 0 To files.Items.Count - 1

            loadedProfile = Profile.Load(files.Items.Item(i).PathAndFilename)

            ' Files that fail to load come back as Nothing and are silently skipped.
            If loadedProfile IsNot Nothing Then

                ' Skip profiles hidden from Windows Explorer if only those
                ' shown within Windows Explorer were requested
                If (loadOptions And LoadProfilesOptions.ShowInWindowsExplorer) = LoadProfilesOptions.ShowInWindowsExplorer Then
                    ' Filtering happens before this method's own migration check, so a hidden
                    ' profile is not saved.
                    If Not loadedProfile.ShowInWindowsExplorer Then
                        Continue For
                    End If
                End If

                ' Check if the profile requires upgrading (e.g. profile version number is older)
                If loadedProfile.MigrateOlderProfile() Then loadedProfile.Save()

                profiles.Add(loadedProfile)

            End If
        Next

        Return profiles

    End Function

    ''' <summary>
    ''' Creates a new default Profile object in the specified path.
    ''' </summary>
    ''' <param name="path">The path to which the Profile object's file should be saved to.</param>
    Public Shared Function CreateDefault(path As String, Optional name As String = "Default Profile") As Profile

        ' Create new profile

        Dim newProfile As New Profile(name, path)

        ' The pattern ".*" matches any extension, so a new profile starts with one rule covering
        ' every file.
        newProfile.OverwriteRules.Add(New Rule(Fields.NewPathFilenameExtension, ".*"))

        Return newProfile

    End Function

    ''' <summary>
    ''' Loads a given Profile object from its Xml file.
    ''' </summary>
    ''' <param name="fileName">The path to the Profile object's Xml file.</param>
    Public Shared Function Load(fileName As String) As Profile
        Dim oProfile As Profile

        Try
            ' FileName is set to the path actually read, not rebuilt from Name. Saving therefore
            ' overwrites this same file even if its name does not match the profile name. Any
            ' exception while loading makes Load return Nothing.
            oProfile = FW.IO.File.Serializer.LoadJson(Of Profile)(fileName, FW.IO.File.Serializer.SerializerOptions.IgnoreErrors)

            If oProfile IsNot Nothing Then

                ' set filename
                oProfile._FileName = fileName

                ' populate the character substitutions with defaults if none exist
                If oProfile.InvalidPathFilenameSubstitutions.Count = 0 Then
                    ' Defaults added here are written to disk only when the caller saves.
                    oProfile.PopulateDefaultInvalidFilenameSubstitutions()
                End If

                ' migrate older profile; the caller saves it (an imported file stays unchanged)
                Call oProfile.MigrateOlderProfile()

            End If

        Catch ex As Exception

            ' Profile exists but couldn't be loaded
            Return Nothing

        End Try

        Return oProfile
    End Function

    Public Overloads Function Save(path As String, Optional overrideFileName As String = Nothing) As (Boolean, String)
        ' Example: path "C:\Profiles" and name "Daily" give "C:\Profiles\Daily.fsp". An override
        ' is combined with the path exactly as given, with no extension added.
        _FileName = If(overrideFileName.IsNotEmpty, IO.Path.Combine(path, overrideFileName), String.Format("{0}.{1}", IO.Path.Combine(path, _name.MakeFilesystemLegal(False)), FILE_EXTENSION))
        Return Save()
    End Function

    Public Overloads Function Save() As (Boolean, String)
        Return Me.SaveAsJson(_FileName, FW.IO.File.Serializer.SerializerOptions.FormatJson)
    End Function

    Public Function Delete(Optional deleteToRecycleBin As Boolean = True) As Boolean
        ' Deletes whatever file FileName currently points to. The default sends it to the Recycle
        ' Bin.
        Return Me.FileName.DeleteFromDisk(deleteToRecycleBin).Item1
    End Function

    ''' <summary>
    ''' Checks whether the Profile is Profile Version 1 and if so, renames all of the %file%,
    ''' %ext%, and # codes within the Overwrite rules with %file_name%, %file_ext%, and %file_number%
    ''' </summary>
    ''' <returns>Returns True if the Profile data was migrated; otherwise returns False.</returns>
    ''' <remarks>The Profile will need to be saved if this function returns True.</remarks>
    Private Function MigrateOlderProfile() As Boolean

        ' A missing ProfileVersion deserializes as 0, and profiles built by the parameterless
        ' constructor also start at 0; the named constructor stamps the current version. A
        ' rename mask such as "img_#" becomes "img_%file_number%". Any "#" meant literally is
        ' rewritten as well.
        If Me.ProfileVersion < 2 Then

            For i As Integer = 0 To Me.OverwriteRules.Count - 1 Step 1
                With Me.OverwriteRules.Item(i)
                    .RenameMask = .RenameMask.Replace("%file%", "%file_name%")
                    .RenameMask = .RenameMask.Replace("%ext%", "%file_ext%")
                    .RenameMask = .RenameMask.Replace("#", "%file_number%")
                End With
            Next

            _ProfileWasUpgraded = True

        End If

        ' The upgrade flag is an instance field that is never reset. Once this object has been
        ' migrated, later calls still return True and restamp the version.
        If Me.ProfileWasUpgraded Then
            ' Set the version to 2
            Me.ProfileVersion = Profile.PROFILE_VERSION
        End If

        Return Me.ProfileWasUpgraded

    End Function

    ''' <summary>
    ''' Returns a random SourceItem from the available list.
    ''' </summary>
    ''' <param name="enabledOnly">Determines whether to only return SourceItems
    ''' that are enabled.</param>
    Public Function GetRandomSourceItem(Optional enabledOnly As Boolean = True) As SourceItem

        ' With no source items at all, returns Nothing before any random pick.
        If Me.SourceItems.Count = 0 Then
            Return Nothing

        ElseIf Not enabledOnly Then
            Return (Me.SourceItems.GetRandomElement(Of SourceItem)())

        Else

            ' Sized to the full list so adding enabled items never reallocates.
            Dim sources As New Generic.List(Of SourceItem)(Me.SourceItems.Count)

            For Each s As SourceItem In Me.SourceItems
                If Not s.IsEnabled Then Continue For

                sources.Add(s)
            Next

            Return sources.GetRandomElement(Of SourceItem)()

        End If

    End Function

    Public Shared Function Encode(value As String, profile As Profile, item As Item) As String
        ' Item-level codes are expanded first. The result is then passed to the path overload with
        ' the item's own folder, so folder codes refer to the file being processed.
        value = value.Replace("%filesize%", item.OldFile.FileSize.ToString)
        value = value.Replace("%fileindex%", item.OldFile.Index.ToString)
        value = value.Replace("%fileextension%", item.OldFile.ExtensionNoDot.ToString)
        value = value.Replace("%folderdepth%", item.OldFile.FolderDepth.ToString)

        ' Each hash code is computed only when present, because hashing reads the whole source
        ' file.
        If value.Contains("%crc32%") Then value = value.Replace("%crc32%", FW.Security.Cryptography.Hashing.Crc32.ComputeFileHash(item.OldFile.PathAndFilename, ""))
        If value.Contains("%sha1%") Then value = value.Replace("%sha1%", FW.Security.Cryptography.Hashing.Sha1Hash(item.OldFile.PathAndFilename, ""))
        If value.Contains("%sha256%") Then value = value.Replace("%sha256%", FW.Security.Cryptography.Hashing.Sha256Hash(item.OldFile.PathAndFilename, ""))
        If value.Contains("%sha384%") Then value = value.Replace("%sha384%", FW.Security.Cryptography.Hashing.Sha384Hash(item.OldFile.PathAndFilename, ""))
        If value.Contains("%sha512%") Then value = value.Replace("%sha512%", FW.Security.Cryptography.Hashing.Sha512Hash(item.OldFile.PathAndFilename, ""))

        ' Math.Abs keeps a "-" out of the path text. A hash equal to Int32.MinValue has no
        ' positive counterpart, and Math.Abs throws OverflowException for it. String.GetHashCode
        ' is not guaranteed to be stable across runtimes or platforms, so these codes should not
        ' be expected to match between machines.
        If value.Contains("%filehashcode%") Then value = value.Replace("%filehashcode%", Math.Abs(item.OldFile.FileName.GetHashCode).ToString)
        If value.Contains("%pathhashcode%") Then value = value.Replace("%pathhashcode%", Math.Abs(item.OldFile.Path.GetHashCode).ToString)
        If value.Contains("%exthashcode%") Then value = value.Replace("%exthashcode%", Math.Abs(item.OldFile.ExtensionNoDot.GetHashCode).ToString)

        If value.Contains("%filerot13%") Then value = value.Replace("%filerot13%", FW.Security.Cryptography.Coding.Rot13(item.OldFile.FileName))
        If value.Contains("%pathrot13%") Then value = value.Replace("%pathrot13%", FW.Security.Cryptography.Coding.Rot13(item.OldFile.Path))
        If value.Contains("%extrot13%") Then value = value.Replace("%extrot13%", FW.Security.Cryptography.Coding.Rot13(item.OldFile.ExtensionNoDot))

        Return Encode(value, profile, item.OldFile.Path)
    End Function

    Public Shared Function Encode(destination As String, profile As Profile, path As String) As String
        Dim value As String = destination

        ' Profile codes
        value = value.Replace("%profile%", profile.Name.IfEmpty("", Nothing).SubstituteIllegalCharacters(False))
        ' Expands to "" when there is no active method or its plugin instance is missing.
        value = value.Replace("%method%", If(profile.ActiveMethod IsNot Nothing AndAlso profile.ActiveMethod.Method IsNot Nothing, profile.ActiveMethod.Method.Name.SubstituteIllegalCharacters(False), ""))
        value = value.Replace("%copymode%", profile.CopyMode.ToString())
        ' When nothing has been encoded yet, %destination% is left as literal text.
        If profile.DestinationEncoded IsNot Nothing Then
            value = value.Replace("%destination%", profile.DestinationEncoded.ToString)
        End If

        ' Folders
        If value.Contains("%folder") Then
            ' The cheaper named folder codes are expanded before the numbered loop. A path with
            ' nothing left to match then skips the loop entirely.
            value = value.Replace("%folderlast%", If(path.IsNotEmpty, path.GetLastPath, ""))
            value = value.Replace("%folderroot%", If(path.IsNotEmpty, path.GetRootPath.SubstituteIllegalCharacters(True), ""))
        End If

        If value.Contains("%folder") Then
            ' Components are numbered from the start of the path. A number past the path's depth
            ' expands to "". The early exit depends on no "%folder" text remaining. An
            ' unrecognised code such as "%folderX%" keeps the loop running all 1024 times.
            ' "%folder1%" cannot match inside "%folder10%" because the closing % delimits each
            ' code, so replacement order does not matter.
            For f As Integer = 1 To 1024
                ' Colons are stripped from each component because a colon is not allowed inside a
                ' Windows path segment.
                Dim component As String = If(path.IsNotEmpty, path.GetPathComponentFromStart(f, StringExtensions.PathComponentFallback.Empty, "").Replace(":", ""), "")
                value = value.Replace(String.Format("%folder{0}%", f), component)

                ' We did a blind replace of folders. If none exist, we can exit early
                If Not value.Contains("%folder") Then
                    Exit For
                End If
            Next
        End If

        ' Date and Time
        Try
            ' DateTime.Now is read afresh for every code. Codes in one value can come from
            ' slightly different instants, for example across a minute or midnight boundary. If
            ' any replacement throws, the remaining date codes are left in the text unexpanded.
            value = value.Replace("%yyyyy%", DateTime.Now.ToString("yyyyy"))
            value = value.Replace("%yyyy%", DateTime.Now.ToString("yyyy"))
            value = value.Replace("%yyy%", DateTime.Now.ToString("yyy"))
            value = value.Replace("%yy%", DateTime.Now.ToString("yy"))
            ' Each one-letter code is formatted with a leading % because a bare one-letter format
            ' string is read by DateTime.ToString as a standard format, not a custom one. For
            ' example, "d" gives the whole short date and "M" gives month and day. "%d" gives just
            ' the day number, such as "5". Every "%x" format in the two date and time blocks
            ' depends on this.
            value = value.Replace("%y%", DateTime.Now.ToString("%y"))

            value = value.Replace("%MMMM%", DateTime.Now.ToString("MMMM"))
            value = value.Replace("%MMM%", DateTime.Now.ToString("MMM"))
            value = value.Replace("%MM%", DateTime.Now.ToString("MM"))
            value = value.Replace("%M%", DateTime.Now.ToString("%M"))

            value = value.Replace("%dddd%", DateTime.Now.ToString("dddd"))
            value = value.Replace("%ddd%", DateTime.Now.ToString("ddd"))
            value = value.Replace("%dd%", DateTime.Now.ToString("dd"))
            value = value.Replace("%d%", DateTime.Now.ToString("%d"))

            value = value.Replace("%gg%", DateTime.Now.ToString("gg")) 'GG is era in some cultures (Gregorian)

            ' The short date follows the current culture and can contain separators that are
            ' illegal in a path. Slashes and backslashes become dashes, so a dd/MM/yyyy style date
            ' comes out as dd-MM-yyyy.
            value = value.Replace("%DATE%", DateTime.Now.ToShortDateString.Replace("/", "-").Replace("\", "-"))
            value = value.Replace("%DATE_ISO%", DateTime.Now.ToString("yyyy-MM-dd"))
        Catch ex As Exception
            'If anything goes wrong with the date, which should both in theory and practice NEVER happen, then ignore
        End Try

        Try
            ' Same rule as the date block: a failure stops the remaining time codes in this block,
            ' which then stay as literal text.
            value = value.Replace("%hh%", DateTime.Now.ToString("hh"))
            value = value.Replace("%h%", DateTime.Now.ToString("%h"))
            value = value.Replace("%HH%", DateTime.Now.ToString("HH"))
            value = value.Replace("%H%", DateTime.Now.ToString("%H"))
            value = value.Replace("%mm%", DateTime.Now.ToString("mm"))
            value = value.Replace("%m%", DateTime.Now.ToString("%m"))
            value = value.Replace("%ss%", DateTime.Now.ToString("ss"))
            value = value.Replace("%s%", DateTime.Now.ToString("%s"))
            value = value.Replace("%tt%", DateTime.Now.ToString("tt"))
            value = value.Replace("%t%", DateTime.Now.ToString("%t"))
        Catch ex As Exception
            'If anything goes wrong with the time, which should both in theory and practice NEVER happen, then ignore
        End Try

        Try
            ' Environment properties such as UserDomainName can throw on some systems. A failure
            ' leaves this code and every later one in the block unexpanded.
            value = value.Replace("%user%", Environment.UserName.IfEmpty("", Nothing))
            value = value.Replace("%machine%", Environment.MachineName.IfEmpty("", Nothing))
            value = value.Replace("%domain%", Environment.UserDomainName.IfEmpty("", Nothing))
            ' Environment.TickCount is an Int32 count of milliseconds since system start. It wraps
            ' to negative after about 24.9 days, and the "-" then appears in the path.
            value = value.Replace("%ticks%", Environment.TickCount.ToString)
        Catch ex As Exception
            'If anything goes wrong with the environment values, then ignore
        End Try

        Return value

    End Function

    ''' <summary>
    ''' Returns the profile name.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Not _name.IsEmpty(True) Then
            Return Me._name
        Else
            Return "(untitled)"
        End If
    End Function
End Class

#End Region
