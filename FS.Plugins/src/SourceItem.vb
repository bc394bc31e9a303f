' Describes one source location to scan: a Path with a derived Name, regex patterns for matching
' or ignoring files, file/folder filters, size and depth limits, and editor state. The Path setter
' keeps Name in step, so a later Path assignment replaces whatever Name held. Patterns stay plain
' configuration until InitializePatterns builds each regex and returns the failures;
' GetPatternsAsString and ContainsRegexPattern read the same RegexPatterns list. Duplicate builds
' a copy with fresh RegexPattern objects.
Imports System.IO
Imports System.Collections.ObjectModel
Imports System.Text
Imports System.Text.RegularExpressions
Imports FW
Imports FW.ExtensionMethods
Imports Newtonsoft.Json

<System.Serializable()>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.SourceItem")>
<System.Diagnostics.DebuggerDisplay("{Name}, Enabled: {IsEnabled}, Items: {Items.Count}")>
Public Class SourceItem

    ''' <summary>
    ''' The file's extension.
    ''' </summary>
    Public Const FILE_EXTENSION As String = "fss"

#Region "Properties"

#Region "General"

    ''' <summary>
    ''' Name is normally set through Path. Serializers and the property grid may still write it
    ''' directly, and any later Path assignment overwrites it.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("The name of the source item. The Name is the last directory within the Path property.")>
    <System.ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property Name() As String = ""

    ''' <summary>
    ''' Backing field for Path; it starts empty, so a new instance never returns Nothing from the
    ''' getter.
    ''' </summary>
    Private _path As String = ""

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue("")>
    <System.ComponentModel.Description("The full path of the source item.")>
    <System.ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property Path() As String
        Get
            Return _path
        End Get
        Set(value As String)
            _path = value
            If _path.IsNotEmpty Then
                ' A drive root such as "D:\" has no folder segment, so the whole root becomes the
                ' Name; the ignore-case check treats "d:\" the same way.
                If _path.EndsWith(":\", StringComparison.OrdinalIgnoreCase) Then
                    _Name = _path
                Else
                    ' Writes the auto-property backing field _Name directly, so setting Path never
                    ' runs the Name setter.
                    _Name = FW.IO.Path.GetLastPath(_path)
                End If
            Else
                ' An empty Path clears Name too, so the two never disagree after a Path
                ' assignment.
                _Name = ""
            End If
        End Set
    End Property

#End Region

#Region "Properties"

#Region "Regex"

    ''' <summary>
    ''' Json.NET writes enums as their numbers unless configured otherwise, so these fixed values
    ''' must stay stable for saved settings.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SourceItem.RulesTypes")>
    Public Enum RulesTypes As Integer
        ''' <summary>
        ''' Uses the ItemsConditions of each Item object to determine whether it will be processed. Items are qued at the same time plugins are queued, prior to initiation. This mode supports multithreading for searching, where the ItemConditions are used for searching any time any files are placed within the queue. In this mode, SearchConditions can encompass any portion of the file's information.
        ''' </summary>
        Immediate = 0
        ''' <summary>
        ''' Files are first searched into the queue for processing. The the ItemCondition of each file are then monitored and checked for satisfaction of the rules once the file has reached the required age. Once a file satisfies the rules it will be moved from the queue and processed, else it will remain within the queue until it satisfies the rules..
        ''' </summary>
        Rules = 1
    End Enum

    ''' <summary>
    ''' Carries no XmlAttribute, so XmlSerializer writes it as a child element rather than an
    ''' attribute, unlike Path and the filters.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(GetType(RulesTypes), "Immediate")>
    <System.ComponentModel.Description("Determines the way in which the SourceItem's RegexPatterns are processed. Default: Immediate")>
    <System.ComponentModel.Browsable(True)>
    Public Property RulesType() As RulesTypes = RulesTypes.Immediate

    ''' <summary>
    ''' The DefaultValue is given as text and converted through the enum's type converter.
    ''' "IgnoreCase, Singleline" must name the same flags as the initializer for reset and
    ''' default-skipping to line up.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(GetType(System.Text.RegularExpressions.RegexOptions), "IgnoreCase, Singleline")>
    <System.ComponentModel.Description("The regular expression options for any patterns within the RegexPatterns collection. Default: IgnoreCase, Singleline")>
    <System.ComponentModel.Browsable(True)>
    Public Property RegExOptions() As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(".*")>
    Public Property SearchPatternFileItems() As String = ".*"

    ''' <summary>
    ''' Initialized to an empty list so callers can Add without a null check; the pattern methods
    ''' below index it directly and assume it is not Nothing.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("The list of RegexPatteerns to be used for matching or ignoring files to be processed.")>
    <System.ComponentModel.Browsable(True)>
    Public Property RegexPatterns() As List(Of RegexPattern) = New List(Of RegexPattern)

    ''' <summary>
    ''' Serializers that honor the ShouldSerialize naming convention, such as XmlSerializer,
    ''' Json.NET and the property grid, skip RegexPatterns when it is Nothing or empty. On reading,
    ''' the initializer's empty list then remains.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Never)>
    Public Function ShouldSerializeRegexPatterns() As Boolean
        Return (RegexPatterns IsNot Nothing AndAlso RegexPatterns.Count > 0)
    End Function

#End Region

#Region "Filters"

#Region "Enums"

    ''' <summary>
    ''' Flags enum where All equals File Or Folder (1 Or 2 = 3), so a test such as (SearchFilter And
    ''' Filters.File) &lt;&gt; 0 holds for both File and All.
    ''' </summary>
    <System.Flags()>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SourceItem.Filters")>
    Public Enum Filters As Integer
        [File] = 1
        Folder = 2
        All = 3
    End Enum

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SourceItem.GetFilesModes")>
    Public Enum GetFilesModes As Integer
        Yield = 0
        YieldNoPrescan = 1
        Burst = 2
        BurstFast = 3
    End Enum

#End Region

    ''' <summary>
    ''' AllDirectories recurses into every subfolder of Path; TopDirectoryOnly limits the scan to
    ''' Path itself.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(GetType(SearchOption), "AllDirectories")>
    <System.ComponentModel.Description("Determines how locations should be searched. Default: AllDirectories")>
    <System.ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property SearchOption() As SearchOption = SearchOption.AllDirectories

    ''' <summary>
    ''' SUPPORTED - Determines whether directories and/or files should be searched for processing.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(GetType(Filters), "All")>
    <System.ComponentModel.Description("Determines whether directories and/or files should be searched for processing. Default: All")>
    <System.ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property SearchFilter() As Filters = Filters.All

    ''' <summary>
    ''' Uses the same flag values as SearchFilter and also defaults to All (3).
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(GetType(Filters), "All")>
    <System.ComponentModel.Description("Determines whether directories and/or files should be excluded from processing. Default: All")>
    <System.ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property IgnoreFilter() As Filters = Filters.All

#End Region


#Region "Options"

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("Determines whether folders that have been processed and are now empty should be removed from disk. Default: False")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(False)>
    Public Property DeleteEmptySubFolders() As Boolean

    ''' <summary>
    ''' The DefaultValue names the member as text, "Auto", which must match the initializer.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("Determines whether the specified Path should exist before processing for the parent Profile should begin. Default: Auto")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(AutoBoolean), "Auto")>
    Public Property EnsureExists() As AutoBoolean = AutoBoolean.Auto

#End Region

#Region "Metadata"

    <System.ComponentModel.Category("Metadata")>
    <System.ComponentModel.Description("The minimum size of files that is included within the scan. Files with sizes equal to or larger than this value will be included. Set to 0 (zero) to disable. Default: 0")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(0)>
    Public Property MinimumFilesize() As Long

    <System.ComponentModel.Category("Metadata")>
    <System.ComponentModel.Description("The maximum size of files that is included within the scan. Files with sizes equal to or smaller than this value will be included. Set to -1 (minus one) to disable. Default: -1")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(-1)>
    Public Property MaximumFilesize() As Long = -1

    <System.ComponentModel.Category("Metadata")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(0L)>
    Public Property MaximumFileCount() As Long


#End Region

    <System.ComponentModel.Category("Metadata")>
    <System.ComponentModel.Description("How deep the scan a directory for files. A value of 0 disables the folder depth limit. Default: 0")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(0)>
    Public Property MaximumFolderDepth() As Integer

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(True)>
    <System.ComponentModel.Description("Determines whether the SourceItem should be processed when the Profile is processed. Default: True")>
    <System.ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property IsEnabled() As Boolean = True

    ''' <summary>
    ''' Has no initializer, so it is Nothing until assigned. XmlIgnore and JsonIgnore keep it out of
    ''' both serialized formats, which makes it runtime-only state.
    ''' </summary>
    <System.ComponentModel.Category("")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.Xml.Serialization.XmlIgnore()>
    <JsonIgnore>
    Public Property Items As List(Of Item)

    ''' <summary>
    ''' Follows the same convention as ShouldSerializeRegexPatterns. Since both serializers ignore
    ''' Items, this check matters to callers such as the property grid, where it decides whether the
    ''' value shows as changed.
    ''' </summary>
    Public Function ShouldSerializeItems() As Boolean
        Return (Items IsNot Nothing AndAlso Items.Count > 0)
    End Function

#End Region

#Region "Options"

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("Whether each file should be checked to determine if they still exist just before they are copied/moved; results in one additional I/O operation per file. Default: True")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(True)>
    Public Property CheckForFileExistenceBeforeProcessing() As Boolean = True

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(False)>
    Public Property DisableCodesEncoding() As Boolean

    ''' <summary>
    ''' Defaults to Burst (2), not the zero member Yield. Both a fresh instance and a deserialized
    ''' one lacking this setting therefore use Burst.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("Determines the GetFilesModes mode that should be used for getting files from disk. Default: Burst")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(GetFilesModes), "Burst")>
    Public Property GetFilesMode() As GetFilesModes = GetFilesModes.Burst

#End Region

#Region "TabControl Status"

    ''' <summary>
    ''' ActiveTabName and ShowAdvanced hold only editor UI state, and Duplicate does not copy either
    ''' of them.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("The TabPage that was last active within the Source Item Editor when it closed.")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue("")>
    Public Property ActiveTabName() As String = ""

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("Determines whether the advanced section of the SourceItemEditor is being displayed. Default: False")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(False)>
    Public Property ShowAdvanced() As Boolean

#End Region

#End Region


#Region "Methods"

#Region "Patterns"

    ''' <summary>
    ''' Returns each pattern that resulted in an error during initialization.
    ''' </summary>
    Public Function InitializePatterns() As List(Of RegexPattern)

        ' Collects the failures for the caller; the failing patterns themselves stay in
        ' RegexPatterns.
        Dim discarded As New List(Of RegexPattern)

        ' Index loop over the live list; each pattern is initialized in place on the stored
        ' object.
        For i As Integer = 0 To RegexPatterns.Count - 1

            Dim rp As RegexPattern = RegexPatterns(i)

            rp.InitializeRegEx()

            ' Status is read right after InitializeRegEx, so each entry in the result reflects
            ' this run and not an earlier one.
            If rp.Status = RegexPattern.RegexPatternStatues.Error Then
                discarded.Add(rp)
            End If

        Next

        ' An empty result means no pattern ended with the Error status, which includes the case
        ' where there are no patterns.
        Return discarded

    End Function

    ''' <summary>
    ''' Only enabled patterns of the given type (All: of every type) are included, each followed by ", ". Pattern
    ''' text is not escaped, so a pattern that itself contains ", " cannot be told apart from
    ''' two patterns.
    ''' </summary>
    Public Function GetPatternsAsString(type As RegexPattern.RegexPatternTypes) As String

        ' 1024 is only the initial buffer size; longer output grows the builder.
        Dim sb As New StringBuilder(1024)

        Dim rp As RegexPattern
        For i As Integer = 0 To Me.RegexPatterns.Count - 1
            rp = Me.RegexPatterns(i)
            ' Example: with type All, an enabled "a" and a disabled "b" yield only "a"; with a
            ' specific type, enabled patterns of any other type are skipped too.
            If rp.IsEnabled AndAlso (type = RegexPattern.RegexPatternTypes.All OrElse rp.PatternType = type) Then
                sb.Append(rp.Pattern)
                sb.Append(", ")
            End If
        Next

        ' The text passed to RemoveRight(2, 0) always ends with the separator after the last
        ' pattern, e.g. "a, b, " for enabled patterns "a" and "b".
        Return sb.RemoveRight(2, 0)

    End Function

    ''' <summary>
    ''' Determines whether the specified pattern is currently being used.
    ''' </summary>
    Public Function ContainsRegexPattern(pattern As String) As Boolean

        ' Both sides are lowercased with the current UI culture, so "ABC" matches a stored "abc";
        ' the outcome can vary with the culture in use.
        pattern = pattern.ToLower(System.Globalization.CultureInfo.CurrentUICulture)

        ' Every pattern is compared regardless of IsEnabled or PatternType, and the first match
        ' returns True.
        For i As Integer = 0 To RegexPatterns.Count - 1
            If RegexPatterns(i).Pattern.ToLower(System.Globalization.CultureInfo.CurrentUICulture) = pattern Then
                Return True
            End If
        Next

        Return False

    End Function

#End Region

    Public Function Duplicate() As SourceItem

        ' Name is assigned before Path, and the Path setter then recomputes it, so the copy's Name
        ' follows Path rather than the source's Name. MaximumFileCount,
        ' CheckForFileExistenceBeforeProcessing, DisableCodesEncoding, ActiveTabName, ShowAdvanced
        ' and Items are not copied and keep their defaults.
        Dim target As New SourceItem With {
            .Name = Me.Name,
            .Path = Me.Path,
            .RulesType = Me.RulesType,
            .RegExOptions = Me.RegExOptions,
            .SearchPatternFileItems = Me.SearchPatternFileItems,
            .SearchOption = Me.SearchOption,
            .SearchFilter = Me.SearchFilter,
            .IgnoreFilter = Me.IgnoreFilter,
            .GetFilesMode = Me.GetFilesMode,
            .DeleteEmptySubFolders = Me.DeleteEmptySubFolders,
            .EnsureExists = Me.EnsureExists,
            .MinimumFilesize = Me.MinimumFilesize,
            .MaximumFilesize = Me.MaximumFilesize,
            .MaximumFolderDepth = Me.MaximumFolderDepth,
            .IsEnabled = Me.IsEnabled}

        ' Each pattern is rebuilt as a new RegexPattern, so editing the copy's patterns leaves the
        ' original untouched. Only the five listed values carry over and Status is not copied, so
        ' run InitializePatterns on the copy before relying on its patterns.
        For Each rp As RegexPattern In Me.RegexPatterns
            Dim pattern As New RegexPattern With {
                 .IsEnabled = rp.IsEnabled,
                 .MatchTimeout = rp.MatchTimeout,
                 .Pattern = rp.Pattern,
                 .PatternOptions = rp.PatternOptions,
                 .PatternType = rp.PatternType
                }
            target.RegexPatterns.Add(pattern)
        Next

        Return target

    End Function

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Goes through the Path setter, so Name is derived at construction; for example, New
    ''' SourceItem("E:\") gets the Name "E:\".
    ''' </summary>
    Public Sub New(path As String)
        Me.Path = path
    End Sub

    ''' <summary>
    ''' Keeps every default; serializers use it to create an instance before filling in its
    ''' properties.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

End Class
