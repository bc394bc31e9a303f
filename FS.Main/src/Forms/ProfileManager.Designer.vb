Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Xml.Serialization.XmlType("FS.Main.Forms.ProfileManager")> _
Partial Class ProfileManager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileManager))
        Me.tbrRules = New System.Windows.Forms.ToolStrip()
        Me.tbrProfiles_New = New System.Windows.Forms.ToolStripButton()
        Me.tbrProfiles_Duplicate = New System.Windows.Forms.ToolStripButton()
        Me.tbrProfiles_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrProfiles_Rename = New System.Windows.Forms.ToolStripButton()
        Me.tbrProfiles_Remove = New System.Windows.Forms.ToolStripButton()
        Me.tbrProfiles_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrProfiles_Import = New System.Windows.Forms.ToolStripButton()
        Me.tbrProfiles_Export = New System.Windows.Forms.ToolStripButton()
        Me.tbrProfiles_Clean = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.chkAllowedModes_Copy = New System.Windows.Forms.CheckBox()
        Me.chkAllowedModes_Move = New System.Windows.Forms.CheckBox()
        Me.chkAllowedModes_Simulate = New System.Windows.Forms.CheckBox()
        Me.chkAllowedModes_Delete = New System.Windows.Forms.CheckBox()
        Me.chkConditions_NetworkConnectionPresent = New System.Windows.Forms.CheckBox()
        Me.labRunApp_BeforeProcessing = New System.Windows.Forms.Label()
        Me.txtRunApp_BeforeProcessing = New System.Windows.Forms.TextBox()
        Me.cmdRunApp_BeforeProcessing = New System.Windows.Forms.Button()
        Me.cmdRunApp_AfterProcessing = New System.Windows.Forms.Button()
        Me.txtRunApp_AfterProcessing = New System.Windows.Forms.TextBox()
        Me.labRunApp_AfterProcessing = New System.Windows.Forms.Label()
        Me.sepAllowedCopyModes = New FW.Forms.Controls.Separator()
        Me.sepRunAppsBeforeAndAfterProcessing = New FW.Forms.Controls.Separator()
        Me.sepConditions = New FW.Forms.Controls.Separator()
        Me.chkWindowsShell_Integrate = New System.Windows.Forms.CheckBox()
        Me.cboConditions_NetworkConnectionPresent_Modifier = New FW.Forms.Controls.ComboBoxEx()
        Me.chkAllowedModes_CreateFolders = New System.Windows.Forms.CheckBox()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.lvwProfiles = New FW.Forms.Controls.ListView()
        Me.lvwProfiles_Name = New System.Windows.Forms.ColumnHeader()
        Me.lvwProfiles_AllowedModes = New System.Windows.Forms.ColumnHeader()
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.SimpleGradientPanel2 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.panelProfileProperties = New System.Windows.Forms.Panel()
        Me.sepWindowsShell = New FW.Forms.Controls.Separator()
        Me.tbrRules.SuspendLayout()
        Me.panelProfileProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbrRules
        '
        Me.tbrRules.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.tbrRules.AutoSize = False
        Me.tbrRules.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrRules.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrRules.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrProfiles_New, Me.tbrProfiles_Duplicate, Me.tbrProfiles_Separator1, Me.tbrProfiles_Rename, Me.tbrProfiles_Remove, Me.tbrProfiles_Separator2, Me.tbrProfiles_Import, Me.tbrProfiles_Export, Me.tbrProfiles_Clean, Me.ToolStripSeparator1})
        Me.tbrRules.Location = New System.Drawing.Point(3, 59)
        Me.tbrRules.Name = "tbrRules"
        Me.tbrRules.Size = New System.Drawing.Size(518, 25)
        Me.tbrRules.TabIndex = 1
        Me.tbrRules.Text = "ToolStrip1"
        '
        'tbrProfiles_New
        '
        Me.tbrProfiles_New.Image = My.Resources.Resources.data_add
        Me.tbrProfiles_New.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrProfiles_New.Name = "tbrProfiles_New"
        Me.tbrProfiles_New.Size = New System.Drawing.Size(51, 22)
        Me.tbrProfiles_New.Text = "&New"
        Me.tbrProfiles_New.ToolTipText = "Add a new profile"
        '
        'tbrProfiles_Duplicate
        '
        Me.tbrProfiles_Duplicate.Enabled = False
        Me.tbrProfiles_Duplicate.Image = My.Resources.Resources.data_copy
        Me.tbrProfiles_Duplicate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrProfiles_Duplicate.Name = "tbrProfiles_Duplicate"
        Me.tbrProfiles_Duplicate.Size = New System.Drawing.Size(77, 22)
        Me.tbrProfiles_Duplicate.Text = "Duplicate"
        Me.tbrProfiles_Duplicate.ToolTipText = "Duplicate the selcted profiles and pre-select them in the list"
        '
        'tbrProfiles_Separator1
        '
        Me.tbrProfiles_Separator1.Name = "tbrProfiles_Separator1"
        Me.tbrProfiles_Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrProfiles_Rename
        '
        Me.tbrProfiles_Rename.Enabled = False
        Me.tbrProfiles_Rename.Image = My.Resources.Resources.rename
        Me.tbrProfiles_Rename.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrProfiles_Rename.Name = "tbrProfiles_Rename"
        Me.tbrProfiles_Rename.Size = New System.Drawing.Size(70, 22)
        Me.tbrProfiles_Rename.Text = "&Rename"
        Me.tbrProfiles_Rename.ToolTipText = "Rename the selected profile"
        '
        'tbrProfiles_Remove
        '
        Me.tbrProfiles_Remove.Enabled = False
        Me.tbrProfiles_Remove.Image = My.Resources.Resources.data_delete
        Me.tbrProfiles_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrProfiles_Remove.Name = "tbrProfiles_Remove"
        Me.tbrProfiles_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrProfiles_Remove.Text = "R&emove"
        Me.tbrProfiles_Remove.ToolTipText = "Remove all of the selected profiles"
        '
        'tbrProfiles_Separator2
        '
        Me.tbrProfiles_Separator2.Name = "tbrProfiles_Separator2"
        Me.tbrProfiles_Separator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbrProfiles_Import
        '
        Me.tbrProfiles_Import.Image = My.Resources.Resources.folder_out1
        Me.tbrProfiles_Import.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrProfiles_Import.Name = "tbrProfiles_Import"
        Me.tbrProfiles_Import.Size = New System.Drawing.Size(63, 22)
        Me.tbrProfiles_Import.Text = "&Import"
        Me.tbrProfiles_Import.ToolTipText = "Import (load) an existing profile..."
        '
        'tbrProfiles_Export
        '
        Me.tbrProfiles_Export.Enabled = False
        Me.tbrProfiles_Export.Image = My.Resources.Resources.folder_into1
        Me.tbrProfiles_Export.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrProfiles_Export.Name = "tbrProfiles_Export"
        Me.tbrProfiles_Export.Size = New System.Drawing.Size(61, 22)
        Me.tbrProfiles_Export.Text = "Ex&port"
        Me.tbrProfiles_Export.ToolTipText = "Export (save) the selected profile to an external file..."
        '
        'tbrProfiles_Clean
        '
        Me.tbrProfiles_Clean.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrProfiles_Clean.Enabled = False
        Me.tbrProfiles_Clean.Image = My.Resources.Resources.brush
        Me.tbrProfiles_Clean.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrProfiles_Clean.Name = "tbrProfiles_Clean"
        Me.tbrProfiles_Clean.Size = New System.Drawing.Size(57, 22)
        Me.tbrProfiles_Clean.Text = "Clean"
        Me.tbrProfiles_Clean.ToolTipText = "Remove unused settings from the selected Profiles"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {"|"c}
        Me.ToolTip.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'chkAllowedModes_Copy
        '
        Me.chkAllowedModes_Copy.AutoSize = True
        Me.chkAllowedModes_Copy.ForeColor = System.Drawing.Color.FromArgb(0, 80, 0)
        Me.chkAllowedModes_Copy.Location = New System.Drawing.Point(210, 34)
        Me.chkAllowedModes_Copy.Name = "chkAllowedModes_Copy"
        Me.chkAllowedModes_Copy.Size = New System.Drawing.Size(51, 17)
        Me.chkAllowedModes_Copy.TabIndex = 1
        Me.chkAllowedModes_Copy.Text = "&Copy"
        Me.ToolTip.SetToolTip(Me.chkAllowedModes_Copy, "Copy Mode: &Copy|Allow the Copy mode to be selected for this profile.||Ctrl+C")
        Me.chkAllowedModes_Copy.UseVisualStyleBackColor = True
        '
        'chkAllowedModes_Move
        '
        Me.chkAllowedModes_Move.AutoSize = True
        Me.chkAllowedModes_Move.ForeColor = System.Drawing.Color.FromArgb(160, 0, 0)
        Me.chkAllowedModes_Move.Location = New System.Drawing.Point(267, 34)
        Me.chkAllowedModes_Move.Name = "chkAllowedModes_Move"
        Me.chkAllowedModes_Move.Size = New System.Drawing.Size(52, 17)
        Me.chkAllowedModes_Move.TabIndex = 2
        Me.chkAllowedModes_Move.Text = "&Move"
        Me.ToolTip.SetToolTip(Me.chkAllowedModes_Move, "Copy Mode: &Move|Allow the Move mode to be selected for this profile." & ControlChars.CrLf & ControlChars.CrLf & "Processed files will be moved into the destination and removed from their original source item locations.|WARNING|Ctrl+M")
        Me.chkAllowedModes_Move.UseVisualStyleBackColor = True
        '
        'chkAllowedModes_Simulate
        '
        Me.chkAllowedModes_Simulate.AutoSize = True
        Me.chkAllowedModes_Simulate.ForeColor = System.Drawing.Color.ForestGreen
        Me.chkAllowedModes_Simulate.Location = New System.Drawing.Point(35, 34)
        Me.chkAllowedModes_Simulate.Name = "chkAllowedModes_Simulate"
        Me.chkAllowedModes_Simulate.Size = New System.Drawing.Size(66, 17)
        Me.chkAllowedModes_Simulate.TabIndex = 0
        Me.chkAllowedModes_Simulate.Text = "&Simulate"
        Me.ToolTip.SetToolTip(Me.chkAllowedModes_Simulate, "Copy Mode: &Simulate|Allow the Simulation mode to be selected for this profile.||Ctrl+S")
        Me.chkAllowedModes_Simulate.UseVisualStyleBackColor = True
        '
        'chkAllowedModes_Delete
        '
        Me.chkAllowedModes_Delete.AutoSize = True
        Me.chkAllowedModes_Delete.ForeColor = System.Drawing.Color.Red
        Me.chkAllowedModes_Delete.Location = New System.Drawing.Point(325, 34)
        Me.chkAllowedModes_Delete.Name = "chkAllowedModes_Delete"
        Me.chkAllowedModes_Delete.Size = New System.Drawing.Size(57, 17)
        Me.chkAllowedModes_Delete.TabIndex = 3
        Me.chkAllowedModes_Delete.Text = "&Delete"
        Me.ToolTip.SetToolTip(Me.chkAllowedModes_Delete, "Copy Mode: &Delete|Allow the Delete mode to be selected for this profile." & ControlChars.CrLf & ControlChars.CrLf & "Be careful with this setting.|WARNING|Ctrl+D")
        Me.chkAllowedModes_Delete.UseVisualStyleBackColor = True
        '
        'chkConditions_NetworkConnectionPresent
        '
        Me.chkConditions_NetworkConnectionPresent.AutoSize = True
        Me.chkConditions_NetworkConnectionPresent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkConditions_NetworkConnectionPresent.Location = New System.Drawing.Point(35, 91)
        Me.chkConditions_NetworkConnectionPresent.Name = "chkConditions_NetworkConnectionPresent"
        Me.chkConditions_NetworkConnectionPresent.Size = New System.Drawing.Size(266, 18)
        Me.chkConditions_NetworkConnectionPresent.TabIndex = 4
        Me.chkConditions_NetworkConnectionPresent.Text = "A network connection                               present"
        Me.ToolTip.SetToolTip(Me.chkConditions_NetworkConnectionPresent, "Network Connection|Only allow the selected profile(s) to run if a network connection is or is not active on the current computer.")
        Me.chkConditions_NetworkConnectionPresent.UseVisualStyleBackColor = True
        '
        'labRunApp_BeforeProcessing
        '
        Me.labRunApp_BeforeProcessing.AutoSize = True
        Me.labRunApp_BeforeProcessing.BackColor = System.Drawing.Color.Transparent
        Me.labRunApp_BeforeProcessing.Location = New System.Drawing.Point(32, 154)
        Me.labRunApp_BeforeProcessing.Name = "labRunApp_BeforeProcessing"
        Me.labRunApp_BeforeProcessing.Size = New System.Drawing.Size(39, 13)
        Me.labRunApp_BeforeProcessing.TabIndex = 6
        Me.labRunApp_BeforeProcessing.Text = "&Before"
        Me.ToolTip.SetToolTip(Me.labRunApp_BeforeProcessing, "&Before|The application to run just before the profile is processed.")
        '
        'txtRunApp_BeforeProcessing
        '
        Me.txtRunApp_BeforeProcessing.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtRunApp_BeforeProcessing.Location = New System.Drawing.Point(77, 151)
        Me.txtRunApp_BeforeProcessing.Name = "txtRunApp_BeforeProcessing"
        Me.txtRunApp_BeforeProcessing.Size = New System.Drawing.Size(376, 21)
        Me.txtRunApp_BeforeProcessing.TabIndex = 7
        Me.ToolTip.SetToolTip(Me.txtRunApp_BeforeProcessing, "Before|The application to run just before the profile is processed.")
        '
        'cmdRunApp_BeforeProcessing
        '
        Me.cmdRunApp_BeforeProcessing.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdRunApp_BeforeProcessing.Image = My.Resources.Resources.folder1
        Me.cmdRunApp_BeforeProcessing.Location = New System.Drawing.Point(454, 150)
        Me.cmdRunApp_BeforeProcessing.Name = "cmdRunApp_BeforeProcessing"
        Me.cmdRunApp_BeforeProcessing.Size = New System.Drawing.Size(32, 23)
        Me.cmdRunApp_BeforeProcessing.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.cmdRunApp_BeforeProcessing, "Before|Browse for an application...")
        Me.cmdRunApp_BeforeProcessing.UseVisualStyleBackColor = True
        '
        'cmdRunApp_AfterProcessing
        '
        Me.cmdRunApp_AfterProcessing.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.cmdRunApp_AfterProcessing.Image = My.Resources.Resources.folder1
        Me.cmdRunApp_AfterProcessing.Location = New System.Drawing.Point(454, 177)
        Me.cmdRunApp_AfterProcessing.Name = "cmdRunApp_AfterProcessing"
        Me.cmdRunApp_AfterProcessing.Size = New System.Drawing.Size(32, 23)
        Me.cmdRunApp_AfterProcessing.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.cmdRunApp_AfterProcessing, "After|Browse for an application...")
        Me.cmdRunApp_AfterProcessing.UseVisualStyleBackColor = True
        '
        'txtRunApp_AfterProcessing
        '
        Me.txtRunApp_AfterProcessing.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.txtRunApp_AfterProcessing.Location = New System.Drawing.Point(77, 178)
        Me.txtRunApp_AfterProcessing.Name = "txtRunApp_AfterProcessing"
        Me.txtRunApp_AfterProcessing.Size = New System.Drawing.Size(376, 21)
        Me.txtRunApp_AfterProcessing.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.txtRunApp_AfterProcessing, "After|The application to run after the profile has been processed.")
        '
        'labRunApp_AfterProcessing
        '
        Me.labRunApp_AfterProcessing.AutoSize = True
        Me.labRunApp_AfterProcessing.BackColor = System.Drawing.Color.Transparent
        Me.labRunApp_AfterProcessing.Location = New System.Drawing.Point(39, 181)
        Me.labRunApp_AfterProcessing.Name = "labRunApp_AfterProcessing"
        Me.labRunApp_AfterProcessing.Size = New System.Drawing.Size(32, 13)
        Me.labRunApp_AfterProcessing.TabIndex = 9
        Me.labRunApp_AfterProcessing.Text = "&After"
        Me.ToolTip.SetToolTip(Me.labRunApp_AfterProcessing, "&After|The application to run after the profile has been processed.")
        '
        'sepAllowedCopyModes
        '
        Me.sepAllowedCopyModes.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.sepAllowedCopyModes.BackColor = System.Drawing.Color.Transparent
        Me.sepAllowedCopyModes.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepAllowedCopyModes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepAllowedCopyModes.Location = New System.Drawing.Point(6, 11)
        Me.sepAllowedCopyModes.Name = "sepAllowedCopyModes"
        Me.sepAllowedCopyModes.Size = New System.Drawing.Size(503, 14)
        Me.sepAllowedCopyModes.TabIndex = 32
        Me.sepAllowedCopyModes.Text = "Allowed Copy Modes"
        Me.ToolTip.SetToolTip(Me.sepAllowedCopyModes, "Allowed Copy Modes|The copy modes that are allowed for the selected profile." & ControlChars.CrLf & ControlChars.CrLf & "This allows you to disable ""dangerous"" modes such as Move and Delete from accidentally being selected for a profile.")
        '
        'sepRunAppsBeforeAndAfterProcessing
        '
        Me.sepRunAppsBeforeAndAfterProcessing.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.sepRunAppsBeforeAndAfterProcessing.BackColor = System.Drawing.Color.Transparent
        Me.sepRunAppsBeforeAndAfterProcessing.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepRunAppsBeforeAndAfterProcessing.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepRunAppsBeforeAndAfterProcessing.Location = New System.Drawing.Point(6, 125)
        Me.sepRunAppsBeforeAndAfterProcessing.Name = "sepRunAppsBeforeAndAfterProcessing"
        Me.sepRunAppsBeforeAndAfterProcessing.Size = New System.Drawing.Size(503, 14)
        Me.sepRunAppsBeforeAndAfterProcessing.TabIndex = 35
        Me.sepRunAppsBeforeAndAfterProcessing.Text = "Run These Applications Before and After the Profile is Processed"
        Me.ToolTip.SetToolTip(Me.sepRunAppsBeforeAndAfterProcessing, "Run Applications|Optionally run application(s) before and after profile processing.")
        '
        'sepConditions
        '
        Me.sepConditions.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.sepConditions.BackColor = System.Drawing.Color.Transparent
        Me.sepConditions.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepConditions.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepConditions.Location = New System.Drawing.Point(6, 68)
        Me.sepConditions.Name = "sepConditions"
        Me.sepConditions.Size = New System.Drawing.Size(503, 14)
        Me.sepConditions.TabIndex = 33
        Me.sepConditions.Text = "Only Run Selected Profile on These Conditions"
        Me.ToolTip.SetToolTip(Me.sepConditions, "Conditions|Optionally set under which conditions profiles can be run.")
        '
        'chkWindowsShell_Integrate
        '
        Me.chkWindowsShell_Integrate.AutoSize = True
        Me.chkWindowsShell_Integrate.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkWindowsShell_Integrate.Location = New System.Drawing.Point(35, 239)
        Me.chkWindowsShell_Integrate.Name = "chkWindowsShell_Integrate"
        Me.chkWindowsShell_Integrate.Size = New System.Drawing.Size(287, 18)
        Me.chkWindowsShell_Integrate.TabIndex = 12
        Me.chkWindowsShell_Integrate.Text = "&Integrate this Profile with the Windows Explorer Shell"
        Me.ToolTip.SetToolTip(Me.chkWindowsShell_Integrate, resources.GetString("chkWindowsShell_Integrate.ToolTip"))
        Me.chkWindowsShell_Integrate.UseVisualStyleBackColor = True
        '
        'cboConditions_NetworkConnectionPresent_Modifier
        '
        Me.cboConditions_NetworkConnectionPresent_Modifier.BackColor = System.Drawing.Color.White
        Me.cboConditions_NetworkConnectionPresent_Modifier.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboConditions_NetworkConnectionPresent_Modifier.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboConditions_NetworkConnectionPresent_Modifier.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboConditions_NetworkConnectionPresent_Modifier.DropDownHeight = 200
        Me.cboConditions_NetworkConnectionPresent_Modifier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConditions_NetworkConnectionPresent_Modifier.Enabled = False
        Me.cboConditions_NetworkConnectionPresent_Modifier.FormattingEnabled = True
        Me.cboConditions_NetworkConnectionPresent_Modifier.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboConditions_NetworkConnectionPresent_Modifier.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Vista
        Me.cboConditions_NetworkConnectionPresent_Modifier.IntegralHeight = False
        Me.cboConditions_NetworkConnectionPresent_Modifier.Location = New System.Drawing.Point(163, 90)
        Me.cboConditions_NetworkConnectionPresent_Modifier.Name = "cboConditions_NetworkConnectionPresent_Modifier"
        Me.cboConditions_NetworkConnectionPresent_Modifier.Size = New System.Drawing.Size(75, 22)
        Me.cboConditions_NetworkConnectionPresent_Modifier.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.cboConditions_NetworkConnectionPresent_Modifier, "Network Connection Modifier|This setting determines if the network connection check should either check for a connection to be present or not present.")
        '
        'chkAllowedModes_CreateFolders
        '
        Me.chkAllowedModes_CreateFolders.AutoSize = True
        Me.chkAllowedModes_CreateFolders.ForeColor = System.Drawing.Color.FromArgb(0, 105, 0)
        Me.chkAllowedModes_CreateFolders.Location = New System.Drawing.Point(107, 34)
        Me.chkAllowedModes_CreateFolders.Name = "chkAllowedModes_CreateFolders"
        Me.chkAllowedModes_CreateFolders.Size = New System.Drawing.Size(97, 17)
        Me.chkAllowedModes_CreateFolders.TabIndex = 42
        Me.chkAllowedModes_CreateFolders.Text = "Cr&eate Folders"
        Me.ToolTip.SetToolTip(Me.chkAllowedModes_CreateFolders, "Copy Mode: &Create Folders|To be written||Ctrl+F")
        Me.chkAllowedModes_CreateFolders.UseVisualStyleBackColor = True
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "C&lose"
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 487)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(524, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(230, 230, 230)
        Me.graFooter.TabIndex = 2
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lvwProfiles
        '
        Me.lvwProfiles.AllowItemReorder = True
        Me.lvwProfiles.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwProfiles.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.lvwProfiles.CheckBoxes = True
        Me.lvwProfiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwProfiles_Name, Me.lvwProfiles_AllowedModes})
        Me.lvwProfiles.DoubleClickAction = FW.Forms.Controls.ListView.DoubleClickActionFlag.LabelEdit
        Me.lvwProfiles.FullRowSelect = True
        Me.lvwProfiles.HideSelection = False
        Me.lvwProfiles.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwProfiles.LabelEdit = True
        Me.lvwProfiles.Location = New System.Drawing.Point(3, 84)
        Me.lvwProfiles.Name = "lvwProfiles"
        Me.lvwProfiles.Size = New System.Drawing.Size(518, 122)
        Me.lvwProfiles.SmallImageList = Me.imlImages
        Me.lvwProfiles.TabIndex = 0
        Me.lvwProfiles.UseCompatibleStateImageBehavior = False
        Me.lvwProfiles.View = System.Windows.Forms.View.Details
        '
        'lvwProfiles_Name
        '
        Me.lvwProfiles_Name.Tag = "lvwProfiles_Name"
        Me.lvwProfiles_Name.Text = "Name"
        Me.lvwProfiles_Name.Width = 217
        '
        'lvwProfiles_AllowedModes
        '
        Me.lvwProfiles_AllowedModes.Tag = "lvwProfiles_AllowedModes"
        Me.lvwProfiles_AllowedModes.Text = "Modes"
        Me.lvwProfiles_AllowedModes.Width = 280
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'SimpleGradientPanel2
        '
        Me.SimpleGradientPanel2.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.SimpleGradientPanel2.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel2.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel2.Location = New System.Drawing.Point(3, 205)
        Me.SimpleGradientPanel2.Name = "SimpleGradientPanel2"
        Me.SimpleGradientPanel2.Size = New System.Drawing.Size(518, 6)
        Me.SimpleGradientPanel2.TabIndex = 7
        '
        'graHeader
        '
        Me.graHeader.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.graHeader.Body = "Each profile maintains its own set of settings and options."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.SingleSolid
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.data_preferences
        Me.graHeader.ImageOffset = New System.Drawing.Point(10, 11)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Header
        Me.graHeader.Size = New System.Drawing.Size(518, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 4
        Me.graHeader.Title = "Profile Manager"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(46, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(3, 54)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(518, 4)
        Me.SimpleGradientPanel1.TabIndex = 1
        '
        'panelProfileProperties
        '
        Me.panelProfileProperties.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.panelProfileProperties.Controls.Add(Me.chkAllowedModes_CreateFolders)
        Me.panelProfileProperties.Controls.Add(Me.cboConditions_NetworkConnectionPresent_Modifier)
        Me.panelProfileProperties.Controls.Add(Me.sepWindowsShell)
        Me.panelProfileProperties.Controls.Add(Me.chkWindowsShell_Integrate)
        Me.panelProfileProperties.Controls.Add(Me.cmdRunApp_AfterProcessing)
        Me.panelProfileProperties.Controls.Add(Me.sepAllowedCopyModes)
        Me.panelProfileProperties.Controls.Add(Me.txtRunApp_AfterProcessing)
        Me.panelProfileProperties.Controls.Add(Me.chkAllowedModes_Copy)
        Me.panelProfileProperties.Controls.Add(Me.labRunApp_AfterProcessing)
        Me.panelProfileProperties.Controls.Add(Me.chkAllowedModes_Move)
        Me.panelProfileProperties.Controls.Add(Me.cmdRunApp_BeforeProcessing)
        Me.panelProfileProperties.Controls.Add(Me.chkAllowedModes_Simulate)
        Me.panelProfileProperties.Controls.Add(Me.txtRunApp_BeforeProcessing)
        Me.panelProfileProperties.Controls.Add(Me.chkAllowedModes_Delete)
        Me.panelProfileProperties.Controls.Add(Me.labRunApp_BeforeProcessing)
        Me.panelProfileProperties.Controls.Add(Me.sepConditions)
        Me.panelProfileProperties.Controls.Add(Me.sepRunAppsBeforeAndAfterProcessing)
        Me.panelProfileProperties.Controls.Add(Me.chkConditions_NetworkConnectionPresent)
        Me.panelProfileProperties.Location = New System.Drawing.Point(3, 213)
        Me.panelProfileProperties.Name = "panelProfileProperties"
        Me.panelProfileProperties.Size = New System.Drawing.Size(518, 271)
        Me.panelProfileProperties.TabIndex = 42
        '
        'sepWindowsShell
        '
        Me.sepWindowsShell.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.sepWindowsShell.BackColor = System.Drawing.Color.Transparent
        Me.sepWindowsShell.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepWindowsShell.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepWindowsShell.Location = New System.Drawing.Point(6, 216)
        Me.sepWindowsShell.Name = "sepWindowsShell"
        Me.sepWindowsShell.Size = New System.Drawing.Size(503, 14)
        Me.sepWindowsShell.TabIndex = 41
        Me.sepWindowsShell.Text = "Windows Explorer Shell Integration"
        '
        'ProfileManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(524, 524)
        Me.Controls.Add(Me.tbrRules)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.lvwProfiles)
        Me.Controls.Add(Me.SimpleGradientPanel2)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.panelProfileProperties)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(372, 502)
        Me.Name = "ProfileManager"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Profile Manager"
        Me.tbrRules.ResumeLayout(False)
        Me.tbrRules.PerformLayout()
        Me.panelProfileProperties.ResumeLayout(False)
        Me.panelProfileProperties.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents lvwProfiles As FW.Forms.Controls.ListView
    Friend WithEvents lvwProfiles_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents SimpleGradientPanel2 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents tbrRules As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrProfiles_New As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrProfiles_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrProfiles_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrProfiles_Import As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrProfiles_Export As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrProfiles_Rename As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents chkAllowedModes_Copy As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowedModes_Move As System.Windows.Forms.CheckBox
    Friend WithEvents chkAllowedModes_Simulate As System.Windows.Forms.CheckBox
    Friend WithEvents lvwProfiles_AllowedModes As System.Windows.Forms.ColumnHeader
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents tbrProfiles_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkAllowedModes_Delete As System.Windows.Forms.CheckBox
    Friend WithEvents sepAllowedCopyModes As FW.Forms.Controls.Separator
    Friend WithEvents sepConditions As FW.Forms.Controls.Separator
    Friend WithEvents chkConditions_NetworkConnectionPresent As System.Windows.Forms.CheckBox
    Friend WithEvents sepRunAppsBeforeAndAfterProcessing As FW.Forms.Controls.Separator
    Friend WithEvents labRunApp_BeforeProcessing As System.Windows.Forms.Label
    Friend WithEvents txtRunApp_BeforeProcessing As System.Windows.Forms.TextBox
    Friend WithEvents cmdRunApp_BeforeProcessing As System.Windows.Forms.Button
    Friend WithEvents cmdRunApp_AfterProcessing As System.Windows.Forms.Button
    Friend WithEvents txtRunApp_AfterProcessing As System.Windows.Forms.TextBox
    Friend WithEvents labRunApp_AfterProcessing As System.Windows.Forms.Label
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents panelProfileProperties As System.Windows.Forms.Panel
    Friend WithEvents tbrProfiles_Clean As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sepWindowsShell As FW.Forms.Controls.Separator
    Friend WithEvents chkWindowsShell_Integrate As System.Windows.Forms.CheckBox
    Friend WithEvents cboConditions_NetworkConnectionPresent_Modifier As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents chkAllowedModes_CreateFolders As System.Windows.Forms.CheckBox
    Friend WithEvents tbrProfiles_Duplicate As System.Windows.Forms.ToolStripButton
    Friend WithEvents imlImages As System.Windows.Forms.ImageList

End Class
End Namespace
