Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Xml.Serialization.XmlType("FS.Main.Forms.SourceItemEditor")> _
Partial Class SourceItemEditor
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SourceItemEditor))
        Me.cmdPath = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.labPath = New System.Windows.Forms.Label
        Me.tabMain = New System.Windows.Forms.TabControl
        Me.tabMain_SearchRules = New System.Windows.Forms.TabPage
        Me.panelSearchRules = New System.Windows.Forms.Panel
        Me.labSearchRules_Type_Ignore = New System.Windows.Forms.Label
        Me.labSearchRules_Type_Search = New System.Windows.Forms.Label
        Me.radSearchRules_Type_Ignore = New System.Windows.Forms.RadioButton
        Me.radSearchRules_Type_Search = New System.Windows.Forms.RadioButton
        Me.labSearchRules_Type = New System.Windows.Forms.Label
        Me.cmdSearchRules_Regex_Examples = New System.Windows.Forms.Button
        Me.labSearchRules_Regex = New System.Windows.Forms.Label
        Me.txtSearchRules_Regex = New FW.Forms.Controls.TextBoxEx
        Me.tbrSearch_List = New System.Windows.Forms.ToolStrip
        Me.tbrSearch_List_Add = New System.Windows.Forms.ToolStripButton
        Me.tbrSearch_List_Remove = New System.Windows.Forms.ToolStripButton
        Me.tbrSearch_List_Menu = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbrSearch_List_Menu_Import = New System.Windows.Forms.ToolStripMenuItem
        Me.tbrSearch_List_Menu_Export = New System.Windows.Forms.ToolStripMenuItem
        Me.tbrSearch_List_Menu_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrSearch_List_Menu_Presets = New System.Windows.Forms.ToolStripMenuItem
        Me.tbrSearch_List_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrSearch_List_Clear = New System.Windows.Forms.ToolStripButton
        Me.lvwSearch_List = New FW.Forms.Controls.ListView
        Me.lvwSearch_List_Type = New System.Windows.Forms.ColumnHeader
        Me.lvwSearch_List_Regex = New System.Windows.Forms.ColumnHeader
        Me.tabMain_Options = New System.Windows.Forms.TabPage
        Me.Label2 = New System.Windows.Forms.Label
        Me.numAdvancedSettings_Options_MaximumFileCount = New System.Windows.Forms.NumericUpDown
        Me.labAdvancedSettings_Options_MaximumFileCount = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.numAdvancedSettings_Options_MaximumFolderDepth = New System.Windows.Forms.NumericUpDown
        Me.labAdvancedSettings_Options_MaximumFolderDepth = New System.Windows.Forms.Label
        Me.numAdvancedSettings_Options_MaximumFilesize = New System.Windows.Forms.NumericUpDown
        Me.labAdvancedSettings_Options_MaximumFilesize = New System.Windows.Forms.Label
        Me.sepAdvancedSettings_Options_Metadata = New FW.Forms.Controls.Separator
        Me.labAdvancedSettings_Options_MinMaxFilesize_Description = New System.Windows.Forms.Label
        Me.numAdvancedSettings_Options_MinimumFilesize = New System.Windows.Forms.NumericUpDown
        Me.labAdvancedSettings_Options_MinimumFilesize = New System.Windows.Forms.Label
        Me.chkOptions_RegEx_CaseInsensitive = New System.Windows.Forms.CheckBox
        Me.chkAdvancedSettings_General_IncludeSubFolders = New System.Windows.Forms.CheckBox
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders = New System.Windows.Forms.CheckBox
        Me.tabMain_Advanced = New System.Windows.Forms.TabPage
        Me.chkAdvancedSettings_Other_DisableCodesEncoding = New System.Windows.Forms.CheckBox
        Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help = New System.Windows.Forms.LinkLabel
        Me.lnkAdvancedSettings_RegEx_Benchmark = New System.Windows.Forms.LinkLabel
        Me.cboAdvancedSettings_Advanced_GetFilesMode = New FW.Forms.Controls.ComboBoxEx
        Me.labAdvancedSettings_Advanced_GetFilesMode = New System.Windows.Forms.Label
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace = New System.Windows.Forms.CheckBox
        Me.chkAdvancedSettings_RegEx_RightToLeft = New System.Windows.Forms.CheckBox
        Me.chkAdvancedSettings_RegEx_InvariantCulture = New System.Windows.Forms.CheckBox
        Me.chkAdvancedSettings_RegEx_Compile = New System.Windows.Forms.CheckBox
        Me.sepAdvancedSettings_Other = New FW.Forms.Controls.Separator
        Me.sepAdvancedSettings_RegularExpressions = New FW.Forms.Controls.Separator
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist = New System.Windows.Forms.CheckBox
        Me.tabMain_Preview = New System.Windows.Forms.TabPage
        Me.sepPreview_Files = New FW.Forms.Controls.Separator
        Me.lnkPreview_Refresh = New System.Windows.Forms.LinkLabel
        Me.tvwPreview_Files = New FW.Forms.Controls.TreeView
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.chkPathMustExist = New System.Windows.Forms.CheckBox
        Me.ctxPresets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.lnkVerify = New System.Windows.Forms.LinkLabel
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog
        Me.ctxSearchRules_Regex_Examples = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cmdPathExplore = New System.Windows.Forms.Button
        Me.picVerifyOK = New System.Windows.Forms.PictureBox
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog
        Me.graFooter = New FW.Forms.Controls.GradientPanel
        Me.chkAdvanced = New System.Windows.Forms.CheckBox
        Me.graHeader = New FW.Forms.Controls.GradientPanel
        Me.labSearch_RulesType = New System.Windows.Forms.Label
        Me.cboSearch_RulesType = New FW.Forms.Controls.ComboBoxEx
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.tabMain.SuspendLayout()
        Me.tabMain_SearchRules.SuspendLayout()
        Me.panelSearchRules.SuspendLayout()
        Me.tbrSearch_List.SuspendLayout()
        Me.tabMain_Options.SuspendLayout()
        CType(Me.numAdvancedSettings_Options_MaximumFileCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAdvancedSettings_Options_MaximumFolderDepth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAdvancedSettings_Options_MaximumFilesize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numAdvancedSettings_Options_MinimumFilesize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain_Advanced.SuspendLayout()
        Me.tabMain_Preview.SuspendLayout()
        CType(Me.picVerifyOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.graFooter.SuspendLayout()
        Me.graHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdPath
        '
        Me.cmdPath.Image = My.Resources.Resources.folder1
        Me.cmdPath.Location = New System.Drawing.Point(388, 67)
        Me.cmdPath.Name = "cmdPath"
        Me.cmdPath.Size = New System.Drawing.Size(33, 25)
        Me.cmdPath.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.cmdPath, "Path|Browse for folder...")
        Me.cmdPath.UseVisualStyleBackColor = True
        '
        'txtPath
        '
        Me.txtPath.Location = New System.Drawing.Point(48, 69)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(337, 21)
        Me.txtPath.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.txtPath, "Path|The path for the source item. All files within this path will be scanned.\n\n" & _
                "Any rules below (in Rules) that match any files in this location will be processed" & _
                ".")
        '
        'labPath
        '
        Me.labPath.Location = New System.Drawing.Point(10, 72)
        Me.labPath.Name = "labPath"
        Me.labPath.Size = New System.Drawing.Size(36, 13)
        Me.labPath.TabIndex = 11
        Me.labPath.Text = "&Path"
        Me.labPath.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.labPath, "Path|The path for the source item. All files within this path will be scanned.\n\n" & _
                "Any rules below (in Rules) that match any files in this location will be processed" & _
                ".")
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabMain_SearchRules)
        Me.tabMain.Controls.Add(Me.tabMain_Options)
        Me.tabMain.Controls.Add(Me.tabMain_Advanced)
        Me.tabMain.Controls.Add(Me.tabMain_Preview)
        Me.tabMain.ImageList = Me.imlImages
        Me.tabMain.Location = New System.Drawing.Point(3, 117)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(462, 333)
        Me.tabMain.TabIndex = 12
        '
        'tabMain_SearchRules
        '
        Me.tabMain_SearchRules.Controls.Add(Me.panelSearchRules)
        Me.tabMain_SearchRules.Controls.Add(Me.tbrSearch_List)
        Me.tabMain_SearchRules.Controls.Add(Me.lvwSearch_List)
        Me.tabMain_SearchRules.ImageIndex = 5
        Me.tabMain_SearchRules.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_SearchRules.Name = "tabMain_SearchRules"
        Me.tabMain_SearchRules.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_SearchRules.Size = New System.Drawing.Size(454, 306)
        Me.tabMain_SearchRules.TabIndex = 0
        Me.tabMain_SearchRules.Text = "Rules"
        Me.tabMain_SearchRules.UseVisualStyleBackColor = True
        '
        'panelSearchRules
        '
        Me.panelSearchRules.Controls.Add(Me.labSearchRules_Type_Ignore)
        Me.panelSearchRules.Controls.Add(Me.labSearchRules_Type_Search)
        Me.panelSearchRules.Controls.Add(Me.radSearchRules_Type_Ignore)
        Me.panelSearchRules.Controls.Add(Me.radSearchRules_Type_Search)
        Me.panelSearchRules.Controls.Add(Me.labSearchRules_Type)
        Me.panelSearchRules.Controls.Add(Me.cmdSearchRules_Regex_Examples)
        Me.panelSearchRules.Controls.Add(Me.labSearchRules_Regex)
        Me.panelSearchRules.Controls.Add(Me.txtSearchRules_Regex)
        Me.panelSearchRules.Enabled = False
        Me.panelSearchRules.Location = New System.Drawing.Point(6, 203)
        Me.panelSearchRules.Name = "panelSearchRules"
        Me.panelSearchRules.Size = New System.Drawing.Size(442, 97)
        Me.panelSearchRules.TabIndex = 33
        '
        'labSearchRules_Type_Ignore
        '
        Me.labSearchRules_Type_Ignore.AutoSize = True
        Me.labSearchRules_Type_Ignore.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labSearchRules_Type_Ignore.Location = New System.Drawing.Point(134, 36)
        Me.labSearchRules_Type_Ignore.Name = "labSearchRules_Type_Ignore"
        Me.labSearchRules_Type_Ignore.Size = New System.Drawing.Size(194, 13)
        Me.labSearchRules_Type_Ignore.TabIndex = 11
        Me.labSearchRules_Type_Ignore.Text = "Immediately disallow the file if matched"
        '
        'labSearchRules_Type_Search
        '
        Me.labSearchRules_Type_Search.AutoSize = True
        Me.labSearchRules_Type_Search.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labSearchRules_Type_Search.Location = New System.Drawing.Point(134, 12)
        Me.labSearchRules_Type_Search.Name = "labSearchRules_Type_Search"
        Me.labSearchRules_Type_Search.Size = New System.Drawing.Size(181, 13)
        Me.labSearchRules_Type_Search.TabIndex = 10
        Me.labSearchRules_Type_Search.Text = "Immediately allow the file if matched"
        '
        'radSearchRules_Type_Ignore
        '
        Me.radSearchRules_Type_Ignore.AutoSize = True
        Me.radSearchRules_Type_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radSearchRules_Type_Ignore.Location = New System.Drawing.Point(55, 34)
        Me.radSearchRules_Type_Ignore.Name = "radSearchRules_Type_Ignore"
        Me.radSearchRules_Type_Ignore.Size = New System.Drawing.Size(87, 18)
        Me.radSearchRules_Type_Ignore.TabIndex = 9
        Me.radSearchRules_Type_Ignore.TabStop = True
        Me.radSearchRules_Type_Ignore.Text = "&Ignore Rule"
        Me.ToolTip.SetToolTip(Me.radSearchRules_Type_Ignore, "&Ignore Rule|If a file matches this rule, then it will be disallowed and will NOT " & _
                "be processed.")
        Me.radSearchRules_Type_Ignore.UseVisualStyleBackColor = True
        '
        'radSearchRules_Type_Search
        '
        Me.radSearchRules_Type_Search.AutoSize = True
        Me.radSearchRules_Type_Search.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radSearchRules_Type_Search.Location = New System.Drawing.Point(55, 10)
        Me.radSearchRules_Type_Search.Name = "radSearchRules_Type_Search"
        Me.radSearchRules_Type_Search.Size = New System.Drawing.Size(88, 18)
        Me.radSearchRules_Type_Search.TabIndex = 8
        Me.radSearchRules_Type_Search.TabStop = True
        Me.radSearchRules_Type_Search.Text = "&Search Rule"
        Me.ToolTip.SetToolTip(Me.radSearchRules_Type_Search, "&Search Rule|If a file matches this rule, then it will be allowed and added to th" & _
                "e list of files that should be processed.")
        Me.radSearchRules_Type_Search.UseVisualStyleBackColor = True
        '
        'labSearchRules_Type
        '
        Me.labSearchRules_Type.AutoSize = True
        Me.labSearchRules_Type.Location = New System.Drawing.Point(18, 12)
        Me.labSearchRules_Type.Name = "labSearchRules_Type"
        Me.labSearchRules_Type.Size = New System.Drawing.Size(31, 13)
        Me.labSearchRules_Type.TabIndex = 7
        Me.labSearchRules_Type.Text = "Type"
        '
        'cmdSearchRules_Regex_Examples
        '
        Me.cmdSearchRules_Regex_Examples.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSearchRules_Regex_Examples.Image = My.Resources.Resources.symbol_percent_popup
        Me.cmdSearchRules_Regex_Examples.Location = New System.Drawing.Point(400, 63)
        Me.cmdSearchRules_Regex_Examples.Name = "cmdSearchRules_Regex_Examples"
        Me.cmdSearchRules_Regex_Examples.Size = New System.Drawing.Size(33, 25)
        Me.cmdSearchRules_Regex_Examples.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.cmdSearchRules_Regex_Examples, "Regular Expressions|Example Regular Expressions.")
        Me.cmdSearchRules_Regex_Examples.UseVisualStyleBackColor = True
        '
        'labSearchRules_Regex
        '
        Me.labSearchRules_Regex.AutoSize = True
        Me.labSearchRules_Regex.Location = New System.Drawing.Point(11, 68)
        Me.labSearchRules_Regex.Name = "labSearchRules_Regex"
        Me.labSearchRules_Regex.Size = New System.Drawing.Size(38, 13)
        Me.labSearchRules_Regex.TabIndex = 1
        Me.labSearchRules_Regex.Text = "&Regex"
        Me.ToolTip.SetToolTip(Me.labSearchRules_Regex, "&Regular Expression|The regular expression for the selected rule.")
        '
        'txtSearchRules_Regex
        '
        Me.txtSearchRules_Regex.CustomCharacters = CType(resources.GetObject("txtSearchRules_Regex.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtSearchRules_Regex.Location = New System.Drawing.Point(55, 65)
        Me.txtSearchRules_Regex.Name = "txtSearchRules_Regex"
        Me.txtSearchRules_Regex.Size = New System.Drawing.Size(343, 21)
        Me.txtSearchRules_Regex.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.txtSearchRules_Regex, "Regular Expression|The regular expression for the selected rule.")
        '
        'tbrSearch_List
        '
        Me.tbrSearch_List.AutoSize = False
        Me.tbrSearch_List.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrSearch_List.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrSearch_List.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrSearch_List_Add, Me.tbrSearch_List_Remove, Me.tbrSearch_List_Menu, Me.tbrSearch_List_Separator1, Me.tbrSearch_List_Clear})
        Me.tbrSearch_List.Location = New System.Drawing.Point(5, 174)
        Me.tbrSearch_List.Name = "tbrSearch_List"
        Me.tbrSearch_List.Size = New System.Drawing.Size(443, 25)
        Me.tbrSearch_List.TabIndex = 32
        '
        'tbrSearch_List_Add
        '
        Me.tbrSearch_List_Add.AutoToolTip = False
        Me.tbrSearch_List_Add.Image = My.Resources.Resources.find_add
        Me.tbrSearch_List_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrSearch_List_Add.Name = "tbrSearch_List_Add"
        Me.tbrSearch_List_Add.Size = New System.Drawing.Size(49, 22)
        Me.tbrSearch_List_Add.Text = "Add"
        Me.tbrSearch_List_Add.ToolTipText = "Add a new Rule to the Rules list"
        '
        'tbrSearch_List_Remove
        '
        Me.tbrSearch_List_Remove.AutoToolTip = False
        Me.tbrSearch_List_Remove.Enabled = False
        Me.tbrSearch_List_Remove.Image = My.Resources.Resources.find_delete
        Me.tbrSearch_List_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrSearch_List_Remove.Name = "tbrSearch_List_Remove"
        Me.tbrSearch_List_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrSearch_List_Remove.Text = "Remove"
        Me.tbrSearch_List_Remove.ToolTipText = "Remove the selected Rule from the Rules list [Shortcut Key: Delete]"
        '
        'tbrSearch_List_Menu
        '
        Me.tbrSearch_List_Menu.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrSearch_List_Menu.AutoToolTip = False
        Me.tbrSearch_List_Menu.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrSearch_List_Menu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrSearch_List_Menu_Import, Me.tbrSearch_List_Menu_Export, Me.tbrSearch_List_Menu_Separator1, Me.tbrSearch_List_Menu_Presets})
        Me.tbrSearch_List_Menu.Image = My.Resources.Resources.find_popup
        Me.tbrSearch_List_Menu.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrSearch_List_Menu.Name = "tbrSearch_List_Menu"
        Me.tbrSearch_List_Menu.Size = New System.Drawing.Size(29, 22)
        Me.tbrSearch_List_Menu.Text = "ToolStripDropDownButton1"
        '
        'tbrSearch_List_Menu_Import
        '
        Me.tbrSearch_List_Menu_Import.Image = My.Resources.Resources.find_into
        Me.tbrSearch_List_Menu_Import.Name = "tbrSearch_List_Menu_Import"
        Me.tbrSearch_List_Menu_Import.Size = New System.Drawing.Size(111, 22)
        Me.tbrSearch_List_Menu_Import.Text = "Import"
        '
        'tbrSearch_List_Menu_Export
        '
        Me.tbrSearch_List_Menu_Export.Enabled = False
        Me.tbrSearch_List_Menu_Export.Image = My.Resources.Resources.find_out
        Me.tbrSearch_List_Menu_Export.Name = "tbrSearch_List_Menu_Export"
        Me.tbrSearch_List_Menu_Export.Size = New System.Drawing.Size(111, 22)
        Me.tbrSearch_List_Menu_Export.Text = "Export"
        '
        'tbrSearch_List_Menu_Separator1
        '
        Me.tbrSearch_List_Menu_Separator1.Name = "tbrSearch_List_Menu_Separator1"
        Me.tbrSearch_List_Menu_Separator1.Size = New System.Drawing.Size(108, 6)
        Me.tbrSearch_List_Menu_Separator1.Visible = False
        '
        'tbrSearch_List_Menu_Presets
        '
        Me.tbrSearch_List_Menu_Presets.Name = "tbrSearch_List_Menu_Presets"
        Me.tbrSearch_List_Menu_Presets.Size = New System.Drawing.Size(111, 22)
        Me.tbrSearch_List_Menu_Presets.Text = "Presets"
        Me.tbrSearch_List_Menu_Presets.Visible = False
        '
        'tbrSearch_List_Separator1
        '
        Me.tbrSearch_List_Separator1.Name = "tbrSearch_List_Separator1"
        Me.tbrSearch_List_Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrSearch_List_Clear
        '
        Me.tbrSearch_List_Clear.Enabled = False
        Me.tbrSearch_List_Clear.Image = My.Resources.Resources.brush
        Me.tbrSearch_List_Clear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrSearch_List_Clear.Name = "tbrSearch_List_Clear"
        Me.tbrSearch_List_Clear.Size = New System.Drawing.Size(54, 22)
        Me.tbrSearch_List_Clear.Text = "&Clear"
        Me.tbrSearch_List_Clear.ToolTipText = "Clear all rules from the list and add a wildcard catch-all (use Remove to then re" & _
            "move it, if required)"
        '
        'lvwSearch_List
        '
        Me.lvwSearch_List.AllowItemReorder = True
        Me.lvwSearch_List.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwSearch_List.CheckBoxes = True
        Me.lvwSearch_List.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwSearch_List_Type, Me.lvwSearch_List_Regex})
        Me.lvwSearch_List.FullRowSelect = True
        Me.lvwSearch_List.HideSelection = False
        Me.lvwSearch_List.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwSearch_List.Location = New System.Drawing.Point(5, 5)
        Me.lvwSearch_List.Name = "lvwSearch_List"
        Me.lvwSearch_List.ShowItemToolTips = True
        Me.lvwSearch_List.Size = New System.Drawing.Size(442, 169)
        Me.lvwSearch_List.TabIndex = 31
        Me.lvwSearch_List.UseCompatibleStateImageBehavior = False
        Me.lvwSearch_List.View = System.Windows.Forms.View.Details
        '
        'lvwSearch_List_Type
        '
        Me.lvwSearch_List_Type.Tag = "lvwSearch_List_Type"
        Me.lvwSearch_List_Type.Text = "Type"
        Me.lvwSearch_List_Type.Width = 77
        '
        'lvwSearch_List_Regex
        '
        Me.lvwSearch_List_Regex.Tag = "lvwSearch_List_Regex"
        Me.lvwSearch_List_Regex.Text = "Regular Expression"
        Me.lvwSearch_List_Regex.Width = 344
        '
        'tabMain_Options
        '
        Me.tabMain_Options.Controls.Add(Me.Label2)
        Me.tabMain_Options.Controls.Add(Me.numAdvancedSettings_Options_MaximumFileCount)
        Me.tabMain_Options.Controls.Add(Me.labAdvancedSettings_Options_MaximumFileCount)
        Me.tabMain_Options.Controls.Add(Me.Label1)
        Me.tabMain_Options.Controls.Add(Me.numAdvancedSettings_Options_MaximumFolderDepth)
        Me.tabMain_Options.Controls.Add(Me.labAdvancedSettings_Options_MaximumFolderDepth)
        Me.tabMain_Options.Controls.Add(Me.numAdvancedSettings_Options_MaximumFilesize)
        Me.tabMain_Options.Controls.Add(Me.labAdvancedSettings_Options_MaximumFilesize)
        Me.tabMain_Options.Controls.Add(Me.sepAdvancedSettings_Options_Metadata)
        Me.tabMain_Options.Controls.Add(Me.labAdvancedSettings_Options_MinMaxFilesize_Description)
        Me.tabMain_Options.Controls.Add(Me.numAdvancedSettings_Options_MinimumFilesize)
        Me.tabMain_Options.Controls.Add(Me.labAdvancedSettings_Options_MinimumFilesize)
        Me.tabMain_Options.Controls.Add(Me.chkOptions_RegEx_CaseInsensitive)
        Me.tabMain_Options.Controls.Add(Me.chkAdvancedSettings_General_IncludeSubFolders)
        Me.tabMain_Options.Controls.Add(Me.chkAdvancedSettings_General_DeleteEmptySubFolders)
        Me.tabMain_Options.ImageIndex = 6
        Me.tabMain_Options.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Options.Name = "tabMain_Options"
        Me.tabMain_Options.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_Options.Size = New System.Drawing.Size(454, 306)
        Me.tabMain_Options.TabIndex = 1
        Me.tabMain_Options.Text = "Options"
        Me.tabMain_Options.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(229, 208)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(196, 15)
        Me.Label2.TabIndex = 42
        Me.Label2.Text = "A value of 0 disables the limit."
        Me.ToolTip.SetToolTip(Me.Label2, "Maximum File Count|Limits the total number of files that should be processed from" & _
                " within this location; set to 0 (zero) to disable the limit.")
        '
        'numAdvancedSettings_Options_MaximumFileCount
        '
        Me.numAdvancedSettings_Options_MaximumFileCount.Location = New System.Drawing.Point(109, 204)
        Me.numAdvancedSettings_Options_MaximumFileCount.Maximum = New Decimal(New Integer() {2147483646, 0, 0, 0})
        Me.numAdvancedSettings_Options_MaximumFileCount.Name = "numAdvancedSettings_Options_MaximumFileCount"
        Me.numAdvancedSettings_Options_MaximumFileCount.Size = New System.Drawing.Size(114, 21)
        Me.numAdvancedSettings_Options_MaximumFileCount.TabIndex = 41
        Me.ToolTip.SetToolTip(Me.numAdvancedSettings_Options_MaximumFileCount, "Maximum File Count|Limits the total number of files that should be processed from" & _
                " within this location; set to 0 (zero) to disable the limit.")
        '
        'labAdvancedSettings_Options_MaximumFileCount
        '
        Me.labAdvancedSettings_Options_MaximumFileCount.AutoSize = True
        Me.labAdvancedSettings_Options_MaximumFileCount.Location = New System.Drawing.Point(27, 206)
        Me.labAdvancedSettings_Options_MaximumFileCount.Name = "labAdvancedSettings_Options_MaximumFileCount"
        Me.labAdvancedSettings_Options_MaximumFileCount.Size = New System.Drawing.Size(78, 13)
        Me.labAdvancedSettings_Options_MaximumFileCount.TabIndex = 40
        Me.labAdvancedSettings_Options_MaximumFileCount.Text = "Max File Count"
        Me.ToolTip.SetToolTip(Me.labAdvancedSettings_Options_MaximumFileCount, "Maximum File Count|Limits the total number of files that should be processed from" & _
                " within this location; set to 0 (zero) to disable the limit.")
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(107, 259)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(318, 40)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "How far ""down"" sub-folder scanning should go. A value of 1 will get files directl" & _
            "y under the Path and no further down." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A value of 0 disab" & _
            "les the depth limit."
        Me.ToolTip.SetToolTip(Me.Label1, "Metadata - Filesizes|Try F9 in the main window - ssshh, you didn't hear that from " & _
                "me, alright?")
        '
        'numAdvancedSettings_Options_MaximumFolderDepth
        '
        Me.numAdvancedSettings_Options_MaximumFolderDepth.Location = New System.Drawing.Point(109, 235)
        Me.numAdvancedSettings_Options_MaximumFolderDepth.Maximum = New Decimal(New Integer() {2147483646, 0, 0, 0})
        Me.numAdvancedSettings_Options_MaximumFolderDepth.Name = "numAdvancedSettings_Options_MaximumFolderDepth"
        Me.numAdvancedSettings_Options_MaximumFolderDepth.Size = New System.Drawing.Size(114, 21)
        Me.numAdvancedSettings_Options_MaximumFolderDepth.TabIndex = 38
        Me.ToolTip.SetToolTip(Me.numAdvancedSettings_Options_MaximumFolderDepth, resources.GetString("numAdvancedSettings_Options_MaximumFolderDepth.ToolTip"))
        '
        'labAdvancedSettings_Options_MaximumFolderDepth
        '
        Me.labAdvancedSettings_Options_MaximumFolderDepth.AutoSize = True
        Me.labAdvancedSettings_Options_MaximumFolderDepth.Location = New System.Drawing.Point(15, 237)
        Me.labAdvancedSettings_Options_MaximumFolderDepth.Name = "labAdvancedSettings_Options_MaximumFolderDepth"
        Me.labAdvancedSettings_Options_MaximumFolderDepth.Size = New System.Drawing.Size(92, 13)
        Me.labAdvancedSettings_Options_MaximumFolderDepth.TabIndex = 37
        Me.labAdvancedSettings_Options_MaximumFolderDepth.Text = "Max Folder &Depth"
        Me.ToolTip.SetToolTip(Me.labAdvancedSettings_Options_MaximumFolderDepth, resources.GetString("labAdvancedSettings_Options_MaximumFolderDepth.ToolTip"))
        '
        'numAdvancedSettings_Options_MaximumFilesize
        '
        Me.numAdvancedSettings_Options_MaximumFilesize.Location = New System.Drawing.Point(328, 105)
        Me.numAdvancedSettings_Options_MaximumFilesize.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.numAdvancedSettings_Options_MaximumFilesize.Minimum = New Decimal(New Integer() {1, 0, 0, -2147483648})
        Me.numAdvancedSettings_Options_MaximumFilesize.Name = "numAdvancedSettings_Options_MaximumFilesize"
        Me.numAdvancedSettings_Options_MaximumFilesize.Size = New System.Drawing.Size(114, 21)
        Me.numAdvancedSettings_Options_MaximumFilesize.TabIndex = 36
        Me.ToolTip.SetToolTip(Me.numAdvancedSettings_Options_MaximumFilesize, "Ma&ximum Filesize|If the size of a file is below this number, then the file will " & _
                "NOT be included within the scanning process.||Alt+X")
        Me.numAdvancedSettings_Options_MaximumFilesize.Value = New Decimal(New Integer() {1, 0, 0, -2147483648})
        '
        'labAdvancedSettings_Options_MaximumFilesize
        '
        Me.labAdvancedSettings_Options_MaximumFilesize.AutoSize = True
        Me.labAdvancedSettings_Options_MaximumFilesize.Location = New System.Drawing.Point(237, 107)
        Me.labAdvancedSettings_Options_MaximumFilesize.Name = "labAdvancedSettings_Options_MaximumFilesize"
        Me.labAdvancedSettings_Options_MaximumFilesize.Size = New System.Drawing.Size(88, 13)
        Me.labAdvancedSettings_Options_MaximumFilesize.TabIndex = 35
        Me.labAdvancedSettings_Options_MaximumFilesize.Text = "Ma&ximum Filesize"
        Me.ToolTip.SetToolTip(Me.labAdvancedSettings_Options_MaximumFilesize, "Ma&ximum Filesize|If the size of a file is below this number, then the file will " & _
                "NOT be included within the scanning process.||Alt+X")
        '
        'sepAdvancedSettings_Options_Metadata
        '
        Me.sepAdvancedSettings_Options_Metadata.BackColor = System.Drawing.Color.Transparent
        Me.sepAdvancedSettings_Options_Metadata.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepAdvancedSettings_Options_Metadata.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sepAdvancedSettings_Options_Metadata.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepAdvancedSettings_Options_Metadata.Location = New System.Drawing.Point(9, 84)
        Me.sepAdvancedSettings_Options_Metadata.Name = "sepAdvancedSettings_Options_Metadata"
        Me.sepAdvancedSettings_Options_Metadata.SeparatorStyle = CType(10, FW.Forms.Controls.Separator.StyleFlag)
        Me.sepAdvancedSettings_Options_Metadata.Size = New System.Drawing.Size(433, 15)
        Me.sepAdvancedSettings_Options_Metadata.TabIndex = 34
        Me.sepAdvancedSettings_Options_Metadata.Text = "Metadata"
        '
        'labAdvancedSettings_Options_MinMaxFilesize_Description
        '
        Me.labAdvancedSettings_Options_MinMaxFilesize_Description.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.labAdvancedSettings_Options_MinMaxFilesize_Description.Location = New System.Drawing.Point(107, 129)
        Me.labAdvancedSettings_Options_MinMaxFilesize_Description.Name = "labAdvancedSettings_Options_MinMaxFilesize_Description"
        Me.labAdvancedSettings_Options_MinMaxFilesize_Description.Size = New System.Drawing.Size(343, 66)
        Me.labAdvancedSettings_Options_MinMaxFilesize_Description.TabIndex = 33
        Me.labAdvancedSettings_Options_MinMaxFilesize_Description.Text = resources.GetString("labAdvancedSettings_Options_MinMaxFilesize_Description.Text")
        Me.ToolTip.SetToolTip(Me.labAdvancedSettings_Options_MinMaxFilesize_Description, "Metadata - Filesizes|Try F9 in the main window - ssshh, you didn't hear that from " & _
                "me, alright?")
        '
        'numAdvancedSettings_Options_MinimumFilesize
        '
        Me.numAdvancedSettings_Options_MinimumFilesize.Location = New System.Drawing.Point(109, 105)
        Me.numAdvancedSettings_Options_MinimumFilesize.Maximum = New Decimal(New Integer() {1569325055, 23283064, 0, 0})
        Me.numAdvancedSettings_Options_MinimumFilesize.Name = "numAdvancedSettings_Options_MinimumFilesize"
        Me.numAdvancedSettings_Options_MinimumFilesize.Size = New System.Drawing.Size(114, 21)
        Me.numAdvancedSettings_Options_MinimumFilesize.TabIndex = 32
        Me.ToolTip.SetToolTip(Me.numAdvancedSettings_Options_MinimumFilesize, "&Minimum Filesize|If the size of a file is below this number, then the file will " & _
                "NOT be included within the scanning process.||Alt+M")
        '
        'labAdvancedSettings_Options_MinimumFilesize
        '
        Me.labAdvancedSettings_Options_MinimumFilesize.AutoSize = True
        Me.labAdvancedSettings_Options_MinimumFilesize.Location = New System.Drawing.Point(21, 107)
        Me.labAdvancedSettings_Options_MinimumFilesize.Name = "labAdvancedSettings_Options_MinimumFilesize"
        Me.labAdvancedSettings_Options_MinimumFilesize.Size = New System.Drawing.Size(84, 13)
        Me.labAdvancedSettings_Options_MinimumFilesize.TabIndex = 31
        Me.labAdvancedSettings_Options_MinimumFilesize.Text = "&Minimum Filesize"
        Me.ToolTip.SetToolTip(Me.labAdvancedSettings_Options_MinimumFilesize, "&Minimum Filesize|If the size of a file is below this number, then the file will " & _
                "NOT be included within the scanning process.||Alt+M")
        '
        'chkOptions_RegEx_CaseInsensitive
        '
        Me.chkOptions_RegEx_CaseInsensitive.AutoSize = True
        Me.chkOptions_RegEx_CaseInsensitive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOptions_RegEx_CaseInsensitive.Location = New System.Drawing.Point(15, 15)
        Me.chkOptions_RegEx_CaseInsensitive.Name = "chkOptions_RegEx_CaseInsensitive"
        Me.chkOptions_RegEx_CaseInsensitive.Size = New System.Drawing.Size(288, 18)
        Me.chkOptions_RegEx_CaseInsensitive.TabIndex = 17
        Me.chkOptions_RegEx_CaseInsensitive.Text = "&Perform case-insensitive path and filename matching."
        Me.ToolTip.SetToolTip(Me.chkOptions_RegEx_CaseInsensitive, "&Perform Case Insensitive Matching|Do not take uppercase and lowercase filenames " & _
                "into account.||Alt+P")
        Me.chkOptions_RegEx_CaseInsensitive.UseVisualStyleBackColor = True
        '
        'chkAdvancedSettings_General_IncludeSubFolders
        '
        Me.chkAdvancedSettings_General_IncludeSubFolders.AutoSize = True
        Me.chkAdvancedSettings_General_IncludeSubFolders.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedSettings_General_IncludeSubFolders.Location = New System.Drawing.Point(15, 38)
        Me.chkAdvancedSettings_General_IncludeSubFolders.Name = "chkAdvancedSettings_General_IncludeSubFolders"
        Me.chkAdvancedSettings_General_IncludeSubFolders.Size = New System.Drawing.Size(127, 18)
        Me.chkAdvancedSettings_General_IncludeSubFolders.TabIndex = 29
        Me.chkAdvancedSettings_General_IncludeSubFolders.Text = "Include Sub-&Folders"
        Me.ToolTip.SetToolTip(Me.chkAdvancedSettings_General_IncludeSubFolders, "|If enabled, all child sub-folders and files under the path will be processed, ot" & _
                "herwise only the files immediately under the path are processed.")
        Me.chkAdvancedSettings_General_IncludeSubFolders.UseVisualStyleBackColor = True
        '
        'chkAdvancedSettings_General_DeleteEmptySubFolders
        '
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.AutoSize = True
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.Enabled = False
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.Location = New System.Drawing.Point(144, 38)
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.Name = "chkAdvancedSettings_General_DeleteEmptySubFolders"
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.Size = New System.Drawing.Size(301, 18)
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.TabIndex = 30
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.Text = "Delete any sub-folders that are &empty after processing."
        Me.ToolTip.SetToolTip(Me.chkAdvancedSettings_General_DeleteEmptySubFolders, "Delete &Empty Sub-Folders|If enabled, any sub-folders under the main path for thi" & _
                "s Source Item that become empty after processing will be deleted to the recycle " & _
                "bin.||Alt+E")
        Me.chkAdvancedSettings_General_DeleteEmptySubFolders.UseVisualStyleBackColor = True
        '
        'tabMain_Advanced
        '
        Me.tabMain_Advanced.Controls.Add(Me.chkAdvancedSettings_Other_DisableCodesEncoding)
        Me.tabMain_Advanced.Controls.Add(Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help)
        Me.tabMain_Advanced.Controls.Add(Me.lnkAdvancedSettings_RegEx_Benchmark)
        Me.tabMain_Advanced.Controls.Add(Me.cboAdvancedSettings_Advanced_GetFilesMode)
        Me.tabMain_Advanced.Controls.Add(Me.labAdvancedSettings_Advanced_GetFilesMode)
        Me.tabMain_Advanced.Controls.Add(Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace)
        Me.tabMain_Advanced.Controls.Add(Me.chkAdvancedSettings_RegEx_RightToLeft)
        Me.tabMain_Advanced.Controls.Add(Me.chkAdvancedSettings_RegEx_InvariantCulture)
        Me.tabMain_Advanced.Controls.Add(Me.chkAdvancedSettings_RegEx_Compile)
        Me.tabMain_Advanced.Controls.Add(Me.sepAdvancedSettings_Other)
        Me.tabMain_Advanced.Controls.Add(Me.sepAdvancedSettings_RegularExpressions)
        Me.tabMain_Advanced.Controls.Add(Me.chkAdvancedSettings_Other_CheckIndividualFilesExist)
        Me.tabMain_Advanced.ImageIndex = 1
        Me.tabMain_Advanced.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Advanced.Name = "tabMain_Advanced"
        Me.tabMain_Advanced.Size = New System.Drawing.Size(454, 306)
        Me.tabMain_Advanced.TabIndex = 2
        Me.tabMain_Advanced.Text = "Advanced"
        Me.tabMain_Advanced.UseVisualStyleBackColor = True
        '
        'chkAdvancedSettings_Other_DisableCodesEncoding
        '
        Me.chkAdvancedSettings_Other_DisableCodesEncoding.AutoSize = True
        Me.chkAdvancedSettings_Other_DisableCodesEncoding.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedSettings_Other_DisableCodesEncoding.Location = New System.Drawing.Point(37, 169)
        Me.chkAdvancedSettings_Other_DisableCodesEncoding.Name = "chkAdvancedSettings_Other_DisableCodesEncoding"
        Me.chkAdvancedSettings_Other_DisableCodesEncoding.Size = New System.Drawing.Size(197, 18)
        Me.chkAdvancedSettings_Other_DisableCodesEncoding.TabIndex = 29
        Me.chkAdvancedSettings_Other_DisableCodesEncoding.Text = "&Disable the encoding of %codes%"
        Me.ToolTip.SetToolTip(Me.chkAdvancedSettings_Other_DisableCodesEncoding, "&Do Not Encode %codes%|Enabling this option will not encode any encountered %code" & _
                "s% (either via on-disk paths and filenames, or via another part of FileSieve).||A" & _
                "lt+D")
        Me.chkAdvancedSettings_Other_DisableCodesEncoding.UseVisualStyleBackColor = True
        '
        'lnkAdvancedSettings_Advanced_GetFilesMode_Help
        '
        Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.AutoSize = True
        Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.Location = New System.Drawing.Point(350, 200)
        Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.Name = "lnkAdvancedSettings_Advanced_GetFilesMode_Help"
        Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.Size = New System.Drawing.Size(68, 13)
        Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.TabIndex = 28
        Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.TabStop = True
        Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help.Text = "&What is this?"
        Me.ToolTip.SetToolTip(Me.lnkAdvancedSettings_Advanced_GetFilesMode_Help, "Show the online help for information on what the &Get Files Mode does.")
        '
        'lnkAdvancedSettings_RegEx_Benchmark
        '
        Me.lnkAdvancedSettings_RegEx_Benchmark.AutoSize = True
        Me.lnkAdvancedSettings_RegEx_Benchmark.Location = New System.Drawing.Point(290, 39)
        Me.lnkAdvancedSettings_RegEx_Benchmark.Name = "lnkAdvancedSettings_RegEx_Benchmark"
        Me.lnkAdvancedSettings_RegEx_Benchmark.Size = New System.Drawing.Size(59, 13)
        Me.lnkAdvancedSettings_RegEx_Benchmark.TabIndex = 27
        Me.lnkAdvancedSettings_RegEx_Benchmark.TabStop = True
        Me.lnkAdvancedSettings_RegEx_Benchmark.Text = "&Benchmark"
        Me.ToolTip.SetToolTip(Me.lnkAdvancedSettings_RegEx_Benchmark, "Performing the benchmark will test the speed at which your system can perform reg" & _
                "ular expression comparisons using the current settings entered into the Source I" & _
                "tem Editor window.")
        '
        'cboAdvancedSettings_Advanced_GetFilesMode
        '
        Me.cboAdvancedSettings_Advanced_GetFilesMode.BackColor = System.Drawing.Color.White
        Me.cboAdvancedSettings_Advanced_GetFilesMode.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboAdvancedSettings_Advanced_GetFilesMode.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboAdvancedSettings_Advanced_GetFilesMode.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboAdvancedSettings_Advanced_GetFilesMode.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboAdvancedSettings_Advanced_GetFilesMode.DropDownHeight = 200
        Me.cboAdvancedSettings_Advanced_GetFilesMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAdvancedSettings_Advanced_GetFilesMode.FormattingEnabled = True
        Me.cboAdvancedSettings_Advanced_GetFilesMode.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboAdvancedSettings_Advanced_GetFilesMode.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.PaintDotNet
        Me.cboAdvancedSettings_Advanced_GetFilesMode.IntegralHeight = False
        Me.cboAdvancedSettings_Advanced_GetFilesMode.Location = New System.Drawing.Point(117, 197)
        Me.cboAdvancedSettings_Advanced_GetFilesMode.Name = "cboAdvancedSettings_Advanced_GetFilesMode"
        Me.cboAdvancedSettings_Advanced_GetFilesMode.Size = New System.Drawing.Size(227, 22)
        Me.cboAdvancedSettings_Advanced_GetFilesMode.TabIndex = 26
        Me.ToolTip.SetToolTip(Me.cboAdvancedSettings_Advanced_GetFilesMode, "&Get Files Mode|Determines how FileSieve will get the list of files/items within t" & _
                "he Source Items during processing.||Alt+G")
        '
        'labAdvancedSettings_Advanced_GetFilesMode
        '
        Me.labAdvancedSettings_Advanced_GetFilesMode.AutoSize = True
        Me.labAdvancedSettings_Advanced_GetFilesMode.Location = New System.Drawing.Point(34, 200)
        Me.labAdvancedSettings_Advanced_GetFilesMode.Name = "labAdvancedSettings_Advanced_GetFilesMode"
        Me.labAdvancedSettings_Advanced_GetFilesMode.Size = New System.Drawing.Size(77, 13)
        Me.labAdvancedSettings_Advanced_GetFilesMode.TabIndex = 25
        Me.labAdvancedSettings_Advanced_GetFilesMode.Text = "&Get Files Mode"
        Me.ToolTip.SetToolTip(Me.labAdvancedSettings_Advanced_GetFilesMode, "&Get Files Mode|Determines how FileSieve will get the list of files/items within t" & _
                "he Source Items during processing.||Alt+G")
        '
        'chkAdvancedSettings_RegEx_IgnorePatternWhitespace
        '
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace.AutoSize = True
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace.Location = New System.Drawing.Point(37, 85)
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace.Name = "chkAdvancedSettings_RegEx_IgnorePatternWhitespace"
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace.Size = New System.Drawing.Size(162, 18)
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace.TabIndex = 23
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace.Text = "Ignore Pattern &Whitespace"
        Me.ToolTip.SetToolTip(Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace, "Eliminates unescaped white space from the pattern.")
        Me.chkAdvancedSettings_RegEx_IgnorePatternWhitespace.UseVisualStyleBackColor = True
        '
        'chkAdvancedSettings_RegEx_RightToLeft
        '
        Me.chkAdvancedSettings_RegEx_RightToLeft.AutoSize = True
        Me.chkAdvancedSettings_RegEx_RightToLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedSettings_RegEx_RightToLeft.Location = New System.Drawing.Point(37, 61)
        Me.chkAdvancedSettings_RegEx_RightToLeft.Name = "chkAdvancedSettings_RegEx_RightToLeft"
        Me.chkAdvancedSettings_RegEx_RightToLeft.Size = New System.Drawing.Size(94, 18)
        Me.chkAdvancedSettings_RegEx_RightToLeft.TabIndex = 19
        Me.chkAdvancedSettings_RegEx_RightToLeft.Text = "&Right-to-Left"
        Me.ToolTip.SetToolTip(Me.chkAdvancedSettings_RegEx_RightToLeft, "Specifies that matching will be from right-to-left instead of left-to-right.")
        Me.chkAdvancedSettings_RegEx_RightToLeft.UseVisualStyleBackColor = True
        '
        'chkAdvancedSettings_RegEx_InvariantCulture
        '
        Me.chkAdvancedSettings_RegEx_InvariantCulture.AutoSize = True
        Me.chkAdvancedSettings_RegEx_InvariantCulture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedSettings_RegEx_InvariantCulture.Location = New System.Drawing.Point(37, 37)
        Me.chkAdvancedSettings_RegEx_InvariantCulture.Name = "chkAdvancedSettings_RegEx_InvariantCulture"
        Me.chkAdvancedSettings_RegEx_InvariantCulture.Size = New System.Drawing.Size(112, 18)
        Me.chkAdvancedSettings_RegEx_InvariantCulture.TabIndex = 18
        Me.chkAdvancedSettings_RegEx_InvariantCulture.Text = "In&variant culture"
        Me.ToolTip.SetToolTip(Me.chkAdvancedSettings_RegEx_InvariantCulture, "Ignore the cultural differences in language.")
        Me.chkAdvancedSettings_RegEx_InvariantCulture.UseVisualStyleBackColor = True
        '
        'chkAdvancedSettings_RegEx_Compile
        '
        Me.chkAdvancedSettings_RegEx_Compile.AutoSize = True
        Me.chkAdvancedSettings_RegEx_Compile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedSettings_RegEx_Compile.Location = New System.Drawing.Point(215, 37)
        Me.chkAdvancedSettings_RegEx_Compile.Name = "chkAdvancedSettings_RegEx_Compile"
        Me.chkAdvancedSettings_RegEx_Compile.Size = New System.Drawing.Size(69, 18)
        Me.chkAdvancedSettings_RegEx_Compile.TabIndex = 16
        Me.chkAdvancedSettings_RegEx_Compile.Text = "Co&mpile"
        Me.ToolTip.SetToolTip(Me.chkAdvancedSettings_RegEx_Compile, "|Specifies that FileSieve should compile the regular expression into machine code" & _
                " for faster execution, but increases the initial sorting startup time (not really" & _
                " recommended).|WARNING")
        Me.chkAdvancedSettings_RegEx_Compile.UseVisualStyleBackColor = True
        '
        'sepAdvancedSettings_Other
        '
        Me.sepAdvancedSettings_Other.BackColor = System.Drawing.Color.Transparent
        Me.sepAdvancedSettings_Other.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepAdvancedSettings_Other.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sepAdvancedSettings_Other.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepAdvancedSettings_Other.Location = New System.Drawing.Point(14, 123)
        Me.sepAdvancedSettings_Other.Name = "sepAdvancedSettings_Other"
        Me.sepAdvancedSettings_Other.SeparatorStyle = CType(10, FW.Forms.Controls.Separator.StyleFlag)
        Me.sepAdvancedSettings_Other.Size = New System.Drawing.Size(422, 15)
        Me.sepAdvancedSettings_Other.TabIndex = 24
        Me.sepAdvancedSettings_Other.Text = "Other"
        '
        'sepAdvancedSettings_RegularExpressions
        '
        Me.sepAdvancedSettings_RegularExpressions.BackColor = System.Drawing.Color.Transparent
        Me.sepAdvancedSettings_RegularExpressions.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepAdvancedSettings_RegularExpressions.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sepAdvancedSettings_RegularExpressions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepAdvancedSettings_RegularExpressions.Location = New System.Drawing.Point(14, 15)
        Me.sepAdvancedSettings_RegularExpressions.Name = "sepAdvancedSettings_RegularExpressions"
        Me.sepAdvancedSettings_RegularExpressions.SeparatorStyle = CType(10, FW.Forms.Controls.Separator.StyleFlag)
        Me.sepAdvancedSettings_RegularExpressions.Size = New System.Drawing.Size(422, 15)
        Me.sepAdvancedSettings_RegularExpressions.TabIndex = 20
        Me.sepAdvancedSettings_RegularExpressions.Text = "Regular Expressions"
        '
        'chkAdvancedSettings_Other_CheckIndividualFilesExist
        '
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist.AutoSize = True
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist.Location = New System.Drawing.Point(37, 145)
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist.Name = "chkAdvancedSettings_Other_CheckIndividualFilesExist"
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist.Size = New System.Drawing.Size(210, 18)
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist.TabIndex = 30
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist.Text = "&Check each file exists before copying"
        Me.ToolTip.SetToolTip(Me.chkAdvancedSettings_Other_CheckIndividualFilesExist, resources.GetString("chkAdvancedSettings_Other_CheckIndividualFilesExist.ToolTip"))
        Me.chkAdvancedSettings_Other_CheckIndividualFilesExist.UseVisualStyleBackColor = True
        '
        'tabMain_Preview
        '
        Me.tabMain_Preview.Controls.Add(Me.sepPreview_Files)
        Me.tabMain_Preview.Controls.Add(Me.lnkPreview_Refresh)
        Me.tabMain_Preview.Controls.Add(Me.tvwPreview_Files)
        Me.tabMain_Preview.ImageIndex = 0
        Me.tabMain_Preview.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Preview.Name = "tabMain_Preview"
        Me.tabMain_Preview.Size = New System.Drawing.Size(454, 306)
        Me.tabMain_Preview.TabIndex = 3
        Me.tabMain_Preview.Text = "Preview"
        Me.tabMain_Preview.UseVisualStyleBackColor = True
        '
        'sepPreview_Files
        '
        Me.sepPreview_Files.BackColor = System.Drawing.Color.Transparent
        Me.sepPreview_Files.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepPreview_Files.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.sepPreview_Files.Location = New System.Drawing.Point(1, 8)
        Me.sepPreview_Files.Name = "sepPreview_Files"
        Me.sepPreview_Files.SeparatorCustomColor = System.Drawing.SystemColors.ScrollBar
        Me.sepPreview_Files.SeparatorStyle = CType(10, FW.Forms.Controls.Separator.StyleFlag)
        Me.sepPreview_Files.Size = New System.Drawing.Size(396, 14)
        Me.sepPreview_Files.TabIndex = 20
        Me.sepPreview_Files.Text = "Matches using the current patterns and settings; [n] is folder depth"
        Me.ToolTip.SetToolTip(Me.sepPreview_Files, resources.GetString("sepPreview_Files.ToolTip"))
        '
        'lnkPreview_Refresh
        '
        Me.lnkPreview_Refresh.AutoSize = True
        Me.lnkPreview_Refresh.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkPreview_Refresh.Location = New System.Drawing.Point(405, 8)
        Me.lnkPreview_Refresh.Name = "lnkPreview_Refresh"
        Me.lnkPreview_Refresh.Size = New System.Drawing.Size(45, 13)
        Me.lnkPreview_Refresh.TabIndex = 19
        Me.lnkPreview_Refresh.TabStop = True
        Me.lnkPreview_Refresh.Text = "&Refresh"
        Me.ToolTip.SetToolTip(Me.lnkPreview_Refresh, "Refresh the matches using the current settings.")
        '
        'tvwPreview_Files
        '
        Me.tvwPreview_Files.HotTracking = True
        Me.tvwPreview_Files.Location = New System.Drawing.Point(1, 29)
        Me.tvwPreview_Files.Name = "tvwPreview_Files"
        Me.tvwPreview_Files.ShowLines = False
        Me.tvwPreview_Files.Size = New System.Drawing.Size(450, 275)
        Me.tvwPreview_Files.TabIndex = 0
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "matches")
        Me.imlImages.Images.SetKeyName(1, "advancedSettings")
        Me.imlImages.Images.SetKeyName(2, "find.png")
        Me.imlImages.Images.SetKeyName(3, "find_forbidden.png")
        Me.imlImages.Images.SetKeyName(4, "find_down.png")
        Me.imlImages.Images.SetKeyName(5, "find_options.png")
        Me.imlImages.Images.SetKeyName(6, "find_preferences.png")
        '
        'chkPathMustExist
        '
        Me.chkPathMustExist.AutoSize = True
        Me.chkPathMustExist.Checked = True
        Me.chkPathMustExist.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.chkPathMustExist.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPathMustExist.Location = New System.Drawing.Point(48, 93)
        Me.chkPathMustExist.Name = "chkPathMustExist"
        Me.chkPathMustExist.Size = New System.Drawing.Size(349, 18)
        Me.chkPathMustExist.TabIndex = 14
        Me.chkPathMustExist.Text = "&Ensure this path exists before allowing the profile to be processed"
        Me.chkPathMustExist.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkPathMustExist, "Source &Existence|The intermediate state means use the ""Ensure all..."" option in t" & _
                "he Review Settings section of the main window.")
        Me.chkPathMustExist.UseVisualStyleBackColor = True
        '
        'ctxPresets
        '
        Me.ctxPresets.Name = "ctxPresets"
        Me.ctxPresets.Size = New System.Drawing.Size(61, 4)
        '
        'lnkVerify
        '
        Me.lnkVerify.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkVerify.AutoSize = True
        Me.lnkVerify.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkVerify.Location = New System.Drawing.Point(428, 121)
        Me.lnkVerify.Name = "lnkVerify"
        Me.lnkVerify.Size = New System.Drawing.Size(35, 13)
        Me.lnkVerify.TabIndex = 15
        Me.lnkVerify.TabStop = True
        Me.lnkVerify.Text = "&Verify"
        Me.ToolTip.SetToolTip(Me.lnkVerify, "&Verify|Verify that the entered settings are valid.||F8")
        '
        'dlgFolder
        '
        Me.dlgFolder.Description = "Select the new path for the source item."
        '
        'ctxSearchRules_Regex_Examples
        '
        Me.ctxSearchRules_Regex_Examples.Name = "ctxSearchRules_Regex_Examples"
        Me.ctxSearchRules_Regex_Examples.Size = New System.Drawing.Size(61, 4)
        '
        'cmdPathExplore
        '
        Me.cmdPathExplore.Enabled = False
        Me.cmdPathExplore.Image = My.Resources.Resources.folder_view
        Me.cmdPathExplore.Location = New System.Drawing.Point(421, 67)
        Me.cmdPathExplore.Name = "cmdPathExplore"
        Me.cmdPathExplore.Size = New System.Drawing.Size(33, 25)
        Me.cmdPathExplore.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.cmdPathExplore, "Path|Open the entered path, if set...")
        Me.cmdPathExplore.UseVisualStyleBackColor = True
        '
        'picVerifyOK
        '
        Me.picVerifyOK.Image = My.Resources.Resources.check16
        Me.picVerifyOK.Location = New System.Drawing.Point(407, 120)
        Me.picVerifyOK.Name = "picVerifyOK"
        Me.picVerifyOK.Size = New System.Drawing.Size(16, 16)
        Me.picVerifyOK.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picVerifyOK.TabIndex = 17
        Me.picVerifyOK.TabStop = False
        Me.ToolTip.SetToolTip(Me.picVerifyOK, "Verify|Verify that the entered settings are valid.||F8")
        Me.picVerifyOK.Visible = False
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = CType(1, FW.Forms.Common.Structures.Sides)
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Controls.Add(Me.chkAdvanced)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 453)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(467, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 13
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'chkAdvanced
        '
        Me.chkAdvanced.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkAdvanced.Image = My.Resources.Resources.navigate_down
        Me.chkAdvanced.Location = New System.Drawing.Point(6, 7)
        Me.chkAdvanced.Name = "chkAdvanced"
        Me.chkAdvanced.Size = New System.Drawing.Size(26, 24)
        Me.chkAdvanced.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.chkAdvanced, "Extended Settings|Toggle extended settings.||F10")
        Me.chkAdvanced.UseVisualStyleBackColor = True
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Customise the source item and edit any optional settings."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = CType(1, FW.Forms.Common.Structures.Borders)
        Me.graHeader.Controls.Add(Me.labSearch_RulesType)
        Me.graHeader.Controls.Add(Me.cboSearch_RulesType)
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = CType(resources.GetObject("graHeader.Image"), System.Drawing.Image)
        Me.graHeader.ImageOffset = New System.Drawing.Point(12, 9)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = CType(1, FW.Forms.Controls.GradientPanel.GradientStyleFlag)
        Me.graHeader.Size = New System.Drawing.Size(461, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 7
        Me.graHeader.Title = "Source Item Settings"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(49, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'labSearch_RulesType
        '
        Me.labSearch_RulesType.Location = New System.Drawing.Point(12, 7)
        Me.labSearch_RulesType.Name = "labSearch_RulesType"
        Me.labSearch_RulesType.Size = New System.Drawing.Size(71, 14)
        Me.labSearch_RulesType.TabIndex = 34
        Me.labSearch_RulesType.Text = "&Search Type"
        Me.labSearch_RulesType.Visible = False
        '
        'cboSearch_RulesType
        '
        Me.cboSearch_RulesType.BackColor = System.Drawing.Color.White
        Me.cboSearch_RulesType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboSearch_RulesType.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboSearch_RulesType.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboSearch_RulesType.DropDownHeight = 200
        Me.cboSearch_RulesType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSearch_RulesType.FormattingEnabled = True
        Me.cboSearch_RulesType.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboSearch_RulesType.IntegralHeight = False
        Me.cboSearch_RulesType.Location = New System.Drawing.Point(87, 3)
        Me.cboSearch_RulesType.Name = "cboSearch_RulesType"
        Me.cboSearch_RulesType.Size = New System.Drawing.Size(365, 22)
        Me.cboSearch_RulesType.TabIndex = 16
        Me.cboSearch_RulesType.Visible = False
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(3, 54)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(461, 9)
        Me.SimpleGradientPanel1.TabIndex = 8
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTip.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'SourceItemEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 490)
        Me.Controls.Add(Me.picVerifyOK)
        Me.Controls.Add(Me.cmdPathExplore)
        Me.Controls.Add(Me.lnkVerify)
        Me.Controls.Add(Me.chkPathMustExist)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.cmdPath)
        Me.Controls.Add(Me.txtPath)
        Me.Controls.Add(Me.labPath)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.tabMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SourceItemEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Source Item"
        Me.tabMain.ResumeLayout(False)
        Me.tabMain_SearchRules.ResumeLayout(False)
        Me.panelSearchRules.ResumeLayout(False)
        Me.panelSearchRules.PerformLayout()
        Me.tbrSearch_List.ResumeLayout(False)
        Me.tbrSearch_List.PerformLayout()
        Me.tabMain_Options.ResumeLayout(False)
        Me.tabMain_Options.PerformLayout()
        CType(Me.numAdvancedSettings_Options_MaximumFileCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAdvancedSettings_Options_MaximumFolderDepth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAdvancedSettings_Options_MaximumFilesize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numAdvancedSettings_Options_MinimumFilesize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain_Advanced.ResumeLayout(False)
        Me.tabMain_Advanced.PerformLayout()
        Me.tabMain_Preview.ResumeLayout(False)
        Me.tabMain_Preview.PerformLayout()
        CType(Me.picVerifyOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.graFooter.ResumeLayout(False)
        Me.graHeader.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents cmdPath As System.Windows.Forms.Button
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents labPath As System.Windows.Forms.Label
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabMain_SearchRules As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Options As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Advanced As System.Windows.Forms.TabPage
    Friend WithEvents tabMain_Preview As System.Windows.Forms.TabPage
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents chkPathMustExist As System.Windows.Forms.CheckBox
    Friend WithEvents lnkAdvancedSettings_RegEx_Benchmark As System.Windows.Forms.LinkLabel
    Friend WithEvents cboAdvancedSettings_Advanced_GetFilesMode As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labAdvancedSettings_Advanced_GetFilesMode As System.Windows.Forms.Label
    Friend WithEvents sepAdvancedSettings_Other As FW.Forms.Controls.Separator
    Friend WithEvents chkAdvancedSettings_RegEx_IgnorePatternWhitespace As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedSettings_RegEx_RightToLeft As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedSettings_RegEx_InvariantCulture As System.Windows.Forms.CheckBox
    Friend WithEvents chkOptions_RegEx_CaseInsensitive As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedSettings_RegEx_Compile As System.Windows.Forms.CheckBox
    Friend WithEvents sepAdvancedSettings_RegularExpressions As FW.Forms.Controls.Separator
    Friend WithEvents chkAdvancedSettings_General_DeleteEmptySubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents chkAdvancedSettings_General_IncludeSubFolders As System.Windows.Forms.CheckBox
    Friend WithEvents lvwSearch_List As FW.Forms.Controls.ListView
    Friend WithEvents tbrSearch_List As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrSearch_List_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrSearch_List_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents ctxPresets As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents lvwSearch_List_Type As System.Windows.Forms.ColumnHeader
    Friend WithEvents panelSearchRules As System.Windows.Forms.Panel
    Friend WithEvents tbrSearch_List_Menu As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrSearch_List_Menu_Import As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrSearch_List_Menu_Export As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrSearch_List_Menu_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrSearch_List_Menu_Presets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labSearchRules_Regex As System.Windows.Forms.Label
    Friend WithEvents lnkVerify As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSearchRules_Regex As FW.Forms.Controls.TextBoxEx
    Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdSearchRules_Regex_Examples As System.Windows.Forms.Button
    Friend WithEvents ctxSearchRules_Regex_Examples As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents radSearchRules_Type_Ignore As System.Windows.Forms.RadioButton
    Friend WithEvents radSearchRules_Type_Search As System.Windows.Forms.RadioButton
    Friend WithEvents labSearchRules_Type As System.Windows.Forms.Label
    Friend WithEvents lvwSearch_List_Regex As System.Windows.Forms.ColumnHeader
    Friend WithEvents labSearchRules_Type_Ignore As System.Windows.Forms.Label
    Friend WithEvents labSearchRules_Type_Search As System.Windows.Forms.Label
    Friend WithEvents cboSearch_RulesType As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labSearch_RulesType As System.Windows.Forms.Label
    Friend WithEvents cmdPathExplore As System.Windows.Forms.Button
    Friend WithEvents tvwPreview_Files As FW.Forms.Controls.TreeView
    Friend WithEvents sepPreview_Files As FW.Forms.Controls.Separator
    Friend WithEvents lnkPreview_Refresh As System.Windows.Forms.LinkLabel
    Friend WithEvents chkAdvanced As System.Windows.Forms.CheckBox
    Friend WithEvents picVerifyOK As System.Windows.Forms.PictureBox
    Friend WithEvents sepAdvancedSettings_Options_Metadata As FW.Forms.Controls.Separator
    Friend WithEvents labAdvancedSettings_Options_MinMaxFilesize_Description As System.Windows.Forms.Label
    Friend WithEvents numAdvancedSettings_Options_MinimumFilesize As System.Windows.Forms.NumericUpDown
    Friend WithEvents labAdvancedSettings_Options_MinimumFilesize As System.Windows.Forms.Label
    Friend WithEvents numAdvancedSettings_Options_MaximumFilesize As System.Windows.Forms.NumericUpDown
    Friend WithEvents labAdvancedSettings_Options_MaximumFilesize As System.Windows.Forms.Label
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lnkAdvancedSettings_Advanced_GetFilesMode_Help As System.Windows.Forms.LinkLabel
    Friend WithEvents numAdvancedSettings_Options_MaximumFolderDepth As System.Windows.Forms.NumericUpDown
    Friend WithEvents labAdvancedSettings_Options_MaximumFolderDepth As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkAdvancedSettings_Other_DisableCodesEncoding As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numAdvancedSettings_Options_MaximumFileCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents labAdvancedSettings_Options_MaximumFileCount As System.Windows.Forms.Label
    Friend WithEvents chkAdvancedSettings_Other_CheckIndividualFilesExist As System.Windows.Forms.CheckBox
    Friend WithEvents tbrSearch_List_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrSearch_List_Clear As System.Windows.Forms.ToolStripButton
End Class
End Namespace
