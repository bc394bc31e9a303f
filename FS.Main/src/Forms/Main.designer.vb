Imports System.ComponentModel
Imports FW.Forms.Common.Structures
Imports FW.Forms.Controls

Namespace Forms

    Partial Class Main
        Inherits Form

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.  
        'Do not modify it using the code editor.
        <DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New Container()
            Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(Main))
            Me.panelIntroduction = New Panel()
            Me.cmdIntroduction_LicenseLoadError = New System.Windows.Forms.Button()
            Me.cmdIntroduction_Crash = New System.Windows.Forms.Button()
            Me.graIntroduction_RunningAsAdmin = New SimpleGradientPanel()
            Me.lnkIntroduction_Tracker = New LinkLabel()
            Me.lnkIntroduction_BackupRestore = New LinkLabel()
            Me.lnkIntroduction_Feedback = New LinkLabel()
            Me.labIntroduction_Register2 = New LinkLabel()
            Me.lnkIntroduction_Reddit = New LinkLabel()
            Me.lnkIntroduction_Website = New LinkLabel()
            Me.lnkIntroduction_CheckForUpdate = New LinkLabel()
            Me.labIntroduction_BuildRelease = New Label()
            Me.BorderPanel1 = New BorderPanel()
            Me.cmdIntroduction_NoPluginsFound = New System.Windows.Forms.Button()
            Me.SimpleGradientPanel1 = New SimpleGradientPanel()
            Me.lvwIntroduction_InstalledPremiumPlugins = New FW.Forms.Controls.ListView()
            Me.lvwIntroduction_InstalledPremiumPlugins_Name = New ColumnHeader()
            Me.lvwIntroduction_InstalledPremiumPlugins_Version = New ColumnHeader()
            Me.GradientPanel1 = New GradientPanel()
            Me.Label2 = New Label()
            Me.labIntroduction_Introduction = New Label()
            Me.labIntroduction_Register1 = New Label()
            Me.panelSourceItems = New Panel()
            Me.lnkSourceItems_InvalidFilenames = New LinkLabel()
            Me.lnkSourceItems_ProfileTriggers = New LinkLabel()
            Me.picSourceItems_Add = New PictureBox()
            Me.ctxSourceItems_List = New ContextMenuStrip(components)
            Me.ctxSourceItems_List_Edit = New ToolStripMenuItem()
            Me.ctxSourceItems_List_Separator2 = New ToolStripSeparator()
            Me.ctxSourceItems_List_ChangePath = New ToolStripMenuItem()
            Me.ctxSourceItems_List_OpenFolder = New ToolStripMenuItem()
            Me.ctxSourceItems_List_Separator = New ToolStripSeparator()
            Me.ctxSourceItems_List_EnableAll = New ToolStripMenuItem()
            Me.ctxSourceItems_List_EnableInverse = New ToolStripMenuItem()
            Me.ctxSourceItems_List_EnableNone = New ToolStripMenuItem()
            Me.graSourceItems_FreewareLimitations = New GradientPanel()
            Me.lnkSourceItems_AdvancedProjectSettings = New LinkLabel()
            Me.graSourceItems_NoItems = New GradientPanel()
            Me.lvwSourceItems_List = New FW.Forms.Controls.ListView()
            Me.lvwSourceItems_List_Name = New ColumnHeader()
            Me.lvwSourceItems_List_SearchPattern = New ColumnHeader()
            Me.lvwSourceItems_List_IgnorePattern = New ColumnHeader()
            Me.tbrSourceItems = New ToolStrip()
            Me.tbrSourceItems_Add = New ToolStripButton()
            Me.tbrSourceItems_Edit = New ToolStripButton()
            Me.tbrSourceItems_Duplicate = New ToolStripButton()
            Me.tbrSourceItems_Separator1 = New ToolStripSeparator()
            Me.tbrSourceItems_Remove = New ToolStripButton()
            Me.tbrSourceItems_Clear = New ToolStripButton()
            Me.tbrSourceItems_Separator2 = New ToolStripSeparator()
            Me.tbrSourceItems_Purge = New ToolStripButton()
            Me.tbrSourceItems_IO = New ToolStripDropDownButton()
            Me.tbrSourceItems_IO_LoadList = New ToolStripMenuItem()
            Me.tbrSourceItems_IO_SaveList = New ToolStripMenuItem()
            Me.tbrSourceItems_Redesign = New ToolStripButton()
            Me.cmdSourceItems_ProfilesManager = New System.Windows.Forms.Button()
            Me.cboSourceItems_Profile = New ComboBoxEx()
            Me.dlgSourceItems_Folder = New FolderBrowserDialog()
            Me.panelDestination = New Panel()
            Me.labDestination_Destination_Preview = New Label()
            Me.txtDestination_Destination = New TextBox()
            Me.cmdDestination_Destination_Codes = New System.Windows.Forms.Button()
            Me.lnkDestination_OverwriteRules_Unavailable = New LinkLabel()
            Me.labDestination_OverwriteRules_Options = New Label()
            Me.cmdDestination_OverwriteRules_Options = New System.Windows.Forms.Button()
            Me.cboDestination_OverwriteRules_NoMatch = New ComboBoxEx()
            Me.labDestination_RootIsSourceItem = New Label()
            Me.labDestination_Mirrored = New Label()
            Me.lnkDestination_MultipleDestinations = New LinkLabel()
            Me.labDestination_DestinationDirectory_Description = New Label()
            Me.Label9 = New Label()
            Me.sepDestination_DestinationDirectory = New Separator()
            Me.cmdDestination_DestinationOpen = New System.Windows.Forms.Button()
            Me.labDestination_OverwriteRules_NoMatch = New Label()
            Me.labDestination_OverwriteRules_RuleEditor = New Label()
            Me.cmdDestination_OverwriteRules_RuleEditor = New System.Windows.Forms.Button()
            Me.labDestination_OverwriteRules_Description = New Label()
            Me.Label1 = New Label()
            Me.sepDestination_OverwriteRules = New Separator()
            Me.cmdDestination_Destination = New System.Windows.Forms.Button()
            Me.labDestination_Destination = New Label()
            Me.labDestination_MultipleDestinationsRequiresCopyMode = New Label()
            Me.dlgFolder = New FolderBrowserDialog()
            Me.panelReviewSettings = New Panel()
            Me.GradientPanel2 = New GradientPanel()
            Me.labVerificationIsOk = New Label()
            Me.lnkReviewSettings_CopyModeModeState = New LinkLabel()
            Me.ctxReviewSettings_CopyModeState = New ContextMenuStrip(components)
            Me.ctxReviewSettings_CopyModeState_Simulation = New ToolStripMenuItem()
            Me.ctxReviewSettings_CopyModeState_CreateFolders = New ToolStripMenuItem()
            Me.ctxReviewSettings_CopyModeState_Copy = New ToolStripMenuItem()
            Me.ctxReviewSettings_CopyModeState_Move = New ToolStripMenuItem()
            Me.ctxReviewSettings_CopyModeState_Separator = New ToolStripSeparator()
            Me.ctxReviewSettings_CopyModeState_Delete = New ToolStripMenuItem()
            Me.lnkReviewSettings_Verify = New LinkLabel()
            Me.BorderPanel2 = New BorderPanel()
            Me.picReviewSettings_Start = New PictureBox()
            Me.chkReviewSettings_EnsureItemsExist = New CheckBox()
            Me.cmdReviewSettings_Start = New System.Windows.Forms.Button()
            Me.rtbReviewSettings_Text = New System.Windows.Forms.RichTextBox()
            Me.ListView1 = New System.Windows.Forms.ListView()
            Me.ColumnHeader1 = New ColumnHeader()
            Me.SimpleGradientPanel2 = New SimpleGradientPanel()
            Me.panelOptions = New Panel()
            Me.radOptions_CopyMode_CreateFolders = New RadioButton()
            Me.chkOptions_CopyMode_Delete_ToRecycleBin = New CheckBox()
            Me.picOptions_CopyMode_Delete = New PictureBox()
            Me.radOptions_CopyMode_Delete = New RadioButton()
            Me.Label7 = New Label()
            Me.sepOptions_MethodAndModifiers = New Separator()
            Me.radOptions_CopyMode_Simulate = New RadioButton()
            Me.radOptions_CopyMode_Move = New RadioButton()
            Me.labOptions_CopyMode = New Label()
            Me.Label4 = New Label()
            Me.radOptions_CopyMode_Copy = New RadioButton()
            Me.sepOptions_CopyMode = New Separator()
            Me.labOptions_Method = New Label()
            Me.cmdOptions_Method = New System.Windows.Forms.Button()
            Me.labOptions_Modifiers = New Label()
            Me.cmdOptions_Modifiers = New System.Windows.Forms.Button()
            Me.Label6 = New Label()
            Me.panelProcessing = New Panel()
            Me.lnkProcessing_GarbageCollect = New LinkLabel()
            Me.cboProcessing_WhenComplete = New ComboBoxEx()
            Me.labProcessing_WhenComplete = New Label()
            Me.cmdProcessing_Stop = New System.Windows.Forms.Button()
            Me.lvwProcessing_Status = New FW.Forms.Controls.ListView()
            Me.lvwProcessing_Status_Name = New ColumnHeader()
            Me.lvwProcessing_Status_Value = New ColumnHeader()
            Me.imlImages = New ImageList(Me.components)
            Me.cmdProcessing_PauseResume = New System.Windows.Forms.Button()
            Me.graProcessing_Complete = New GradientPanel()
            Me.prgProcessing_Progress = New ProgressBar()
            Me.panelResults = New Panel()
            Me.tmrStartButtonAnimation = New Timer(Me.components)
            Me.tmrRegisteredPluginVersionCheck = New Timer(Me.components)
            Me.tmrLogHasErrors = New Timer(Me.components)
            Me.tmrInitialiseAccount = New Timer(Me.components)
            Me.tmrUpdateCheck = New Timer(Me.components)
            Me.tmrOpenForms = New Timer(Me.components)
            Me.ctxMenu_Extras = New ContextMenuStrip(Me.components)
            Me.ctxMenu_Extras_RegexEditor = New ToolStripMenuItem()
            Me.ctxMenu_Extras_DateTimeEditor = New ToolStripMenuItem()
            Me.ctxMenu_Extras_Separator1 = New ToolStripSeparator()
            Me.ctxMenu_Extras_FolderCreator = New ToolStripMenuItem()
            Me.ctxMenu_Extras_FileAttributes = New ToolStripMenuItem()
            Me.ctxMenu_Extras_Separator2 = New ToolStripSeparator()
            Me.ctxMenu_Extras_LanguageEditor = New ToolStripMenuItem()
            Me.ctxMenu_Extras_InterfaceEditor = New ToolStripMenuItem()
            Me.tmrStartupEnableTriggers = New Timer(Me.components)
            Me.tmrCommandLine = New Timer(Me.components)
            Me.ctxMenu = New ContextMenuStrip(Me.components)
            Me.ctxMenu_SetAsDefaultStepAtStartup = New ToolStripMenuItem()
            Me.ctxMenu_Separator1 = New ToolStripSeparator()
            Me.ctxMenu_ClearDefaults = New ToolStripMenuItem()
            Me.ctxDestination_Codes = New ContextMenuStrip(Me.components)
            Me.ctxDestination_Codes_Profile = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Profile_Name = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Profile_Method = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Profile_CopyMode = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Profile_Separator1 = New ToolStripSeparator()
            Me.ctxDestination_Codes_Profile_Destination = New ToolStripMenuItem()
            Me.ctxDestination_Codes_System = New ToolStripMenuItem()
            Me.ctxDestination_Codes_System_User = New ToolStripMenuItem()
            Me.ctxDestination_Codes_System_Machine = New ToolStripMenuItem()
            Me.ctxDestination_Codes_System_Domain = New ToolStripMenuItem()
            Me.ctxDestination_Codes_System_Separator1 = New ToolStripSeparator()
            Me.ctxDestination_Codes_System_Ticks = New ToolStripMenuItem()
            Me.ctxDestination_Codes_SourceItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_ActiveSourceItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_Separator2 = New ToolStripSeparator()
            Me.ctxDestination_Codes_PathNameComponents_SiName1 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiName2 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiName3 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiName4 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiName5 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiName6 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiName7 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiName8 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiName9 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_Separator1 = New ToolStripSeparator()
            Me.ctxDestination_Codes_PathNameComponents_SiNameLast = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_SiNameRoot = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_Separator3 = New ToolStripSeparator()
            Me.ctxDestination_Codes_PathNameComponents_FolderDepth = New ToolStripMenuItem()
            Me.ctxDestination_Codes_PathNameComponents_Separator4 = New ToolStripSeparator()
            Me.ctxDestination_Codes_PathNameComponents_FolderHashCode = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileComponents = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileComponents_FileSize = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileComponents_FileExtension = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileComponents_FileIndex = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileComponents_Separator1 = New ToolStripSeparator()
            Me.ctxDestination_Codes_FileComponents_FileHashCode = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileComponents_ExtensionHashCode = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileContents = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileContents_Hashing = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileContents_Hashing_Md5 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileContents_Hashing_Crc32 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileContents_Hashing_Separator1 = New ToolStripSeparator()
            Me.ctxDestination_Codes_FileContents_Hashing_Sha1 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileContents_Hashing_Sha256 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileContents_Hashing_Sha384 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_FileContents_Hashing_Sha512 = New ToolStripMenuItem()
            Me.ToolStripSeparator3 = New ToolStripSeparator()
            Me.ctxDestination_Codes_Date = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_CurrentDate = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_Separator1 = New ToolStripSeparator()
            Me.YyyyyToolStripMenuItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_Year = New ToolStripMenuItem()
            Me.YyyToolStripMenuItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_Year2Digits = New ToolStripMenuItem()
            Me.YToolStripMenuItem = New ToolStripMenuItem()
            Me.MToolStripMenuItem1 = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_Month = New ToolStripMenuItem()
            Me.MMMToolStripMenuItem = New ToolStripMenuItem()
            Me.MMMMToolStripMenuItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_Day = New ToolStripMenuItem()
            Me.DToolStripMenuItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_DayName = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_DayNameFull = New ToolStripMenuItem()
            Me.GgToolStripMenuItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_Separator2 = New ToolStripSeparator()
            Me.ctxDestination_Codes_Date_System = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Date_Iso = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Time = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Time_CurrentTime = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Time_Separator1 = New ToolStripSeparator()
            Me.ctxDestination_Codes_Time_Hour = New ToolStripMenuItem()
            Me.HToolStripMenuItem1 = New ToolStripMenuItem()
            Me.HHToolStripMenuItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Time_24Hour = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Time_Minutes = New ToolStripMenuItem()
            Me.MToolStripMenuItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Time_Seconds = New ToolStripMenuItem()
            Me.SToolStripMenuItem = New ToolStripMenuItem()
            Me.ctxDestination_Codes_Time_Separator2 = New ToolStripSeparator()
            Me.ctxDestination_Codes_Time_AmPm = New ToolStripMenuItem()
            Me.TToolStripMenuItem = New ToolStripMenuItem()
            Me.graHeader = New GradientPanel()
            Me.picHeader_EasterEgg = New PictureBox()
            Me.graMenu = New GradientPanel()
            Me.lnkMenu_Extras = New LinkLabel()
            Me.lnkMenu_Jobs = New LinkLabel()
            Me.labLogContainsErrors = New Label()
            Me.lnkMenu_Settings = New LinkLabel()
            Me.lnkMenu_Help = New LinkLabel()
            Me.lnkMenu_Log = New LinkLabel()
            Me.cmdMenu_Results = New FW.Forms.Controls.Button()
            Me.cmdMenu_Processing = New FW.Forms.Controls.Button()
            Me.cmdMenu_ReviewSettings = New FW.Forms.Controls.Button()
            Me.cmdMenu_Options = New FW.Forms.Controls.Button()
            Me.cmdMenu_Destination = New FW.Forms.Controls.Button()
            Me.Seperator1 = New Separator()
            Me.cmdMenu_Introduction = New FW.Forms.Controls.Button()
            Me.cmdMenu_SourceItems = New FW.Forms.Controls.Button()
            Me.graHeaderShadow = New SimpleGradientPanel()
            Me.ToolTip = New ToolTipEx(Me.components)
            Me.SystemMenu = New SystemMenu(Me.components)
            Me.panelIntroduction.SuspendLayout()
            Me.BorderPanel1.SuspendLayout()
            Me.GradientPanel1.SuspendLayout()
            Me.panelSourceItems.SuspendLayout()
            CType(Me.picSourceItems_Add, ComponentModel.ISupportInitialize).BeginInit()
            Me.ctxSourceItems_List.SuspendLayout()
            Me.tbrSourceItems.SuspendLayout()
            Me.panelDestination.SuspendLayout()
            Me.panelReviewSettings.SuspendLayout()
            Me.GradientPanel2.SuspendLayout()
            Me.ctxReviewSettings_CopyModeState.SuspendLayout()
            Me.BorderPanel2.SuspendLayout()
            CType(Me.picReviewSettings_Start, ComponentModel.ISupportInitialize).BeginInit()
            Me.panelOptions.SuspendLayout()
            CType(Me.picOptions_CopyMode_Delete, ComponentModel.ISupportInitialize).BeginInit()
            Me.panelProcessing.SuspendLayout()
            Me.ctxMenu_Extras.SuspendLayout()
            Me.ctxMenu.SuspendLayout()
            Me.ctxDestination_Codes.SuspendLayout()
            Me.graHeader.SuspendLayout()
            CType(Me.picHeader_EasterEgg, ComponentModel.ISupportInitialize).BeginInit()
            Me.graMenu.SuspendLayout()
            Me.SuspendLayout()
            '
            'panelIntroduction
            '
            Me.panelIntroduction.Controls.Add(Me.cmdIntroduction_LicenseLoadError)
            Me.panelIntroduction.Controls.Add(Me.cmdIntroduction_Crash)
            Me.panelIntroduction.Controls.Add(Me.graIntroduction_RunningAsAdmin)
            Me.panelIntroduction.Controls.Add(Me.lnkIntroduction_Tracker)
            Me.panelIntroduction.Controls.Add(Me.lnkIntroduction_BackupRestore)
            Me.panelIntroduction.Controls.Add(Me.lnkIntroduction_Feedback)
            Me.panelIntroduction.Controls.Add(Me.labIntroduction_Register2)
            Me.panelIntroduction.Controls.Add(Me.lnkIntroduction_Reddit)
            Me.panelIntroduction.Controls.Add(Me.lnkIntroduction_Website)
            Me.panelIntroduction.Controls.Add(Me.lnkIntroduction_CheckForUpdate)
            Me.panelIntroduction.Controls.Add(Me.labIntroduction_BuildRelease)
            Me.panelIntroduction.Controls.Add(Me.BorderPanel1)
            Me.panelIntroduction.Controls.Add(Me.GradientPanel1)
            Me.panelIntroduction.Controls.Add(Me.labIntroduction_Introduction)
            Me.panelIntroduction.Controls.Add(Me.labIntroduction_Register1)
            Me.panelIntroduction.Location = New Point(151, 65)
            Me.panelIntroduction.Name = "panelIntroduction"
            Me.panelIntroduction.Size = New Size(583, 350)
            Me.panelIntroduction.TabIndex = 1
            '
            'cmdIntroduction_LicenseLoadError
            '
            Me.cmdIntroduction_LicenseLoadError.ForeColor = Color.Red
            Me.cmdIntroduction_LicenseLoadError.Location = New Point(295, 6)
            Me.cmdIntroduction_LicenseLoadError.Name = "cmdIntroduction_LicenseLoadError"
            Me.cmdIntroduction_LicenseLoadError.Size = New Size(17, 23)
            Me.cmdIntroduction_LicenseLoadError.TabIndex = 16
            Me.cmdIntroduction_LicenseLoadError.Text = "L"
            Me.ToolTip.SetToolTip(Me.cmdIntroduction_LicenseLoadError, "License Load Error|Display the form that shows there has been an error loading the license...")
            Me.cmdIntroduction_LicenseLoadError.UseVisualStyleBackColor = True
            '
            'cmdIntroduction_Crash
            '
            Me.cmdIntroduction_Crash.ForeColor = Color.Red
            Me.cmdIntroduction_Crash.Location = New Point(278, 6)
            Me.cmdIntroduction_Crash.Name = "cmdIntroduction_Crash"
            Me.cmdIntroduction_Crash.Size = New Size(18, 23)
            Me.cmdIntroduction_Crash.TabIndex = 15
            Me.cmdIntroduction_Crash.Text = "!"
            Me.ToolTip.SetToolTip(Me.cmdIntroduction_Crash, "Crash!|Do a lovely crash...")
            Me.cmdIntroduction_Crash.UseVisualStyleBackColor = True
            '
            'graIntroduction_RunningAsAdmin
            '
            Me.graIntroduction_RunningAsAdmin.BorderColor = Color.SteelBlue
            Me.graIntroduction_RunningAsAdmin.BorderStyle = BorderStyle.FixedSingle
            Me.graIntroduction_RunningAsAdmin.EndColor = Color.LightSteelBlue
            Me.graIntroduction_RunningAsAdmin.ForeColor = Color.RoyalBlue
            Me.graIntroduction_RunningAsAdmin.Location = New Point(314, 8)
            Me.graIntroduction_RunningAsAdmin.Name = "graIntroduction_RunningAsAdmin"
            Me.graIntroduction_RunningAsAdmin.Size = New Size(50, 19)
            Me.graIntroduction_RunningAsAdmin.StartColor = Color.LightSteelBlue
            Me.graIntroduction_RunningAsAdmin.TabIndex = 13
            Me.graIntroduction_RunningAsAdmin.Text = "ADMIN"
            Me.ToolTip.SetToolTip(Me.graIntroduction_RunningAsAdmin, resources.GetString("graIntroduction_RunningAsAdmin.ToolTip"))
            Me.graIntroduction_RunningAsAdmin.Visible = False
            '
            'lnkIntroduction_Tracker
            '
            Me.lnkIntroduction_Tracker.BackColor = Color.Transparent
            Me.lnkIntroduction_Tracker.Image = My.Resources.Resources.bug_yellow
            Me.lnkIntroduction_Tracker.ImageAlign = Drawing.ContentAlignment.TopLeft
            Me.lnkIntroduction_Tracker.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkIntroduction_Tracker.Location = New Point(209, 175)
            Me.lnkIntroduction_Tracker.Name = "lnkIntroduction_Tracker"
            Me.lnkIntroduction_Tracker.Size = New Size(63, 19)
            Me.lnkIntroduction_Tracker.TabIndex = 12
            Me.lnkIntroduction_Tracker.TabStop = True
            Me.lnkIntroduction_Tracker.Text = "&Tracker"
            Me.lnkIntroduction_Tracker.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.ToolTip.SetToolTip(Me.lnkIntroduction_Tracker, "&Tracker|View the FileSieve Github website to see bug reports, issues, and more...||Alt+T")
            '
            'lnkIntroduction_BackupRestore
            '
            Me.lnkIntroduction_BackupRestore.BackColor = Color.Transparent
            Me.lnkIntroduction_BackupRestore.Enabled = True
            Me.lnkIntroduction_BackupRestore.Image = My.Resources.Resources.data_up
            Me.lnkIntroduction_BackupRestore.ImageAlign = Drawing.ContentAlignment.TopLeft
            Me.lnkIntroduction_BackupRestore.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkIntroduction_BackupRestore.Location = New Point(92, 175)
            Me.lnkIntroduction_BackupRestore.Name = "lnkIntroduction_BackupRestore"
            Me.lnkIntroduction_BackupRestore.Size = New Size(113, 19)
            Me.lnkIntroduction_BackupRestore.TabIndex = 3
            Me.lnkIntroduction_BackupRestore.TabStop = True
            Me.lnkIntroduction_BackupRestore.Text = "&Backup && Restore"
            Me.lnkIntroduction_BackupRestore.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.ToolTip.SetToolTip(Me.lnkIntroduction_BackupRestore, "&Backup and Restore|Backup and restore the FileSieve configuration data...||Alt+B")
            '
            'lnkIntroduction_Feedback
            '
            Me.lnkIntroduction_Feedback.BackColor = Color.Transparent
            Me.lnkIntroduction_Feedback.Image = My.Resources.Resources.messages
            Me.lnkIntroduction_Feedback.ImageAlign = Drawing.ContentAlignment.TopLeft
            Me.lnkIntroduction_Feedback.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkIntroduction_Feedback.Location = New Point(498, 56)
            Me.lnkIntroduction_Feedback.Name = "lnkIntroduction_Feedback"
            Me.lnkIntroduction_Feedback.Size = New Size(74, 19)
            Me.lnkIntroduction_Feedback.TabIndex = 11
            Me.lnkIntroduction_Feedback.TabStop = True
            Me.lnkIntroduction_Feedback.Text = "F&eedback"
            Me.lnkIntroduction_Feedback.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.ToolTip.SetToolTip(Me.lnkIntroduction_Feedback, "F&eedback|Send feedback directly to the author from within FileSieve...||Alt+E")
            Me.lnkIntroduction_Feedback.Visible = False
            '
            'labIntroduction_Register2
            '
            Me.labIntroduction_Register2.BackColor = Color.Transparent
            Me.labIntroduction_Register2.ImageAlign = Drawing.ContentAlignment.TopLeft
            Me.labIntroduction_Register2.LinkBehavior = LinkBehavior.HoverUnderline
            Me.labIntroduction_Register2.Location = New Point(440, 142)
            Me.labIntroduction_Register2.Name = "labIntroduction_Register2"
            Me.labIntroduction_Register2.Size = New Size(113, 16)
            Me.labIntroduction_Register2.TabIndex = 10
            Me.labIntroduction_Register2.TabStop = True
            Me.labIntroduction_Register2.Text = "&Purchase Information"
            Me.labIntroduction_Register2.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.ToolTip.SetToolTip(Me.labIntroduction_Register2, resources.GetString("labIntroduction_Register2.ToolTip"))
            '
            'lnkIntroduction_Reddit
            '
            Me.lnkIntroduction_Reddit.BackColor = Color.Transparent
            Me.lnkIntroduction_Reddit.Image = My.Resources.Resources.users
            Me.lnkIntroduction_Reddit.ImageAlign = Drawing.ContentAlignment.TopLeft
            Me.lnkIntroduction_Reddit.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkIntroduction_Reddit.Location = New Point(436, 56)
            Me.lnkIntroduction_Reddit.Name = "lnkIntroduction_Reddit"
            Me.lnkIntroduction_Reddit.Size = New Size(58, 19)
            Me.lnkIntroduction_Reddit.TabIndex = 1
            Me.lnkIntroduction_Reddit.TabStop = True
            Me.lnkIntroduction_Reddit.Text = "&Reddit"
            Me.lnkIntroduction_Reddit.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.ToolTip.SetToolTip(Me.lnkIntroduction_Reddit, "&Reddit|Visit the FileSieve Sub-Reddit where you can report issues, make suggestio" &
        "ns, or just generally talk about FileSieve...||Alt+R")
            Me.lnkIntroduction_Reddit.Visible = False
            '
            'lnkIntroduction_Website
            '
            Me.lnkIntroduction_Website.BackColor = Color.Transparent
            Me.lnkIntroduction_Website.Image = My.Resources.Resources.earth2
            Me.lnkIntroduction_Website.ImageAlign = Drawing.ContentAlignment.TopLeft
            Me.lnkIntroduction_Website.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkIntroduction_Website.Location = New Point(16, 175)
            Me.lnkIntroduction_Website.Name = "lnkIntroduction_Website"
            Me.lnkIntroduction_Website.Size = New Size(70, 19)
            Me.lnkIntroduction_Website.TabIndex = 0
            Me.lnkIntroduction_Website.TabStop = True
            Me.lnkIntroduction_Website.Text = "File&Sieve"
            Me.lnkIntroduction_Website.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.ToolTip.SetToolTip(Me.lnkIntroduction_Website, "File&Sieve Website|Visit the FileSieve website for the latest news and informatio" &
        "n...||Alt+S")
            '
            'lnkIntroduction_CheckForUpdate
            '
            Me.lnkIntroduction_CheckForUpdate.BackColor = Color.Transparent
            Me.lnkIntroduction_CheckForUpdate.Image = My.Resources.Resources.refresh
            Me.lnkIntroduction_CheckForUpdate.ImageAlign = Drawing.ContentAlignment.TopLeft
            Me.lnkIntroduction_CheckForUpdate.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkIntroduction_CheckForUpdate.Location = New Point(453, 175)
            Me.lnkIntroduction_CheckForUpdate.Name = "lnkIntroduction_CheckForUpdate"
            Me.lnkIntroduction_CheckForUpdate.Size = New Size(114, 19)
            Me.lnkIntroduction_CheckForUpdate.TabIndex = 4
            Me.lnkIntroduction_CheckForUpdate.TabStop = True
            Me.lnkIntroduction_CheckForUpdate.Text = "Check for &Updates"
            Me.lnkIntroduction_CheckForUpdate.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.ToolTip.SetToolTip(Me.lnkIntroduction_CheckForUpdate, "|Check for any updates to FileSieve and display the changelog if any are found." &
        vbCrLf & vbCrLf & "Please note that other than standard HTTP information (your IP a" &
        "ddress), no information is sent to the server.||F8")
            '
            'labIntroduction_BuildRelease
            '
            Me.labIntroduction_BuildRelease.BackColor = Color.Transparent
            Me.labIntroduction_BuildRelease.Cursor = Cursors.Help
            Me.labIntroduction_BuildRelease.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.labIntroduction_BuildRelease.ForeColor = SystemColors.ControlText
            Me.labIntroduction_BuildRelease.Location = New Point(287, 10)
            Me.labIntroduction_BuildRelease.Name = "labIntroduction_BuildRelease"
            Me.labIntroduction_BuildRelease.Size = New Size(278, 15)
            Me.labIntroduction_BuildRelease.TabIndex = 8
            Me.labIntroduction_BuildRelease.Text = "{cpu} : {build} : {date}"
            Me.labIntroduction_BuildRelease.TextAlign = Drawing.ContentAlignment.TopRight
            Me.ToolTip.SetToolTip(Me.labIntroduction_BuildRelease, resources.GetString("labIntroduction_BuildRelease.ToolTip"))
            '
            'BorderPanel1
            '
            Me.BorderPanel1.BorderColor = Color.Silver
            Me.BorderPanel1.Controls.Add(Me.cmdIntroduction_NoPluginsFound)
            Me.BorderPanel1.Controls.Add(Me.SimpleGradientPanel1)
            Me.BorderPanel1.Controls.Add(Me.lvwIntroduction_InstalledPremiumPlugins)
            Me.BorderPanel1.Location = New Point(18, 224)
            Me.BorderPanel1.Name = "BorderPanel1"
            Me.BorderPanel1.Size = New Size(547, 107)
            Me.BorderPanel1.TabIndex = 2
            '
            'cmdIntroduction_NoPluginsFound
            '
            Me.cmdIntroduction_NoPluginsFound.FlatStyle = FlatStyle.System
            Me.cmdIntroduction_NoPluginsFound.Location = New Point(158, 42)
            Me.cmdIntroduction_NoPluginsFound.Name = "cmdIntroduction_NoPluginsFound"
            Me.cmdIntroduction_NoPluginsFound.Size = New Size(230, 23)
            Me.cmdIntroduction_NoPluginsFound.TabIndex = 8
            Me.cmdIntroduction_NoPluginsFound.Text = "&no plugins found - please click here"
            Me.ToolTip.SetToolTip(Me.cmdIntroduction_NoPluginsFound, "&No Plugins Found!|Click the button for &help on fixing this issue...|ERROR|Alt+N" &
        "")
            Me.cmdIntroduction_NoPluginsFound.UseVisualStyleBackColor = True
            '
            'SimpleGradientPanel1
            '
            Me.SimpleGradientPanel1.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
            Me.SimpleGradientPanel1.BorderColor = SystemColors.ButtonShadow
            Me.SimpleGradientPanel1.EndColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.SimpleGradientPanel1.Location = New Point(1, 1)
            Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
            Me.SimpleGradientPanel1.Size = New Size(545, 9)
            Me.SimpleGradientPanel1.StartColor = Color.Gainsboro
            Me.SimpleGradientPanel1.TabIndex = 1
            '
            'lvwIntroduction_InstalledPremiumPlugins
            '
            Me.lvwIntroduction_InstalledPremiumPlugins.AlternateLineColor = Color.Empty
            Me.lvwIntroduction_InstalledPremiumPlugins.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
            Me.lvwIntroduction_InstalledPremiumPlugins.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.lvwIntroduction_InstalledPremiumPlugins.BorderStyle = BorderStyle.None
            Me.lvwIntroduction_InstalledPremiumPlugins.Columns.AddRange(New ColumnHeader() {Me.lvwIntroduction_InstalledPremiumPlugins_Name, Me.lvwIntroduction_InstalledPremiumPlugins_Version})
            Me.lvwIntroduction_InstalledPremiumPlugins.FullRowSelect = True
            Me.lvwIntroduction_InstalledPremiumPlugins.HeaderStyle = ColumnHeaderStyle.None
            Me.lvwIntroduction_InstalledPremiumPlugins.HideSelection = False
            Me.lvwIntroduction_InstalledPremiumPlugins.InsertionMarkColor = SystemColors.HotTrack
            Me.lvwIntroduction_InstalledPremiumPlugins.Location = New Point(10, 11)
            Me.lvwIntroduction_InstalledPremiumPlugins.MultiSelect = False
            Me.lvwIntroduction_InstalledPremiumPlugins.Name = "lvwIntroduction_InstalledPremiumPlugins"
            Me.lvwIntroduction_InstalledPremiumPlugins.ShowItemToolTips = True
            Me.lvwIntroduction_InstalledPremiumPlugins.Size = New Size(526, 90)
            Me.lvwIntroduction_InstalledPremiumPlugins.TabIndex = 1
            Me.lvwIntroduction_InstalledPremiumPlugins.UseCompatibleStateImageBehavior = False
            Me.lvwIntroduction_InstalledPremiumPlugins.View = View.Details
            '
            'lvwIntroduction_InstalledPremiumPlugins_Name
            '
            Me.lvwIntroduction_InstalledPremiumPlugins_Name.Text = "Name"
            Me.lvwIntroduction_InstalledPremiumPlugins_Name.Width = 422
            '
            'lvwIntroduction_InstalledPremiumPlugins_Version
            '
            Me.lvwIntroduction_InstalledPremiumPlugins_Version.Text = "Version"
            Me.lvwIntroduction_InstalledPremiumPlugins_Version.Width = 82
            '
            'GradientPanel1
            '
            Me.GradientPanel1.BorderColor = Color.DarkGray
            Me.GradientPanel1.BorderHighlight = SystemColors.ControlDark
            Me.GradientPanel1.BorderLowlight = SystemColors.ControlLightLight
            Me.GradientPanel1.BordersStyle = Border3DStyle.Flat
            Me.GradientPanel1.BorderStyle = CType(Borders.SingleSolid, Borders)
            Me.GradientPanel1.Controls.Add(Me.Label2)
            Me.GradientPanel1.EndColor = Color.White
            Me.GradientPanel1.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.GradientPanel1.HighlightAlpha = 150
            Me.GradientPanel1.HighlightBottom = 0
            Me.GradientPanel1.ImageOffset = New Point(2, 4)
            Me.GradientPanel1.Location = New Point(18, 199)
            Me.GradientPanel1.MiddleColor = Color.Gainsboro
            Me.GradientPanel1.Name = "GradientPanel1"
            Me.GradientPanel1.PanelStyle = GradientPanel.GradientStyleFlag.EqualThreeQuarter
            Me.GradientPanel1.Size = New Size(547, 26)
            Me.GradientPanel1.StartColor = Color.DimGray
            Me.GradientPanel1.TabIndex = 1
            Me.GradientPanel1.Title = "Installed Plugins"
            Me.GradientPanel1.TitleBodyOffset = New Point(2, 4)
            Me.GradientPanel1.TitleColor = Color.DimGray
            Me.GradientPanel1.TitleFont = New Font("Arial", 12.0!, FontStyle.Bold)
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.BackColor = Color.Transparent
            Me.Label2.ForeColor = Color.DarkGray
            Me.Label2.Location = New Point(368, 6)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New Size(177, 13)
            Me.Label2.TabIndex = 4
            Me.Label2.Text = "Double-click a plugin for information"
            Me.ToolTip.SetToolTip(Me.Label2, "Double-clicking a plugin in the list below will display a window containing futhe" &
        "r information on that respective plugin.")
            '
            'labIntroduction_Introduction
            '
            Me.labIntroduction_Introduction.BackColor = Color.Transparent
            Me.labIntroduction_Introduction.ForeColor = SystemColors.GrayText
            Me.labIntroduction_Introduction.Location = New Point(10, 10)
            Me.labIntroduction_Introduction.Name = "labIntroduction_Introduction"
            Me.labIntroduction_Introduction.Size = New Size(567, 110)
            Me.labIntroduction_Introduction.TabIndex = 0
            Me.labIntroduction_Introduction.Text = resources.GetString("labIntroduction_Introduction.Text")
            '
            'labIntroduction_Register1
            '
            Me.labIntroduction_Register1.BackColor = Color.Transparent
            Me.labIntroduction_Register1.ForeColor = SystemColors.HotTrack
            Me.labIntroduction_Register1.Location = New Point(10, 129)
            Me.labIntroduction_Register1.Name = "labIntroduction_Register1"
            Me.labIntroduction_Register1.Size = New Size(561, 43)
            Me.labIntroduction_Register1.TabIndex = 9
            Me.labIntroduction_Register1.Text = "This is the Free edition. If you would like to unlock all of the additional featu" &
        "res and support the development of this software, please consider purchasing the " &
        "full version."
            '
            'panelSourceItems
            '
            Me.panelSourceItems.Controls.Add(Me.lnkSourceItems_InvalidFilenames)
            Me.panelSourceItems.Controls.Add(Me.lnkSourceItems_ProfileTriggers)
            Me.panelSourceItems.Controls.Add(Me.picSourceItems_Add)
            Me.panelSourceItems.Controls.Add(Me.graSourceItems_FreewareLimitations)
            Me.panelSourceItems.Controls.Add(Me.lnkSourceItems_AdvancedProjectSettings)
            Me.panelSourceItems.Controls.Add(Me.graSourceItems_NoItems)
            Me.panelSourceItems.Controls.Add(Me.lvwSourceItems_List)
            Me.panelSourceItems.Controls.Add(Me.tbrSourceItems)
            Me.panelSourceItems.Controls.Add(Me.cmdSourceItems_ProfilesManager)
            Me.panelSourceItems.Controls.Add(Me.cboSourceItems_Profile)
            Me.panelSourceItems.Location = New Point(151, 65)
            Me.panelSourceItems.Name = "panelSourceItems"
            Me.panelSourceItems.Size = New Size(583, 350)
            Me.panelSourceItems.TabIndex = 4
            '
            'lnkSourceItems_InvalidFilenames
            '
            Me.lnkSourceItems_InvalidFilenames.BackColor = Color.Transparent
            Me.lnkSourceItems_InvalidFilenames.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkSourceItems_InvalidFilenames.Location = New Point(392, 4)
            Me.lnkSourceItems_InvalidFilenames.Name = "lnkSourceItems_InvalidFilenames"
            Me.lnkSourceItems_InvalidFilenames.Size = New Size(96, 15)
            Me.lnkSourceItems_InvalidFilenames.TabIndex = 38
            Me.lnkSourceItems_InvalidFilenames.TabStop = True
            Me.lnkSourceItems_InvalidFilenames.Text = "&Invalid Names..."
            Me.ToolTip.SetToolTip(Me.lnkSourceItems_InvalidFilenames, "&Invalid Names|Displays the Invalid Names window which allows the finding and rep" &
        "lacing of invalid filename characters...||Alt+I")
            '
            'lnkSourceItems_ProfileTriggers
            '
            Me.lnkSourceItems_ProfileTriggers.BackColor = Color.Transparent
            Me.lnkSourceItems_ProfileTriggers.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkSourceItems_ProfileTriggers.Location = New Point(327, 4)
            Me.lnkSourceItems_ProfileTriggers.Name = "lnkSourceItems_ProfileTriggers"
            Me.lnkSourceItems_ProfileTriggers.Size = New Size(67, 15)
            Me.lnkSourceItems_ProfileTriggers.TabIndex = 37
            Me.lnkSourceItems_ProfileTriggers.TabStop = True
            Me.lnkSourceItems_ProfileTriggers.Text = "&Triggers..."
            Me.ToolTip.SetToolTip(Me.lnkSourceItems_ProfileTriggers, "&Triggers|Displays the Profile Triggers window that allows Profiles to be automat" &
        "ically started depending on certain conditions...||Alt+T")
            Me.lnkSourceItems_ProfileTriggers.Visible = False
            '
            'picSourceItems_Add
            '
            Me.picSourceItems_Add.BackColor = SystemColors.Window
            Me.picSourceItems_Add.ContextMenuStrip = Me.ctxSourceItems_List
            Me.picSourceItems_Add.Image = My.Resources.Resources.arrow_down_green
            Me.picSourceItems_Add.Location = New Point(4, 272)
            Me.picSourceItems_Add.Name = "picSourceItems_Add"
            Me.picSourceItems_Add.Size = New Size(48, 48)
            Me.picSourceItems_Add.SizeMode = PictureBoxSizeMode.AutoSize
            Me.picSourceItems_Add.TabIndex = 36
            Me.picSourceItems_Add.TabStop = False
            Me.picSourceItems_Add.Visible = False
            '
            'ctxSourceItems_List
            '
            Me.ctxSourceItems_List.Items.AddRange(New ToolStripItem() {Me.ctxSourceItems_List_Edit, Me.ctxSourceItems_List_Separator2, Me.ctxSourceItems_List_ChangePath, Me.ctxSourceItems_List_OpenFolder, Me.ctxSourceItems_List_Separator, Me.ctxSourceItems_List_EnableAll, Me.ctxSourceItems_List_EnableInverse, Me.ctxSourceItems_List_EnableNone})
            Me.ctxSourceItems_List.Name = "ctxSourceItems_List"
            Me.ctxSourceItems_List.Size = New Size(183, 148)
            '
            'ctxSourceItems_List_Edit
            '
            Me.ctxSourceItems_List_Edit.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Me.ctxSourceItems_List_Edit.Name = "ctxSourceItems_List_Edit"
            Me.ctxSourceItems_List_Edit.ShortcutKeyDisplayString = "&Enter"
            Me.ctxSourceItems_List_Edit.Size = New Size(182, 22)
            Me.ctxSourceItems_List_Edit.Text = "&Edit..."
            '
            'ctxSourceItems_List_Separator2
            '
            Me.ctxSourceItems_List_Separator2.Name = "ctxSourceItems_List_Separator2"
            Me.ctxSourceItems_List_Separator2.Size = New Size(179, 6)
            '
            'ctxSourceItems_List_ChangePath
            '
            Me.ctxSourceItems_List_ChangePath.Name = "ctxSourceItems_List_ChangePath"
            Me.ctxSourceItems_List_ChangePath.Size = New Size(182, 22)
            Me.ctxSourceItems_List_ChangePath.Text = "&Change Path..."
            '
            'ctxSourceItems_List_OpenFolder
            '
            Me.ctxSourceItems_List_OpenFolder.Image = My.Resources.Resources.folder_view
            Me.ctxSourceItems_List_OpenFolder.Name = "ctxSourceItems_List_OpenFolder"
            Me.ctxSourceItems_List_OpenFolder.ShortcutKeys = CType((Keys.Control Or Keys.O), Keys)
            Me.ctxSourceItems_List_OpenFolder.Size = New Size(182, 22)
            Me.ctxSourceItems_List_OpenFolder.Text = "&Open Folder"
            '
            'ctxSourceItems_List_Separator
            '
            Me.ctxSourceItems_List_Separator.Name = "ctxSourceItems_List_Separator"
            Me.ctxSourceItems_List_Separator.Size = New Size(179, 6)
            '
            'ctxSourceItems_List_EnableAll
            '
            Me.ctxSourceItems_List_EnableAll.Image = My.Resources.Resources.checkbox
            Me.ctxSourceItems_List_EnableAll.Name = "ctxSourceItems_List_EnableAll"
            Me.ctxSourceItems_List_EnableAll.ShortcutKeyDisplayString = "Ctrl+A"
            Me.ctxSourceItems_List_EnableAll.Size = New Size(182, 22)
            Me.ctxSourceItems_List_EnableAll.Text = "Enable &All"
            '
            'ctxSourceItems_List_EnableInverse
            '
            Me.ctxSourceItems_List_EnableInverse.Name = "ctxSourceItems_List_EnableInverse"
            Me.ctxSourceItems_List_EnableInverse.Size = New Size(182, 22)
            Me.ctxSourceItems_List_EnableInverse.Text = "Enable &Inverse"
            '
            'ctxSourceItems_List_EnableNone
            '
            Me.ctxSourceItems_List_EnableNone.Image = My.Resources.Resources.checkbox_unchecked
            Me.ctxSourceItems_List_EnableNone.Name = "ctxSourceItems_List_EnableNone"
            Me.ctxSourceItems_List_EnableNone.Size = New Size(182, 22)
            Me.ctxSourceItems_List_EnableNone.Text = "Enable &None"
            '
            'graSourceItems_FreewareLimitations
            '
            Me.graSourceItems_FreewareLimitations.AllowDrop = True
            Me.graSourceItems_FreewareLimitations.Body = "The Freeware Edition has a limitation of 1 Profile, {sourceitems} Source Items an" &
        "d {items} Items."
            Me.graSourceItems_FreewareLimitations.BodyAlignment = StringAlignment.Center
            Me.graSourceItems_FreewareLimitations.BorderColor = SystemColors.ScrollBar
            Me.graSourceItems_FreewareLimitations.BorderHighlight = SystemColors.ControlDark
            Me.graSourceItems_FreewareLimitations.BorderLowlight = SystemColors.ControlLightLight
            Me.graSourceItems_FreewareLimitations.Borders = CType(Sides.Top Or Sides.Right, Sides)
            Me.graSourceItems_FreewareLimitations.BordersStyle = Border3DStyle.Flat
            Me.graSourceItems_FreewareLimitations.ContextMenuStrip = Me.ctxSourceItems_List
            Me.graSourceItems_FreewareLimitations.EndColor = SystemColors.Window
            Me.graSourceItems_FreewareLimitations.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.graSourceItems_FreewareLimitations.ForeColor = SystemColors.GrayText
            Me.graSourceItems_FreewareLimitations.HighlightAlpha = 0
            Me.graSourceItems_FreewareLimitations.Location = New Point(120, 192)
            Me.graSourceItems_FreewareLimitations.MiddleColor = Color.SeaShell
            Me.graSourceItems_FreewareLimitations.Name = "graSourceItems_FreewareLimitations"
            Me.graSourceItems_FreewareLimitations.PanelStyle = GradientPanel.GradientStyleFlag.Start
            Me.graSourceItems_FreewareLimitations.Size = New Size(343, 42)
            Me.graSourceItems_FreewareLimitations.StartColor = SystemColors.Window
            Me.graSourceItems_FreewareLimitations.TabIndex = 35
            Me.graSourceItems_FreewareLimitations.TextColor = SystemColors.GrayText
            Me.graSourceItems_FreewareLimitations.TitleBodyOffset = New Point(0, -12)
            Me.graSourceItems_FreewareLimitations.TitleColor = SystemColors.ControlText
            Me.graSourceItems_FreewareLimitations.TitleFont = New Font("Arial", 12.0!, FontStyle.Bold)
            Me.graSourceItems_FreewareLimitations.Visible = False
            '
            'lnkSourceItems_AdvancedProjectSettings
            '
            Me.lnkSourceItems_AdvancedProjectSettings.BackColor = Color.Transparent
            Me.lnkSourceItems_AdvancedProjectSettings.Enabled = False
            Me.lnkSourceItems_AdvancedProjectSettings.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkSourceItems_AdvancedProjectSettings.Location = New Point(511, 4)
            Me.lnkSourceItems_AdvancedProjectSettings.Name = "lnkSourceItems_AdvancedProjectSettings"
            Me.lnkSourceItems_AdvancedProjectSettings.Size = New Size(67, 15)
            Me.lnkSourceItems_AdvancedProjectSettings.TabIndex = 34
            Me.lnkSourceItems_AdvancedProjectSettings.TabStop = True
            Me.lnkSourceItems_AdvancedProjectSettings.Text = "Ad&vanced..."
            Me.ToolTip.SetToolTip(Me.lnkSourceItems_AdvancedProjectSettings, "Ad&vanced|Display the advanced Profile settings...||Alt+V")
            Me.lnkSourceItems_AdvancedProjectSettings.Visible = False
            '
            'graSourceItems_NoItems
            '
            Me.graSourceItems_NoItems.AllowDrop = True
            Me.graSourceItems_NoItems.Body = "The source items list is empty. Add items by clicking on Add below, dragging and" &
        " dropping directories directly into this list, or by pasting (CTRL+V) any folders" &
        " contained within the clipboard."
            Me.graSourceItems_NoItems.BodyAlignment = StringAlignment.Center
            Me.graSourceItems_NoItems.BorderColor = SystemColors.ScrollBar
            Me.graSourceItems_NoItems.BorderHighlight = SystemColors.ControlDark
            Me.graSourceItems_NoItems.BorderLowlight = SystemColors.ControlLightLight
            Me.graSourceItems_NoItems.Borders = CType(Sides.Top Or Sides.Right, Sides)
            Me.graSourceItems_NoItems.BordersStyle = Border3DStyle.Flat
            Me.graSourceItems_NoItems.ContextMenuStrip = Me.ctxSourceItems_List
            Me.graSourceItems_NoItems.EndColor = SystemColors.Window
            Me.graSourceItems_NoItems.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.graSourceItems_NoItems.ForeColor = SystemColors.GrayText
            Me.graSourceItems_NoItems.HighlightAlpha = 0
            Me.graSourceItems_NoItems.Location = New Point(117, 130)
            Me.graSourceItems_NoItems.MiddleColor = SystemColors.Info
            Me.graSourceItems_NoItems.Name = "graSourceItems_NoItems"
            Me.graSourceItems_NoItems.PanelStyle = GradientPanel.GradientStyleFlag.Start
            Me.graSourceItems_NoItems.Size = New Size(343, 63)
            Me.graSourceItems_NoItems.StartColor = SystemColors.Window
            Me.graSourceItems_NoItems.TabIndex = 15
            Me.graSourceItems_NoItems.TextColor = SystemColors.GrayText
            Me.graSourceItems_NoItems.TitleBodyOffset = New Point(0, -8)
            Me.graSourceItems_NoItems.TitleColor = SystemColors.ControlText
            Me.graSourceItems_NoItems.TitleFont = New Font("Arial", 12.0!, FontStyle.Bold)
            Me.graSourceItems_NoItems.Visible = False
            '
            'lvwSourceItems_List
            '
            Me.lvwSourceItems_List.AllowColumnReorder = True
            Me.lvwSourceItems_List.AllowDrop = True
            Me.lvwSourceItems_List.AllowItemReorder = True
            Me.lvwSourceItems_List.AlternateLineColor = Color.Empty
            Me.lvwSourceItems_List.CheckBoxes = True
            Me.lvwSourceItems_List.Columns.AddRange(New ColumnHeader() {Me.lvwSourceItems_List_Name, Me.lvwSourceItems_List_SearchPattern, Me.lvwSourceItems_List_IgnorePattern})
            Me.lvwSourceItems_List.ContextMenuStrip = Me.ctxSourceItems_List
            Me.lvwSourceItems_List.DoubleClickAction = FW.Forms.Controls.ListView.DoubleClickActionFlag.None
            Me.lvwSourceItems_List.FullRowSelect = True
            Me.lvwSourceItems_List.HeaderStyle = ColumnHeaderStyle.Nonclickable
            Me.lvwSourceItems_List.HideSelection = False
            Me.lvwSourceItems_List.InsertionMarkColor = SystemColors.HotTrack
            Me.lvwSourceItems_List.Location = New Point(0, 24)
            Me.lvwSourceItems_List.MultiSelect = False
            Me.lvwSourceItems_List.Name = "lvwSourceItems_List"
            Me.lvwSourceItems_List.ShowItemToolTips = True
            Me.lvwSourceItems_List.Size = New Size(576, 300)
            Me.lvwSourceItems_List.TabIndex = 2
            Me.lvwSourceItems_List.UseCompatibleStateImageBehavior = False
            Me.lvwSourceItems_List.View = View.Details
            '
            'lvwSourceItems_List_Name
            '
            Me.lvwSourceItems_List_Name.Tag = "lvwSourceItems_List_Name"
            Me.lvwSourceItems_List_Name.Text = "Name"
            Me.lvwSourceItems_List_Name.Width = 280
            '
            'lvwSourceItems_List_SearchPattern
            '
            Me.lvwSourceItems_List_SearchPattern.Tag = "lvwSourceItems_List_SearchPattern"
            Me.lvwSourceItems_List_SearchPattern.Text = "Search"
            Me.lvwSourceItems_List_SearchPattern.Width = 155
            '
            'lvwSourceItems_List_IgnorePattern
            '
            Me.lvwSourceItems_List_IgnorePattern.Tag = "lvwSourceItems_List_IgnorePattern"
            Me.lvwSourceItems_List_IgnorePattern.Text = "Ignore"
            Me.lvwSourceItems_List_IgnorePattern.Width = 115
            '
            'tbrSourceItems
            '
            Me.tbrSourceItems.AutoSize = False
            Me.tbrSourceItems.Dock = DockStyle.None
            Me.tbrSourceItems.GripStyle = ToolStripGripStyle.Hidden
            Me.tbrSourceItems.Items.AddRange(New ToolStripItem() {Me.tbrSourceItems_Add, Me.tbrSourceItems_Edit, Me.tbrSourceItems_Duplicate, Me.tbrSourceItems_Separator1, Me.tbrSourceItems_Remove, Me.tbrSourceItems_Clear, Me.tbrSourceItems_Separator2, Me.tbrSourceItems_Purge, Me.tbrSourceItems_IO, Me.tbrSourceItems_Redesign})
            Me.tbrSourceItems.Location = New Point(0, 325)
            Me.tbrSourceItems.Name = "tbrSourceItems"
            Me.tbrSourceItems.Size = New Size(577, 25)
            Me.tbrSourceItems.TabIndex = 3
            Me.tbrSourceItems.Text = "ToolStrip1"
            '
            'tbrSourceItems_Add
            '
            Me.tbrSourceItems_Add.Image = My.Resources.Resources.folder_add
            Me.tbrSourceItems_Add.ImageTransparentColor = Color.Magenta
            Me.tbrSourceItems_Add.Name = "tbrSourceItems_Add"
            Me.tbrSourceItems_Add.Size = New Size(58, 22)
            Me.tbrSourceItems_Add.Text = "&Add..."
            Me.tbrSourceItems_Add.ToolTipText = "Add a new source item..."
            '
            'tbrSourceItems_Edit
            '
            Me.tbrSourceItems_Edit.Enabled = False
            Me.tbrSourceItems_Edit.Image = My.Resources.Resources.folder_edit
            Me.tbrSourceItems_Edit.ImageTransparentColor = Color.Magenta
            Me.tbrSourceItems_Edit.Name = "tbrSourceItems_Edit"
            Me.tbrSourceItems_Edit.Size = New Size(56, 22)
            Me.tbrSourceItems_Edit.Text = "&Edit..."
            Me.tbrSourceItems_Edit.ToolTipText = "Edit the selected source item..."
            '
            'tbrSourceItems_Duplicate
            '
            Me.tbrSourceItems_Duplicate.Enabled = False
            Me.tbrSourceItems_Duplicate.Image = My.Resources.Resources.folders1
            Me.tbrSourceItems_Duplicate.ImageTransparentColor = Color.Magenta
            Me.tbrSourceItems_Duplicate.Name = "tbrSourceItems_Duplicate"
            Me.tbrSourceItems_Duplicate.Size = New Size(77, 22)
            Me.tbrSourceItems_Duplicate.Text = "&Duplicate"
            Me.tbrSourceItems_Duplicate.ToolTipText = "Duplicate the selected Source Items; the duplicated versions will be pre-selecte" &
        "d within the list"
            '
            'tbrSourceItems_Separator1
            '
            Me.tbrSourceItems_Separator1.Name = "tbrSourceItems_Separator1"
            Me.tbrSourceItems_Separator1.Size = New Size(6, 25)
            '
            'tbrSourceItems_Remove
            '
            Me.tbrSourceItems_Remove.Enabled = False
            Me.tbrSourceItems_Remove.Image = My.Resources.Resources.folder_delete
            Me.tbrSourceItems_Remove.ImageTransparentColor = Color.Magenta
            Me.tbrSourceItems_Remove.Name = "tbrSourceItems_Remove"
            Me.tbrSourceItems_Remove.Size = New Size(70, 22)
            Me.tbrSourceItems_Remove.Text = "&Remove"
            Me.tbrSourceItems_Remove.ToolTipText = "Remove the selected source item(s)"
            '
            'tbrSourceItems_Clear
            '
            Me.tbrSourceItems_Clear.Enabled = False
            Me.tbrSourceItems_Clear.Image = My.Resources.Resources.folder_warning
            Me.tbrSourceItems_Clear.ImageTransparentColor = Color.Magenta
            Me.tbrSourceItems_Clear.Name = "tbrSourceItems_Clear"
            Me.tbrSourceItems_Clear.Size = New Size(54, 22)
            Me.tbrSourceItems_Clear.Text = "&Clear"
            Me.tbrSourceItems_Clear.ToolTipText = "Clear all source items"
            '
            'tbrSourceItems_Separator2
            '
            Me.tbrSourceItems_Separator2.Name = "tbrSourceItems_Separator2"
            Me.tbrSourceItems_Separator2.Size = New Size(6, 25)
            '
            'tbrSourceItems_Purge
            '
            Me.tbrSourceItems_Purge.Enabled = False
            Me.tbrSourceItems_Purge.Image = My.Resources.Resources.folder_flash_yellow
            Me.tbrSourceItems_Purge.ImageTransparentColor = Color.Magenta
            Me.tbrSourceItems_Purge.Name = "tbrSourceItems_Purge"
            Me.tbrSourceItems_Purge.Size = New Size(58, 22)
            Me.tbrSourceItems_Purge.Text = "&Purge"
            Me.tbrSourceItems_Purge.ToolTipText = "Removes any source items that don't exist from the list - unchecked (disabled) it" &
        "ems are ignored"
            '
            'tbrSourceItems_IO
            '
            Me.tbrSourceItems_IO.Alignment = ToolStripItemAlignment.Right
            Me.tbrSourceItems_IO.AutoToolTip = False
            Me.tbrSourceItems_IO.DropDownItems.AddRange(New ToolStripItem() {Me.tbrSourceItems_IO_LoadList, Me.tbrSourceItems_IO_SaveList})
            Me.tbrSourceItems_IO.Image = My.Resources.Resources.floppy_disks
            Me.tbrSourceItems_IO.ImageTransparentColor = Color.Magenta
            Me.tbrSourceItems_IO.Name = "tbrSourceItems_IO"
            Me.tbrSourceItems_IO.Size = New Size(59, 22)
            Me.tbrSourceItems_IO.Text = "&Lists"
            '
            'tbrSourceItems_IO_LoadList
            '
            Me.tbrSourceItems_IO_LoadList.Enabled = False
            Me.tbrSourceItems_IO_LoadList.Image = My.Resources.Resources.folder_into1
            Me.tbrSourceItems_IO_LoadList.Name = "tbrSourceItems_IO_LoadList"
            Me.tbrSourceItems_IO_LoadList.Size = New Size(130, 22)
            Me.tbrSourceItems_IO_LoadList.Text = "&Load List..."
            Me.tbrSourceItems_IO_LoadList.ToolTipText = "Load an existing list of source items..."
            '
            'tbrSourceItems_IO_SaveList
            '
            Me.tbrSourceItems_IO_SaveList.Enabled = False
            Me.tbrSourceItems_IO_SaveList.Image = My.Resources.Resources.folder_out1
            Me.tbrSourceItems_IO_SaveList.Name = "tbrSourceItems_IO_SaveList"
            Me.tbrSourceItems_IO_SaveList.Size = New Size(130, 22)
            Me.tbrSourceItems_IO_SaveList.Text = "&Save List..."
            Me.tbrSourceItems_IO_SaveList.ToolTipText = "Save the list of source items to a file..."
            '
            'tbrSourceItems_Redesign
            '
            Me.tbrSourceItems_Redesign.DisplayStyle = ToolStripItemDisplayStyle.Image
            Me.tbrSourceItems_Redesign.Image = CType(resources.GetObject("tbrSourceItems_Redesign.Image"), Image)
            Me.tbrSourceItems_Redesign.ImageTransparentColor = Color.Magenta
            Me.tbrSourceItems_Redesign.Name = "tbrSourceItems_Redesign"
            Me.tbrSourceItems_Redesign.Size = New Size(23, 22)
            Me.tbrSourceItems_Redesign.Text = "ToolStripButton1"
            '
            'cmdSourceItems_ProfilesManager
            '
            Me.cmdSourceItems_ProfilesManager.Enabled = False
            Me.cmdSourceItems_ProfilesManager.FlatStyle = FlatStyle.System
            Me.cmdSourceItems_ProfilesManager.Location = New Point(232, -1)
            Me.cmdSourceItems_ProfilesManager.Name = "cmdSourceItems_ProfilesManager"
            Me.cmdSourceItems_ProfilesManager.Size = New Size(93, 24)
            Me.cmdSourceItems_ProfilesManager.TabIndex = 1
            Me.cmdSourceItems_ProfilesManager.Text = "&Manage..."
            Me.ToolTip.SetToolTip(Me.cmdSourceItems_ProfilesManager, "&Manage Profiles|Manage the FileSieve profiles." & vbCrLf & vbCrLf & "Each profile contains its" &
        " very own settings separate from each other.")
            Me.cmdSourceItems_ProfilesManager.UseVisualStyleBackColor = True
            '
            'cboSourceItems_Profile
            '
            Me.cboSourceItems_Profile.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.cboSourceItems_Profile.DrawMode = DrawMode.OwnerDrawVariable
            Me.cboSourceItems_Profile.DropDownBackEndColor = SystemColors.Window
            Me.cboSourceItems_Profile.DropDownBackStartColor = SystemColors.Window
            Me.cboSourceItems_Profile.DropDownHeight = 200
            Me.cboSourceItems_Profile.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboSourceItems_Profile.FormattingEnabled = True
            Me.cboSourceItems_Profile.HighlightEndColor = SystemColors.ActiveCaption
            Me.cboSourceItems_Profile.HighlightOverrideColor = Color.Empty
            Me.cboSourceItems_Profile.HighlightStartColor = SystemColors.ActiveCaption
            Me.cboSourceItems_Profile.HighlightStyle = ComboBoxEx.HighlightStyleFlag.Normal
            Me.cboSourceItems_Profile.IntegralHeight = False
            Me.cboSourceItems_Profile.Location = New Point(0, 0)
            Me.cboSourceItems_Profile.Name = "cboSourceItems_Profile"
            Me.cboSourceItems_Profile.Size = New Size(231, 22)
            Me.cboSourceItems_Profile.TabIndex = 0
            Me.ToolTip.SetToolTip(Me.cboSourceItems_Profile, "Active Profile|The active profile; all options and settings that are made within " &
        "FileSieve (except from within the Settings window) will only be applied to this " &
        "selected profile.")
            '
            'dlgSourceItems_Folder
            '
            Me.dlgSourceItems_Folder.Description = "Select a folder that should be processed; you can change exactly how it is scanne" &
    "d by clicking on Edit under the items list."
            '
            'panelDestination
            '
            Me.panelDestination.Controls.Add(Me.labDestination_Destination_Preview)
            Me.panelDestination.Controls.Add(Me.txtDestination_Destination)
            Me.panelDestination.Controls.Add(Me.cmdDestination_Destination_Codes)
            Me.panelDestination.Controls.Add(Me.lnkDestination_OverwriteRules_Unavailable)
            Me.panelDestination.Controls.Add(Me.labDestination_OverwriteRules_Options)
            Me.panelDestination.Controls.Add(Me.cmdDestination_OverwriteRules_Options)
            Me.panelDestination.Controls.Add(Me.cboDestination_OverwriteRules_NoMatch)
            Me.panelDestination.Controls.Add(Me.labDestination_RootIsSourceItem)
            Me.panelDestination.Controls.Add(Me.labDestination_Mirrored)
            Me.panelDestination.Controls.Add(Me.lnkDestination_MultipleDestinations)
            Me.panelDestination.Controls.Add(Me.labDestination_DestinationDirectory_Description)
            Me.panelDestination.Controls.Add(Me.Label9)
            Me.panelDestination.Controls.Add(Me.sepDestination_DestinationDirectory)
            Me.panelDestination.Controls.Add(Me.cmdDestination_DestinationOpen)
            Me.panelDestination.Controls.Add(Me.labDestination_OverwriteRules_NoMatch)
            Me.panelDestination.Controls.Add(Me.labDestination_OverwriteRules_RuleEditor)
            Me.panelDestination.Controls.Add(Me.cmdDestination_OverwriteRules_RuleEditor)
            Me.panelDestination.Controls.Add(Me.labDestination_OverwriteRules_Description)
            Me.panelDestination.Controls.Add(Me.Label1)
            Me.panelDestination.Controls.Add(Me.sepDestination_OverwriteRules)
            Me.panelDestination.Controls.Add(Me.cmdDestination_Destination)
            Me.panelDestination.Controls.Add(Me.labDestination_Destination)
            Me.panelDestination.Controls.Add(Me.labDestination_MultipleDestinationsRequiresCopyMode)
            Me.panelDestination.Location = New Point(151, 65)
            Me.panelDestination.Name = "panelDestination"
            Me.panelDestination.Size = New Size(583, 350)
            Me.panelDestination.TabIndex = 5
            '
            'labDestination_Destination_Preview
            '
            Me.labDestination_Destination_Preview.BackColor = Color.Transparent
            Me.labDestination_Destination_Preview.ForeColor = SystemColors.MenuHighlight
            Me.labDestination_Destination_Preview.Location = New Point(158, 111)
            Me.labDestination_Destination_Preview.Name = "labDestination_Destination_Preview"
            Me.labDestination_Destination_Preview.Size = New Size(295, 31)
            Me.labDestination_Destination_Preview.TabIndex = 41
            Me.labDestination_Destination_Preview.Text = "- preview of above encoded destination -"
            Me.ToolTip.SetToolTip(Me.labDestination_Destination_Preview, resources.GetString("labDestination_Destination_Preview.ToolTip"))
            '
            'txtDestination_Destination
            '
            Me.txtDestination_Destination.AllowDrop = True
            Me.txtDestination_Destination.Location = New Point(159, 87)
            Me.txtDestination_Destination.Name = "txtDestination_Destination"
            Me.txtDestination_Destination.Size = New Size(299, 21)
            Me.txtDestination_Destination.TabIndex = 1
            Me.ToolTip.SetToolTip(Me.txtDestination_Destination, "|The directory the source items will be relocated.||Alt+T")
            '
            'cmdDestination_Destination_Codes
            '
            Me.cmdDestination_Destination_Codes.Image = My.Resources.Resources._16_Popup
            Me.cmdDestination_Destination_Codes.Location = New Point(458, 86)
            Me.cmdDestination_Destination_Codes.Name = "cmdDestination_Destination_Codes"
            Me.cmdDestination_Destination_Codes.Size = New Size(17, 23)
            Me.cmdDestination_Destination_Codes.TabIndex = 40
            Me.ToolTip.SetToolTip(Me.cmdDestination_Destination_Codes, "Codes|The available codes that can be inserted into the desination path." & vbCrLf & vbCrLf & "These codes" &
        " are replaced by their literal equivalents when the Profile is being processed.")
            Me.cmdDestination_Destination_Codes.UseVisualStyleBackColor = True
            '
            'lnkDestination_OverwriteRules_Unavailable
            '
            Me.lnkDestination_OverwriteRules_Unavailable.AutoSize = True
            Me.lnkDestination_OverwriteRules_Unavailable.Location = New Point(426, 168)
            Me.lnkDestination_OverwriteRules_Unavailable.Name = "lnkDestination_OverwriteRules_Unavailable"
            Me.lnkDestination_OverwriteRules_Unavailable.Size = New Size(136, 13)
            Me.lnkDestination_OverwriteRules_Unavailable.TabIndex = 39
            Me.lnkDestination_OverwriteRules_Unavailable.TabStop = True
            Me.lnkDestination_OverwriteRules_Unavailable.Text = " &Unavailable in Free Edition"
            Me.ToolTip.SetToolTip(Me.lnkDestination_OverwriteRules_Unavailable, resources.GetString("lnkDestination_OverwriteRules_Unavailable.ToolTip"))
            '
            'labDestination_OverwriteRules_Options
            '
            Me.labDestination_OverwriteRules_Options.AutoEllipsis = True
            Me.labDestination_OverwriteRules_Options.BackColor = Color.Transparent
            Me.labDestination_OverwriteRules_Options.ForeColor = Color.Green
            Me.labDestination_OverwriteRules_Options.Location = New Point(198, 230)
            Me.labDestination_OverwriteRules_Options.Name = "labDestination_OverwriteRules_Options"
            Me.labDestination_OverwriteRules_Options.Size = New Size(355, 26)
            Me.labDestination_OverwriteRules_Options.TabIndex = 4
            Me.labDestination_OverwriteRules_Options.Text = "- none -"
            Me.ToolTip.SetToolTip(Me.labDestination_OverwriteRules_Options, "Active Overwrite Rules Options|The currently active comparison settings")
            '
            'cmdDestination_OverwriteRules_Options
            '
            Me.cmdDestination_OverwriteRules_Options.Enabled = False
            Me.cmdDestination_OverwriteRules_Options.FlatStyle = FlatStyle.System
            Me.cmdDestination_OverwriteRules_Options.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.cmdDestination_OverwriteRules_Options.Location = New Point(104, 226)
            Me.cmdDestination_OverwriteRules_Options.Name = "cmdDestination_OverwriteRules_Options"
            Me.cmdDestination_OverwriteRules_Options.Size = New Size(88, 23)
            Me.cmdDestination_OverwriteRules_Options.TabIndex = 3
            Me.cmdDestination_OverwriteRules_Options.Text = "&Options..."
            Me.ToolTip.SetToolTip(Me.cmdDestination_OverwriteRules_Options, "Overwrite Rules &Options|Specify how FileSieve should determine files are identic" &
        "al...||Alt+O")
            Me.cmdDestination_OverwriteRules_Options.UseVisualStyleBackColor = True
            '
            'cboDestination_OverwriteRules_NoMatch
            '
            Me.cboDestination_OverwriteRules_NoMatch.BackColor = Color.White
            Me.cboDestination_OverwriteRules_NoMatch.ComboBoxStyle = ComboBoxEx.ComboBoxStyleFlag.Normal
            Me.cboDestination_OverwriteRules_NoMatch.DrawMode = DrawMode.OwnerDrawVariable
            Me.cboDestination_OverwriteRules_NoMatch.DropDownBackEndColor = SystemColors.Window
            Me.cboDestination_OverwriteRules_NoMatch.DropDownBackStartColor = SystemColors.Window
            Me.cboDestination_OverwriteRules_NoMatch.DropDownHeight = 200
            Me.cboDestination_OverwriteRules_NoMatch.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboDestination_OverwriteRules_NoMatch.FormattingEnabled = True
            Me.cboDestination_OverwriteRules_NoMatch.HighlightOverrideColor = Color.Empty
            Me.cboDestination_OverwriteRules_NoMatch.HighlightStyle = ComboBoxEx.HighlightStyleFlag.Normal
            Me.cboDestination_OverwriteRules_NoMatch.IntegralHeight = False
            Me.cboDestination_OverwriteRules_NoMatch.Location = New Point(201, 313)
            Me.cboDestination_OverwriteRules_NoMatch.Name = "cboDestination_OverwriteRules_NoMatch"
            Me.cboDestination_OverwriteRules_NoMatch.Size = New Size(332, 22)
            Me.cboDestination_OverwriteRules_NoMatch.TabIndex = 8
            Me.ToolTip.SetToolTip(Me.cboDestination_OverwriteRules_NoMatch, "If No Rules Match|What should be done if an item doesn't match any rules.")
            '
            'labDestination_RootIsSourceItem
            '
            Me.labDestination_RootIsSourceItem.BackColor = Color.Transparent
            Me.labDestination_RootIsSourceItem.ForeColor = Color.Red
            Me.labDestination_RootIsSourceItem.Location = New Point(207, 72)
            Me.labDestination_RootIsSourceItem.Name = "labDestination_RootIsSourceItem"
            Me.labDestination_RootIsSourceItem.Size = New Size(261, 15)
            Me.labDestination_RootIsSourceItem.TabIndex = 32
            Me.labDestination_RootIsSourceItem.Text = "This path already exists as a Source Item"
            Me.labDestination_RootIsSourceItem.TextAlign = Drawing.ContentAlignment.TopRight
            Me.ToolTip.SetToolTip(Me.labDestination_RootIsSourceItem, "Path Already a Source Item|The specified destination has already been included wi" &
        "thin the Source Items; the location cannot be both a source and a destination." & vbCrLf & vbCrLf &
        "Because that's mental, innit?")
            Me.labDestination_RootIsSourceItem.Visible = False
            '
            'labDestination_Mirrored
            '
            Me.labDestination_Mirrored.BackColor = Color.Transparent
            Me.labDestination_Mirrored.ForeColor = SystemColors.ControlText
            Me.labDestination_Mirrored.Location = New Point(475, 127)
            Me.labDestination_Mirrored.Name = "labDestination_Mirrored"
            Me.labDestination_Mirrored.Size = New Size(104, 15)
            Me.labDestination_Mirrored.TabIndex = 34
            Me.labDestination_Mirrored.Text = "No mirrors"
            Me.ToolTip.SetToolTip(Me.labDestination_Mirrored, "Total number of mirrored locations")
            Me.labDestination_Mirrored.Visible = False
            '
            'lnkDestination_MultipleDestinations
            '
            Me.lnkDestination_MultipleDestinations.AutoSize = True
            Me.lnkDestination_MultipleDestinations.BackColor = Color.Transparent
            Me.lnkDestination_MultipleDestinations.Enabled = False
            Me.lnkDestination_MultipleDestinations.Location = New Point(475, 111)
            Me.lnkDestination_MultipleDestinations.Name = "lnkDestination_MultipleDestinations"
            Me.lnkDestination_MultipleDestinations.Size = New Size(66, 13)
            Me.lnkDestination_MultipleDestinations.TabIndex = 2
            Me.lnkDestination_MultipleDestinations.TabStop = True
            Me.lnkDestination_MultipleDestinations.Text = "Destinations"
            Me.ToolTip.SetToolTip(Me.lnkDestination_MultipleDestinations, "&Multiple Destinations|Mirror items copied to the root destination to other locat" &
        "ions." & vbCrLf & vbCrLf & "Please note that this only currently works when the Copy Mode is set" &
        " to Copy.")
            '
            'labDestination_DestinationDirectory_Description
            '
            Me.labDestination_DestinationDirectory_Description.BackColor = Color.Transparent
            Me.labDestination_DestinationDirectory_Description.ForeColor = SystemColors.ControlDarkDark
            Me.labDestination_DestinationDirectory_Description.Location = New Point(56, 37)
            Me.labDestination_DestinationDirectory_Description.Name = "labDestination_DestinationDirectory_Description"
            Me.labDestination_DestinationDirectory_Description.Size = New Size(471, 40)
            Me.labDestination_DestinationDirectory_Description.TabIndex = 31
            Me.labDestination_DestinationDirectory_Description.Text = resources.GetString("labDestination_DestinationDirectory_Description.Text")
            '
            'Label9
            '
            Me.Label9.BackColor = Color.Transparent
            Me.Label9.Image = My.Resources.Resources.about1
            Me.Label9.Location = New Point(30, 33)
            Me.Label9.Name = "Label9"
            Me.Label9.Size = New Size(25, 25)
            Me.Label9.TabIndex = 30
            '
            'sepDestination_DestinationDirectory
            '
            Me.sepDestination_DestinationDirectory.BackColor = Color.Transparent
            Me.sepDestination_DestinationDirectory.DisabledForeColor = SystemColors.GrayText
            Me.sepDestination_DestinationDirectory.ForeColor = SystemColors.ControlText
            Me.sepDestination_DestinationDirectory.Location = New Point(15, 17)
            Me.sepDestination_DestinationDirectory.Name = "sepDestination_DestinationDirectory"
            Me.sepDestination_DestinationDirectory.Size = New Size(541, 15)
            Me.sepDestination_DestinationDirectory.TabIndex = 29
            Me.sepDestination_DestinationDirectory.Text = "Destination Directory"
            '
            'cmdDestination_DestinationOpen
            '
            Me.cmdDestination_DestinationOpen.Enabled = False
            Me.cmdDestination_DestinationOpen.Image = My.Resources.Resources.folder_view
            Me.cmdDestination_DestinationOpen.Location = New Point(509, 85)
            Me.cmdDestination_DestinationOpen.Name = "cmdDestination_DestinationOpen"
            Me.cmdDestination_DestinationOpen.Size = New Size(33, 25)
            Me.cmdDestination_DestinationOpen.TabIndex = 2
            Me.ToolTip.SetToolTip(Me.cmdDestination_DestinationOpen, resources.GetString("cmdDestination_DestinationOpen.ToolTip"))
            Me.cmdDestination_DestinationOpen.UseVisualStyleBackColor = True
            '
            'labDestination_OverwriteRules_NoMatch
            '
            Me.labDestination_OverwriteRules_NoMatch.AutoSize = True
            Me.labDestination_OverwriteRules_NoMatch.BackColor = Color.Transparent
            Me.labDestination_OverwriteRules_NoMatch.Location = New Point(78, 318)
            Me.labDestination_OverwriteRules_NoMatch.Name = "labDestination_OverwriteRules_NoMatch"
            Me.labDestination_OverwriteRules_NoMatch.Size = New Size(117, 13)
            Me.labDestination_OverwriteRules_NoMatch.TabIndex = 7
            Me.labDestination_OverwriteRules_NoMatch.Text = "If no rules match, &then"
            Me.ToolTip.SetToolTip(Me.labDestination_OverwriteRules_NoMatch, "If No Rules Match, &Then...|What should be done if an item doesn't match any rules" &
        ".")
            '
            'labDestination_OverwriteRules_RuleEditor
            '
            Me.labDestination_OverwriteRules_RuleEditor.AutoEllipsis = True
            Me.labDestination_OverwriteRules_RuleEditor.BackColor = Color.Transparent
            Me.labDestination_OverwriteRules_RuleEditor.ForeColor = Color.Green
            Me.labDestination_OverwriteRules_RuleEditor.Location = New Point(198, 264)
            Me.labDestination_OverwriteRules_RuleEditor.Name = "labDestination_OverwriteRules_RuleEditor"
            Me.labDestination_OverwriteRules_RuleEditor.Size = New Size(361, 44)
            Me.labDestination_OverwriteRules_RuleEditor.TabIndex = 6
            Me.labDestination_OverwriteRules_RuleEditor.Text = "- none -"
            Me.ToolTip.SetToolTip(Me.labDestination_OverwriteRules_RuleEditor, "Active Rules|The currently active overwrite rules.")
            '
            'cmdDestination_OverwriteRules_RuleEditor
            '
            Me.cmdDestination_OverwriteRules_RuleEditor.Enabled = False
            Me.cmdDestination_OverwriteRules_RuleEditor.FlatStyle = FlatStyle.System
            Me.cmdDestination_OverwriteRules_RuleEditor.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.cmdDestination_OverwriteRules_RuleEditor.Location = New Point(104, 260)
            Me.cmdDestination_OverwriteRules_RuleEditor.Name = "cmdDestination_OverwriteRules_RuleEditor"
            Me.cmdDestination_OverwriteRules_RuleEditor.Size = New Size(88, 23)
            Me.cmdDestination_OverwriteRules_RuleEditor.TabIndex = 5
            Me.cmdDestination_OverwriteRules_RuleEditor.Text = "&Rules..."
            Me.ToolTip.SetToolTip(Me.cmdDestination_OverwriteRules_RuleEditor, "Overwrite &Rules Editor|Create and modify rewrite rules using the Rewrite Rules E" &
        "ditor...||Alt+R")
            Me.cmdDestination_OverwriteRules_RuleEditor.UseVisualStyleBackColor = True
            '
            'labDestination_OverwriteRules_Description
            '
            Me.labDestination_OverwriteRules_Description.BackColor = Color.Transparent
            Me.labDestination_OverwriteRules_Description.ForeColor = SystemColors.ControlDarkDark
            Me.labDestination_OverwriteRules_Description.Location = New Point(56, 188)
            Me.labDestination_OverwriteRules_Description.Name = "labDestination_OverwriteRules_Description"
            Me.labDestination_OverwriteRules_Description.Size = New Size(473, 36)
            Me.labDestination_OverwriteRules_Description.TabIndex = 21
            Me.labDestination_OverwriteRules_Description.Text = "The Overwrite Rules dictates what FileSieve should do if it detects that an item a" &
        "lready exists within the root destination directory specified above."
            '
            'Label1
            '
            Me.Label1.BackColor = Color.Transparent
            Me.Label1.Image = My.Resources.Resources.about1
            Me.Label1.Location = New Point(30, 184)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New Size(25, 25)
            Me.Label1.TabIndex = 20
            '
            'sepDestination_OverwriteRules
            '
            Me.sepDestination_OverwriteRules.BackColor = Color.Transparent
            Me.sepDestination_OverwriteRules.DisabledForeColor = SystemColors.GrayText
            Me.sepDestination_OverwriteRules.ForeColor = SystemColors.ControlText
            Me.sepDestination_OverwriteRules.Location = New Point(15, 168)
            Me.sepDestination_OverwriteRules.Name = "sepDestination_OverwriteRules"
            Me.sepDestination_OverwriteRules.Size = New Size(541, 15)
            Me.sepDestination_OverwriteRules.TabIndex = 15
            Me.sepDestination_OverwriteRules.Text = "Overwrite Rules"
            '
            'cmdDestination_Destination
            '
            Me.cmdDestination_Destination.Image = My.Resources.Resources.folder1
            Me.cmdDestination_Destination.Location = New Point(476, 85)
            Me.cmdDestination_Destination.Name = "cmdDestination_Destination"
            Me.cmdDestination_Destination.Size = New Size(33, 25)
            Me.cmdDestination_Destination.TabIndex = 1
            Me.ToolTip.SetToolTip(Me.cmdDestination_Destination, "Select Root Destination|Select the root destination where all directories will be" &
        " created and files will be placed." & vbCrLf & vbCrLf & "No directories or files will be created abo" &
        "ve this location.")
            Me.cmdDestination_Destination.UseVisualStyleBackColor = True
            '
            'labDestination_Destination
            '
            Me.labDestination_Destination.AutoSize = True
            Me.labDestination_Destination.BackColor = Color.Transparent
            Me.labDestination_Destination.Location = New Point(66, 91)
            Me.labDestination_Destination.Name = "labDestination_Destination"
            Me.labDestination_Destination.Size = New Size(87, 13)
            Me.labDestination_Destination.TabIndex = 0
            Me.labDestination_Destination.Text = "Roo&t Destination"
            Me.ToolTip.SetToolTip(Me.labDestination_Destination, "|The directory the source items will be relocated.||Alt+T")
            '
            'labDestination_MultipleDestinationsRequiresCopyMode
            '
            Me.labDestination_MultipleDestinationsRequiresCopyMode.BackColor = Color.Transparent
            Me.labDestination_MultipleDestinationsRequiresCopyMode.ForeColor = Color.Chocolate
            Me.labDestination_MultipleDestinationsRequiresCopyMode.Location = New Point(158, 144)
            Me.labDestination_MultipleDestinationsRequiresCopyMode.Name = "labDestination_MultipleDestinationsRequiresCopyMode"
            Me.labDestination_MultipleDestinationsRequiresCopyMode.Size = New Size(305, 15)
            Me.labDestination_MultipleDestinationsRequiresCopyMode.TabIndex = 35
            Me.labDestination_MultipleDestinationsRequiresCopyMode.Text = "Multiple Destinations currently only works in Copy mode"
            Me.labDestination_MultipleDestinationsRequiresCopyMode.TextAlign = Drawing.ContentAlignment.TopCenter
            Me.ToolTip.SetToolTip(Me.labDestination_MultipleDestinationsRequiresCopyMode, "Currently, multiple destinations only supports the Copy copy mode.")
            Me.labDestination_MultipleDestinationsRequiresCopyMode.Visible = False
            '
            'panelReviewSettings
            '
            Me.panelReviewSettings.Controls.Add(Me.GradientPanel2)
            Me.panelReviewSettings.Controls.Add(Me.BorderPanel2)
            Me.panelReviewSettings.Location = New Point(151, 65)
            Me.panelReviewSettings.Name = "panelReviewSettings"
            Me.panelReviewSettings.Size = New Size(583, 350)
            Me.panelReviewSettings.TabIndex = 6
            '
            'GradientPanel2
            '
            Me.GradientPanel2.BorderColor = Color.DarkGray
            Me.GradientPanel2.BorderHighlight = SystemColors.ControlDark
            Me.GradientPanel2.BorderLowlight = SystemColors.ControlLightLight
            Me.GradientPanel2.BordersStyle = Border3DStyle.Flat
            Me.GradientPanel2.BorderStyle = CType(Borders.SingleSolid, Borders)
            Me.GradientPanel2.Controls.Add(Me.labVerificationIsOk)
            Me.GradientPanel2.Controls.Add(Me.lnkReviewSettings_CopyModeModeState)
            Me.GradientPanel2.Controls.Add(Me.lnkReviewSettings_Verify)
            Me.GradientPanel2.EndColor = Color.White
            Me.GradientPanel2.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.GradientPanel2.HighlightAlpha = 150
            Me.GradientPanel2.HighlightBottom = 0
            Me.GradientPanel2.ImageOffset = New Point(2, 4)
            Me.GradientPanel2.Location = New Point(0, 0)
            Me.GradientPanel2.MiddleColor = Color.Gainsboro
            Me.GradientPanel2.Name = "GradientPanel2"
            Me.GradientPanel2.PanelStyle = GradientPanel.GradientStyleFlag.EqualThreeQuarter
            Me.GradientPanel2.Size = New Size(576, 26)
            Me.GradientPanel2.StartColor = Color.DimGray
            Me.GradientPanel2.TabIndex = 1
            Me.GradientPanel2.TitleBodyOffset = New Point(2, 4)
            Me.GradientPanel2.TitleColor = Color.Gray
            Me.GradientPanel2.TitleFont = New Font("Arial", 12.0!, FontStyle.Bold)
            '
            'labVerificationIsOk
            '
            Me.labVerificationIsOk.BackColor = Color.Transparent
            Me.labVerificationIsOk.ForeColor = Color.Green
            Me.labVerificationIsOk.Image = My.Resources.Resources.check16
            Me.labVerificationIsOk.ImageAlign = Drawing.ContentAlignment.MiddleLeft
            Me.labVerificationIsOk.Location = New Point(392, 4)
            Me.labVerificationIsOk.Name = "labVerificationIsOk"
            Me.labVerificationIsOk.Size = New Size(88, 17)
            Me.labVerificationIsOk.TabIndex = 6
            Me.labVerificationIsOk.Text = "Profile is OK!"
            Me.labVerificationIsOk.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.labVerificationIsOk.Visible = False
            '
            'lnkReviewSettings_CopyModeModeState
            '
            Me.lnkReviewSettings_CopyModeModeState.BackColor = Color.Transparent
            Me.lnkReviewSettings_CopyModeModeState.ContextMenuStrip = Me.ctxReviewSettings_CopyModeState
            Me.lnkReviewSettings_CopyModeModeState.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkReviewSettings_CopyModeModeState.Location = New Point(6, 6)
            Me.lnkReviewSettings_CopyModeModeState.Name = "lnkReviewSettings_CopyModeModeState"
            Me.lnkReviewSettings_CopyModeModeState.Size = New Size(221, 15)
            Me.lnkReviewSettings_CopyModeModeState.TabIndex = 3
            Me.lnkReviewSettings_CopyModeModeState.TabStop = True
            Me.lnkReviewSettings_CopyModeModeState.Text = "Simulation &mode is Enabled"
            Me.ToolTip.SetToolTip(Me.lnkReviewSettings_CopyModeModeState, "Display the Copy Mode menu to quickly change modes for the active profile.")
            '
            'ctxReviewSettings_CopyModeState
            '
            Me.ctxReviewSettings_CopyModeState.Items.AddRange(New ToolStripItem() {Me.ctxReviewSettings_CopyModeState_Simulation, Me.ctxReviewSettings_CopyModeState_CreateFolders, Me.ctxReviewSettings_CopyModeState_Copy, Me.ctxReviewSettings_CopyModeState_Move, Me.ctxReviewSettings_CopyModeState_Separator, Me.ctxReviewSettings_CopyModeState_Delete})
            Me.ctxReviewSettings_CopyModeState.Name = "ctxReviewSettings_CopyModeState"
            Me.ctxReviewSettings_CopyModeState.Size = New Size(150, 120)
            '
            'ctxReviewSettings_CopyModeState_Simulation
            '
            Me.ctxReviewSettings_CopyModeState_Simulation.ForeColor = Color.ForestGreen
            Me.ctxReviewSettings_CopyModeState_Simulation.Name = "ctxReviewSettings_CopyModeState_Simulation"
            Me.ctxReviewSettings_CopyModeState_Simulation.Size = New Size(149, 22)
            Me.ctxReviewSettings_CopyModeState_Simulation.Text = "Simulation"
            Me.ctxReviewSettings_CopyModeState_Simulation.ToolTipText = "Do not copy, move, or delete; instead, simulate and show the results"
            '
            'ctxReviewSettings_CopyModeState_CreateFolders
            '
            Me.ctxReviewSettings_CopyModeState_CreateFolders.ForeColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.ctxReviewSettings_CopyModeState_CreateFolders.Name = "ctxReviewSettings_CopyModeState_CreateFolders"
            Me.ctxReviewSettings_CopyModeState_CreateFolders.Size = New Size(149, 22)
            Me.ctxReviewSettings_CopyModeState_CreateFolders.Text = "Create Folders"
            Me.ctxReviewSettings_CopyModeState_CreateFolders.ToolTipText = "Create any sub-folders as normal but do not copy/move any files into them"
            '
            'ctxReviewSettings_CopyModeState_Copy
            '
            Me.ctxReviewSettings_CopyModeState_Copy.ForeColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(70, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.ctxReviewSettings_CopyModeState_Copy.Name = "ctxReviewSettings_CopyModeState_Copy"
            Me.ctxReviewSettings_CopyModeState_Copy.Size = New Size(149, 22)
            Me.ctxReviewSettings_CopyModeState_Copy.Text = "Copy"
            Me.ctxReviewSettings_CopyModeState_Copy.ToolTipText = "Copy items; the originals will not be modified in any way"
            '
            'ctxReviewSettings_CopyModeState_Move
            '
            Me.ctxReviewSettings_CopyModeState_Move.ForeColor = Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.ctxReviewSettings_CopyModeState_Move.Name = "ctxReviewSettings_CopyModeState_Move"
            Me.ctxReviewSettings_CopyModeState_Move.Size = New Size(149, 22)
            Me.ctxReviewSettings_CopyModeState_Move.Text = "Move"
            Me.ctxReviewSettings_CopyModeState_Move.ToolTipText = "Move items; the originals will be moved"
            '
            'ctxReviewSettings_CopyModeState_Separator
            '
            Me.ctxReviewSettings_CopyModeState_Separator.Name = "ctxReviewSettings_CopyModeState_Separator"
            Me.ctxReviewSettings_CopyModeState_Separator.Size = New Size(146, 6)
            '
            'ctxReviewSettings_CopyModeState_Delete
            '
            Me.ctxReviewSettings_CopyModeState_Delete.ForeColor = Color.Red
            Me.ctxReviewSettings_CopyModeState_Delete.Name = "ctxReviewSettings_CopyModeState_Delete"
            Me.ctxReviewSettings_CopyModeState_Delete.Size = New Size(149, 22)
            Me.ctxReviewSettings_CopyModeState_Delete.Text = "Delete"
            Me.ctxReviewSettings_CopyModeState_Delete.ToolTipText = "Delete items; the originals will be moved (BE CAREFUL!)"
            '
            'lnkReviewSettings_Verify
            '
            Me.lnkReviewSettings_Verify.BackColor = Color.Transparent
            Me.lnkReviewSettings_Verify.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkReviewSettings_Verify.Location = New Point(431, 6)
            Me.lnkReviewSettings_Verify.Name = "lnkReviewSettings_Verify"
            Me.lnkReviewSettings_Verify.Size = New Size(140, 15)
            Me.lnkReviewSettings_Verify.TabIndex = 0
            Me.lnkReviewSettings_Verify.TabStop = True
            Me.lnkReviewSettings_Verify.Text = "&Verify Settings"
            Me.lnkReviewSettings_Verify.TextAlign = Drawing.ContentAlignment.TopRight
            Me.ToolTip.SetToolTip(Me.lnkReviewSettings_Verify, "|Checks to ensure the profile and its settings are valid.||Ctrl+Shift+V")
            '
            'BorderPanel2
            '
            Me.BorderPanel2.BorderColor = Color.Silver
            Me.BorderPanel2.Controls.Add(Me.picReviewSettings_Start)
            Me.BorderPanel2.Controls.Add(Me.chkReviewSettings_EnsureItemsExist)
            Me.BorderPanel2.Controls.Add(Me.cmdReviewSettings_Start)
            Me.BorderPanel2.Controls.Add(Me.rtbReviewSettings_Text)
            Me.BorderPanel2.Controls.Add(Me.ListView1)
            Me.BorderPanel2.Controls.Add(Me.SimpleGradientPanel2)
            Me.BorderPanel2.Location = New Point(0, 25)
            Me.BorderPanel2.Name = "BorderPanel2"
            Me.BorderPanel2.Size = New Size(576, 318)
            Me.BorderPanel2.TabIndex = 2
            '
            'picReviewSettings_Start
            '
            Me.picReviewSettings_Start.Cursor = Cursors.Hand
            Me.picReviewSettings_Start.Image = My.Resources.Resources.arrow_down_green
            Me.picReviewSettings_Start.Location = New Point(491, 239)
            Me.picReviewSettings_Start.Name = "picReviewSettings_Start"
            Me.picReviewSettings_Start.Size = New Size(48, 48)
            Me.picReviewSettings_Start.SizeMode = PictureBoxSizeMode.AutoSize
            Me.picReviewSettings_Start.TabIndex = 3
            Me.picReviewSettings_Start.TabStop = False
            Me.picReviewSettings_Start.Visible = False
            '
            'chkReviewSettings_EnsureItemsExist
            '
            Me.chkReviewSettings_EnsureItemsExist.CheckAlign = Drawing.ContentAlignment.MiddleRight
            Me.chkReviewSettings_EnsureItemsExist.FlatStyle = FlatStyle.System
            Me.chkReviewSettings_EnsureItemsExist.Location = New Point(144, 294)
            Me.chkReviewSettings_EnsureItemsExist.Name = "chkReviewSettings_EnsureItemsExist"
            Me.chkReviewSettings_EnsureItemsExist.Size = New Size(303, 17)
            Me.chkReviewSettings_EnsureItemsExist.TabIndex = 0
            Me.chkReviewSettings_EnsureItemsExist.Text = "Ensure all source items &exist before processing "
            Me.chkReviewSettings_EnsureItemsExist.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.ToolTip.SetToolTip(Me.chkReviewSettings_EnsureItemsExist, "If enabled, processing will only start if all of the source items exist.")
            Me.chkReviewSettings_EnsureItemsExist.UseVisualStyleBackColor = True
            '
            'cmdReviewSettings_Start
            '
            Me.cmdReviewSettings_Start.FlatStyle = FlatStyle.System
            Me.cmdReviewSettings_Start.Font = New Font("Tahoma", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Me.cmdReviewSettings_Start.Location = New Point(453, 290)
            Me.cmdReviewSettings_Start.Name = "cmdReviewSettings_Start"
            Me.cmdReviewSettings_Start.Size = New Size(119, 24)
            Me.cmdReviewSettings_Start.TabIndex = 1
            Me.cmdReviewSettings_Start.Text = "&Start Processing"
            Me.ToolTip.SetToolTip(Me.cmdReviewSettings_Start, "|Start the sieving process if the currently active profile is valid.||Ctrl+Shift+S")
            Me.cmdReviewSettings_Start.UseVisualStyleBackColor = True
            '
            'rtbReviewSettings_Text
            '
            Me.rtbReviewSettings_Text.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.rtbReviewSettings_Text.BorderStyle = BorderStyle.None
            Me.rtbReviewSettings_Text.Location = New Point(14, 13)
            Me.rtbReviewSettings_Text.Name = "rtbReviewSettings_Text"
            Me.rtbReviewSettings_Text.ReadOnly = True
            Me.rtbReviewSettings_Text.Size = New Size(549, 275)
            Me.rtbReviewSettings_Text.TabIndex = 2
            Me.rtbReviewSettings_Text.Text = ""
            '
            'ListView1
            '
            Me.ListView1.Anchor = CType((((AnchorStyles.Top Or AnchorStyles.Bottom) _
            Or AnchorStyles.Left) _
            Or AnchorStyles.Right), AnchorStyles)
            Me.ListView1.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.ListView1.BorderStyle = BorderStyle.None
            Me.ListView1.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader1})
            Me.ListView1.HeaderStyle = ColumnHeaderStyle.None
            Me.ListView1.HideSelection = False
            Me.ListView1.Location = New Point(13, 11)
            Me.ListView1.MultiSelect = False
            Me.ListView1.Name = "ListView1"
            Me.ListView1.Size = New Size(552, 270)
            Me.ListView1.TabIndex = 0
            Me.ListView1.UseCompatibleStateImageBehavior = False
            Me.ListView1.View = View.Details
            '
            'ColumnHeader1
            '
            Me.ColumnHeader1.Text = "Name"
            Me.ColumnHeader1.Width = 310
            '
            'SimpleGradientPanel2
            '
            Me.SimpleGradientPanel2.BorderColor = SystemColors.ButtonShadow
            Me.SimpleGradientPanel2.EndColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.SimpleGradientPanel2.Location = New Point(1, 1)
            Me.SimpleGradientPanel2.Name = "SimpleGradientPanel2"
            Me.SimpleGradientPanel2.Size = New Size(574, 9)
            Me.SimpleGradientPanel2.StartColor = Color.Gainsboro
            Me.SimpleGradientPanel2.TabIndex = 1
            '
            'panelOptions
            '
            Me.panelOptions.Controls.Add(Me.radOptions_CopyMode_CreateFolders)
            Me.panelOptions.Controls.Add(Me.chkOptions_CopyMode_Delete_ToRecycleBin)
            Me.panelOptions.Controls.Add(Me.picOptions_CopyMode_Delete)
            Me.panelOptions.Controls.Add(Me.radOptions_CopyMode_Delete)
            Me.panelOptions.Controls.Add(Me.Label7)
            Me.panelOptions.Controls.Add(Me.sepOptions_MethodAndModifiers)
            Me.panelOptions.Controls.Add(Me.radOptions_CopyMode_Simulate)
            Me.panelOptions.Controls.Add(Me.radOptions_CopyMode_Move)
            Me.panelOptions.Controls.Add(Me.labOptions_CopyMode)
            Me.panelOptions.Controls.Add(Me.Label4)
            Me.panelOptions.Controls.Add(Me.radOptions_CopyMode_Copy)
            Me.panelOptions.Controls.Add(Me.sepOptions_CopyMode)
            Me.panelOptions.Controls.Add(Me.labOptions_Method)
            Me.panelOptions.Controls.Add(Me.cmdOptions_Method)
            Me.panelOptions.Controls.Add(Me.labOptions_Modifiers)
            Me.panelOptions.Controls.Add(Me.cmdOptions_Modifiers)
            Me.panelOptions.Controls.Add(Me.Label6)
            Me.panelOptions.Location = New Point(151, 65)
            Me.panelOptions.Name = "panelOptions"
            Me.panelOptions.Size = New Size(583, 350)
            Me.panelOptions.TabIndex = 10
            '
            'radOptions_CopyMode_CreateFolders
            '
            Me.radOptions_CopyMode_CreateFolders.AutoSize = True
            Me.radOptions_CopyMode_CreateFolders.BackColor = Color.Transparent
            Me.radOptions_CopyMode_CreateFolders.ForeColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(105, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.radOptions_CopyMode_CreateFolders.Location = New Point(69, 228)
            Me.radOptions_CopyMode_CreateFolders.Name = "radOptions_CopyMode_CreateFolders"
            Me.radOptions_CopyMode_CreateFolders.Size = New Size(303, 17)
            Me.radOptions_CopyMode_CreateFolders.TabIndex = 33
            Me.radOptions_CopyMode_CreateFolders.Text = "Create &folders but don't copy or move any files into them."
            Me.ToolTip.SetToolTip(Me.radOptions_CopyMode_CreateFolders, resources.GetString("radOptions_CopyMode_CreateFolders.ToolTip"))
            Me.radOptions_CopyMode_CreateFolders.UseVisualStyleBackColor = False
            '
            'chkOptions_CopyMode_Delete_ToRecycleBin
            '
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.AutoSize = True
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.BackColor = Color.Transparent
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.Enabled = False
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.Location = New Point(161, 308)
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.Name = "chkOptions_CopyMode_Delete_ToRecycleBin"
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.Size = New Size(334, 17)
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.TabIndex = 6
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.Text = "Delete items to the Recycle &Bin instead of immediately from disk."
            Me.ToolTip.SetToolTip(Me.chkOptions_CopyMode_Delete_ToRecycleBin, "Delete to Recycle &Bin|Instead of outright deleting files from disk, delete them " &
        "to the recycle bin instead so they can be recovered if required.||Alt+B")
            Me.chkOptions_CopyMode_Delete_ToRecycleBin.UseVisualStyleBackColor = False
            '
            'picOptions_CopyMode_Delete
            '
            Me.picOptions_CopyMode_Delete.BackColor = Color.Transparent
            Me.picOptions_CopyMode_Delete.Image = My.Resources.Resources.sign_warning16
            Me.picOptions_CopyMode_Delete.Location = New Point(49, 288)
            Me.picOptions_CopyMode_Delete.Name = "picOptions_CopyMode_Delete"
            Me.picOptions_CopyMode_Delete.Size = New Size(16, 16)
            Me.picOptions_CopyMode_Delete.SizeMode = PictureBoxSizeMode.AutoSize
            Me.picOptions_CopyMode_Delete.TabIndex = 32
            Me.picOptions_CopyMode_Delete.TabStop = False
            Me.ToolTip.SetToolTip(Me.picOptions_CopyMode_Delete, "Delete Source Items|Ensure you perform a SIMULATION run before enabling this as t" &
        "his will DELETE files!|WARNING")
            Me.picOptions_CopyMode_Delete.Visible = False
            '
            'radOptions_CopyMode_Delete
            '
            Me.radOptions_CopyMode_Delete.AutoSize = True
            Me.radOptions_CopyMode_Delete.BackColor = Color.Transparent
            Me.radOptions_CopyMode_Delete.Enabled = False
            Me.radOptions_CopyMode_Delete.ForeColor = Color.Red
            Me.radOptions_CopyMode_Delete.Location = New Point(69, 288)
            Me.radOptions_CopyMode_Delete.Name = "radOptions_CopyMode_Delete"
            Me.radOptions_CopyMode_Delete.Size = New Size(419, 17)
            Me.radOptions_CopyMode_Delete.TabIndex = 5
            Me.radOptions_CopyMode_Delete.Text = "&Delete items from their sources; any items matched by the Method will be deleted" &
    "."
            Me.ToolTip.SetToolTip(Me.radOptions_CopyMode_Delete, "&Delete|Delete items. The originals will be deleted and NOT copied or moved to the" &
        " destination." & vbCrLf & vbCrLf & "Be careful with this setting.|WARNING|Alt+D")
            Me.radOptions_CopyMode_Delete.UseVisualStyleBackColor = False
            '
            'Label7
            '
            Me.Label7.BackColor = Color.Transparent
            Me.Label7.Image = My.Resources.Resources.about1
            Me.Label7.Location = New Point(30, 33)
            Me.Label7.Name = "Label7"
            Me.Label7.Size = New Size(25, 25)
            Me.Label7.TabIndex = 29
            '
            'sepOptions_MethodAndModifiers
            '
            Me.sepOptions_MethodAndModifiers.BackColor = Color.Transparent
            Me.sepOptions_MethodAndModifiers.DisabledForeColor = SystemColors.GrayText
            Me.sepOptions_MethodAndModifiers.ForeColor = SystemColors.ControlText
            Me.sepOptions_MethodAndModifiers.Location = New Point(15, 17)
            Me.sepOptions_MethodAndModifiers.Name = "sepOptions_MethodAndModifiers"
            Me.sepOptions_MethodAndModifiers.Size = New Size(541, 15)
            Me.sepOptions_MethodAndModifiers.TabIndex = 28
            Me.sepOptions_MethodAndModifiers.Text = "Method && Modifiers"
            '
            'radOptions_CopyMode_Simulate
            '
            Me.radOptions_CopyMode_Simulate.AutoSize = True
            Me.radOptions_CopyMode_Simulate.BackColor = Color.Transparent
            Me.radOptions_CopyMode_Simulate.ForeColor = Color.ForestGreen
            Me.radOptions_CopyMode_Simulate.Location = New Point(69, 209)
            Me.radOptions_CopyMode_Simulate.Name = "radOptions_CopyMode_Simulate"
            Me.radOptions_CopyMode_Simulate.Size = New Size(401, 17)
            Me.radOptions_CopyMode_Simulate.TabIndex = 2
            Me.radOptions_CopyMode_Simulate.Text = "Simulatio&n mode. Do not copy, move, or delete; instead only show the results."
            Me.ToolTip.SetToolTip(Me.radOptions_CopyMode_Simulate, "Simulatio&n|Do not copy, move, or delete; instead, simulate the entire process and" &
        " show the results without modifying anything on the file system.||Alt+N")
            Me.radOptions_CopyMode_Simulate.UseVisualStyleBackColor = False
            '
            'radOptions_CopyMode_Move
            '
            Me.radOptions_CopyMode_Move.AutoSize = True
            Me.radOptions_CopyMode_Move.BackColor = Color.Transparent
            Me.radOptions_CopyMode_Move.ForeColor = Color.FromArgb(CType(CType(160, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.radOptions_CopyMode_Move.Location = New Point(69, 267)
            Me.radOptions_CopyMode_Move.Name = "radOptions_CopyMode_Move"
            Me.radOptions_CopyMode_Move.Size = New Size(294, 17)
            Me.radOptions_CopyMode_Move.TabIndex = 4
            Me.radOptions_CopyMode_Move.Text = "&Move items to their destinations, removing the originals."
            Me.ToolTip.SetToolTip(Me.radOptions_CopyMode_Move, "&Move|Move items. The files will be moved from their original locations and into t" &
        "he destination." & vbCrLf & vbCrLf & "Files that are skipped (for whatever reason) will be lef" &
        "t at their original location.|WARNING|Alt+M")
            Me.radOptions_CopyMode_Move.UseVisualStyleBackColor = False
            '
            'labOptions_CopyMode
            '
            Me.labOptions_CopyMode.BackColor = Color.Transparent
            Me.labOptions_CopyMode.ForeColor = SystemColors.ControlDarkDark
            Me.labOptions_CopyMode.Location = New Point(56, 171)
            Me.labOptions_CopyMode.Name = "labOptions_CopyMode"
            Me.labOptions_CopyMode.Size = New Size(479, 33)
            Me.labOptions_CopyMode.TabIndex = 25
            Me.labOptions_CopyMode.Text = "Specify how FileSieve should copy items to the destination. Any of these modes ca" &
    "n be disabled on a per-profile basis via the profile manager contained within St" &
    "ep 1."
            '
            'Label4
            '
            Me.Label4.BackColor = Color.Transparent
            Me.Label4.Image = My.Resources.Resources.about1
            Me.Label4.Location = New Point(30, 167)
            Me.Label4.Name = "Label4"
            Me.Label4.Size = New Size(25, 25)
            Me.Label4.TabIndex = 24
            '
            'radOptions_CopyMode_Copy
            '
            Me.radOptions_CopyMode_Copy.AutoSize = True
            Me.radOptions_CopyMode_Copy.BackColor = Color.Transparent
            Me.radOptions_CopyMode_Copy.ForeColor = Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(0, Byte), Integer))
            Me.radOptions_CopyMode_Copy.Location = New Point(69, 247)
            Me.radOptions_CopyMode_Copy.Name = "radOptions_CopyMode_Copy"
            Me.radOptions_CopyMode_Copy.Size = New Size(323, 17)
            Me.radOptions_CopyMode_Copy.TabIndex = 3
            Me.radOptions_CopyMode_Copy.Text = "&Copy items to their destinations, leaving the originals in-place."
            Me.ToolTip.SetToolTip(Me.radOptions_CopyMode_Copy, "&Copy|Copy items. The original files will be copied to the destination but will s" &
        "till be left intact at their original location.||Alt+C")
            Me.radOptions_CopyMode_Copy.UseVisualStyleBackColor = False
            '
            'sepOptions_CopyMode
            '
            Me.sepOptions_CopyMode.BackColor = Color.Transparent
            Me.sepOptions_CopyMode.DisabledForeColor = SystemColors.GrayText
            Me.sepOptions_CopyMode.ForeColor = SystemColors.ControlText
            Me.sepOptions_CopyMode.Location = New Point(15, 151)
            Me.sepOptions_CopyMode.Name = "sepOptions_CopyMode"
            Me.sepOptions_CopyMode.Size = New Size(541, 15)
            Me.sepOptions_CopyMode.TabIndex = 22
            Me.sepOptions_CopyMode.Text = "Copy Mode"
            '
            'labOptions_Method
            '
            Me.labOptions_Method.BackColor = Color.Transparent
            Me.labOptions_Method.ForeColor = Color.Green
            Me.labOptions_Method.Location = New Point(151, 81)
            Me.labOptions_Method.Name = "labOptions_Method"
            Me.labOptions_Method.Size = New Size(405, 28)
            Me.labOptions_Method.TabIndex = 6
            Me.labOptions_Method.Text = "- none -"
            Me.ToolTip.SetToolTip(Me.labOptions_Method, "The currently active Method that will process the source items that are within St" &
        "ep 1.")
            Me.labOptions_Method.UseMnemonic = False
            '
            'cmdOptions_Method
            '
            Me.cmdOptions_Method.FlatStyle = FlatStyle.System
            Me.cmdOptions_Method.Location = New Point(68, 77)
            Me.cmdOptions_Method.Name = "cmdOptions_Method"
            Me.cmdOptions_Method.Size = New Size(77, 23)
            Me.cmdOptions_Method.TabIndex = 0
            Me.cmdOptions_Method.Text = "M&ethod"
            Me.ToolTip.SetToolTip(Me.cmdOptions_Method, "&Method|Select the Method that should be used for processing the selected Source " &
        "Items." & vbCrLf & vbCrLf & "A Method dictates how the files with the Source Items should be sort" &
        "ed.||Alt+M")
            Me.cmdOptions_Method.UseVisualStyleBackColor = True
            '
            'labOptions_Modifiers
            '
            Me.labOptions_Modifiers.BackColor = Color.Transparent
            Me.labOptions_Modifiers.ForeColor = Color.Green
            Me.labOptions_Modifiers.Location = New Point(151, 115)
            Me.labOptions_Modifiers.Name = "labOptions_Modifiers"
            Me.labOptions_Modifiers.Size = New Size(405, 34)
            Me.labOptions_Modifiers.TabIndex = 4
            Me.labOptions_Modifiers.Text = "- none -"
            Me.ToolTip.SetToolTip(Me.labOptions_Modifiers, "The currently active Modifier(s) that will modify the source items that are withi" &
        "n Step 1.")
            Me.labOptions_Modifiers.UseMnemonic = False
            '
            'cmdOptions_Modifiers
            '
            Me.cmdOptions_Modifiers.FlatStyle = FlatStyle.System
            Me.cmdOptions_Modifiers.Location = New Point(68, 110)
            Me.cmdOptions_Modifiers.Name = "cmdOptions_Modifiers"
            Me.cmdOptions_Modifiers.Size = New Size(77, 23)
            Me.cmdOptions_Modifiers.TabIndex = 1
            Me.cmdOptions_Modifiers.Text = "M&odifiers"
            Me.ToolTip.SetToolTip(Me.cmdOptions_Modifiers, resources.GetString("cmdOptions_Modifiers.ToolTip"))
            Me.cmdOptions_Modifiers.UseVisualStyleBackColor = True
            '
            'Label6
            '
            Me.Label6.BackColor = Color.Transparent
            Me.Label6.ForeColor = SystemColors.ControlDarkDark
            Me.Label6.ImageAlign = Drawing.ContentAlignment.TopLeft
            Me.Label6.Location = New Point(56, 37)
            Me.Label6.Name = "Label6"
            Me.Label6.Size = New Size(479, 38)
            Me.Label6.TabIndex = 30
            Me.Label6.Text = "A Method tells FileSieve how source items should be sorted, and a Modifier applie" &
    "s any changes after sorting has been performed (eg. changing the casing of filen" &
    "ames)."
            '
            'panelProcessing
            '
            Me.panelProcessing.Controls.Add(Me.lnkProcessing_GarbageCollect)
            Me.panelProcessing.Controls.Add(Me.cboProcessing_WhenComplete)
            Me.panelProcessing.Controls.Add(Me.labProcessing_WhenComplete)
            Me.panelProcessing.Controls.Add(Me.cmdProcessing_Stop)
            Me.panelProcessing.Controls.Add(Me.lvwProcessing_Status)
            Me.panelProcessing.Controls.Add(Me.cmdProcessing_PauseResume)
            Me.panelProcessing.Controls.Add(Me.graProcessing_Complete)
            Me.panelProcessing.Controls.Add(Me.prgProcessing_Progress)
            Me.panelProcessing.Location = New Point(151, 65)
            Me.panelProcessing.Name = "panelProcessing"
            Me.panelProcessing.Size = New Size(583, 350)
            Me.panelProcessing.TabIndex = 11
            '
            'lnkProcessing_GarbageCollect
            '
            Me.lnkProcessing_GarbageCollect.AutoSize = True
            Me.lnkProcessing_GarbageCollect.BackColor = Color.Transparent
            Me.lnkProcessing_GarbageCollect.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkProcessing_GarbageCollect.Location = New Point(392, 326)
            Me.lnkProcessing_GarbageCollect.Name = "lnkProcessing_GarbageCollect"
            Me.lnkProcessing_GarbageCollect.Size = New Size(21, 13)
            Me.lnkProcessing_GarbageCollect.TabIndex = 38
            Me.lnkProcessing_GarbageCollect.TabStop = True
            Me.lnkProcessing_GarbageCollect.Text = "&GC"
            Me.ToolTip.SetToolTip(Me.lnkProcessing_GarbageCollect, "&Garbage Collection|Force the Garbage Collector to release any memory it can; on" &
        "ly do this during processing if you know what this means as performance may tempo" &
        "rarily stall.|WARNING|Alt+G")
            Me.lnkProcessing_GarbageCollect.Visible = False
            '
            'cboProcessing_WhenComplete
            '
            Me.cboProcessing_WhenComplete.BackColor = Color.White
            Me.cboProcessing_WhenComplete.ComboBoxStyle = ComboBoxEx.ComboBoxStyleFlag.Normal
            Me.cboProcessing_WhenComplete.DrawMode = DrawMode.OwnerDrawVariable
            Me.cboProcessing_WhenComplete.DropDownBackEndColor = SystemColors.Window
            Me.cboProcessing_WhenComplete.DropDownBackStartColor = SystemColors.Window
            Me.cboProcessing_WhenComplete.DropDownHeight = 200
            Me.cboProcessing_WhenComplete.DropDownStyle = ComboBoxStyle.DropDownList
            Me.cboProcessing_WhenComplete.Enabled = False
            Me.cboProcessing_WhenComplete.FormattingEnabled = True
            Me.cboProcessing_WhenComplete.HighlightOverrideColor = Color.Empty
            Me.cboProcessing_WhenComplete.HighlightStyle = ComboBoxEx.HighlightStyleFlag.Normal
            Me.cboProcessing_WhenComplete.IndentWidth = 16
            Me.cboProcessing_WhenComplete.IntegralHeight = False
            Me.cboProcessing_WhenComplete.Location = New Point(94, 322)
            Me.cboProcessing_WhenComplete.Name = "cboProcessing_WhenComplete"
            Me.cboProcessing_WhenComplete.Size = New Size(231, 22)
            Me.cboProcessing_WhenComplete.TabIndex = 3
            Me.ToolTip.SetToolTip(Me.cboProcessing_WhenComplete, "When Complete|The Action to perform once sieving has completed.")
            '
            'labProcessing_WhenComplete
            '
            Me.labProcessing_WhenComplete.AutoSize = True
            Me.labProcessing_WhenComplete.BackColor = Color.Transparent
            Me.labProcessing_WhenComplete.Location = New Point(7, 326)
            Me.labProcessing_WhenComplete.Name = "labProcessing_WhenComplete"
            Me.labProcessing_WhenComplete.Size = New Size(83, 13)
            Me.labProcessing_WhenComplete.TabIndex = 2
            Me.labProcessing_WhenComplete.Text = "&When Complete"
            Me.ToolTip.SetToolTip(Me.labProcessing_WhenComplete, "&When Complete|The Action to perform once sieving has completed.")
            '
            'cmdProcessing_Stop
            '
            Me.cmdProcessing_Stop.Enabled = False
            Me.cmdProcessing_Stop.Image = My.Resources.Resources.media_stop_red
            Me.cmdProcessing_Stop.Location = New Point(498, 320)
            Me.cmdProcessing_Stop.Name = "cmdProcessing_Stop"
            Me.cmdProcessing_Stop.Size = New Size(79, 26)
            Me.cmdProcessing_Stop.TabIndex = 1
            Me.cmdProcessing_Stop.Text = " &Stop"
            Me.cmdProcessing_Stop.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.cmdProcessing_Stop.TextImageRelation = TextImageRelation.ImageBeforeText
            Me.ToolTip.SetToolTip(Me.cmdProcessing_Stop, "Stop|Stop the sieving process.||Alt+S")
            Me.cmdProcessing_Stop.UseVisualStyleBackColor = True
            '
            'lvwProcessing_Status
            '
            Me.lvwProcessing_Status.AlternateLineColor = Color.Empty
            Me.lvwProcessing_Status.BackColor = SystemColors.Control
            Me.lvwProcessing_Status.Columns.AddRange(New ColumnHeader() {Me.lvwProcessing_Status_Name, Me.lvwProcessing_Status_Value})
            Me.lvwProcessing_Status.FullRowSelect = True
            Me.lvwProcessing_Status.HeaderStyle = ColumnHeaderStyle.None
            Me.lvwProcessing_Status.HideSelection = False
            Me.lvwProcessing_Status.InsertionMarkColor = SystemColors.HotTrack
            Me.lvwProcessing_Status.Location = New Point(0, 0)
            Me.lvwProcessing_Status.MultiSelect = False
            Me.lvwProcessing_Status.Name = "lvwProcessing_Status"
            Me.lvwProcessing_Status.ShowItemToolTips = True
            Me.lvwProcessing_Status.Size = New Size(576, 292)
            Me.lvwProcessing_Status.SmallImageList = Me.imlImages
            Me.lvwProcessing_Status.TabIndex = 5
            Me.lvwProcessing_Status.UseCompatibleStateImageBehavior = False
            Me.lvwProcessing_Status.View = View.Details
            '
            'lvwProcessing_Status_Name
            '
            Me.lvwProcessing_Status_Name.Text = "Name"
            Me.lvwProcessing_Status_Name.Width = 164
            '
            'lvwProcessing_Status_Value
            '
            Me.lvwProcessing_Status_Value.Text = "Value"
            Me.lvwProcessing_Status_Value.Width = 407
            '
            'imlImages
            '
            Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), ImageListStreamer)
            Me.imlImages.TransparentColor = Color.Transparent
            Me.imlImages.Images.SetKeyName(0, "itemProgress")
            Me.imlImages.Images.SetKeyName(1, "remainingTime")
            Me.imlImages.Images.SetKeyName(2, "elapsedTime")
            Me.imlImages.Images.SetKeyName(3, "createdFolders")
            Me.imlImages.Images.SetKeyName(4, "skippedItems")
            Me.imlImages.Images.SetKeyName(5, "erroredItems")
            Me.imlImages.Images.SetKeyName(6, "currentItem")
            '
            'cmdProcessing_PauseResume
            '
            Me.cmdProcessing_PauseResume.Enabled = False
            Me.cmdProcessing_PauseResume.Image = My.Resources.Resources.media_pause
            Me.cmdProcessing_PauseResume.Location = New Point(416, 320)
            Me.cmdProcessing_PauseResume.Name = "cmdProcessing_PauseResume"
            Me.cmdProcessing_PauseResume.Size = New Size(79, 26)
            Me.cmdProcessing_PauseResume.TabIndex = 0
            Me.cmdProcessing_PauseResume.Text = " &Pause"
            Me.cmdProcessing_PauseResume.TextAlign = Drawing.ContentAlignment.MiddleRight
            Me.cmdProcessing_PauseResume.TextImageRelation = TextImageRelation.ImageBeforeText
            Me.ToolTip.SetToolTip(Me.cmdProcessing_PauseResume, resources.GetString("cmdProcessing_PauseResume.ToolTip"))
            Me.cmdProcessing_PauseResume.UseVisualStyleBackColor = True
            '
            'graProcessing_Complete
            '
            Me.graProcessing_Complete.BorderColor = SystemColors.ControlDark
            Me.graProcessing_Complete.BorderHighlight = SystemColors.ControlDark
            Me.graProcessing_Complete.BorderLowlight = SystemColors.ControlLightLight
            Me.graProcessing_Complete.Borders = CType(Sides.Top Or Sides.Right, Sides)
            Me.graProcessing_Complete.BordersStyle = Border3DStyle.Flat
            Me.graProcessing_Complete.Cursor = Cursors.Hand
            Me.graProcessing_Complete.EndColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.graProcessing_Complete.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.graProcessing_Complete.HighlightAlpha = 0
            Me.graProcessing_Complete.Location = New Point(1, 295)
            Me.graProcessing_Complete.MiddleColor = SystemColors.Info
            Me.graProcessing_Complete.Name = "graProcessing_Complete"
            Me.graProcessing_Complete.PanelStyle = GradientPanel.GradientStyleFlag.Start
            Me.graProcessing_Complete.Size = New Size(574, 22)
            Me.graProcessing_Complete.StartColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.graProcessing_Complete.TabIndex = 4
            Me.graProcessing_Complete.TextColor = SystemColors.GrayText
            Me.graProcessing_Complete.TextString = "- Processing has Completed; Click this banner to open the Destination  -"
            Me.graProcessing_Complete.TitleColor = SystemColors.ControlText
            Me.graProcessing_Complete.TitleFont = New Font("Arial", 12.0!, FontStyle.Bold)
            Me.ToolTip.SetToolTip(Me.graProcessing_Complete, "Open Root Destination|Clicking the banner will open the destination location withi" &
        "n Windows.")
            Me.graProcessing_Complete.Visible = False
            '
            'prgProcessing_Progress
            '
            Me.prgProcessing_Progress.Location = New Point(0, 295)
            Me.prgProcessing_Progress.Name = "prgProcessing_Progress"
            Me.prgProcessing_Progress.Size = New Size(576, 22)
            Me.prgProcessing_Progress.Style = ProgressBarStyle.Continuous
            Me.prgProcessing_Progress.TabIndex = 16
            Me.ToolTip.SetToolTip(Me.prgProcessing_Progress, "Completed Percentage|The current progress of the sieving process.")
            '
            'panelResults
            '
            Me.panelResults.Location = New Point(151, 65)
            Me.panelResults.Name = "panelResults"
            Me.panelResults.Size = New Size(583, 350)
            Me.panelResults.TabIndex = 12
            '
            'tmrStartButtonAnimation
            '
            Me.tmrStartButtonAnimation.Interval = 16
            '
            'tmrRegisteredPluginVersionCheck
            '
            Me.tmrRegisteredPluginVersionCheck.Interval = 250
            '
            'tmrLogHasErrors
            '
            Me.tmrLogHasErrors.Interval = 30
            '
            'tmrInitialiseAccount
            '
            Me.tmrInitialiseAccount.Interval = 350
            '
            'tmrUpdateCheck
            '
            Me.tmrUpdateCheck.Interval = 2500
            '
            'ctxMenu_Extras
            '
            Me.ctxMenu_Extras.Items.AddRange(New ToolStripItem() {Me.ctxMenu_Extras_RegexEditor, Me.ctxMenu_Extras_DateTimeEditor, Me.ctxMenu_Extras_Separator1, Me.ctxMenu_Extras_FolderCreator, Me.ctxMenu_Extras_FileAttributes, Me.ctxMenu_Extras_Separator2, Me.ctxMenu_Extras_LanguageEditor, Me.ctxMenu_Extras_InterfaceEditor})
            Me.ctxMenu_Extras.Name = "ctxMenu_Extras"
            Me.ctxMenu_Extras.Size = New Size(164, 148)
            '
            'ctxMenu_Extras_RegexEditor
            '
            Me.ctxMenu_Extras_RegexEditor.Image = My.Resources.Resources._16_RegularExpression
            Me.ctxMenu_Extras_RegexEditor.Name = "ctxMenu_Extras_RegexEditor"
            Me.ctxMenu_Extras_RegexEditor.Size = New Size(163, 22)
            Me.ctxMenu_Extras_RegexEditor.Text = "Regex Editor"
            '
            'ctxMenu_Extras_DateTimeEditor
            '
            Me.ctxMenu_Extras_DateTimeEditor.Image = My.Resources.Resources.calendarMetro16
            Me.ctxMenu_Extras_DateTimeEditor.Name = "ctxMenu_Extras_DateTimeEditor"
            Me.ctxMenu_Extras_DateTimeEditor.Size = New Size(163, 22)
            Me.ctxMenu_Extras_DateTimeEditor.Text = "Date-Time Editor"
            '
            'ctxMenu_Extras_Separator1
            '
            Me.ctxMenu_Extras_Separator1.Name = "ctxMenu_Extras_Separator1"
            Me.ctxMenu_Extras_Separator1.Size = New Size(160, 6)
            '
            'ctxMenu_Extras_FolderCreator
            '
            Me.ctxMenu_Extras_FolderCreator.Image = My.Resources.Resources.folder_new
            Me.ctxMenu_Extras_FolderCreator.Name = "ctxMenu_Extras_FolderCreator"
            Me.ctxMenu_Extras_FolderCreator.Size = New Size(163, 22)
            Me.ctxMenu_Extras_FolderCreator.Text = "&Folder Creator"
            '
            'ctxMenu_Extras_FileAttributes
            '
            Me.ctxMenu_Extras_FileAttributes.Name = "ctxMenu_Extras_FileAttributes"
            Me.ctxMenu_Extras_FileAttributes.Size = New Size(163, 22)
            Me.ctxMenu_Extras_FileAttributes.Text = "File Attributes"
            '
            'ctxMenu_Extras_Separator2
            '
            Me.ctxMenu_Extras_Separator2.Name = "ctxMenu_Extras_Separator2"
            Me.ctxMenu_Extras_Separator2.Size = New Size(160, 6)
            '
            'ctxMenu_Extras_LanguageEditor
            '
            Me.ctxMenu_Extras_LanguageEditor.Name = "ctxMenu_Extras_LanguageEditor"
            Me.ctxMenu_Extras_LanguageEditor.Size = New Size(163, 22)
            Me.ctxMenu_Extras_LanguageEditor.Text = "Language Editor"
            '
            'ctxMenu_Extras_InterfaceEditor
            '
            Me.ctxMenu_Extras_InterfaceEditor.Image = My.Resources.Resources.window_dialog
            Me.ctxMenu_Extras_InterfaceEditor.Name = "ctxMenu_Extras_InterfaceEditor"
            Me.ctxMenu_Extras_InterfaceEditor.Size = New Size(163, 22)
            Me.ctxMenu_Extras_InterfaceEditor.Text = "Interface Editor"
            Me.ctxMenu_Extras_InterfaceEditor.Visible = True
            '
            'tmrStartupEnableTriggers
            '
            Me.tmrStartupEnableTriggers.Interval = 500
            '
            'tmrCommandLine
            '
            Me.tmrCommandLine.Interval = 1250
            '
            'ctxMenu
            '
            Me.ctxMenu.Items.AddRange(New ToolStripItem() {Me.ctxMenu_SetAsDefaultStepAtStartup, Me.ctxMenu_Separator1, Me.ctxMenu_ClearDefaults})
            Me.ctxMenu.Name = "ctxMenu"
            Me.ctxMenu.Size = New Size(226, 54)
            '
            'ctxMenu_SetAsDefaultStepAtStartup
            '
            Me.ctxMenu_SetAsDefaultStepAtStartup.Image = My.Resources.Resources.element_checkbox_checked
            Me.ctxMenu_SetAsDefaultStepAtStartup.Name = "ctxMenu_SetAsDefaultStepAtStartup"
            Me.ctxMenu_SetAsDefaultStepAtStartup.Size = New Size(225, 22)
            Me.ctxMenu_SetAsDefaultStepAtStartup.Text = "Set as &Default Step at Startup"
            Me.ctxMenu_SetAsDefaultStepAtStartup.ToolTipText = "Set the selected section as the default so it is always initially active when Fil" &
        "eSieve starts regardless of the last selected section at exit"
            '
            'ctxMenu_Separator1
            '
            Me.ctxMenu_Separator1.Name = "ctxMenu_Separator1"
            Me.ctxMenu_Separator1.Size = New Size(222, 6)
            '
            'ctxMenu_ClearDefaults
            '
            Me.ctxMenu_ClearDefaults.Image = My.Resources.Resources.element_delete
            Me.ctxMenu_ClearDefaults.Name = "ctxMenu_ClearDefaults"
            Me.ctxMenu_ClearDefaults.Size = New Size(225, 22)
            Me.ctxMenu_ClearDefaults.Text = "Clear any set Defaults"
            '
            'ctxDestination_Codes
            '
            Me.ctxDestination_Codes.Items.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_Profile, Me.ctxDestination_Codes_System, Me.ctxDestination_Codes_SourceItem, Me.ToolStripSeparator3, Me.ctxDestination_Codes_Date, Me.ctxDestination_Codes_Time})
            Me.ctxDestination_Codes.Name = "ctxDestination_Codes"
            Me.ctxDestination_Codes.Size = New Size(180, 120)
            '
            'ctxDestination_Codes_Profile
            '
            Me.ctxDestination_Codes_Profile.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_Profile_Name, Me.ctxDestination_Codes_Profile_Method, Me.ctxDestination_Codes_Profile_CopyMode, Me.ctxDestination_Codes_Profile_Separator1, Me.ctxDestination_Codes_Profile_Destination})
            Me.ctxDestination_Codes_Profile.Name = "ctxDestination_Codes_Profile"
            Me.ctxDestination_Codes_Profile.Size = New Size(179, 22)
            Me.ctxDestination_Codes_Profile.Text = "&Profile"
            '
            'ctxDestination_Codes_Profile_Name
            '
            Me.ctxDestination_Codes_Profile_Name.Name = "ctxDestination_Codes_Profile_Name"
            Me.ctxDestination_Codes_Profile_Name.Size = New Size(180, 22)
            Me.ctxDestination_Codes_Profile_Name.Text = "%profile%"
            Me.ctxDestination_Codes_Profile_Name.ToolTipText = "The name of the parent Profile"
            '
            'ctxDestination_Codes_Profile_Method
            '
            Me.ctxDestination_Codes_Profile_Method.Name = "ctxDestination_Codes_Profile_Method"
            Me.ctxDestination_Codes_Profile_Method.Size = New Size(180, 22)
            Me.ctxDestination_Codes_Profile_Method.Text = "%method%"
            Me.ctxDestination_Codes_Profile_Method.ToolTipText = "The name of the currently active Method, or blank if none specified"
            '
            'ctxDestination_Codes_Profile_CopyMode
            '
            Me.ctxDestination_Codes_Profile_CopyMode.Name = "ctxDestination_Codes_Profile_CopyMode"
            Me.ctxDestination_Codes_Profile_CopyMode.Size = New Size(180, 22)
            Me.ctxDestination_Codes_Profile_CopyMode.Text = "%copymode%"
            Me.ctxDestination_Codes_Profile_CopyMode.ToolTipText = "The currently active copy mode (eg. Simulate)"
            '
            'ctxDestination_Codes_Profile_Separator1
            '
            Me.ctxDestination_Codes_Profile_Separator1.Name = "ctxDestination_Codes_Profile_Separator1"
            Me.ctxDestination_Codes_Profile_Separator1.Size = New Size(177, 6)
            '
            'ctxDestination_Codes_Profile_Destination
            '
            Me.ctxDestination_Codes_Profile_Destination.Name = "ctxDestination_Codes_Profile_Destination"
            Me.ctxDestination_Codes_Profile_Destination.Size = New Size(180, 22)
            Me.ctxDestination_Codes_Profile_Destination.Text = "%destination%"
            Me.ctxDestination_Codes_Profile_Destination.ToolTipText = "The main Destination for the profile"
            '
            'ctxDestination_Codes_System
            '
            Me.ctxDestination_Codes_System.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_System_User, Me.ctxDestination_Codes_System_Machine, Me.ctxDestination_Codes_System_Domain, Me.ctxDestination_Codes_System_Separator1, Me.ctxDestination_Codes_System_Ticks})
            Me.ctxDestination_Codes_System.Name = "ctxDestination_Codes_System"
            Me.ctxDestination_Codes_System.Size = New Size(179, 22)
            Me.ctxDestination_Codes_System.Text = "System"
            '
            'ctxDestination_Codes_System_User
            '
            Me.ctxDestination_Codes_System_User.Name = "ctxDestination_Codes_System_User"
            Me.ctxDestination_Codes_System_User.Size = New Size(140, 22)
            Me.ctxDestination_Codes_System_User.Text = "%user%"
            Me.ctxDestination_Codes_System_User.ToolTipText = "The user name of the person who is currently logged on to the operating system"
            '
            'ctxDestination_Codes_System_Machine
            '
            Me.ctxDestination_Codes_System_Machine.Name = "ctxDestination_Codes_System_Machine"
            Me.ctxDestination_Codes_System_Machine.Size = New Size(140, 22)
            Me.ctxDestination_Codes_System_Machine.Text = "%machine%"
            Me.ctxDestination_Codes_System_Machine.ToolTipText = "The NetBIOS name of this local computer"
            '
            'ctxDestination_Codes_System_Domain
            '
            Me.ctxDestination_Codes_System_Domain.Name = "ctxDestination_Codes_System_Domain"
            Me.ctxDestination_Codes_System_Domain.Size = New Size(140, 22)
            Me.ctxDestination_Codes_System_Domain.Text = "%domain%"
            Me.ctxDestination_Codes_System_Domain.ToolTipText = "The network domain name associated with the current user"
            '
            'ctxDestination_Codes_System_Separator1
            '
            Me.ctxDestination_Codes_System_Separator1.Name = "ctxDestination_Codes_System_Separator1"
            Me.ctxDestination_Codes_System_Separator1.Size = New Size(137, 6)
            '
            'ctxDestination_Codes_System_Ticks
            '
            Me.ctxDestination_Codes_System_Ticks.Name = "ctxDestination_Codes_System_Ticks"
            Me.ctxDestination_Codes_System_Ticks.Size = New Size(140, 22)
            Me.ctxDestination_Codes_System_Ticks.Text = "%ticks%"
            Me.ctxDestination_Codes_System_Ticks.ToolTipText = "Gets the number of milliseconds elapsed since the system started"
            '
            'ctxDestination_Codes_SourceItem
            '
            Me.ctxDestination_Codes_SourceItem.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_PathNameComponents, Me.ctxDestination_Codes_FileComponents, Me.ctxDestination_Codes_FileContents})
            Me.ctxDestination_Codes_SourceItem.Name = "ctxDestination_Codes_SourceItem"
            Me.ctxDestination_Codes_SourceItem.Size = New Size(179, 22)
            Me.ctxDestination_Codes_SourceItem.Text = "Source Item (active)"
            Me.ctxDestination_Codes_SourceItem.ToolTipText = "The Source Item that's currently being processed"
            '
            'ctxDestination_Codes_PathNameComponents
            '
            Me.ctxDestination_Codes_PathNameComponents.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_PathNameComponents_ActiveSourceItem, Me.ctxDestination_Codes_PathNameComponents_Separator2, Me.ctxDestination_Codes_PathNameComponents_SiName1, Me.ctxDestination_Codes_PathNameComponents_SiName2, Me.ctxDestination_Codes_PathNameComponents_SiName3, Me.ctxDestination_Codes_PathNameComponents_SiName4, Me.ctxDestination_Codes_PathNameComponents_SiName5, Me.ctxDestination_Codes_PathNameComponents_SiName6, Me.ctxDestination_Codes_PathNameComponents_SiName7, Me.ctxDestination_Codes_PathNameComponents_SiName8, Me.ctxDestination_Codes_PathNameComponents_SiName9, Me.ctxDestination_Codes_PathNameComponents_Separator1, Me.ctxDestination_Codes_PathNameComponents_SiNameLast, Me.ctxDestination_Codes_PathNameComponents_SiNameRoot, Me.ctxDestination_Codes_PathNameComponents_Separator3, Me.ctxDestination_Codes_PathNameComponents_FolderDepth, Me.ctxDestination_Codes_PathNameComponents_Separator4, Me.ctxDestination_Codes_PathNameComponents_FolderHashCode})
            Me.ctxDestination_Codes_PathNameComponents.Name = "ctxDestination_Codes_PathNameComponents"
            Me.ctxDestination_Codes_PathNameComponents.Size = New Size(220, 22)
            Me.ctxDestination_Codes_PathNameComponents.Text = "&Path Segment Components"
            Me.ctxDestination_Codes_PathNameComponents.ToolTipText = "Get individual path segments from the currently-processing Source Item"
            '
            'ctxDestination_Codes_PathNameComponents_ActiveSourceItem
            '
            Me.ctxDestination_Codes_PathNameComponents_ActiveSourceItem.Enabled = False
            Me.ctxDestination_Codes_PathNameComponents_ActiveSourceItem.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Me.ctxDestination_Codes_PathNameComponents_ActiveSourceItem.Name = "ctxDestination_Codes_PathNameComponents_ActiveSourceItem"
            Me.ctxDestination_Codes_PathNameComponents_ActiveSourceItem.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_ActiveSourceItem.Text = "Source Item:"
            '
            'ctxDestination_Codes_PathNameComponents_Separator2
            '
            Me.ctxDestination_Codes_PathNameComponents_Separator2.Name = "ctxDestination_Codes_PathNameComponents_Separator2"
            Me.ctxDestination_Codes_PathNameComponents_Separator2.Size = New Size(166, 6)
            '
            'ctxDestination_Codes_PathNameComponents_SiName1
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName1.Name = "ctxDestination_Codes_PathNameComponents_SiName1"
            Me.ctxDestination_Codes_PathNameComponents_SiName1.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName1.Tag = "1"
            Me.ctxDestination_Codes_PathNameComponents_SiName1.Text = "%folder1%"
            Me.ctxDestination_Codes_PathNameComponents_SiName1.ToolTipText = "Gets the very first path segment after the drive root letter"
            '
            'ctxDestination_Codes_PathNameComponents_SiName2
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName2.Name = "ctxDestination_Codes_PathNameComponents_SiName2"
            Me.ctxDestination_Codes_PathNameComponents_SiName2.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName2.Tag = "2"
            Me.ctxDestination_Codes_PathNameComponents_SiName2.Text = "%folder2%"
            Me.ctxDestination_Codes_PathNameComponents_SiName2.ToolTipText = "Gets the second path segment after the drive root letter"
            '
            'ctxDestination_Codes_PathNameComponents_SiName3
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName3.Name = "ctxDestination_Codes_PathNameComponents_SiName3"
            Me.ctxDestination_Codes_PathNameComponents_SiName3.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName3.Tag = "3"
            Me.ctxDestination_Codes_PathNameComponents_SiName3.Text = "%folder3%"
            Me.ctxDestination_Codes_PathNameComponents_SiName3.ToolTipText = "Gets the third path segment after the drive root letter"
            '
            'ctxDestination_Codes_PathNameComponents_SiName4
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName4.Name = "ctxDestination_Codes_PathNameComponents_SiName4"
            Me.ctxDestination_Codes_PathNameComponents_SiName4.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName4.Tag = "4"
            Me.ctxDestination_Codes_PathNameComponents_SiName4.Text = "%folder4%"
            Me.ctxDestination_Codes_PathNameComponents_SiName4.ToolTipText = "Gets the fourth path segment after the drive root letter"
            '
            'ctxDestination_Codes_PathNameComponents_SiName5
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName5.Name = "ctxDestination_Codes_PathNameComponents_SiName5"
            Me.ctxDestination_Codes_PathNameComponents_SiName5.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName5.Tag = "5"
            Me.ctxDestination_Codes_PathNameComponents_SiName5.Text = "%folder5%"
            '
            'ctxDestination_Codes_PathNameComponents_SiName6
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName6.Name = "ctxDestination_Codes_PathNameComponents_SiName6"
            Me.ctxDestination_Codes_PathNameComponents_SiName6.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName6.Tag = "6"
            Me.ctxDestination_Codes_PathNameComponents_SiName6.Text = "%folder6%"
            '
            'ctxDestination_Codes_PathNameComponents_SiName7
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName7.Name = "ctxDestination_Codes_PathNameComponents_SiName7"
            Me.ctxDestination_Codes_PathNameComponents_SiName7.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName7.Tag = "7"
            Me.ctxDestination_Codes_PathNameComponents_SiName7.Text = "%folder7%"
            '
            'ctxDestination_Codes_PathNameComponents_SiName8
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName8.Name = "ctxDestination_Codes_PathNameComponents_SiName8"
            Me.ctxDestination_Codes_PathNameComponents_SiName8.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName8.Tag = "8"
            Me.ctxDestination_Codes_PathNameComponents_SiName8.Text = "%folder8%"
            '
            'ctxDestination_Codes_PathNameComponents_SiName9
            '
            Me.ctxDestination_Codes_PathNameComponents_SiName9.Name = "ctxDestination_Codes_PathNameComponents_SiName9"
            Me.ctxDestination_Codes_PathNameComponents_SiName9.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiName9.Tag = "9"
            Me.ctxDestination_Codes_PathNameComponents_SiName9.Text = "%folder9%"
            '
            'ctxDestination_Codes_PathNameComponents_Separator1
            '
            Me.ctxDestination_Codes_PathNameComponents_Separator1.Name = "ctxDestination_Codes_PathNameComponents_Separator1"
            Me.ctxDestination_Codes_PathNameComponents_Separator1.Size = New Size(166, 6)
            '
            'ctxDestination_Codes_PathNameComponents_SiNameLast
            '
            Me.ctxDestination_Codes_PathNameComponents_SiNameLast.Name = "ctxDestination_Codes_PathNameComponents_SiNameLast"
            Me.ctxDestination_Codes_PathNameComponents_SiNameLast.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiNameLast.Text = "%folderlast%"
            Me.ctxDestination_Codes_PathNameComponents_SiNameLast.ToolTipText = "Gets the very last path segment"
            '
            'ctxDestination_Codes_PathNameComponents_SiNameRoot
            '
            Me.ctxDestination_Codes_PathNameComponents_SiNameRoot.Name = "ctxDestination_Codes_PathNameComponents_SiNameRoot"
            Me.ctxDestination_Codes_PathNameComponents_SiNameRoot.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_SiNameRoot.Text = "%folderroot%"
            Me.ctxDestination_Codes_PathNameComponents_SiNameRoot.ToolTipText = "Gets the path root (the drive letter)"
            '
            'ctxDestination_Codes_PathNameComponents_Separator3
            '
            Me.ctxDestination_Codes_PathNameComponents_Separator3.Name = "ctxDestination_Codes_PathNameComponents_Separator3"
            Me.ctxDestination_Codes_PathNameComponents_Separator3.Size = New Size(166, 6)
            '
            'ctxDestination_Codes_PathNameComponents_FolderDepth
            '
            Me.ctxDestination_Codes_PathNameComponents_FolderDepth.Name = "ctxDestination_Codes_PathNameComponents_FolderDepth"
            Me.ctxDestination_Codes_PathNameComponents_FolderDepth.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_FolderDepth.Text = "%folderdepth%"
            '
            'ctxDestination_Codes_PathNameComponents_Separator4
            '
            Me.ctxDestination_Codes_PathNameComponents_Separator4.Name = "ctxDestination_Codes_PathNameComponents_Separator4"
            Me.ctxDestination_Codes_PathNameComponents_Separator4.Size = New Size(166, 6)
            '
            'ctxDestination_Codes_PathNameComponents_FolderHashCode
            '
            Me.ctxDestination_Codes_PathNameComponents_FolderHashCode.Name = "ctxDestination_Codes_PathNameComponents_FolderHashCode"
            Me.ctxDestination_Codes_PathNameComponents_FolderHashCode.Size = New Size(169, 22)
            Me.ctxDestination_Codes_PathNameComponents_FolderHashCode.Text = "%pathhashcode%"
            '
            'ctxDestination_Codes_FileComponents
            '
            Me.ctxDestination_Codes_FileComponents.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_FileComponents_FileSize, Me.ctxDestination_Codes_FileComponents_FileExtension, Me.ctxDestination_Codes_FileComponents_FileIndex, Me.ctxDestination_Codes_FileComponents_Separator1, Me.ctxDestination_Codes_FileComponents_FileHashCode, Me.ctxDestination_Codes_FileComponents_ExtensionHashCode})
            Me.ctxDestination_Codes_FileComponents.Name = "ctxDestination_Codes_FileComponents"
            Me.ctxDestination_Codes_FileComponents.Size = New Size(220, 22)
            Me.ctxDestination_Codes_FileComponents.Text = "&File Components"
            '
            'ctxDestination_Codes_FileComponents_FileSize
            '
            Me.ctxDestination_Codes_FileComponents_FileSize.Name = "ctxDestination_Codes_FileComponents_FileSize"
            Me.ctxDestination_Codes_FileComponents_FileSize.Size = New Size(161, 22)
            Me.ctxDestination_Codes_FileComponents_FileSize.Text = "%filesize%"
            '
            'ctxDestination_Codes_FileComponents_FileExtension
            '
            Me.ctxDestination_Codes_FileComponents_FileExtension.Name = "ctxDestination_Codes_FileComponents_FileExtension"
            Me.ctxDestination_Codes_FileComponents_FileExtension.Size = New Size(161, 22)
            Me.ctxDestination_Codes_FileComponents_FileExtension.Text = "%fileextension%"
            '
            'ctxDestination_Codes_FileComponents_FileIndex
            '
            Me.ctxDestination_Codes_FileComponents_FileIndex.Name = "ctxDestination_Codes_FileComponents_FileIndex"
            Me.ctxDestination_Codes_FileComponents_FileIndex.Size = New Size(161, 22)
            Me.ctxDestination_Codes_FileComponents_FileIndex.Text = "%fileindex%"
            '
            'ctxDestination_Codes_FileComponents_Separator1
            '
            Me.ctxDestination_Codes_FileComponents_Separator1.Name = "ctxDestination_Codes_FileComponents_Separator1"
            Me.ctxDestination_Codes_FileComponents_Separator1.Size = New Size(158, 6)
            '
            'ctxDestination_Codes_FileComponents_FileHashCode
            '
            Me.ctxDestination_Codes_FileComponents_FileHashCode.Name = "ctxDestination_Codes_FileComponents_FileHashCode"
            Me.ctxDestination_Codes_FileComponents_FileHashCode.Size = New Size(161, 22)
            Me.ctxDestination_Codes_FileComponents_FileHashCode.Text = "%filehashcode%"
            '
            'ctxDestination_Codes_FileComponents_ExtensionHashCode
            '
            Me.ctxDestination_Codes_FileComponents_ExtensionHashCode.Name = "ctxDestination_Codes_FileComponents_ExtensionHashCode"
            Me.ctxDestination_Codes_FileComponents_ExtensionHashCode.Size = New Size(161, 22)
            Me.ctxDestination_Codes_FileComponents_ExtensionHashCode.Text = "%exthashcode%"
            '
            'ctxDestination_Codes_FileContents
            '
            Me.ctxDestination_Codes_FileContents.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_FileContents_Hashing})
            Me.ctxDestination_Codes_FileContents.Name = "ctxDestination_Codes_FileContents"
            Me.ctxDestination_Codes_FileContents.Size = New Size(220, 22)
            Me.ctxDestination_Codes_FileContents.Text = "&File Contents"
            '
            'ctxDestination_Codes_FileContents_Hashing
            '
            Me.ctxDestination_Codes_FileContents_Hashing.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_FileContents_Hashing_Md5, Me.ctxDestination_Codes_FileContents_Hashing_Crc32, Me.ctxDestination_Codes_FileContents_Hashing_Separator1, Me.ctxDestination_Codes_FileContents_Hashing_Sha1, Me.ctxDestination_Codes_FileContents_Hashing_Sha256, Me.ctxDestination_Codes_FileContents_Hashing_Sha384, Me.ctxDestination_Codes_FileContents_Hashing_Sha512})
            Me.ctxDestination_Codes_FileContents_Hashing.Name = "ctxDestination_Codes_FileContents_Hashing"
            Me.ctxDestination_Codes_FileContents_Hashing.Size = New Size(118, 22)
            Me.ctxDestination_Codes_FileContents_Hashing.Text = "Hashing"
            '
            'ctxDestination_Codes_FileContents_Hashing_Md5
            '
            Me.ctxDestination_Codes_FileContents_Hashing_Md5.Name = "ctxDestination_Codes_FileContents_Hashing_Md5"
            Me.ctxDestination_Codes_FileContents_Hashing_Md5.Size = New Size(130, 22)
            Me.ctxDestination_Codes_FileContents_Hashing_Md5.Text = "%md5%"
            '
            'ctxDestination_Codes_FileContents_Hashing_Crc32
            '
            Me.ctxDestination_Codes_FileContents_Hashing_Crc32.Name = "ctxDestination_Codes_FileContents_Hashing_Crc32"
            Me.ctxDestination_Codes_FileContents_Hashing_Crc32.Size = New Size(130, 22)
            Me.ctxDestination_Codes_FileContents_Hashing_Crc32.Text = "%crc32%"
            '
            'ctxDestination_Codes_FileContents_Hashing_Separator1
            '
            Me.ctxDestination_Codes_FileContents_Hashing_Separator1.Name = "ctxDestination_Codes_FileContents_Hashing_Separator1"
            Me.ctxDestination_Codes_FileContents_Hashing_Separator1.Size = New Size(127, 6)
            '
            'ctxDestination_Codes_FileContents_Hashing_Sha1
            '
            Me.ctxDestination_Codes_FileContents_Hashing_Sha1.Name = "ctxDestination_Codes_FileContents_Hashing_Sha1"
            Me.ctxDestination_Codes_FileContents_Hashing_Sha1.Size = New Size(130, 22)
            Me.ctxDestination_Codes_FileContents_Hashing_Sha1.Text = "%sha1%"
            '
            'ctxDestination_Codes_FileContents_Hashing_Sha256
            '
            Me.ctxDestination_Codes_FileContents_Hashing_Sha256.Name = "ctxDestination_Codes_FileContents_Hashing_Sha256"
            Me.ctxDestination_Codes_FileContents_Hashing_Sha256.Size = New Size(130, 22)
            Me.ctxDestination_Codes_FileContents_Hashing_Sha256.Text = "%sha256%"
            '
            'ctxDestination_Codes_FileContents_Hashing_Sha384
            '
            Me.ctxDestination_Codes_FileContents_Hashing_Sha384.Name = "ctxDestination_Codes_FileContents_Hashing_Sha384"
            Me.ctxDestination_Codes_FileContents_Hashing_Sha384.Size = New Size(130, 22)
            Me.ctxDestination_Codes_FileContents_Hashing_Sha384.Text = "%sha384%"
            '
            'ctxDestination_Codes_FileContents_Hashing_Sha512
            '
            Me.ctxDestination_Codes_FileContents_Hashing_Sha512.Name = "ctxDestination_Codes_FileContents_Hashing_Sha512"
            Me.ctxDestination_Codes_FileContents_Hashing_Sha512.Size = New Size(130, 22)
            Me.ctxDestination_Codes_FileContents_Hashing_Sha512.Text = "%sha512%"
            '
            'ToolStripSeparator3
            '
            Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
            Me.ToolStripSeparator3.Size = New Size(176, 6)
            '
            'ctxDestination_Codes_Date
            '
            Me.ctxDestination_Codes_Date.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_Date_CurrentDate, Me.ctxDestination_Codes_Date_Separator1, Me.YyyyyToolStripMenuItem, Me.ctxDestination_Codes_Date_Year, Me.YyyToolStripMenuItem, Me.ctxDestination_Codes_Date_Year2Digits, Me.YToolStripMenuItem, Me.MToolStripMenuItem1, Me.ctxDestination_Codes_Date_Month, Me.MMMToolStripMenuItem, Me.MMMMToolStripMenuItem, Me.ctxDestination_Codes_Date_Day, Me.DToolStripMenuItem, Me.ctxDestination_Codes_Date_DayName, Me.ctxDestination_Codes_Date_DayNameFull, Me.GgToolStripMenuItem, Me.ctxDestination_Codes_Date_Separator2, Me.ctxDestination_Codes_Date_System, Me.ctxDestination_Codes_Date_Iso})
            Me.ctxDestination_Codes_Date.Name = "ctxDestination_Codes_Date"
            Me.ctxDestination_Codes_Date.Size = New Size(179, 22)
            Me.ctxDestination_Codes_Date.Text = "&Date"
            '
            'ctxDestination_Codes_Date_CurrentDate
            '
            Me.ctxDestination_Codes_Date_CurrentDate.Enabled = False
            Me.ctxDestination_Codes_Date_CurrentDate.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Me.ctxDestination_Codes_Date_CurrentDate.Name = "ctxDestination_Codes_Date_CurrentDate"
            Me.ctxDestination_Codes_Date_CurrentDate.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_CurrentDate.Text = "current_date"
            Me.ctxDestination_Codes_Date_CurrentDate.ToolTipText = "The date that the other dates are derived from in this example"
            '
            'ctxDestination_Codes_Date_Separator1
            '
            Me.ctxDestination_Codes_Date_Separator1.Name = "ctxDestination_Codes_Date_Separator1"
            Me.ctxDestination_Codes_Date_Separator1.Size = New Size(206, 6)
            '
            'YyyyyToolStripMenuItem
            '
            Me.YyyyyToolStripMenuItem.Name = "YyyyyToolStripMenuItem"
            Me.YyyyyToolStripMenuItem.ShortcutKeyDisplayString = "02020"
            Me.YyyyyToolStripMenuItem.Size = New Size(209, 22)
            Me.YyyyyToolStripMenuItem.Text = "%yyyyy%"
            Me.YyyyyToolStripMenuItem.ToolTipText = "The year as a five-digit number (the Thai Buddhist calendar can have five-digit y" &
    "ears, oh my!)"
            '
            'ctxDestination_Codes_Date_Year
            '
            Me.ctxDestination_Codes_Date_Year.Name = "ctxDestination_Codes_Date_Year"
            Me.ctxDestination_Codes_Date_Year.ShortcutKeyDisplayString = "2020"
            Me.ctxDestination_Codes_Date_Year.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_Year.Text = "%yyyy%"
            Me.ctxDestination_Codes_Date_Year.ToolTipText = "The current year in the form of four digits: 2020"
            '
            'YyyToolStripMenuItem
            '
            Me.YyyToolStripMenuItem.Name = "YyyToolStripMenuItem"
            Me.YyyToolStripMenuItem.ShortcutKeyDisplayString = "2020"
            Me.YyyToolStripMenuItem.Size = New Size(209, 22)
            Me.YyyToolStripMenuItem.Text = "%yyy%"
            Me.YyyToolStripMenuItem.ToolTipText = "The year, with a minimum of three digits"
            '
            'ctxDestination_Codes_Date_Year2Digits
            '
            Me.ctxDestination_Codes_Date_Year2Digits.Name = "ctxDestination_Codes_Date_Year2Digits"
            Me.ctxDestination_Codes_Date_Year2Digits.ShortcutKeyDisplayString = "20"
            Me.ctxDestination_Codes_Date_Year2Digits.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_Year2Digits.Text = "%yy%"
            Me.ctxDestination_Codes_Date_Year2Digits.ToolTipText = "The last two digits of the current year: 20"
            '
            'YToolStripMenuItem
            '
            Me.YToolStripMenuItem.Name = "YToolStripMenuItem"
            Me.YToolStripMenuItem.ShortcutKeyDisplayString = "20"
            Me.YToolStripMenuItem.Size = New Size(209, 22)
            Me.YToolStripMenuItem.Text = "%y%"
            Me.YToolStripMenuItem.ToolTipText = "The year, from 0 to 99"
            '
            'MToolStripMenuItem1
            '
            Me.MToolStripMenuItem1.Name = "MToolStripMenuItem1"
            Me.MToolStripMenuItem1.ShortcutKeyDisplayString = "4"
            Me.MToolStripMenuItem1.Size = New Size(209, 22)
            Me.MToolStripMenuItem1.Text = "%M%"
            Me.MToolStripMenuItem1.ToolTipText = "The month, from 1 through 12"
            '
            'ctxDestination_Codes_Date_Month
            '
            Me.ctxDestination_Codes_Date_Month.Name = "ctxDestination_Codes_Date_Month"
            Me.ctxDestination_Codes_Date_Month.ShortcutKeyDisplayString = "04"
            Me.ctxDestination_Codes_Date_Month.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_Month.Text = "%MM%"
            Me.ctxDestination_Codes_Date_Month.ToolTipText = "The month, from 01 through 12"
            '
            'MMMToolStripMenuItem
            '
            Me.MMMToolStripMenuItem.Name = "MMMToolStripMenuItem"
            Me.MMMToolStripMenuItem.ShortcutKeyDisplayString = "Apr"
            Me.MMMToolStripMenuItem.Size = New Size(209, 22)
            Me.MMMToolStripMenuItem.Text = "%MMM%"
            Me.MMMToolStripMenuItem.ToolTipText = "The abbreviated name of the month (eg. Apr)"
            '
            'MMMMToolStripMenuItem
            '
            Me.MMMMToolStripMenuItem.Name = "MMMMToolStripMenuItem"
            Me.MMMMToolStripMenuItem.ShortcutKeyDisplayString = "April"
            Me.MMMMToolStripMenuItem.Size = New Size(209, 22)
            Me.MMMMToolStripMenuItem.Text = "%MMMM%"
            Me.MMMMToolStripMenuItem.ToolTipText = "The full name of the month (eg. April)"
            '
            'ctxDestination_Codes_Date_Day
            '
            Me.ctxDestination_Codes_Date_Day.Name = "ctxDestination_Codes_Date_Day"
            Me.ctxDestination_Codes_Date_Day.ShortcutKeyDisplayString = "31"
            Me.ctxDestination_Codes_Date_Day.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_Day.Text = "%dd%"
            Me.ctxDestination_Codes_Date_Day.ToolTipText = "The day of the month, from 01 through 31"
            '
            'DToolStripMenuItem
            '
            Me.DToolStripMenuItem.Name = "DToolStripMenuItem"
            Me.DToolStripMenuItem.ShortcutKeyDisplayString = "1"
            Me.DToolStripMenuItem.Size = New Size(209, 22)
            Me.DToolStripMenuItem.Text = "%d%"
            Me.DToolStripMenuItem.ToolTipText = "The day of the month, from 1 through 31"
            '
            'ctxDestination_Codes_Date_DayName
            '
            Me.ctxDestination_Codes_Date_DayName.Name = "ctxDestination_Codes_Date_DayName"
            Me.ctxDestination_Codes_Date_DayName.ShortcutKeyDisplayString = "Mon"
            Me.ctxDestination_Codes_Date_DayName.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_DayName.Text = "%ddd%"
            Me.ctxDestination_Codes_Date_DayName.ToolTipText = "The abbreviated name of the day of the week (eg. Mon)"
            '
            'ctxDestination_Codes_Date_DayNameFull
            '
            Me.ctxDestination_Codes_Date_DayNameFull.Name = "ctxDestination_Codes_Date_DayNameFull"
            Me.ctxDestination_Codes_Date_DayNameFull.ShortcutKeyDisplayString = "Monday"
            Me.ctxDestination_Codes_Date_DayNameFull.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_DayNameFull.Text = "%dddd%"
            Me.ctxDestination_Codes_Date_DayNameFull.ToolTipText = "The full name of the day of the week (eg. Monday)"
            '
            'GgToolStripMenuItem
            '
            Me.GgToolStripMenuItem.Name = "GgToolStripMenuItem"
            Me.GgToolStripMenuItem.ShortcutKeyDisplayString = "AD"
            Me.GgToolStripMenuItem.Size = New Size(209, 22)
            Me.GgToolStripMenuItem.Text = "%gg%"
            Me.GgToolStripMenuItem.ToolTipText = "The period or era (eg. BC)"
            '
            'ctxDestination_Codes_Date_Separator2
            '
            Me.ctxDestination_Codes_Date_Separator2.Name = "ctxDestination_Codes_Date_Separator2"
            Me.ctxDestination_Codes_Date_Separator2.Size = New Size(206, 6)
            '
            'ctxDestination_Codes_Date_System
            '
            Me.ctxDestination_Codes_Date_System.Name = "ctxDestination_Codes_Date_System"
            Me.ctxDestination_Codes_Date_System.ShortcutKeyDisplayString = "31-12-2020"
            Me.ctxDestination_Codes_Date_System.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_System.Text = "%DATE%"
            Me.ctxDestination_Codes_Date_System.ToolTipText = "The date formatted to the system's current settings"
            '
            'ctxDestination_Codes_Date_Iso
            '
            Me.ctxDestination_Codes_Date_Iso.Name = "ctxDestination_Codes_Date_Iso"
            Me.ctxDestination_Codes_Date_Iso.ShortcutKeyDisplayString = "2020-12-31"
            Me.ctxDestination_Codes_Date_Iso.Size = New Size(209, 22)
            Me.ctxDestination_Codes_Date_Iso.Text = "%DATE_ISO%"
            Me.ctxDestination_Codes_Date_Iso.ToolTipText = "The lovely ISO 8601 date which is nice and sortable - use it, love it"
            '
            'ctxDestination_Codes_Time
            '
            Me.ctxDestination_Codes_Time.DropDownItems.AddRange(New ToolStripItem() {Me.ctxDestination_Codes_Time_CurrentTime, Me.ctxDestination_Codes_Time_Separator1, Me.ctxDestination_Codes_Time_Hour, Me.HToolStripMenuItem1, Me.HHToolStripMenuItem, Me.ctxDestination_Codes_Time_24Hour, Me.ctxDestination_Codes_Time_Minutes, Me.MToolStripMenuItem, Me.ctxDestination_Codes_Time_Seconds, Me.SToolStripMenuItem, Me.ctxDestination_Codes_Time_Separator2, Me.ctxDestination_Codes_Time_AmPm, Me.TToolStripMenuItem})
            Me.ctxDestination_Codes_Time.Name = "ctxDestination_Codes_Time"
            Me.ctxDestination_Codes_Time.Size = New Size(179, 22)
            Me.ctxDestination_Codes_Time.Text = "&Time"
            '
            'ctxDestination_Codes_Time_CurrentTime
            '
            Me.ctxDestination_Codes_Time_CurrentTime.Enabled = False
            Me.ctxDestination_Codes_Time_CurrentTime.Font = New Font("Segoe UI", 9.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Me.ctxDestination_Codes_Time_CurrentTime.Name = "ctxDestination_Codes_Time_CurrentTime"
            Me.ctxDestination_Codes_Time_CurrentTime.Size = New Size(147, 22)
            Me.ctxDestination_Codes_Time_CurrentTime.Text = "current_time"
            '
            'ctxDestination_Codes_Time_Separator1
            '
            Me.ctxDestination_Codes_Time_Separator1.Name = "ctxDestination_Codes_Time_Separator1"
            Me.ctxDestination_Codes_Time_Separator1.Size = New Size(144, 6)
            '
            'ctxDestination_Codes_Time_Hour
            '
            Me.ctxDestination_Codes_Time_Hour.Name = "ctxDestination_Codes_Time_Hour"
            Me.ctxDestination_Codes_Time_Hour.Size = New Size(147, 22)
            Me.ctxDestination_Codes_Time_Hour.Text = "%hh%"
            Me.ctxDestination_Codes_Time_Hour.ToolTipText = "The hour, using a 12-hour clock from 01 to 12"
            '
            'HToolStripMenuItem1
            '
            Me.HToolStripMenuItem1.Name = "HToolStripMenuItem1"
            Me.HToolStripMenuItem1.Size = New Size(147, 22)
            Me.HToolStripMenuItem1.Text = "%h%"
            Me.HToolStripMenuItem1.ToolTipText = "The hour, using a 12-hour clock from 1 to 12"
            '
            'HHToolStripMenuItem
            '
            Me.HHToolStripMenuItem.Name = "HHToolStripMenuItem"
            Me.HHToolStripMenuItem.Size = New Size(147, 22)
            Me.HHToolStripMenuItem.Text = "%H%"
            Me.HHToolStripMenuItem.ToolTipText = "The hour, using a 24-hour clock from 0 to 23"
            '
            'ctxDestination_Codes_Time_24Hour
            '
            Me.ctxDestination_Codes_Time_24Hour.Name = "ctxDestination_Codes_Time_24Hour"
            Me.ctxDestination_Codes_Time_24Hour.Size = New Size(147, 22)
            Me.ctxDestination_Codes_Time_24Hour.Text = "%HH%"
            Me.ctxDestination_Codes_Time_24Hour.ToolTipText = "The hour, using a 24-hour clock from 00 to 23"
            '
            'ctxDestination_Codes_Time_Minutes
            '
            Me.ctxDestination_Codes_Time_Minutes.Name = "ctxDestination_Codes_Time_Minutes"
            Me.ctxDestination_Codes_Time_Minutes.Size = New Size(147, 22)
            Me.ctxDestination_Codes_Time_Minutes.Text = "%mm%"
            Me.ctxDestination_Codes_Time_Minutes.ToolTipText = "The minute, from 00 through 59"
            '
            'MToolStripMenuItem
            '
            Me.MToolStripMenuItem.Name = "MToolStripMenuItem"
            Me.MToolStripMenuItem.Size = New Size(147, 22)
            Me.MToolStripMenuItem.Text = "%m%"
            Me.MToolStripMenuItem.ToolTipText = "The minute, from 0 through 59"
            '
            'ctxDestination_Codes_Time_Seconds
            '
            Me.ctxDestination_Codes_Time_Seconds.Name = "ctxDestination_Codes_Time_Seconds"
            Me.ctxDestination_Codes_Time_Seconds.Size = New Size(147, 22)
            Me.ctxDestination_Codes_Time_Seconds.Text = "%ss%"
            Me.ctxDestination_Codes_Time_Seconds.ToolTipText = "The second, from 00 through 59"
            '
            'SToolStripMenuItem
            '
            Me.SToolStripMenuItem.Name = "SToolStripMenuItem"
            Me.SToolStripMenuItem.Size = New Size(147, 22)
            Me.SToolStripMenuItem.Text = "%s%"
            Me.SToolStripMenuItem.ToolTipText = "The second, from 0 through 59"
            '
            'ctxDestination_Codes_Time_Separator2
            '
            Me.ctxDestination_Codes_Time_Separator2.Name = "ctxDestination_Codes_Time_Separator2"
            Me.ctxDestination_Codes_Time_Separator2.Size = New Size(144, 6)
            '
            'ctxDestination_Codes_Time_AmPm
            '
            Me.ctxDestination_Codes_Time_AmPm.Name = "ctxDestination_Codes_Time_AmPm"
            Me.ctxDestination_Codes_Time_AmPm.Size = New Size(147, 22)
            Me.ctxDestination_Codes_Time_AmPm.Text = "%tt%"
            Me.ctxDestination_Codes_Time_AmPm.ToolTipText = "The AM/PM designator"
            '
            'TToolStripMenuItem
            '
            Me.TToolStripMenuItem.Name = "TToolStripMenuItem"
            Me.TToolStripMenuItem.Size = New Size(147, 22)
            Me.TToolStripMenuItem.Text = "%t%"
            Me.TToolStripMenuItem.ToolTipText = "The first character of the AM/PM designator (eg. A)"
            '
            'graHeader
            '
            Me.graHeader.Body = "Please select a section on the left..."
            Me.graHeader.BorderColor = Color.Gray
            Me.graHeader.BorderHighlight = SystemColors.ControlDark
            Me.graHeader.BorderLowlight = SystemColors.ControlLightLight
            Me.graHeader.BorderStyle = CType(Borders.SingleSolid, Borders)
            Me.graHeader.Controls.Add(Me.picHeader_EasterEgg)
            Me.graHeader.EndColor = Color.Gainsboro
            Me.graHeader.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.graHeader.ForeColor = SystemColors.ControlText
            Me.graHeader.HighlightBottom = 7
            Me.graHeader.Location = New Point(151, 7)
            Me.graHeader.MiddleColor = SystemColors.Info
            Me.graHeader.Name = "graHeader"
            Me.graHeader.PanelStyle = GradientPanel.GradientStyleFlag.Start
            Me.graHeader.Size = New Size(576, 52)
            Me.graHeader.StartColor = Color.Gainsboro
            Me.graHeader.TabIndex = 3
            Me.graHeader.Title = "Introduction"
            Me.graHeader.TitleBodyOffset = New Point(10, 10)
            Me.graHeader.TitleColor = SystemColors.ControlText
            Me.graHeader.TitleFont = New Font("Arial", 12.0!, FontStyle.Bold)
            '
            'picHeader_EasterEgg
            '
            Me.picHeader_EasterEgg.BackColor = Color.Transparent
            Me.picHeader_EasterEgg.Cursor = Cursors.Help
            Me.picHeader_EasterEgg.Image = My.Resources.Resources.emoticon_smile
            Me.picHeader_EasterEgg.Location = New Point(527, 10)
            Me.picHeader_EasterEgg.Name = "picHeader_EasterEgg"
            Me.picHeader_EasterEgg.Size = New Size(38, 35)
            Me.picHeader_EasterEgg.TabIndex = 4
            Me.picHeader_EasterEgg.TabStop = False
            Me.picHeader_EasterEgg.Visible = False
            '
            'graMenu
            '
            Me.graMenu.BorderHighlight = SystemColors.ControlDark
            Me.graMenu.BorderLowlight = SystemColors.ControlLightLight
            Me.graMenu.Controls.Add(Me.lnkMenu_Extras)
            Me.graMenu.Controls.Add(Me.lnkMenu_Jobs)
            Me.graMenu.Controls.Add(Me.labLogContainsErrors)
            Me.graMenu.Controls.Add(Me.lnkMenu_Settings)
            Me.graMenu.Controls.Add(Me.lnkMenu_Help)
            Me.graMenu.Controls.Add(Me.lnkMenu_Log)
            Me.graMenu.Controls.Add(Me.cmdMenu_Results)
            Me.graMenu.Controls.Add(Me.cmdMenu_Processing)
            Me.graMenu.Controls.Add(Me.cmdMenu_ReviewSettings)
            Me.graMenu.Controls.Add(Me.cmdMenu_Options)
            Me.graMenu.Controls.Add(Me.cmdMenu_Destination)
            Me.graMenu.Controls.Add(Me.Seperator1)
            Me.graMenu.Controls.Add(Me.cmdMenu_Introduction)
            Me.graMenu.Controls.Add(Me.cmdMenu_SourceItems)
            Me.graMenu.Dock = DockStyle.Left
            Me.graMenu.EndColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.graMenu.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.graMenu.GradientDirection = Drawing2D.LinearGradientMode.Horizontal
            Me.graMenu.Location = New Point(0, 0)
            Me.graMenu.MiddleColor = SystemColors.ScrollBar
            Me.graMenu.Name = "graMenu"
            Me.graMenu.Size = New Size(147, 415)
            Me.graMenu.TabIndex = 0
            Me.graMenu.TitleColor = SystemColors.ControlText
            Me.graMenu.TitleFont = New Font("Arial", 12.0!, FontStyle.Bold)
            '
            'lnkMenu_Extras
            '
            Me.lnkMenu_Extras.BackColor = Color.Transparent
            Me.lnkMenu_Extras.Image = My.Resources.Resources._16_Popup
            Me.lnkMenu_Extras.ImageAlign = Drawing.ContentAlignment.MiddleRight
            Me.lnkMenu_Extras.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkMenu_Extras.Location = New Point(87, 359)
            Me.lnkMenu_Extras.Name = "lnkMenu_Extras"
            Me.lnkMenu_Extras.Size = New Size(49, 15)
            Me.lnkMenu_Extras.TabIndex = 41
            Me.lnkMenu_Extras.TabStop = True
            Me.lnkMenu_Extras.Text = "Extras"
            Me.ToolTip.SetToolTip(Me.lnkMenu_Extras, resources.GetString("lnkMenu_Extras.ToolTip"))
            Me.lnkMenu_Extras.Visible = False
            '
            'lnkMenu_Jobs
            '
            Me.lnkMenu_Jobs.AutoSize = True
            Me.lnkMenu_Jobs.BackColor = Color.Transparent
            Me.lnkMenu_Jobs.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkMenu_Jobs.Location = New Point(12, 359)
            Me.lnkMenu_Jobs.Name = "lnkMenu_Jobs"
            Me.lnkMenu_Jobs.Size = New Size(0, 13)
            Me.lnkMenu_Jobs.TabIndex = 39
            Me.ToolTip.SetToolTip(Me.lnkMenu_Jobs, "Jobs|Display the Jobs (batch processing) window...")
            Me.lnkMenu_Jobs.Visible = False
            '
            'labLogContainsErrors
            '
            Me.labLogContainsErrors.BackColor = Color.Red
            Me.labLogContainsErrors.Location = New Point(74, 407)
            Me.labLogContainsErrors.Name = "labLogContainsErrors"
            Me.labLogContainsErrors.Size = New Size(16, 3)
            Me.labLogContainsErrors.TabIndex = 38
            Me.labLogContainsErrors.Visible = False
            '
            'lnkMenu_Settings
            '
            Me.lnkMenu_Settings.AutoSize = True
            Me.lnkMenu_Settings.BackColor = Color.Transparent
            Me.lnkMenu_Settings.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkMenu_Settings.Location = New Point(12, 392)
            Me.lnkMenu_Settings.Name = "lnkMenu_Settings"
            Me.lnkMenu_Settings.Size = New Size(46, 13)
            Me.lnkMenu_Settings.TabIndex = 24
            Me.lnkMenu_Settings.TabStop = True
            Me.lnkMenu_Settings.Text = "Se&ttings"
            Me.ToolTip.SetToolTip(Me.lnkMenu_Settings, "Settings|Display the settings window so FileSieve can be configured to just how yo" &
        "u like it...||F11")
            '
            'lnkMenu_Help
            '
            Me.lnkMenu_Help.AutoSize = True
            Me.lnkMenu_Help.BackColor = Color.Transparent
            Me.lnkMenu_Help.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkMenu_Help.Location = New Point(108, 392)
            Me.lnkMenu_Help.Name = "lnkMenu_Help"
            Me.lnkMenu_Help.Size = New Size(28, 13)
            Me.lnkMenu_Help.TabIndex = 36
            Me.lnkMenu_Help.TabStop = True
            Me.lnkMenu_Help.Text = "&Help"
            Me.ToolTip.SetToolTip(Me.lnkMenu_Help, "Help|Launch the system's default web-browser and visit the online FileSieve docum" &
        "entation to display help for the selected step...|QUESTION|F1, Help")
            '
            'lnkMenu_Log
            '
            Me.lnkMenu_Log.AutoSize = True
            Me.lnkMenu_Log.BackColor = Color.Transparent
            Me.lnkMenu_Log.LinkBehavior = LinkBehavior.HoverUnderline
            Me.lnkMenu_Log.Location = New Point(71, 392)
            Me.lnkMenu_Log.Name = "lnkMenu_Log"
            Me.lnkMenu_Log.Size = New Size(24, 13)
            Me.lnkMenu_Log.TabIndex = 35
            Me.lnkMenu_Log.TabStop = True
            Me.lnkMenu_Log.Text = "Lo&g"
            Me.ToolTip.SetToolTip(Me.lnkMenu_Log, "Log|Display the log window.\n\nA slowly-pulsing underline denotes that an error occu" &
        "red and the log should be viewed.||F12")
            '
            'cmdMenu_Results
            '
            Me.cmdMenu_Results.BackColor = Color.Transparent
            Me.cmdMenu_Results.BorderColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(100, Byte), Integer))
            Me.cmdMenu_Results.Checkable = True
            Me.cmdMenu_Results.CheckedEndColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Results.CheckedHighlightBorderColor = Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(30, Byte), Integer))
            Me.cmdMenu_Results.CheckedLowlightBorderColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Results.CheckedStartColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Results.ContextMenuStrip = Me.ctxMenu
            Me.cmdMenu_Results.Cursor = Cursors.Hand
            Me.cmdMenu_Results.Font = New Font("Tahoma", 8.0!)
            Me.cmdMenu_Results.FontBodyColor = Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(179, Byte), Integer))
            Me.cmdMenu_Results.GradientDirection = Drawing2D.LinearGradientMode.Vertical
            Me.cmdMenu_Results.HighlightEndColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Results.HighlightStartColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Results.Image = My.Resources.Resources.signal_flag_checkered
            Me.cmdMenu_Results.ImageColdAlpha = 0.32!
            Me.cmdMenu_Results.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.Normal
            Me.cmdMenu_Results.Location = New Point(7, 253)
            Me.cmdMenu_Results.Name = "cmdMenu_Results"
            Me.cmdMenu_Results.NormalEndColor = Color.Transparent
            Me.cmdMenu_Results.NormalStartColor = Color.Transparent
            Me.cmdMenu_Results.Size = New Size(139, 38)
            Me.cmdMenu_Results.TabIndex = 6
            Me.cmdMenu_Results.Tag = "All Complete|FileSieve has finished processing your items."
            Me.cmdMenu_Results.Text = "All Complete"
            Me.cmdMenu_Results.TextBody = "Results"
            Me.ToolTip.SetToolTip(Me.cmdMenu_Results, "All Complete|FileSieve has finished processing your items.")
            Me.cmdMenu_Results.Visible = False
            '
            'cmdMenu_Processing
            '
            Me.cmdMenu_Processing.BackColor = Color.Transparent
            Me.cmdMenu_Processing.BorderColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(100, Byte), Integer))
            Me.cmdMenu_Processing.Checkable = True
            Me.cmdMenu_Processing.CheckedEndColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Processing.CheckedHighlightBorderColor = Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(30, Byte), Integer))
            Me.cmdMenu_Processing.CheckedLowlightBorderColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Processing.CheckedStartColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Processing.ContextMenuStrip = Me.ctxMenu
            Me.cmdMenu_Processing.Cursor = Cursors.Hand
            Me.cmdMenu_Processing.Font = New Font("Tahoma", 8.0!)
            Me.cmdMenu_Processing.FontBodyColor = Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(179, Byte), Integer))
            Me.cmdMenu_Processing.GradientDirection = Drawing2D.LinearGradientMode.Vertical
            Me.cmdMenu_Processing.HighlightEndColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Processing.HighlightStartColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Processing.Image = My.Resources.Resources.hourglass
            Me.cmdMenu_Processing.ImageColdAlpha = 0.32!
            Me.cmdMenu_Processing.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.Normal
            Me.cmdMenu_Processing.Location = New Point(7, 212)
            Me.cmdMenu_Processing.Name = "cmdMenu_Processing"
            Me.cmdMenu_Processing.NormalEndColor = Color.Transparent
            Me.cmdMenu_Processing.NormalStartColor = Color.Transparent
            Me.cmdMenu_Processing.Size = New Size(139, 38)
            Me.cmdMenu_Processing.TabIndex = 5
            Me.cmdMenu_Processing.Tag = "Step 5|FileSieve is processing the source items into the destination location."
            Me.cmdMenu_Processing.Text = "Step 5"
            Me.cmdMenu_Processing.TextBody = "Processing"
            Me.ToolTip.SetToolTip(Me.cmdMenu_Processing, "Step 5|FileSieve is processing the source items into the destination location.||F7" &
        "")
            '
            'cmdMenu_ReviewSettings
            '
            Me.cmdMenu_ReviewSettings.BackColor = Color.Transparent
            Me.cmdMenu_ReviewSettings.BorderColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(100, Byte), Integer))
            Me.cmdMenu_ReviewSettings.Checkable = True
            Me.cmdMenu_ReviewSettings.CheckedEndColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_ReviewSettings.CheckedHighlightBorderColor = Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(30, Byte), Integer))
            Me.cmdMenu_ReviewSettings.CheckedLowlightBorderColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_ReviewSettings.CheckedStartColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_ReviewSettings.ContextMenuStrip = Me.ctxMenu
            Me.cmdMenu_ReviewSettings.Cursor = Cursors.Hand
            Me.cmdMenu_ReviewSettings.Font = New Font("Tahoma", 8.0!)
            Me.cmdMenu_ReviewSettings.FontBodyColor = Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(179, Byte), Integer))
            Me.cmdMenu_ReviewSettings.GradientDirection = Drawing2D.LinearGradientMode.Vertical
            Me.cmdMenu_ReviewSettings.HighlightEndColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_ReviewSettings.HighlightStartColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_ReviewSettings.Image = My.Resources.Resources.magnifying_glass
            Me.cmdMenu_ReviewSettings.ImageColdAlpha = 0.32!
            Me.cmdMenu_ReviewSettings.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.Normal
            Me.cmdMenu_ReviewSettings.Location = New Point(7, 171)
            Me.cmdMenu_ReviewSettings.Name = "cmdMenu_ReviewSettings"
            Me.cmdMenu_ReviewSettings.NormalEndColor = Color.Transparent
            Me.cmdMenu_ReviewSettings.NormalStartColor = Color.Transparent
            Me.cmdMenu_ReviewSettings.Size = New Size(139, 38)
            Me.cmdMenu_ReviewSettings.TabIndex = 4
            Me.cmdMenu_ReviewSettings.Tag = "Step 4|Review your settings before beginning."
            Me.cmdMenu_ReviewSettings.Text = "Step 4"
            Me.cmdMenu_ReviewSettings.TextBody = "Review Settings"
            Me.ToolTip.SetToolTip(Me.cmdMenu_ReviewSettings, "Step 4|Review your settings before beginning.||F6")
            '
            'cmdMenu_Options
            '
            Me.cmdMenu_Options.BackColor = Color.Transparent
            Me.cmdMenu_Options.BorderColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(100, Byte), Integer))
            Me.cmdMenu_Options.Checkable = True
            Me.cmdMenu_Options.CheckedEndColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Options.CheckedHighlightBorderColor = Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(30, Byte), Integer))
            Me.cmdMenu_Options.CheckedLowlightBorderColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Options.CheckedStartColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Options.ContextMenuStrip = Me.ctxMenu
            Me.cmdMenu_Options.Cursor = Cursors.Hand
            Me.cmdMenu_Options.Font = New Font("Tahoma", 8.0!)
            Me.cmdMenu_Options.FontBodyColor = Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(179, Byte), Integer))
            Me.cmdMenu_Options.GradientDirection = Drawing2D.LinearGradientMode.Vertical
            Me.cmdMenu_Options.HighlightEndColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Options.HighlightStartColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Options.Image = My.Resources.Resources.preferences_edit
            Me.cmdMenu_Options.ImageColdAlpha = 0.32!
            Me.cmdMenu_Options.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.Normal
            Me.cmdMenu_Options.Location = New Point(7, 130)
            Me.cmdMenu_Options.Name = "cmdMenu_Options"
            Me.cmdMenu_Options.NormalEndColor = Color.Transparent
            Me.cmdMenu_Options.NormalStartColor = Color.Transparent
            Me.cmdMenu_Options.Size = New Size(139, 38)
            Me.cmdMenu_Options.TabIndex = 3
            Me.cmdMenu_Options.Tag = "Step 3|Specify how you would like FileSieve to process the source items."
            Me.cmdMenu_Options.Text = "Step 3"
            Me.cmdMenu_Options.TextBody = "Options"
            Me.ToolTip.SetToolTip(Me.cmdMenu_Options, "Step 3|Specify how you would like FileSieve to process the source items.||F5")
            '
            'cmdMenu_Destination
            '
            Me.cmdMenu_Destination.AllowDrop = True
            Me.cmdMenu_Destination.BackColor = Color.Transparent
            Me.cmdMenu_Destination.BorderColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(100, Byte), Integer))
            Me.cmdMenu_Destination.Checkable = True
            Me.cmdMenu_Destination.CheckedEndColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Destination.CheckedHighlightBorderColor = Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(30, Byte), Integer))
            Me.cmdMenu_Destination.CheckedLowlightBorderColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Destination.CheckedStartColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Destination.ContextMenuStrip = Me.ctxMenu
            Me.cmdMenu_Destination.Cursor = Cursors.Hand
            Me.cmdMenu_Destination.Font = New Font("Tahoma", 8.0!)
            Me.cmdMenu_Destination.FontBodyColor = Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(179, Byte), Integer))
            Me.cmdMenu_Destination.GradientDirection = Drawing2D.LinearGradientMode.Vertical
            Me.cmdMenu_Destination.HighlightEndColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Destination.HighlightStartColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Destination.Image = My.Resources.Resources.folder_into
            Me.cmdMenu_Destination.ImageColdAlpha = 0.32!
            Me.cmdMenu_Destination.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.Normal
            Me.cmdMenu_Destination.Location = New Point(7, 89)
            Me.cmdMenu_Destination.Name = "cmdMenu_Destination"
            Me.cmdMenu_Destination.NormalEndColor = Color.Transparent
            Me.cmdMenu_Destination.NormalStartColor = Color.Transparent
            Me.cmdMenu_Destination.Size = New Size(139, 38)
            Me.cmdMenu_Destination.TabIndex = 2
            Me.cmdMenu_Destination.Tag = "Step 2|Select the destination location for processed items and set any overwrite" &
    " rules."
            Me.cmdMenu_Destination.Text = "Step 2"
            Me.cmdMenu_Destination.TextBody = "Destination"
            Me.ToolTip.SetToolTip(Me.cmdMenu_Destination, "Step 2|Select the destination location for processed items and set any overwrite " &
        "rules.||F4")
            '
            'Seperator1
            '
            Me.Seperator1.BackColor = Color.Transparent
            Me.Seperator1.DisabledForeColor = SystemColors.GrayText
            Me.Seperator1.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.Seperator1.ForeColor = SystemColors.ControlText
            Me.Seperator1.Location = New Point(9, 382)
            Me.Seperator1.Name = "Seperator1"
            Me.Seperator1.SeparatorAlignment = Separator.AlignmentFlag.Horizontal
            Me.Seperator1.SeparatorStyle = Separator.StyleFlag.Etched
            Me.Seperator1.Size = New Size(128, 4)
            Me.Seperator1.TabIndex = 28
            '
            'cmdMenu_Introduction
            '
            Me.cmdMenu_Introduction.BackColor = Color.Transparent
            Me.cmdMenu_Introduction.BorderColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(100, Byte), Integer))
            Me.cmdMenu_Introduction.Checkable = True
            Me.cmdMenu_Introduction.CheckedEndColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Introduction.CheckedHighlightBorderColor = Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(30, Byte), Integer))
            Me.cmdMenu_Introduction.CheckedLowlightBorderColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Introduction.CheckedStartColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Introduction.ContextMenuStrip = Me.ctxMenu
            Me.cmdMenu_Introduction.Cursor = Cursors.Hand
            Me.cmdMenu_Introduction.Font = New Font("Tahoma", 8.0!)
            Me.cmdMenu_Introduction.FontBodyColor = Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(179, Byte), Integer))
            Me.cmdMenu_Introduction.GradientDirection = Drawing2D.LinearGradientMode.Vertical
            Me.cmdMenu_Introduction.HighlightEndColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_Introduction.HighlightStartColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_Introduction.Image = My.Resources.Resources.about
            Me.cmdMenu_Introduction.ImageColdAlpha = 0.32!
            Me.cmdMenu_Introduction.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.Normal
            Me.cmdMenu_Introduction.Location = New Point(7, 7)
            Me.cmdMenu_Introduction.Name = "cmdMenu_Introduction"
            Me.cmdMenu_Introduction.NormalEndColor = Color.Transparent
            Me.cmdMenu_Introduction.NormalStartColor = Color.Transparent
            Me.cmdMenu_Introduction.Size = New Size(139, 38)
            Me.cmdMenu_Introduction.TabIndex = 0
            Me.cmdMenu_Introduction.Tag = "Welcome|Application information, details, and update checking."
            Me.cmdMenu_Introduction.Text = "Welcome"
            Me.cmdMenu_Introduction.TextBody = "Introduction"
            Me.ToolTip.SetToolTip(Me.cmdMenu_Introduction, "Welcome|Application information, details, and update checking.||F2")
            '
            'cmdMenu_SourceItems
            '
            Me.cmdMenu_SourceItems.AllowDrop = True
            Me.cmdMenu_SourceItems.BackColor = Color.Transparent
            Me.cmdMenu_SourceItems.BorderColor = Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(181, Byte), Integer), CType(CType(100, Byte), Integer))
            Me.cmdMenu_SourceItems.Checkable = True
            Me.cmdMenu_SourceItems.CheckedEndColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_SourceItems.CheckedHighlightBorderColor = Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(155, Byte), Integer), CType(CType(30, Byte), Integer))
            Me.cmdMenu_SourceItems.CheckedLowlightBorderColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_SourceItems.CheckedStartColor = Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_SourceItems.ContextMenuStrip = Me.ctxMenu
            Me.cmdMenu_SourceItems.Cursor = Cursors.Hand
            Me.cmdMenu_SourceItems.Font = New Font("Tahoma", 8.0!)
            Me.cmdMenu_SourceItems.FontBodyColor = Color.FromArgb(CType(CType(61, Byte), Integer), CType(CType(106, Byte), Integer), CType(CType(179, Byte), Integer))
            Me.cmdMenu_SourceItems.GradientDirection = Drawing2D.LinearGradientMode.Vertical
            Me.cmdMenu_SourceItems.HighlightEndColor = Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(155, Byte), Integer))
            Me.cmdMenu_SourceItems.HighlightStartColor = Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(185, Byte), Integer), CType(CType(60, Byte), Integer))
            Me.cmdMenu_SourceItems.Image = My.Resources.Resources.folder_out
            Me.cmdMenu_SourceItems.ImageColdAlpha = 0.32!
            Me.cmdMenu_SourceItems.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.Normal
            Me.cmdMenu_SourceItems.Location = New Point(7, 48)
            Me.cmdMenu_SourceItems.Name = "cmdMenu_SourceItems"
            Me.cmdMenu_SourceItems.NormalEndColor = Color.Transparent
            Me.cmdMenu_SourceItems.NormalStartColor = Color.Transparent
            Me.cmdMenu_SourceItems.Size = New Size(139, 38)
            Me.cmdMenu_SourceItems.TabIndex = 1
            Me.cmdMenu_SourceItems.Tag = "Step 1|Select the source directories you would like FileSieve to process. Re-orde" &
    "r items using drag && drop."
            Me.cmdMenu_SourceItems.Text = "Step 1"
            Me.cmdMenu_SourceItems.TextBody = "Source Items"
            Me.ToolTip.SetToolTip(Me.cmdMenu_SourceItems, "Step 1| Select the source directories you would like FileSieve to process.||F3")
            '
            'graHeaderShadow
            '
            Me.graHeaderShadow.BorderColor = SystemColors.ButtonShadow
            Me.graHeaderShadow.EndColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.graHeaderShadow.Location = New Point(151, 58)
            Me.graHeaderShadow.Name = "graHeaderShadow"
            Me.graHeaderShadow.Size = New Size(576, 7)
            Me.graHeaderShadow.StartColor = Color.Silver
            Me.graHeaderShadow.TabIndex = 13
            '
            'ToolTip
            '
            Me.ToolTip.AutoPopDelay = 32766
            Me.ToolTip.FieldSeparator = New Char() {"|"c}
            Me.ToolTip.GradientMode = Drawing2D.LinearGradientMode.Horizontal
            Me.ToolTip.InitialDelay = 500
            Me.ToolTip.OwnerDraw = True
            Me.ToolTip.ReshowDelay = 100
            Me.ToolTip.SubtitleColor = SystemColors.HotTrack
            '
            'SystemMenu
            '
            Me.SystemMenu.ParentForm = Me
            '
            'Main
            '
            Me.AutoScaleDimensions = New SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = AutoScaleMode.Font
            Me.BackColor = Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
            Me.ClientSize = New Size(734, 415)
            Me.Controls.Add(Me.graHeader)
            Me.Controls.Add(Me.graMenu)
            Me.Controls.Add(Me.graHeaderShadow)
            Me.Controls.Add(Me.panelSourceItems)
            Me.Controls.Add(Me.panelOptions)
            Me.Controls.Add(Me.panelReviewSettings)
            Me.Controls.Add(Me.panelDestination)
            Me.Controls.Add(Me.panelResults)
            Me.Controls.Add(Me.panelProcessing)
            Me.Controls.Add(Me.panelIntroduction)
            Me.Font = New Font("Tahoma", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Me.KeyPreview = True
            Me.MaximizeBox = False
            Me.Name = "Main"
            Me.StartPosition = FormStartPosition.CenterScreen
            Me.Text = "FileSieve 4"
            Me.panelIntroduction.ResumeLayout(False)
            Me.BorderPanel1.ResumeLayout(False)
            Me.GradientPanel1.ResumeLayout(False)
            Me.GradientPanel1.PerformLayout()
            Me.panelSourceItems.ResumeLayout(False)
            Me.panelSourceItems.PerformLayout()
            CType(Me.picSourceItems_Add, ComponentModel.ISupportInitialize).EndInit()
            Me.ctxSourceItems_List.ResumeLayout(False)
            Me.tbrSourceItems.ResumeLayout(False)
            Me.tbrSourceItems.PerformLayout()
            Me.panelDestination.ResumeLayout(False)
            Me.panelDestination.PerformLayout()
            Me.panelReviewSettings.ResumeLayout(False)
            Me.GradientPanel2.ResumeLayout(False)
            Me.ctxReviewSettings_CopyModeState.ResumeLayout(False)
            Me.BorderPanel2.ResumeLayout(False)
            Me.BorderPanel2.PerformLayout()
            CType(Me.picReviewSettings_Start, ComponentModel.ISupportInitialize).EndInit()
            Me.panelOptions.ResumeLayout(False)
            Me.panelOptions.PerformLayout()
            CType(Me.picOptions_CopyMode_Delete, ComponentModel.ISupportInitialize).EndInit()
            Me.panelProcessing.ResumeLayout(False)
            Me.panelProcessing.PerformLayout()
            Me.ctxMenu_Extras.ResumeLayout(False)
            Me.ctxMenu.ResumeLayout(False)
            Me.ctxDestination_Codes.ResumeLayout(False)
            Me.graHeader.ResumeLayout(False)
            CType(Me.picHeader_EasterEgg, ComponentModel.ISupportInitialize).EndInit()
            Me.graMenu.ResumeLayout(False)
            Me.graMenu.PerformLayout()
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
