Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SourceItemEditor2
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SourceItemEditor2))
    Me.cmdClose = New System.Windows.Forms.Button()
    Me.lnkVerifySettings = New System.Windows.Forms.LinkLabel()
    Me.tbrRules_List_Add = New System.Windows.Forms.ToolStripButton()
    Me.tbrRules_List_Remove = New System.Windows.Forms.ToolStripButton()
    Me.tbrRules_List_Menu = New System.Windows.Forms.ToolStripDropDownButton()
    Me.tbrRules_List_Menu_Import = New System.Windows.Forms.ToolStripMenuItem()
    Me.tbrRules_List_Menu_Export = New System.Windows.Forms.ToolStripMenuItem()
    Me.tbrRules_List_Menu_Separator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.tbrRules_List_Menu_Presets = New System.Windows.Forms.ToolStripMenuItem()
    Me.tbrRules_List_Separator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.tbrRules_List_Clear = New System.Windows.Forms.ToolStripButton()
    Me.graHeader = New FW.Forms.Controls.GradientPanel()
    Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
    Me.tabMain = New FW.Forms.Controls.VerticalTabControl()
    Me.tabMain_General = New FW.Forms.Controls.VerticalTabPage()
    Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice = New System.Windows.Forms.LinkLabel()
    Me.labGeneral_IncludeSubFolders_LimitDepthNotice = New System.Windows.Forms.Label()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.radGeneral_EnsurePathExists_Ignore = New System.Windows.Forms.RadioButton()
    Me.radGeneral_EnsurePathExists_PathMustExist = New System.Windows.Forms.RadioButton()
    Me.sepGeneral_EnsurePathExists = New FW.Forms.Controls.Separator()
    Me.radGeneral_EnsurePathExists_InheritFromProfile = New System.Windows.Forms.RadioButton()
    Me.chkGeneral_IncludeSubFolders = New System.Windows.Forms.CheckBox()
    Me.cmdPathExplore = New System.Windows.Forms.Button()
    Me.cmdPath = New System.Windows.Forms.Button()
    Me.labGeneral_Path = New System.Windows.Forms.Label()
    Me.txtGeneral_Path = New System.Windows.Forms.TextBox()
    Me.tabMain_Rules = New FW.Forms.Controls.VerticalTabPage()
    Me.Panel1 = New System.Windows.Forms.Panel()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.TextBox1 = New System.Windows.Forms.TextBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.RadioButton2 = New System.Windows.Forms.RadioButton()
    Me.RadioButton1 = New System.Windows.Forms.RadioButton()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.tbrRules_List = New System.Windows.Forms.ToolStrip()
    Me.lvwRules_List = New FW.Forms.Controls.ListView()
    Me.lvwRules_List_Type = New System.Windows.Forms.ColumnHeader()
    Me.lvwRules_List_Regex = New System.Windows.Forms.ColumnHeader()
    Me.tabMain_Options = New FW.Forms.Controls.VerticalTabPage()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.numAdvancedSettings_Options_MaximumFileCount = New System.Windows.Forms.NumericUpDown()
    Me.labAdvancedSettings_Options_MaximumFileCount = New System.Windows.Forms.Label()
    Me.Label10 = New System.Windows.Forms.Label()
    Me.numAdvancedSettings_Options_MaximumFolderDepth = New System.Windows.Forms.NumericUpDown()
    Me.labAdvancedSettings_Options_MaximumFolderDepth = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Separator1 = New FW.Forms.Controls.Separator()
    Me.CheckBox4 = New System.Windows.Forms.CheckBox()
    Me.CheckBox2 = New System.Windows.Forms.CheckBox()
    Me.tabMain_Advanced = New FW.Forms.Controls.VerticalTabPage()
    Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help = New System.Windows.Forms.LinkLabel()
    Me.cboAdvancedSettings_Advanced_GetFilesMode = New FW.Forms.Controls.ComboBoxEx()
    Me.labAdvancedSettings_Advanced_GetFilesMode = New System.Windows.Forms.Label()
    Me.CheckBox8 = New System.Windows.Forms.CheckBox()
    Me.CheckBox9 = New System.Windows.Forms.CheckBox()
    Me.Separator4 = New FW.Forms.Controls.Separator()
    Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
    Me.CheckBox7 = New System.Windows.Forms.CheckBox()
    Me.CheckBox1 = New System.Windows.Forms.CheckBox()
    Me.CheckBox5 = New System.Windows.Forms.CheckBox()
    Me.CheckBox6 = New System.Windows.Forms.CheckBox()
    Me.Separator3 = New FW.Forms.Controls.Separator()
    Me.tabMain_Preview = New FW.Forms.Controls.VerticalTabPage()
    Me.lnkPreview_Refresh = New System.Windows.Forms.LinkLabel()
    Me.tvwPreview_Files = New FW.Forms.Controls.TreeView()
    Me.sepPreview_Files = New FW.Forms.Controls.Separator()
    Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
    Me.ControlHighlighter = New FW.Forms.Components.ControlHighlighter(Me.components)
    Me.tabMain.SuspendLayout()
    Me.tabMain_General.SuspendLayout()
    Me.tabMain_Rules.SuspendLayout()
    Me.Panel1.SuspendLayout()
    Me.tabMain_Options.SuspendLayout()
    CType(Me.numAdvancedSettings_Options_MaximumFileCount, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.numAdvancedSettings_Options_MaximumFolderDepth, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tabMain_Advanced.SuspendLayout()
    Me.tabMain_Preview.SuspendLayout()
    Me.SuspendLayout()
    '
    'cmdClose
    '
    Me.cmdClose.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.cmdClose.Location = New System.Drawing.Point(771, 651)
    Me.cmdClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.cmdClose.Name = "cmdClose"
    Me.cmdClose.Size = New System.Drawing.Size(90, 31)
    Me.cmdClose.TabIndex = 10
    Me.cmdClose.Text = "&Close"
    Me.cmdClose.UseVisualStyleBackColor = True
    '
    'lnkVerifySettings
    '
    Me.lnkVerifySettings.AutoSize = True
    Me.lnkVerifySettings.Location = New System.Drawing.Point(14, 656)
    Me.lnkVerifySettings.Name = "lnkVerifySettings"
    Me.lnkVerifySettings.Size = New System.Drawing.Size(103, 20)
    Me.lnkVerifySettings.TabIndex = 26
    Me.lnkVerifySettings.TabStop = True
    Me.lnkVerifySettings.Text = "Verify Settings"
    Me.ToolTipEx.SetToolTip(Me.lnkVerifySettings, "&Verify|Verify that the entered settings are valid.||F8")
    '
    'tbrRules_List_Add
    '
    Me.tbrRules_List_Add.AutoToolTip = False
    Me.tbrRules_List_Add.Image = CType(resources.GetObject("tbrRules_List_Add.Image"), System.Drawing.Image)
    Me.tbrRules_List_Add.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tbrRules_List_Add.Name = "tbrRules_List_Add"
    Me.tbrRules_List_Add.Size = New System.Drawing.Size(49, 22)
    Me.tbrRules_List_Add.Text = "Add"
    Me.tbrRules_List_Add.ToolTipText = "Add a new Rule to the Rules list"
    '
    'tbrRules_List_Remove
    '
    Me.tbrRules_List_Remove.AutoToolTip = False
    Me.tbrRules_List_Remove.Enabled = False
    Me.tbrRules_List_Remove.Image = CType(resources.GetObject("tbrRules_List_Remove.Image"), System.Drawing.Image)
    Me.tbrRules_List_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tbrRules_List_Remove.Name = "tbrRules_List_Remove"
    Me.tbrRules_List_Remove.Size = New System.Drawing.Size(70, 22)
    Me.tbrRules_List_Remove.Text = "Remove"
    Me.tbrRules_List_Remove.ToolTipText = "Remove the selected Rule from the Rules list [Shortcut Key: Delete]"
    '
    'tbrRules_List_Menu
    '
    Me.tbrRules_List_Menu.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
    Me.tbrRules_List_Menu.AutoToolTip = False
    Me.tbrRules_List_Menu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
    Me.tbrRules_List_Menu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrRules_List_Menu_Import, Me.tbrRules_List_Menu_Export, Me.tbrRules_List_Menu_Separator1, Me.tbrRules_List_Menu_Presets})
    Me.tbrRules_List_Menu.Image = Global.FS.Main.My.Resources.Resources.find_popup
    Me.tbrRules_List_Menu.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tbrRules_List_Menu.Name = "tbrRules_List_Menu"
    Me.tbrRules_List_Menu.Size = New System.Drawing.Size(29, 22)
    Me.tbrRules_List_Menu.Text = "ToolStripDropDownButton1"
    '
    'tbrRules_List_Menu_Import
    '
    Me.tbrRules_List_Menu_Import.Image = Global.FS.Main.My.Resources.Resources.find_into
    Me.tbrRules_List_Menu_Import.Name = "tbrRules_List_Menu_Import"
    Me.tbrRules_List_Menu_Import.Size = New System.Drawing.Size(111, 22)
    Me.tbrRules_List_Menu_Import.Text = "Import"
    '
    'tbrRules_List_Menu_Export
    '
    Me.tbrRules_List_Menu_Export.Enabled = False
    Me.tbrRules_List_Menu_Export.Image = Global.FS.Main.My.Resources.Resources.find_out
    Me.tbrRules_List_Menu_Export.Name = "tbrRules_List_Menu_Export"
    Me.tbrRules_List_Menu_Export.Size = New System.Drawing.Size(111, 22)
    Me.tbrRules_List_Menu_Export.Text = "Export"
    '
    'tbrRules_List_Menu_Separator1
    '
    Me.tbrRules_List_Menu_Separator1.Name = "tbrRules_List_Menu_Separator1"
    Me.tbrRules_List_Menu_Separator1.Size = New System.Drawing.Size(108, 6)
    Me.tbrRules_List_Menu_Separator1.Visible = False
    '
    'tbrRules_List_Menu_Presets
    '
    Me.tbrRules_List_Menu_Presets.Name = "tbrRules_List_Menu_Presets"
    Me.tbrRules_List_Menu_Presets.Size = New System.Drawing.Size(111, 22)
    Me.tbrRules_List_Menu_Presets.Text = "Presets"
    Me.tbrRules_List_Menu_Presets.Visible = False
    '
    'tbrRules_List_Separator1
    '
    Me.tbrRules_List_Separator1.Name = "tbrRules_List_Separator1"
    Me.tbrRules_List_Separator1.Size = New System.Drawing.Size(6, 25)
    '
    'tbrRules_List_Clear
    '
    Me.tbrRules_List_Clear.Enabled = False
    Me.tbrRules_List_Clear.Image = Global.FS.Main.My.Resources.Resources.light_brush161
    Me.tbrRules_List_Clear.ImageTransparentColor = System.Drawing.Color.Magenta
    Me.tbrRules_List_Clear.Name = "tbrRules_List_Clear"
    Me.tbrRules_List_Clear.Size = New System.Drawing.Size(54, 22)
    Me.tbrRules_List_Clear.Text = "&Clear"
    Me.tbrRules_List_Clear.ToolTipText = "Clear all rules from the list and add a wildcard catch-all (use Remove to then re" & _
    "move it, if required)"
    '
    'graHeader
    '
    Me.graHeader.Body = "Customise the source item and edit any optional settings."
    Me.graHeader.BodyOffset = New System.Drawing.Point(0, -3)
    Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
    Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
    Me.graHeader.Borders = FW.Forms.Common.Structures.Sides.Bottom
    Me.graHeader.BordersStyle = System.Windows.Forms.Border3DStyle.Raised
    Me.graHeader.Dock = System.Windows.Forms.DockStyle.Top
    Me.graHeader.EndColor = System.Drawing.Color.WhiteSmoke
    Me.graHeader.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.graHeader.HighlightAlpha = 150
    Me.graHeader.HighlightBottom = 9
    Me.graHeader.Image = CType(resources.GetObject("graHeader.Image"), System.Drawing.Image)
    Me.graHeader.ImageOffset = New System.Drawing.Point(8, 4)
    Me.graHeader.Location = New System.Drawing.Point(0, 0)
    Me.graHeader.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.graHeader.MiddleColor = System.Drawing.Color.DarkGray
    Me.graHeader.Name = "graHeader"
    Me.graHeader.Size = New System.Drawing.Size(873, 64)
    Me.graHeader.TabIndex = 1
    Me.graHeader.Title = "Source Item Settings"
    Me.graHeader.TitleBodyOffset = New System.Drawing.Point(60, 7)
    Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
    Me.graHeader.TitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    '
    'SimpleGradientPanel1
    '
    Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
    Me.SimpleGradientPanel1.EndColor = System.Drawing.Color.White
    Me.SimpleGradientPanel1.Location = New System.Drawing.Point(-1, 64)
    Me.SimpleGradientPanel1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
    Me.SimpleGradientPanel1.Size = New System.Drawing.Size(877, 8)
    Me.SimpleGradientPanel1.StartColor = System.Drawing.Color.Gainsboro
    Me.SimpleGradientPanel1.TabIndex = 9
    '
    'tabMain
    '
    Me.tabMain.BackColor = System.Drawing.Color.White
    Me.tabMain.BorderColor = System.Drawing.Color.White
    Me.tabMain.Controls.Add(Me.tabMain_General)
    Me.tabMain.Controls.Add(Me.tabMain_Advanced)
    Me.tabMain.Controls.Add(Me.tabMain_Preview)
    Me.tabMain.Controls.Add(Me.tabMain_Options)
    Me.tabMain.Controls.Add(Me.tabMain_Rules)
    Me.tabMain.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tabMain.Location = New System.Drawing.Point(-2, 73)
    Me.tabMain.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
    Me.tabMain.MinimumTabWidth = 120
    Me.tabMain.Name = "tabMain"
    Me.tabMain.PanelBackColor = System.Drawing.Color.White
    Me.tabMain.SelectedTabEndBackColor = System.Drawing.Color.White
    Me.tabMain.SelectedTabStartBackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
    Me.tabMain.Size = New System.Drawing.Size(877, 567)
    Me.tabMain.TabHeight = 42
    Me.tabMain.TabHoverBackColor = System.Drawing.Color.WhiteSmoke
    Me.tabMain.TabIndex = 0
    Me.tabMain.TabPages.AddRange(New FW.Forms.Controls.VerticalTabPage() {Me.tabMain_General, Me.tabMain_Rules, Me.tabMain_Options, Me.tabMain_Advanced, Me.tabMain_Preview})
    Me.tabMain.TabStripBackColor = System.Drawing.Color.White
    '
    'tabMain_General
    '
    Me.tabMain_General.Controls.Add(Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice)
    Me.tabMain_General.Controls.Add(Me.labGeneral_IncludeSubFolders_LimitDepthNotice)
    Me.tabMain_General.Controls.Add(Me.Label9)
    Me.tabMain_General.Controls.Add(Me.radGeneral_EnsurePathExists_Ignore)
    Me.tabMain_General.Controls.Add(Me.radGeneral_EnsurePathExists_PathMustExist)
    Me.tabMain_General.Controls.Add(Me.sepGeneral_EnsurePathExists)
    Me.tabMain_General.Controls.Add(Me.radGeneral_EnsurePathExists_InheritFromProfile)
    Me.tabMain_General.Controls.Add(Me.chkGeneral_IncludeSubFolders)
    Me.tabMain_General.Controls.Add(Me.cmdPathExplore)
    Me.tabMain_General.Controls.Add(Me.cmdPath)
    Me.tabMain_General.Controls.Add(Me.labGeneral_Path)
    Me.tabMain_General.Controls.Add(Me.txtGeneral_Path)
    Me.tabMain_General.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tabMain_General.Image = Global.FS.Main.My.Resources.Resources.light_folder_grid24
    Me.tabMain_General.Location = New System.Drawing.Point(128, 9)
    Me.tabMain_General.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
    Me.tabMain_General.Name = "tabMain_General"
    Me.tabMain_General.Size = New System.Drawing.Size(740, 549)
    Me.tabMain_General.TabIndex = 3
    Me.tabMain_General.Text = "General"
    '
    'lnkGeneral_IncludeSubFolders_LimitDepthNotice
    '
    Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice.AutoSize = True
    Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice.Location = New System.Drawing.Point(434, 43)
    Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice.Name = "lnkGeneral_IncludeSubFolders_LimitDepthNotice"
    Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice.Size = New System.Drawing.Size(54, 17)
    Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice.TabIndex = 24
    Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice.TabStop = True
    Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice.Text = "&Options"
    Me.ToolTipEx.SetToolTip(Me.lnkGeneral_IncludeSubFolders_LimitDepthNotice, "Go to the Options area and highlight the Folder Depth setting")
    '
    'labGeneral_IncludeSubFolders_LimitDepthNotice
    '
    Me.labGeneral_IncludeSubFolders_LimitDepthNotice.AutoSize = True
    Me.labGeneral_IncludeSubFolders_LimitDepthNotice.ForeColor = System.Drawing.Color.Gray
    Me.labGeneral_IncludeSubFolders_LimitDepthNotice.Location = New System.Drawing.Point(242, 43)
    Me.labGeneral_IncludeSubFolders_LimitDepthNotice.Name = "labGeneral_IncludeSubFolders_LimitDepthNotice"
    Me.labGeneral_IncludeSubFolders_LimitDepthNotice.Size = New System.Drawing.Size(279, 17)
    Me.labGeneral_IncludeSubFolders_LimitDepthNotice.TabIndex = 23
    Me.labGeneral_IncludeSubFolders_LimitDepthNotice.Text = "Limit the folder depth within the               area"
    '
    'Label9
    '
    Me.Label9.ForeColor = System.Drawing.Color.Gray
    Me.Label9.Location = New System.Drawing.Point(84, 154)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(454, 35)
    Me.Label9.TabIndex = 22
    Me.Label9.Text = "Files will need to be this size (in bytes) or smaller/larger to be included withi" & _
    "n the scan. 1024 = 1KB."
    '
    'radGeneral_EnsurePathExists_Ignore
    '
    Me.radGeneral_EnsurePathExists_Ignore.AutoSize = True
    Me.radGeneral_EnsurePathExists_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.radGeneral_EnsurePathExists_Ignore.Location = New System.Drawing.Point(71, 279)
    Me.radGeneral_EnsurePathExists_Ignore.Name = "radGeneral_EnsurePathExists_Ignore"
    Me.radGeneral_EnsurePathExists_Ignore.Size = New System.Drawing.Size(385, 22)
    Me.radGeneral_EnsurePathExists_Ignore.TabIndex = 21
    Me.radGeneral_EnsurePathExists_Ignore.TabStop = True
    Me.radGeneral_EnsurePathExists_Ignore.Text = "Processing can begin regardless of the existence of the path"
    Me.radGeneral_EnsurePathExists_Ignore.UseVisualStyleBackColor = True
    '
    'radGeneral_EnsurePathExists_PathMustExist
    '
    Me.radGeneral_EnsurePathExists_PathMustExist.AutoSize = True
    Me.radGeneral_EnsurePathExists_PathMustExist.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.radGeneral_EnsurePathExists_PathMustExist.Location = New System.Drawing.Point(71, 218)
    Me.radGeneral_EnsurePathExists_PathMustExist.Name = "radGeneral_EnsurePathExists_PathMustExist"
    Me.radGeneral_EnsurePathExists_PathMustExist.Size = New System.Drawing.Size(291, 22)
    Me.radGeneral_EnsurePathExists_PathMustExist.TabIndex = 20
    Me.radGeneral_EnsurePathExists_PathMustExist.TabStop = True
    Me.radGeneral_EnsurePathExists_PathMustExist.Text = "Path must exist before processing can begin"
    Me.radGeneral_EnsurePathExists_PathMustExist.UseVisualStyleBackColor = True
    '
    'sepGeneral_EnsurePathExists
    '
    Me.sepGeneral_EnsurePathExists.BackColor = System.Drawing.Color.Transparent
    Me.sepGeneral_EnsurePathExists.DisabledForeColor = System.Drawing.SystemColors.GrayText
    Me.sepGeneral_EnsurePathExists.ForeColor = System.Drawing.SystemColors.ControlText
    Me.sepGeneral_EnsurePathExists.Location = New System.Drawing.Point(39, 107)
    Me.sepGeneral_EnsurePathExists.Name = "sepGeneral_EnsurePathExists"
    Me.sepGeneral_EnsurePathExists.Size = New System.Drawing.Size(677, 17)
    Me.sepGeneral_EnsurePathExists.TabIndex = 19
    Me.sepGeneral_EnsurePathExists.Text = "Ensure path exists before processing"
    '
    'radGeneral_EnsurePathExists_InheritFromProfile
    '
    Me.radGeneral_EnsurePathExists_InheritFromProfile.AutoSize = True
    Me.radGeneral_EnsurePathExists_InheritFromProfile.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.radGeneral_EnsurePathExists_InheritFromProfile.Location = New System.Drawing.Point(71, 132)
    Me.radGeneral_EnsurePathExists_InheritFromProfile.Name = "radGeneral_EnsurePathExists_InheritFromProfile"
    Me.radGeneral_EnsurePathExists_InheritFromProfile.Size = New System.Drawing.Size(253, 22)
    Me.radGeneral_EnsurePathExists_InheritFromProfile.TabIndex = 18
    Me.radGeneral_EnsurePathExists_InheritFromProfile.TabStop = True
    Me.radGeneral_EnsurePathExists_InheritFromProfile.Text = "Use setting specified within the Profile"
    Me.radGeneral_EnsurePathExists_InheritFromProfile.UseVisualStyleBackColor = True
    '
    'chkGeneral_IncludeSubFolders
    '
    Me.chkGeneral_IncludeSubFolders.AutoSize = True
    Me.chkGeneral_IncludeSubFolders.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.chkGeneral_IncludeSubFolders.Location = New System.Drawing.Point(108, 41)
    Me.chkGeneral_IncludeSubFolders.Name = "chkGeneral_IncludeSubFolders"
    Me.chkGeneral_IncludeSubFolders.Size = New System.Drawing.Size(148, 22)
    Me.chkGeneral_IncludeSubFolders.TabIndex = 4
    Me.chkGeneral_IncludeSubFolders.Text = "Include Sub-&Folders"
    Me.ToolTipEx.SetToolTip(Me.chkGeneral_IncludeSubFolders, "|If enabled, all child sub-folders and files under the path will be processed, ot" & _
    "herwise only the files immediately under the path are processed.")
    Me.chkGeneral_IncludeSubFolders.UseVisualStyleBackColor = True
    '
    'cmdPathExplore
    '
    Me.cmdPathExplore.Enabled = False
    Me.cmdPathExplore.Image = Global.FS.Main.My.Resources.Resources.light_magnifying_glass16
    Me.cmdPathExplore.Location = New System.Drawing.Point(590, 10)
    Me.cmdPathExplore.Name = "cmdPathExplore"
    Me.cmdPathExplore.Size = New System.Drawing.Size(33, 26)
    Me.cmdPathExplore.TabIndex = 17
    Me.ToolTipEx.SetToolTip(Me.cmdPathExplore, "Path|Open the entered path, if set...")
    Me.cmdPathExplore.UseVisualStyleBackColor = True
    '
    'cmdPath
    '
    Me.cmdPath.Image = CType(resources.GetObject("cmdPath.Image"), System.Drawing.Image)
    Me.cmdPath.Location = New System.Drawing.Point(555, 10)
    Me.cmdPath.Name = "cmdPath"
    Me.cmdPath.Size = New System.Drawing.Size(33, 26)
    Me.cmdPath.TabIndex = 11
    Me.ToolTipEx.SetToolTip(Me.cmdPath, "Path|Browse for folder...")
    Me.cmdPath.UseVisualStyleBackColor = True
    '
    'labGeneral_Path
    '
    Me.labGeneral_Path.Location = New System.Drawing.Point(16, 15)
    Me.labGeneral_Path.Name = "labGeneral_Path"
    Me.labGeneral_Path.Size = New System.Drawing.Size(86, 16)
    Me.labGeneral_Path.TabIndex = 1
    Me.labGeneral_Path.Text = "&Path"
    Me.labGeneral_Path.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.ToolTipEx.SetToolTip(Me.labGeneral_Path, "Path|The path for the source item. All files within this path will be scanned.\n\n" & _
    "Any rules below (in Rules) that match any files in this location will be processe" & _
    "d.")
    '
    'txtGeneral_Path
    '
    Me.txtGeneral_Path.Location = New System.Drawing.Point(108, 12)
    Me.txtGeneral_Path.Name = "txtGeneral_Path"
    Me.txtGeneral_Path.Size = New System.Drawing.Size(444, 25)
    Me.txtGeneral_Path.TabIndex = 0
    Me.ToolTipEx.SetToolTip(Me.txtGeneral_Path, "Path|The path for the source item. All files within this path will be scanned.\n\n" & _
    "Any rules below (in Rules) that match any files in this location will be processe" & _
    "d.")
    '
    'tabMain_Rules
    '
    Me.tabMain_Rules.BackColor = System.Drawing.Color.White
    Me.tabMain_Rules.Controls.Add(Me.Panel1)
    Me.tabMain_Rules.Controls.Add(Me.tbrRules_List)
    Me.tabMain_Rules.Controls.Add(Me.lvwRules_List)
    Me.tabMain_Rules.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tabMain_Rules.Image = Global.FS.Main.My.Resources.Resources.light_binoculars24
    Me.tabMain_Rules.Location = New System.Drawing.Point(128, 9)
    Me.tabMain_Rules.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.tabMain_Rules.Name = "tabMain_Rules"
    Me.tabMain_Rules.Size = New System.Drawing.Size(740, 549)
    Me.tabMain_Rules.TabIndex = 0
    Me.tabMain_Rules.Text = "Rules"
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.Button1)
    Me.Panel1.Controls.Add(Me.TextBox1)
    Me.Panel1.Controls.Add(Me.Label4)
    Me.Panel1.Controls.Add(Me.Label3)
    Me.Panel1.Controls.Add(Me.Label2)
    Me.Panel1.Controls.Add(Me.RadioButton2)
    Me.Panel1.Controls.Add(Me.RadioButton1)
    Me.Panel1.Controls.Add(Me.Label1)
    Me.Panel1.Location = New System.Drawing.Point(28, 203)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(587, 100)
    Me.Panel1.TabIndex = 36
    '
    'Button1
    '
    Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
    Me.Button1.Location = New System.Drawing.Point(431, 68)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(33, 26)
    Me.Button1.TabIndex = 12
    Me.ToolTipEx.SetToolTip(Me.Button1, "Regular Expressions|Example Regular Expressions.")
    Me.Button1.UseVisualStyleBackColor = True
    '
    'TextBox1
    '
    Me.TextBox1.Location = New System.Drawing.Point(65, 70)
    Me.TextBox1.Name = "TextBox1"
    Me.TextBox1.Size = New System.Drawing.Size(364, 23)
    Me.TextBox1.TabIndex = 6
    Me.ToolTipEx.SetToolTip(Me.TextBox1, "Regular Expression|The regular expression for the selected rule.")
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(3, 73)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(39, 15)
    Me.Label4.TabIndex = 5
    Me.Label4.Text = "RegEx"
    Me.ToolTipEx.SetToolTip(Me.Label4, "Regular Expression|The regular expression for the selected rule.")
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.ForeColor = System.Drawing.Color.Gray
    Me.Label3.Location = New System.Drawing.Point(175, 35)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(218, 15)
    Me.Label3.TabIndex = 4
    Me.Label3.Text = "Immediately disallow the file if matched"
    Me.ToolTipEx.SetToolTip(Me.Label3, "&Ignore Rule|If a file matches this rule, then it will be disallowed and will NOT" & _
    " be processed.")
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.ForeColor = System.Drawing.Color.Gray
    Me.Label2.Location = New System.Drawing.Point(175, 11)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(203, 15)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Immediately allow the file if matched"
    Me.ToolTipEx.SetToolTip(Me.Label2, "&Search Rule|If a file matches this rule, then it will be allowed and added to th" & _
    "e list of files that should be processed.")
    '
    'RadioButton2
    '
    Me.RadioButton2.AutoSize = True
    Me.RadioButton2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RadioButton2.Location = New System.Drawing.Point(65, 33)
    Me.RadioButton2.Name = "RadioButton2"
    Me.RadioButton2.Size = New System.Drawing.Size(91, 20)
    Me.RadioButton2.TabIndex = 2
    Me.RadioButton2.TabStop = True
    Me.RadioButton2.Text = "Ignore Rule"
    Me.ToolTipEx.SetToolTip(Me.RadioButton2, "&Ignore Rule|If a file matches this rule, then it will be disallowed and will NOT" & _
    " be processed.")
    Me.RadioButton2.UseVisualStyleBackColor = True
    '
    'RadioButton1
    '
    Me.RadioButton1.AutoSize = True
    Me.RadioButton1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.RadioButton1.Location = New System.Drawing.Point(65, 9)
    Me.RadioButton1.Name = "RadioButton1"
    Me.RadioButton1.Size = New System.Drawing.Size(92, 20)
    Me.RadioButton1.TabIndex = 1
    Me.RadioButton1.TabStop = True
    Me.RadioButton1.Text = "Search Rule"
    Me.ToolTipEx.SetToolTip(Me.RadioButton1, "&Search Rule|If a file matches this rule, then it will be allowed and added to th" & _
    "e list of files that should be processed.")
    Me.RadioButton1.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(3, 9)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(31, 15)
    Me.Label1.TabIndex = 0
    Me.Label1.Text = "Type"
    '
    'tbrRules_List
    '
    Me.tbrRules_List.AutoSize = False
    Me.tbrRules_List.Dock = System.Windows.Forms.DockStyle.None
    Me.tbrRules_List.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
    Me.tbrRules_List.Location = New System.Drawing.Point(28, 172)
    Me.tbrRules_List.Name = "tbrRules_List"
    Me.tbrRules_List.Size = New System.Drawing.Size(587, 25)
    Me.tbrRules_List.TabIndex = 35
    '
    'lvwRules_List
    '
    Me.lvwRules_List.AllowItemReorder = True
    Me.lvwRules_List.AlternateLineColor = System.Drawing.Color.Empty
    Me.lvwRules_List.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.lvwRules_List.CheckBoxes = True
    Me.lvwRules_List.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwRules_List_Type, Me.lvwRules_List_Regex})
    Me.lvwRules_List.FullRowSelect = True
    Me.lvwRules_List.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
    Me.lvwRules_List.HideSelection = False
    Me.lvwRules_List.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
    Me.lvwRules_List.Location = New System.Drawing.Point(28, 1)
    Me.lvwRules_List.Name = "lvwRules_List"
    Me.lvwRules_List.ShowItemToolTips = True
    Me.lvwRules_List.Size = New System.Drawing.Size(587, 169)
    Me.lvwRules_List.TabIndex = 32
    Me.lvwRules_List.UseCompatibleStateImageBehavior = False
    Me.lvwRules_List.View = System.Windows.Forms.View.Details
    '
    'lvwRules_List_Type
    '
    Me.lvwRules_List_Type.Text = "Type"
    Me.lvwRules_List_Type.Width = 105
    '
    'lvwRules_List_Regex
    '
    Me.lvwRules_List_Regex.Text = "Regular Expression"
    Me.lvwRules_List_Regex.Width = 443
    '
    'tabMain_Options
    '
    Me.tabMain_Options.Controls.Add(Me.Label8)
    Me.tabMain_Options.Controls.Add(Me.numAdvancedSettings_Options_MaximumFileCount)
    Me.tabMain_Options.Controls.Add(Me.labAdvancedSettings_Options_MaximumFileCount)
    Me.tabMain_Options.Controls.Add(Me.Label10)
    Me.tabMain_Options.Controls.Add(Me.numAdvancedSettings_Options_MaximumFolderDepth)
    Me.tabMain_Options.Controls.Add(Me.labAdvancedSettings_Options_MaximumFolderDepth)
    Me.tabMain_Options.Controls.Add(Me.Label7)
    Me.tabMain_Options.Controls.Add(Me.NumericUpDown2)
    Me.tabMain_Options.Controls.Add(Me.Label6)
    Me.tabMain_Options.Controls.Add(Me.NumericUpDown1)
    Me.tabMain_Options.Controls.Add(Me.Label5)
    Me.tabMain_Options.Controls.Add(Me.Separator1)
    Me.tabMain_Options.Controls.Add(Me.CheckBox4)
    Me.tabMain_Options.Controls.Add(Me.CheckBox2)
    Me.tabMain_Options.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tabMain_Options.Image = Global.FS.Main.My.Resources.Resources.light_list_radio24
    Me.tabMain_Options.Location = New System.Drawing.Point(128, 9)
    Me.tabMain_Options.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.tabMain_Options.Name = "tabMain_Options"
    Me.tabMain_Options.Size = New System.Drawing.Size(740, 549)
    Me.tabMain_Options.TabIndex = 0
    Me.tabMain_Options.Text = "Options"
    '
    'Label8
    '
    Me.Label8.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.Label8.Location = New System.Drawing.Point(291, 294)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(196, 15)
    Me.Label8.TabIndex = 48
    Me.Label8.Text = "A value of 0 disables the limit."
    Me.ToolTipEx.SetToolTip(Me.Label8, "Maximum File Count|Limits the total number of files that should be processed from" & _
    " within this location; set to 0 (zero) to disable the limit.")
    '
    'numAdvancedSettings_Options_MaximumFileCount
    '
    Me.numAdvancedSettings_Options_MaximumFileCount.Location = New System.Drawing.Point(171, 290)
    Me.numAdvancedSettings_Options_MaximumFileCount.Maximum = New Decimal(New Integer() {2147483646, 0, 0, 0})
    Me.numAdvancedSettings_Options_MaximumFileCount.Name = "numAdvancedSettings_Options_MaximumFileCount"
    Me.numAdvancedSettings_Options_MaximumFileCount.Size = New System.Drawing.Size(114, 23)
    Me.numAdvancedSettings_Options_MaximumFileCount.TabIndex = 47
    Me.ToolTipEx.SetToolTip(Me.numAdvancedSettings_Options_MaximumFileCount, "Maximum File Count|Limits the total number of files that should be processed from" & _
    " within this location; set to 0 (zero) to disable the limit.")
    '
    'labAdvancedSettings_Options_MaximumFileCount
    '
    Me.labAdvancedSettings_Options_MaximumFileCount.AutoSize = True
    Me.labAdvancedSettings_Options_MaximumFileCount.Location = New System.Drawing.Point(77, 292)
    Me.labAdvancedSettings_Options_MaximumFileCount.Name = "labAdvancedSettings_Options_MaximumFileCount"
    Me.labAdvancedSettings_Options_MaximumFileCount.Size = New System.Drawing.Size(87, 15)
    Me.labAdvancedSettings_Options_MaximumFileCount.TabIndex = 46
    Me.labAdvancedSettings_Options_MaximumFileCount.Text = "Max File Count"
    Me.ToolTipEx.SetToolTip(Me.labAdvancedSettings_Options_MaximumFileCount, "Maximum File Count|Limits the total number of files that should be processed from" & _
    " within this location; set to 0 (zero) to disable the limit.")
    '
    'Label10
    '
    Me.Label10.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.Label10.Location = New System.Drawing.Point(169, 350)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(318, 40)
    Me.Label10.TabIndex = 45
    Me.Label10.Text = "How far ""down"" sub-folder scanning should go. A value of 1 will get files directly " & _
    "under the Path and no further down." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A val" & _
    "ue of 0 disables the depth limit."
    '
    'numAdvancedSettings_Options_MaximumFolderDepth
    '
    Me.numAdvancedSettings_Options_MaximumFolderDepth.Location = New System.Drawing.Point(171, 321)
    Me.numAdvancedSettings_Options_MaximumFolderDepth.Maximum = New Decimal(New Integer() {2147483646, 0, 0, 0})
    Me.numAdvancedSettings_Options_MaximumFolderDepth.Name = "numAdvancedSettings_Options_MaximumFolderDepth"
    Me.numAdvancedSettings_Options_MaximumFolderDepth.Size = New System.Drawing.Size(114, 23)
    Me.numAdvancedSettings_Options_MaximumFolderDepth.TabIndex = 44
    Me.ToolTipEx.SetToolTip(Me.numAdvancedSettings_Options_MaximumFolderDepth, resources.GetString("numAdvancedSettings_Options_MaximumFolderDepth.ToolTip"))
    '
    'labAdvancedSettings_Options_MaximumFolderDepth
    '
    Me.labAdvancedSettings_Options_MaximumFolderDepth.AutoSize = True
    Me.labAdvancedSettings_Options_MaximumFolderDepth.Location = New System.Drawing.Point(65, 323)
    Me.labAdvancedSettings_Options_MaximumFolderDepth.Name = "labAdvancedSettings_Options_MaximumFolderDepth"
    Me.labAdvancedSettings_Options_MaximumFolderDepth.Size = New System.Drawing.Size(101, 15)
    Me.labAdvancedSettings_Options_MaximumFolderDepth.TabIndex = 43
    Me.labAdvancedSettings_Options_MaximumFolderDepth.Text = "Max Folder &Depth"
    Me.ToolTipEx.SetToolTip(Me.labAdvancedSettings_Options_MaximumFolderDepth, resources.GetString("labAdvancedSettings_Options_MaximumFolderDepth.ToolTip"))
    '
    'Label7
    '
    Me.Label7.ForeColor = System.Drawing.Color.Gray
    Me.Label7.Location = New System.Drawing.Point(169, 189)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(409, 80)
    Me.Label7.TabIndex = 11
    Me.Label7.Text = resources.GetString("Label7.Text")
    Me.ToolTipEx.SetToolTip(Me.Label7, "Metadata - Filesizes|Try F9 in the main window - ssshh, you didn't hear that from" & _
    " me, alright?")
    '
    'NumericUpDown2
    '
    Me.NumericUpDown2.Location = New System.Drawing.Point(449, 159)
    Me.NumericUpDown2.Name = "NumericUpDown2"
    Me.NumericUpDown2.Size = New System.Drawing.Size(120, 23)
    Me.NumericUpDown2.TabIndex = 10
    Me.ToolTipEx.SetToolTip(Me.NumericUpDown2, "Ma&ximum Filesize|If the size of a file is below this number, then the file will " & _
    "NOT be included within the scanning process.||Alt+X")
    '
    'Label6
    '
    Me.Label6.Location = New System.Drawing.Point(316, 161)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(126, 15)
    Me.Label6.TabIndex = 9
    Me.Label6.Text = "Ma&ximum Filesize"
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.ToolTipEx.SetToolTip(Me.Label6, "Ma&ximum Filesize|If the size of a file is below this number, then the file will " & _
    "NOT be included within the scanning process.||Alt+X")
    '
    'NumericUpDown1
    '
    Me.NumericUpDown1.Location = New System.Drawing.Point(171, 159)
    Me.NumericUpDown1.Name = "NumericUpDown1"
    Me.NumericUpDown1.Size = New System.Drawing.Size(120, 23)
    Me.NumericUpDown1.TabIndex = 8
    Me.ToolTipEx.SetToolTip(Me.NumericUpDown1, "&Minimum Filesize|If the size of a file is below this number, then the file will N" & _
    "OT be included within the scanning process.||Alt+M")
    '
    'Label5
    '
    Me.Label5.Location = New System.Drawing.Point(38, 161)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(126, 15)
    Me.Label5.TabIndex = 7
    Me.Label5.Text = "&Minimum Filesize"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
    Me.ToolTipEx.SetToolTip(Me.Label5, "&Minimum Filesize|If the size of a file is below this number, then the file will N" & _
    "OT be included within the scanning process.||Alt+M")
    '
    'Separator1
    '
    Me.Separator1.BackColor = System.Drawing.Color.Transparent
    Me.Separator1.DisabledForeColor = System.Drawing.SystemColors.GrayText
    Me.Separator1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Separator1.Location = New System.Drawing.Point(39, 131)
    Me.Separator1.Name = "Separator1"
    Me.Separator1.Size = New System.Drawing.Size(531, 16)
    Me.Separator1.TabIndex = 6
    Me.Separator1.Text = "Metadata"
    '
    'CheckBox4
    '
    Me.CheckBox4.AutoSize = True
    Me.CheckBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.CheckBox4.Location = New System.Drawing.Point(46, 40)
    Me.CheckBox4.Name = "CheckBox4"
    Me.CheckBox4.Size = New System.Drawing.Size(320, 20)
    Me.CheckBox4.TabIndex = 5
    Me.CheckBox4.Text = "Delete any sub-folders that are &empty after processing."
    Me.ToolTipEx.SetToolTip(Me.CheckBox4, "Delete &Empty Sub-Folders|If enabled, any sub-folders under the main path for thi" & _
    "s Source Item that become empty after processing will be deleted to the recycle " & _
    "bin.||Alt+E")
    Me.CheckBox4.UseVisualStyleBackColor = True
    '
    'CheckBox2
    '
    Me.CheckBox2.AutoSize = True
    Me.CheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.CheckBox2.Location = New System.Drawing.Point(46, 19)
    Me.CheckBox2.Name = "CheckBox2"
    Me.CheckBox2.Size = New System.Drawing.Size(314, 20)
    Me.CheckBox2.TabIndex = 3
    Me.CheckBox2.Text = "&Perform case-insensitive path and filename matching"
    Me.ToolTipEx.SetToolTip(Me.CheckBox2, "&Perform Case Insensitive Matching|Do not take uppercase and lowercase filenames " & _
    "into account.||Alt+P")
    Me.CheckBox2.UseVisualStyleBackColor = True
    '
    'tabMain_Advanced
    '
    Me.tabMain_Advanced.Controls.Add(Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help)
    Me.tabMain_Advanced.Controls.Add(Me.cboAdvancedSettings_Advanced_GetFilesMode)
    Me.tabMain_Advanced.Controls.Add(Me.labAdvancedSettings_Advanced_GetFilesMode)
    Me.tabMain_Advanced.Controls.Add(Me.CheckBox8)
    Me.tabMain_Advanced.Controls.Add(Me.CheckBox9)
    Me.tabMain_Advanced.Controls.Add(Me.Separator4)
    Me.tabMain_Advanced.Controls.Add(Me.LinkLabel1)
    Me.tabMain_Advanced.Controls.Add(Me.CheckBox7)
    Me.tabMain_Advanced.Controls.Add(Me.CheckBox1)
    Me.tabMain_Advanced.Controls.Add(Me.CheckBox5)
    Me.tabMain_Advanced.Controls.Add(Me.CheckBox6)
    Me.tabMain_Advanced.Controls.Add(Me.Separator3)
    Me.tabMain_Advanced.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tabMain_Advanced.Image = CType(resources.GetObject("tabMain_Advanced.Image"), System.Drawing.Image)
    Me.tabMain_Advanced.Location = New System.Drawing.Point(128, 9)
    Me.tabMain_Advanced.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.tabMain_Advanced.Name = "tabMain_Advanced"
    Me.tabMain_Advanced.Size = New System.Drawing.Size(740, 549)
    Me.tabMain_Advanced.TabIndex = 0
    Me.tabMain_Advanced.Text = "Advanced"
    '
    'lnkAdvancedSettings_Advanced_GetFilesMode_Help
    '
    Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.AutoSize = True
    Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.Location = New System.Drawing.Point(384, 353)
    Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.Name = "lnkAdvancedSettings_Advanced_GetFilesMode_Help"
    Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.Size = New System.Drawing.Size(73, 15)
    Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.TabIndex = 31
    Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.TabStop = True
    Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.Text = "&What is this?"
    Me.ToolTipEx.SetToolTip(Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help, "Show the online help for information on what the &Get Files Mode does.")
    '
    'cboAdvancedSettings_Advanced_GetFilesMode
    '
    Me.cboAdvancedSettings_Advanced_GetFilesMode.BackColor = System.Drawing.Color.White
    Me.cboAdvancedSettings_Advanced_GetFilesMode.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Metro
    Me.cboAdvancedSettings_Advanced_GetFilesMode.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
    Me.cboAdvancedSettings_Advanced_GetFilesMode.DropDownBackEndColor = System.Drawing.SystemColors.Window
    Me.cboAdvancedSettings_Advanced_GetFilesMode.DropDownBackStartColor = System.Drawing.SystemColors.Window
    Me.cboAdvancedSettings_Advanced_GetFilesMode.DropDownHeight = 200
    Me.cboAdvancedSettings_Advanced_GetFilesMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboAdvancedSettings_Advanced_GetFilesMode.FormattingEnabled = True
    Me.cboAdvancedSettings_Advanced_GetFilesMode.HighlightOverrideColor = System.Drawing.Color.Empty
    Me.cboAdvancedSettings_Advanced_GetFilesMode.HighlightStyle = CType((FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.PaintDotNet), FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag)
    Me.cboAdvancedSettings_Advanced_GetFilesMode.IntegralHeight = False
    Me.cboAdvancedSettings_Advanced_GetFilesMode.Location = New System.Drawing.Point(151, 350)
    Me.cboAdvancedSettings_Advanced_GetFilesMode.Name = "cboAdvancedSettings_Advanced_GetFilesMode"
    Me.cboAdvancedSettings_Advanced_GetFilesMode.Size = New System.Drawing.Size(227, 24)
    Me.cboAdvancedSettings_Advanced_GetFilesMode.TabIndex = 30
    Me.ToolTipEx.SetToolTip(Me.cboAdvancedSettings_Advanced_GetFilesMode, "&Get Files Mode|Determines how FileSieve will get the list of files/items within " & _
    "the Source Items during processing.||Alt+G")
    '
    'labAdvancedSettings_Advanced_GetFilesMode
    '
    Me.labAdvancedSettings_Advanced_GetFilesMode.AutoSize = True
    Me.labAdvancedSettings_Advanced_GetFilesMode.Location = New System.Drawing.Point(61, 353)
    Me.labAdvancedSettings_Advanced_GetFilesMode.Name = "labAdvancedSettings_Advanced_GetFilesMode"
    Me.labAdvancedSettings_Advanced_GetFilesMode.Size = New System.Drawing.Size(85, 15)
    Me.labAdvancedSettings_Advanced_GetFilesMode.TabIndex = 29
    Me.labAdvancedSettings_Advanced_GetFilesMode.Text = "&Get Files Mode"
    Me.ToolTipEx.SetToolTip(Me.labAdvancedSettings_Advanced_GetFilesMode, "&Get Files Mode|Determines how FileSieve will get the list of files/items within t" & _
    "he Source Items during processing.||Alt+G")
    '
    'CheckBox8
    '
    Me.CheckBox8.AutoSize = True
    Me.CheckBox8.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.CheckBox8.Location = New System.Drawing.Point(54, 281)
    Me.CheckBox8.Name = "CheckBox8"
    Me.CheckBox8.Size = New System.Drawing.Size(211, 20)
    Me.CheckBox8.TabIndex = 28
    Me.CheckBox8.Text = "&Disable the encoding of %codes%"
    Me.ToolTipEx.SetToolTip(Me.CheckBox8, "&Do Not Encode %codes%|Enabling this option will not encode any encountered %code" & _
    "s% (either via on-disk paths and filenames, or via another part of FileSieve).||" & _
    "Alt+D")
    Me.CheckBox8.UseVisualStyleBackColor = True
    '
    'CheckBox9
    '
    Me.CheckBox9.AutoSize = True
    Me.CheckBox9.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.CheckBox9.Location = New System.Drawing.Point(54, 257)
    Me.CheckBox9.Name = "CheckBox9"
    Me.CheckBox9.Size = New System.Drawing.Size(227, 20)
    Me.CheckBox9.TabIndex = 27
    Me.CheckBox9.Text = "&Check each file exists before copying"
    Me.ToolTipEx.SetToolTip(Me.CheckBox9, resources.GetString("CheckBox9.ToolTip"))
    Me.CheckBox9.UseVisualStyleBackColor = True
    '
    'Separator4
    '
    Me.Separator4.BackColor = System.Drawing.Color.Transparent
    Me.Separator4.DisabledForeColor = System.Drawing.SystemColors.GrayText
    Me.Separator4.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Separator4.Location = New System.Drawing.Point(35, 237)
    Me.Separator4.Name = "Separator4"
    Me.Separator4.Size = New System.Drawing.Size(531, 17)
    Me.Separator4.TabIndex = 26
    Me.Separator4.Text = "Other"
    '
    'LinkLabel1
    '
    Me.LinkLabel1.AutoSize = True
    Me.LinkLabel1.Location = New System.Drawing.Point(479, 125)
    Me.LinkLabel1.Name = "LinkLabel1"
    Me.LinkLabel1.Size = New System.Drawing.Size(67, 15)
    Me.LinkLabel1.TabIndex = 25
    Me.LinkLabel1.TabStop = True
    Me.LinkLabel1.Text = "Benchmark"
    Me.ToolTipEx.SetToolTip(Me.LinkLabel1, "Performing the benchmark will test the speed at which your system can perform reg" & _
    "ular expression comparisons using the current settings entered into the Source I" & _
    "tem Editor window.")
    '
    'CheckBox7
    '
    Me.CheckBox7.AutoSize = True
    Me.CheckBox7.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.CheckBox7.Location = New System.Drawing.Point(54, 192)
    Me.CheckBox7.Name = "CheckBox7"
    Me.CheckBox7.Size = New System.Drawing.Size(77, 20)
    Me.CheckBox7.TabIndex = 24
    Me.CheckBox7.Text = "Compile"
    Me.ToolTipEx.SetToolTip(Me.CheckBox7, "|Specifies that FileSieve should compile the regular expression into machine code" & _
    " for faster execution, but increases the initial sorting startup time (not really" & _
    " recommended).|WARNING")
    Me.CheckBox7.UseVisualStyleBackColor = True
    '
    'CheckBox1
    '
    Me.CheckBox1.AutoSize = True
    Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.CheckBox1.Location = New System.Drawing.Point(54, 168)
    Me.CheckBox1.Name = "CheckBox1"
    Me.CheckBox1.Size = New System.Drawing.Size(171, 20)
    Me.CheckBox1.TabIndex = 23
    Me.CheckBox1.Text = "Ignore Pattern Whitespace"
    Me.ToolTipEx.SetToolTip(Me.CheckBox1, "Eliminates unescaped white space from the pattern.")
    Me.CheckBox1.UseVisualStyleBackColor = True
    '
    'CheckBox5
    '
    Me.CheckBox5.AutoSize = True
    Me.CheckBox5.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.CheckBox5.Location = New System.Drawing.Point(54, 144)
    Me.CheckBox5.Name = "CheckBox5"
    Me.CheckBox5.Size = New System.Drawing.Size(102, 20)
    Me.CheckBox5.TabIndex = 22
    Me.CheckBox5.Text = "Right-To-Left"
    Me.ToolTipEx.SetToolTip(Me.CheckBox5, "Specifies that matching will be from right-to-left instead of left-to-right.")
    Me.CheckBox5.UseVisualStyleBackColor = True
    '
    'CheckBox6
    '
    Me.CheckBox6.AutoSize = True
    Me.CheckBox6.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.CheckBox6.Location = New System.Drawing.Point(54, 120)
    Me.CheckBox6.Name = "CheckBox6"
    Me.CheckBox6.Size = New System.Drawing.Size(120, 20)
    Me.CheckBox6.TabIndex = 21
    Me.CheckBox6.Text = "Invariant Culture"
    Me.ToolTipEx.SetToolTip(Me.CheckBox6, "Ignore the cultural differences in language.")
    Me.CheckBox6.UseVisualStyleBackColor = True
    '
    'Separator3
    '
    Me.Separator3.BackColor = System.Drawing.Color.Transparent
    Me.Separator3.DisabledForeColor = System.Drawing.SystemColors.GrayText
    Me.Separator3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Separator3.Location = New System.Drawing.Point(35, 100)
    Me.Separator3.Name = "Separator3"
    Me.Separator3.Size = New System.Drawing.Size(531, 17)
    Me.Separator3.TabIndex = 20
    Me.Separator3.Text = "Regular Expressions"
    '
    'tabMain_Preview
    '
    Me.tabMain_Preview.Controls.Add(Me.lnkPreview_Refresh)
    Me.tabMain_Preview.Controls.Add(Me.tvwPreview_Files)
    Me.tabMain_Preview.Controls.Add(Me.sepPreview_Files)
    Me.tabMain_Preview.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.tabMain_Preview.Image = Global.FS.Main.My.Resources.Resources.light_magnifying_glass24
    Me.tabMain_Preview.Location = New System.Drawing.Point(128, 9)
    Me.tabMain_Preview.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.tabMain_Preview.Name = "tabMain_Preview"
    Me.tabMain_Preview.Size = New System.Drawing.Size(740, 549)
    Me.tabMain_Preview.TabIndex = 0
    Me.tabMain_Preview.Text = "Preview"
    '
    'lnkPreview_Refresh
    '
    Me.lnkPreview_Refresh.AutoSize = True
    Me.lnkPreview_Refresh.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
    Me.lnkPreview_Refresh.Location = New System.Drawing.Point(438, 18)
    Me.lnkPreview_Refresh.Name = "lnkPreview_Refresh"
    Me.lnkPreview_Refresh.Size = New System.Drawing.Size(46, 15)
    Me.lnkPreview_Refresh.TabIndex = 21
    Me.lnkPreview_Refresh.TabStop = True
    Me.lnkPreview_Refresh.Text = "&Refresh"
    Me.ToolTipEx.SetToolTip(Me.lnkPreview_Refresh, "Refresh the matches using the current settings.")
    '
    'tvwPreview_Files
    '
    Me.tvwPreview_Files.HotTracking = True
    Me.tvwPreview_Files.Location = New System.Drawing.Point(20, 51)
    Me.tvwPreview_Files.Name = "tvwPreview_Files"
    Me.tvwPreview_Files.ShowLines = False
    Me.tvwPreview_Files.Size = New System.Drawing.Size(604, 275)
    Me.tvwPreview_Files.TabIndex = 1
    '
    'sepPreview_Files
    '
    Me.sepPreview_Files.BackColor = System.Drawing.Color.Transparent
    Me.sepPreview_Files.DisabledForeColor = System.Drawing.SystemColors.GrayText
    Me.sepPreview_Files.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.sepPreview_Files.Location = New System.Drawing.Point(20, 18)
    Me.sepPreview_Files.Name = "sepPreview_Files"
    Me.sepPreview_Files.SeparatorCustomColor = System.Drawing.SystemColors.ScrollBar
    Me.sepPreview_Files.SeparatorStyle = CType(10, FW.Forms.Controls.Separator.StyleFlag)
    Me.sepPreview_Files.Size = New System.Drawing.Size(418, 16)
    Me.sepPreview_Files.TabIndex = 22
    Me.sepPreview_Files.Text = "Matches using the current patterns and settings; [n] is folder depth"
    Me.ToolTipEx.SetToolTip(Me.sepPreview_Files, resources.GetString("sepPreview_Files.ToolTip"))
    '
    'ToolTipEx
    '
    Me.ToolTipEx.AutoPopDelay = 32766
    Me.ToolTipEx.EndColor = System.Drawing.Color.WhiteSmoke
    Me.ToolTipEx.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
    Me.ToolTipEx.InitialDelay = 500
    Me.ToolTipEx.OwnerDraw = True
    Me.ToolTipEx.ReshowDelay = 100
    Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
    '
    'ControlHighlighter
    '
    Me.ControlHighlighter.HighlightDuration = 1000
    '
    'SourceItemEditor2
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 20.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(873, 692)
    Me.Controls.Add(Me.lnkVerifySettings)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.graHeader)
    Me.Controls.Add(Me.SimpleGradientPanel1)
    Me.Controls.Add(Me.tabMain)
    Me.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Margin = New System.Windows.Forms.Padding(3, 5, 3, 5)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "SourceItemEditor2"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.Text = "Source Item Editor"
    Me.tabMain.ResumeLayout(False)
    Me.tabMain_General.ResumeLayout(False)
    Me.tabMain_General.PerformLayout()
    Me.tabMain_Rules.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    Me.Panel1.PerformLayout()
    Me.tabMain_Options.ResumeLayout(False)
    Me.tabMain_Options.PerformLayout()
    CType(Me.numAdvancedSettings_Options_MaximumFileCount, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.numAdvancedSettings_Options_MaximumFolderDepth, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tabMain_Advanced.ResumeLayout(False)
    Me.tabMain_Advanced.PerformLayout()
    Me.tabMain_Preview.ResumeLayout(False)
    Me.tabMain_Preview.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents tabMain As FW.Forms.Controls.VerticalTabControl
  Friend WithEvents tabMain_General As FW.Forms.Controls.VerticalTabPage
  Friend WithEvents tabMain_Rules As FW.Forms.Controls.VerticalTabPage
  Friend WithEvents tabMain_Advanced As FW.Forms.Controls.VerticalTabPage
  Friend WithEvents tabMain_Preview As FW.Forms.Controls.VerticalTabPage
  Friend WithEvents tabMain_Options As FW.Forms.Controls.VerticalTabPage
  Friend WithEvents labGeneral_Path As System.Windows.Forms.Label
  Friend WithEvents txtGeneral_Path As System.Windows.Forms.TextBox
  Friend WithEvents cmdPath As System.Windows.Forms.Button
  Friend WithEvents cmdPathExplore As System.Windows.Forms.Button
  Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
  Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
  Friend WithEvents cmdClose As System.Windows.Forms.Button
  Friend WithEvents lvwRules_List As FW.Forms.Controls.ListView
  Friend WithEvents lvwRules_List_Type As System.Windows.Forms.ColumnHeader
  Friend WithEvents lvwRules_List_Regex As System.Windows.Forms.ColumnHeader
  Friend WithEvents tbrRules_List As System.Windows.Forms.ToolStrip
  Friend WithEvents tbrRules_List_Add As System.Windows.Forms.ToolStripButton
  Friend WithEvents tbrRules_List_Remove As System.Windows.Forms.ToolStripButton
  Friend WithEvents tbrRules_List_Menu As System.Windows.Forms.ToolStripDropDownButton
  Friend WithEvents tbrRules_List_Menu_Import As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tbrRules_List_Menu_Export As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tbrRules_List_Menu_Separator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tbrRules_List_Menu_Presets As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents tbrRules_List_Separator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents tbrRules_List_Clear As System.Windows.Forms.ToolStripButton
  Friend WithEvents Panel1 As System.Windows.Forms.Panel
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
  Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
  Friend WithEvents chkGeneral_IncludeSubFolders As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
  Friend WithEvents Separator1 As FW.Forms.Controls.Separator
  Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents radGeneral_EnsurePathExists_Ignore As System.Windows.Forms.RadioButton
  Friend WithEvents radGeneral_EnsurePathExists_PathMustExist As System.Windows.Forms.RadioButton
  Friend WithEvents sepGeneral_EnsurePathExists As FW.Forms.Controls.Separator
  Friend WithEvents radGeneral_EnsurePathExists_InheritFromProfile As System.Windows.Forms.RadioButton
  Friend WithEvents Button1 As System.Windows.Forms.Button
  Friend WithEvents Separator3 As FW.Forms.Controls.Separator
  Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
  Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
  Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
  Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
  Friend WithEvents Separator4 As FW.Forms.Controls.Separator
  Friend WithEvents tvwPreview_Files As FW.Forms.Controls.TreeView
  Friend WithEvents lnkVerifySettings As System.Windows.Forms.LinkLabel
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents numAdvancedSettings_Options_MaximumFileCount As System.Windows.Forms.NumericUpDown
  Friend WithEvents labAdvancedSettings_Options_MaximumFileCount As System.Windows.Forms.Label
  Friend WithEvents Label10 As System.Windows.Forms.Label
  Friend WithEvents numAdvancedSettings_Options_MaximumFolderDepth As System.Windows.Forms.NumericUpDown
  Friend WithEvents labAdvancedSettings_Options_MaximumFolderDepth As System.Windows.Forms.Label
  Friend WithEvents lnkAdvancedSettings_Advanced_GetFilesMode_Help As System.Windows.Forms.LinkLabel
  Friend WithEvents cboAdvancedSettings_Advanced_GetFilesMode As FW.Forms.Controls.ComboBoxEx
  Friend WithEvents labAdvancedSettings_Advanced_GetFilesMode As System.Windows.Forms.Label
  Friend WithEvents lnkPreview_Refresh As System.Windows.Forms.LinkLabel
  Friend WithEvents sepPreview_Files As FW.Forms.Controls.Separator
  Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
  Friend WithEvents lnkGeneral_IncludeSubFolders_LimitDepthNotice As System.Windows.Forms.LinkLabel
  Friend WithEvents labGeneral_IncludeSubFolders_LimitDepthNotice As System.Windows.Forms.Label
  Friend WithEvents ControlHighlighter As FW.Forms.Components.ControlHighlighter
End Class
End Namespace
