#Region "Imports"
Imports System.ComponentModel
Imports System.Threading
#End Region

Namespace SettingsClasses
''' <summary>
''' Settings for the property grid and XML serialization. Each backing-field initializer must equal
''' its DefaultValue. XmlSerializer skips writing a value equal to DefaultValue, so on reload the
''' initializer supplies it, and a mismatch would quietly change the setting. Property names become
''' XML element names, so renaming one (including SetShutdownPreventationReason as spelled) drops
''' saved values.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Advanced")>
Public Class Advanced
    ''' <summary>
    ''' XmlSerializer stores enum members by name, so renaming a member stops saved settings from
    ''' loading. The DefaultValue string on the property below also names DeleteSubFolders.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Advanced.DeleteSourceItemFolderModes")>
    Public Enum DeleteSourceItemFolderModes
        ''' <summary>
        ''' First member, so value 0, the enum's default value.
        ''' </summary>
        DeleteSubFolders
        DeleteSubFoldersAndParent
    End Enum

    ''' <summary>
    ''' Initialized to True to match DefaultValue(True). When the saved XML has no element for this
    ''' property, the field keeps True.
    ''' </summary>
    Private _SourceItemRootDriveCheck As Boolean = True
    ''' <summary>
    ''' Each property here has the same attribute set. Category picks the property-grid group.
    ''' Description is the help text. Browsable(True) lists the property in the grid. DefaultValue
    ''' lets the grid show non-default values in bold and offer Reset, and lets XmlSerializer omit
    ''' default values.
    ''' </summary>
    <Category("Source Items")>
    <Description("Determines if FileSieve should perform a check to see if a Source Item is the root of a drive and disallow it. Default: True.")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property SourceItemRootDriveCheck() As Boolean
        Get
            ' Getter and setter pass the value straight through with no checks. The same holds for
            ' every property below except CheckForUpdateIntervalInDays.
            Return _SourceItemRootDriveCheck
        End Get
        Set(ByVal value As Boolean)
            _SourceItemRootDriveCheck = value
        End Set
    End Property

    ''' <summary>
    ''' Initialized to True, matching DefaultValue(True), so an unsaved value reloads as True.
    ''' </summary>
    Private _PerformGarbageCollectionAfterProcessing As Boolean = True
    <Category("Processing")>
    <Description("Forces the garbage collector to perform a full collection across all generations to reduce after-processing memory usage. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property PerformGarbageCollectionAfterProcessing() As Boolean
        Get
            Return _PerformGarbageCollectionAfterProcessing
        End Get
        Set(ByVal value As Boolean)
            _PerformGarbageCollectionAfterProcessing = value
        End Set
    End Property

    ''' <summary>
    ''' Int32 and Integer are the same type, so the boxed 125000 in DefaultValue compares equal to
    ''' the field's initial value.
    ''' </summary>
    Private _GarbageCollectionBreakPoint As Int32 = 125000
    <Category("Processing")>
    <Description("Every time this multiple of items has been reached, perform a full garbage collection. Reduces memory usage when processing hundreds of thousands or millions of files. Default: 125000")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(125000)>
    Public Property GarbageCollectionBreakPoint() As Integer
        Get
            Return _GarbageCollectionBreakPoint
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is stored unchanged, including zero or a negative number. Clamping
            ' happens only in the CheckForUpdateIntervalInDays setter.
            _GarbageCollectionBreakPoint = value
        End Set
    End Property

    ''' <summary>
    ''' Initialized to True to match DefaultValue(True). This flag pairs with
    ''' DeleteEmptySourceItemFolderWhenProcessingCompleteMode, which chooses what gets removed.
    ''' </summary>
    Private _DeleteEmptySourceItemSubFoldersWhenProcessingComplete As Boolean = True
    <Category("Source Items")>
    <Description("If True and Delete Empty Sub-Folders for a Source Item is enabled, the empty sub-folders will be deleted at the end instead of during processing. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property DeleteEmptySourceItemSubFoldersWhenProcessingComplete() As Boolean
        Get
            Return _DeleteEmptySourceItemSubFoldersWhenProcessingComplete
        End Get
        Set(ByVal value As Boolean)
            _DeleteEmptySourceItemSubFoldersWhenProcessingComplete = value
        End Set
    End Property

    ''' <summary>
    ''' DeleteSubFolders is value 0, the same as an uninitialized enum field. The explicit
    ''' initializer keeps the match with the DefaultValue string visible.
    ''' </summary>
    Private _DeleteEmptySourceItemFolderWhenProcessingCompleteMode As DeleteSourceItemFolderModes = DeleteSourceItemFolderModes.DeleteSubFolders
    ''' <summary>
    ''' The two-argument DefaultValue form converts "DeleteSubFolders" to the enum through its type
    ''' converter. The string must therefore spell a current member name exactly.
    ''' </summary>
    <Category("Source Items")>
    <Description("Determines what to delete if DeleteEmptySourceItemSubFolders... if enabled. DeleteSubFolders won't delete the actual Source Item folder itself, whereas DeleteSubFoldersAndParent will. Default: DeleteSubFolders")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(GetType(DeleteSourceItemFolderModes), "DeleteSubFolders")>
    Public Property DeleteEmptySourceItemFolderWhenProcessingCompleteMode() As DeleteSourceItemFolderModes
        Get
            Return _DeleteEmptySourceItemFolderWhenProcessingCompleteMode
        End Get
        Set(ByVal value As DeleteSourceItemFolderModes)
            ' Any integer can be cast to the enum, so values other than 0 and 1 are not rejected
            ' here.
            _DeleteEmptySourceItemFolderWhenProcessingCompleteMode = value
        End Set
    End Property

    ''' <summary>
    ''' Initialized to True, matching DefaultValue(True).
    ''' </summary>
    Private _EnableTaskbarProgress As Boolean = True
    <Category("Interface")>
    <Description("If you find that FileSieve's interface stays disabled after processing, then set this to False to disable the use of the Windows Taskbar progress indicator. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property EnableTaskbarProgress() As Boolean
        Get
            Return _EnableTaskbarProgress
        End Get
        Set(ByVal value As Boolean)
            _EnableTaskbarProgress = value
        End Set
    End Property

    ''' <summary>
    ''' The DefaultValue string is converted to ThreadPriority by member name, so it must stay a
    ''' valid name and match this initializer.
    ''' </summary>
    Private _ProcessingPriority As ThreadPriority = ThreadPriority.BelowNormal
    ''' <summary>
    ''' ThreadPriority comes from the System.Threading import. Its member BelowNormal must stay in
    ''' step with the DefaultValue string.
    ''' </summary>
    <Category("Processing")>
    <Description("The thread priority of the processing thread. Higher means it'll use more CPU time. Default: BelowNormal")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(GetType(ThreadPriority), "BelowNormal")>
    Public Property ProcessingPriority() As ThreadPriority
        Get
            Return _ProcessingPriority
        End Get
        Set(ByVal value As ThreadPriority)
            ' The setter does not check the value. Any ThreadPriority member, or any integer cast
            ' to one, is stored.
            _ProcessingPriority = value
        End Set
    End Property

    ''' <summary>
    ''' The ^ operator yields a Double: 1024 ^ 2 = 1048576.0, converted to the Integer 1048576. It
    ''' must keep matching DefaultValue(1048576).
    ''' </summary>
    Private _CopyBufferSize As Int32 = 1024 ^ 2
    ''' <summary>
    ''' The value is in bytes. 1048576 bytes is 1024 × 1024, one megabyte.
    ''' </summary>
    <Category("Processing")>
    <Description("The size, in bytes, of the file copy buffer when the copy mode is set to Copy. Default: 1048576 (1MB)")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(1048576)>
    Public Property CopyBufferSize() As Integer
        Get
            Return _CopyBufferSize
        End Get
        Set(ByVal value As Integer)
            ' Zero or negative values are stored as given.
            _CopyBufferSize = value
        End Set
    End Property

    ''' <summary>
    ''' Declared As Integer while the property uses Int32. Both name System.Int32, so getter and
    ''' setter need no conversion. The value of 250 is in milliseconds.
    ''' </summary>
    Private _GetSourceItemsPreDelay As Integer = 250
    <Category("Processing")>
    <Description("Determines how long, in milliseconds, to wait before scanning source items to ensure threads have all started and don't increment the completion count at the wrong time. Default: 250")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(250)>
    Public Property GetSourceItemsPreDelay() As Int32
        Get
            Return _GetSourceItemsPreDelay
        End Get
        Set(ByVal value As Int32)
            _GetSourceItemsPreDelay = value
        End Set
    End Property

    ''' <summary>
    ''' 500 milliseconds, half a second. It matches DefaultValue(500).
    ''' </summary>
    Private _UiWaitForThreadExit As Int32 = 500
    <Category("Processing")>
    <Description("How long to wait for threads to finish processing before updating the UI, in milliseconds. Default: 500 (0.5 seconds)")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(500)>
    Public Property UiWaitForThreadExit() As Integer
        Get
            Return _UiWaitForThreadExit
        End Get
        Set(ByVal value As Integer)
            _UiWaitForThreadExit = value
        End Set
    End Property

    ''' <summary>
    ''' The field and property keep the spelling "Preventation". The property name is the XML
    ''' element name, so both must stay as written.
    ''' </summary>
    Private _SetShutdownPreventationReason As Boolean = True
    <Category("Processing")>
    <Description("If FileSieve is preventing a system shutdown due to actively processing a Profile, enabling this displays the reason on the Windows shutdown screen. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property SetShutdownPreventationReason As Boolean
        Get
            Return _SetShutdownPreventationReason
        End Get
        Set(value As Boolean)
            _SetShutdownPreventationReason = value
        End Set
    End Property

    ''' <summary>
    ''' Initialized to True, matching DefaultValue(True).
    ''' </summary>
    Private _ShowAnimatedStartButton As Boolean = True
    <Category("Interface")>
    <Description("If enabled, an animated arrow will point to the Start button on the Review Settings section to guide the user. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property ShowAnimatedStartButton As Boolean
        Get
            Return _ShowAnimatedStartButton
        End Get
        Set(value As Boolean)
            _ShowAnimatedStartButton = value
        End Set
    End Property

    ''' <summary>
    ''' No initializer, so the field starts False, matching DefaultValue(False); the same holds for
    ''' the other uninitialized fields here.
    ''' </summary>
    Private _AutoExpandFolders As Boolean
    ''' <summary>
    ''' The Simulation category groups this with FilterDelay in the property grid.
    ''' </summary>
    <Category("Simulation")>
    <Description("Determines whether the folder list should automatically be expanded to show all child folders. Default: False")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(False)>
    Public Property AutoExpandFolders As Boolean
        Get
            Return _AutoExpandFolders
        End Get
        Set(value As Boolean)
            _AutoExpandFolders = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0, matching DefaultValue(0) without an initializer.
    ''' </summary>
    Private _FilterDelay As Integer
    ''' <summary>
    ''' Category Simulation. The value is in milliseconds, and the default of 0 comes from the
    ''' field's zero initial value.
    ''' </summary>
    <Category("Simulation")>
    <Description("How long, in milliseconds, (1000 = 1 second) to wait after the last key was hit in the Filter textbox to update the list. Default: 0 (instant)")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(0)>
    Public Property FilterDelay As Integer
        Get
            Return _FilterDelay
        End Get
        Set(value As Integer)
            _FilterDelay = value
        End Set
    End Property

    ''' <summary>
    ''' Initialized to True, matching DefaultValue(True).
    ''' </summary>
    Private _ConfirmCleaning As Boolean = True
    <Category("Profile")>
    <Description("Determines if a confirmation should be shown when selecting the Clean option within the Profile Manager. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property ConfirmCleaning As Boolean
        Get
            Return _ConfirmCleaning
        End Get
        Set(value As Boolean)
            _ConfirmCleaning = value
        End Set
    End Property

    ''' <summary>
    ''' A count of attempts, not a time. It is initialized to 10000 to match DefaultValue(10000).
    ''' </summary>
    Private _RenameMaskLoopLimit As Integer = 10000
    <Category("Overwrite Rules")>
    <Description("How many times the Overwrite Rules code should generate the %file_number% value mask before aborting. Default: 10000")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(10000)>
    Public Property RenameMaskLoopLimit As Integer
        Get
            Return _RenameMaskLoopLimit
        End Get
        Set(value As Integer)
            _RenameMaskLoopLimit = value
        End Set
    End Property

    ''' <summary>
    ''' Initialized to True, matching DefaultValue(True).
    ''' </summary>
    Private _SourceItemEditorAutoPreviewOnTabSelection As Boolean = True
    <Category("Source Item Editor")>
    <Description("If True, clicking on the Preview tab within the Source Item Editor will auto-refresh the Preview results. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property SourceItemEditorAutoPreviewOnTabSelection As Boolean
        Get
            Return _SourceItemEditorAutoPreviewOnTabSelection
        End Get
        Set(value As Boolean)
            _SourceItemEditorAutoPreviewOnTabSelection = value
        End Set
    End Property

    ''' <summary>
    ''' Declared Int64, so the property can hold counts beyond the Integer range. The initializer
    ''' widens the literal 500 to Int64.
    ''' </summary>
    Private _LimitSourceItemEditorPreviewFileCount As Int64 = 500
    <Category("Source Item Editor")>
    <Description("The maximum number of files to display within the Preview list of the Source Item Editor. Default: 500")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(500)>
    Public Property LimitSourceItemEditorPreviewFileCount As Int64
        Get
            Return _LimitSourceItemEditorPreviewFileCount
        End Get
        Set(value As Int64)
            _LimitSourceItemEditorPreviewFileCount = value
        End Set
    End Property

    ''' <summary>
    ''' A time in milliseconds, initialized to 50.
    ''' </summary>
    Private _StatisticsUpdateInterval As Integer = 50
    <Category("Interface")>
    <Description("How many milliseconds (1000 = 1 second) between each update of the interface during processing. Default: 50 (fifteen times per second)")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(50)>
    Public Property StatisticsUpdateInterval As Integer
        Get
            Return _StatisticsUpdateInterval
        End Get
        Set(value As Integer)
            _StatisticsUpdateInterval = value
        End Set
    End Property

    ''' <summary>
    ''' Initialized to True, matching DefaultValue(True).
    ''' </summary>
    Private _PromptBeforeProfileCleaning As Boolean = True
    <Category("Interface")>
    <Description("Show the 'Are you sure?' prompt when the Clean button is clicked within the Profile Manager. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property PromptBeforeProfileCleaning As Boolean
        Get
            Return _PromptBeforeProfileCleaning
        End Get
        Set(value As Boolean)
            _PromptBeforeProfileCleaning = value
        End Set
    End Property

    ''' <summary>
    ''' No initializer, so the field starts False, matching DefaultValue(False).
    ''' </summary>
    Private _HideAdminNotification As Boolean
    <Category("Interface")>
    <Description("Determines whether the ADMIN icon is hidden from the Introduction area if FileSieve is running with admin rights. Default: False")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(False)>
    Public Property HideAdminNotification As Boolean
        Get
            Return _HideAdminNotification
        End Get
        Set(value As Boolean)
            _HideAdminNotification = value
        End Set
    End Property

    ''' <summary>
    ''' A file count, initialized to 50 to match DefaultValue(50).
    ''' </summary>
    Private _SourceItemTestDataCount As Integer = 50
    <Category("Regex Editor")>
    <Description("The total number of files that should be inserted as test data from a Source Item. Default: 50")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(50)>
    Public Property SourceItemTestDataCount As Integer
        Get
            Return _SourceItemTestDataCount
        End Get
        Set(value As Integer)
            _SourceItemTestDataCount = value
        End Set
    End Property

    ''' <summary>
    ''' Color has no constant form for an attribute argument, so DefaultValue takes the type and the
    ''' name Yellow, converted at run time.
    ''' </summary>
    Private _MatchBackColor As Color = Color.Yellow
    ''' <summary>
    ''' The attribute order differs from the other properties, but attribute order has no effect on
    ''' the grid or serializer. Browsable here is the same attribute as ComponentModel.Browsable.
    ''' </summary>
    <Category("Regex Editor")>
    <DefaultValue(GetType(Color), "Yellow")>
    <Browsable(True)>
    <Description("The background colour to set of matched items. Default: Yellow. The colour of wee-wee if you've had too much vitamin A. Default: Yellow")>
    Public Property MatchBackColor As Color
        Get
            ' The getter returns the stored Color. ShouldSerializeMatchBackColor below compares it
            ' to Yellow by ARGB value to decide whether it is written.
            Return _MatchBackColor
        End Get
        Set(value As Color)
            _MatchBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Found by name through the component model's ShouldSerialize convention. Hidden from the grid
    ''' and from IntelliSense because it is not a setting itself.
    ''' </summary>
    <Browsable(False)>
    <EditorBrowsable(EditorBrowsableState.Never)>
    Public Function ShouldSerializeMatchBackColor() As Boolean
        ' Compares ARGB values rather than Color instances. Color equality also compares whether a
        ' colour is a named one, so FromArgb(255, 255, 255, 0) is not Equal to Color.Yellow, yet
        ' it counts as the default here.
        Return Not MatchBackColor.ToArgb.Equals(Color.Yellow.ToArgb)
    End Function

    ''' <summary>
    ''' Initialized to True, matching DefaultValue(True).
    ''' </summary>
    Private _ClearTestDataUponInsertion As Boolean = True
    <Category("Regex Editor")>
    <Description("Determines whether the test data area should be cleared from any previous data before inserting new test data. Default: True")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(True)>
    Public Property ClearTestDataUponInsertion As Boolean
        Get
            Return _ClearTestDataUponInsertion
        End Get
        Set(value As Boolean)
            _ClearTestDataUponInsertion = value
        End Set
    End Property

    ''' <summary>
    ''' 1024 * 8 = 8192 bytes, two 4 KB units. It is written as the same expression as the
    ''' DefaultValue so the two stay equal.
    ''' </summary>
    Private _DirectoryWatcherBufferSize As Int32 = 1024 * 8
    ''' <summary>
    ''' 1024 * 8 is a constant expression, so the compiler folds it to 8192. That is why it is
    ''' allowed as an attribute argument.
    ''' </summary>
    <Category("Triggers")>
    <Description("The larger the buffer, the more events the Directory Watcher can store. Use a multiple of 4KB; range is 4KB to 64KB. Specified in bytes. Default: 8192")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(1024 * 8)>
    Public Property DirectoryWatcherBufferSize As Integer
        Get
            Return _DirectoryWatcherBufferSize
        End Get
        Set(value As Integer)
            ' The setter does not check the range or the 4 KB multiple. For example, 5000 is
            ' stored as 5000.
            _DirectoryWatcherBufferSize = value
        End Set
    End Property

    ''' <summary>
    ''' Doubled quotes are VB escapes; the stored text is "{executable}" /sources="{item}". Quoting
    ''' each token keeps a path containing spaces as a single command-line argument.
    ''' </summary>
    Private _WindowsShellCommandline As String = """{executable}"" /sources=""{item}"""
    ''' <summary>
    ''' The braced tokens are stored literally in this string. Nothing in this class replaces them.
    ''' </summary>
    <Category("Windows Integration")>
    <Description("The commandline to pass to the FileSieve Launcher when a folder has been selected via the Explorer shell context menu.")>
    <ComponentModel.Browsable(True)>
    <DefaultValue("""{executable}"" /sources=""{item}""")>
    Public Property WindowsShellCommandline As String
        Get
            Return _WindowsShellCommandline
        End Get
        Set(value As String)
            _WindowsShellCommandline = value
        End Set
    End Property

    ''' <summary>
    ''' The initializer Folder must match the member name in the DefaultValue string, which is
    ''' converted by name when the attribute is read.
    ''' </summary>
    Private _WindowShellFolderOptions As FW.Shell.ExplorerShellOptions = FW.Shell.ExplorerShellOptions.Folder
    <Category("Windows Integration")>
    <Description("Determines if the FileSieve Explorer shell menu item appears when on folders and/or the background area of a folder. Default: Folder")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(GetType(FW.Shell.ExplorerShellOptions), "Folder")>
    Public Property WindowShellFolderOptions As FW.Shell.ExplorerShellOptions
        Get
            Return _WindowShellFolderOptions
        End Get
        Set(value As FW.Shell.ExplorerShellOptions)
            _WindowShellFolderOptions = value
        End Set
    End Property

    ''' <summary>
    ''' 1250 ms = 1.25 seconds.
    ''' </summary>
    Private _AutomationStartupDelay As Integer = 1250
    ''' <summary>
    ''' A time in milliseconds, initialized to 1250 to match DefaultValue(1250).
    ''' </summary>
    <Category("Automation")>
    <Description("The delay, in milliseconds, after the main window is shown before automation begins. Ensures everything is loaded and ready. 1000 = 1 second. Default is 1250.")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(1250)>
    Public Property AutomationStartupDelay As Integer
        Get
            Return _AutomationStartupDelay
        End Get
        Set(value As Integer)
            _AutomationStartupDelay = value
        End Set
    End Property

    ''' <summary>
    ''' The field name starts in lower case. The XML element name comes from the public property
    ''' CheckForUpdateIntervalInDays, not from the field.
    ''' </summary>
    Private _checkForUpdateIntervalInDays As Integer = 7
    <Category("Startup")>
    <Description("Sets how often to check for updates, in days. A value of 0 (zero) means never. Default: 7")>
    <ComponentModel.Browsable(True)>
    <DefaultValue(7)>
    Public Property CheckForUpdateIntervalInDays As Integer
        Get
            ' The getter never returns a negative number, because the setter clamps before
            ' storing.
            Return _checkForUpdateIntervalInDays
        End Get
        Set(value As Integer)
            ' Negative values are stored as 0, the "never" value. The setter also runs when
            ' XmlSerializer loads settings, so a negative saved value comes back as 0.
            If value < 0 Then value = 0
            ' Worked values: setting −3 stores 0, setting 0 stores 0, and setting 14 stores 14.
            ' There is no upper limit.
            _checkForUpdateIntervalInDays = value
        End Set
    End Property
End Class
End Namespace
