Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OverwriteRulesEditor
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OverwriteRulesEditor))
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.tbrRules = New System.Windows.Forms.ToolStrip
        Me.tbrRules_New = New System.Windows.Forms.ToolStripButton
        Me.tbrRules_Remove = New System.Windows.Forms.ToolStripButton
        Me.tbrRules_Clear = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrRules_Load = New System.Windows.Forms.ToolStripButton
        Me.tbrRules_Save = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrRules_Presets = New System.Windows.Forms.ToolStripDropDownButton
        Me.tbrRules_Presets_Rename = New System.Windows.Forms.ToolStripMenuItem
        Me.labField = New System.Windows.Forms.Label
        Me.labRegEx = New System.Windows.Forms.Label
        Me.labAction = New System.Windows.Forms.Label
        Me.labRenameMask = New System.Windows.Forms.Label
        Me.txtRenameMask = New System.Windows.Forms.TextBox
        Me.ctxRenameMask = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxRenameMask_FileName = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileNameAlternate = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileExtension = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_FileMetadata = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateCreated = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateCreated_Year = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateCreated_Month = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateCreated_Day = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateCreated_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_FileMetadata_DateCreated_Hour = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateCreated_Minute = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateCreated_Second = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateAccessed = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateAccessed_Year = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateAccessed_Month = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateAccessed_Day = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateAccessed_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_FileMetadata_DateAccessed_Hour = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateAccessed_Minute = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateAccessed_Second = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateWritten = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateWritten_Year = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateWritten_Month = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateWritten_Day = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateWritten_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_FileMetadata_DateWritten_Hour = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateWritten_Minute = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_DateWritten_Second = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_FileMetadata_FileSize = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_FileSize_Terabytes = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_FileSize_Gigabytes = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_FileSize_Megabytes = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_FileSize_Kilobytes = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_FileSize_Bytes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_FileMetadata_Attributes = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_Attributes_OnlyApplicable = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_Attributes_All = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_FileMetadata_Drive = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_FileMetadata_Number = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_Misc = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Clock = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Clock_Hour = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Clock_Minute = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Clock_Second = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Clock_Ticks = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Clock_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_Misc_System_Clock_DayOfYear = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Clock_DayOfWeek = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Clock_NamedMonth = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Information = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxRenameMask_Misc_System_Information_Name = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxRenameMask_Misc_Guid = New System.Windows.Forms.ToolStripMenuItem
        Me.grpRuleProperties = New System.Windows.Forms.Panel
        Me.cmdRegEx = New System.Windows.Forms.Button
        Me.cmdRenameMask = New System.Windows.Forms.Button
        Me.cboField = New FW.Forms.Controls.ComboBoxEx
        Me.txtRegEx = New FW.Forms.Controls.TextBoxEx
        Me.cboAction = New FW.Forms.Controls.ComboBoxEx
        Me.ctxRegEx = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxRegEx_SourceItems = New System.Windows.Forms.ToolStripMenuItem
        Me.dlgSaveList = New System.Windows.Forms.SaveFileDialog
        Me.dlgLoadList = New System.Windows.Forms.OpenFileDialog
        Me.lvwRules = New FW.Forms.Controls.ListView
        Me.lvwRules_Field = New System.Windows.Forms.ColumnHeader
        Me.lvwRules_Action = New System.Windows.Forms.ColumnHeader
        Me.lvwRules_RegEx = New System.Windows.Forms.ColumnHeader
        Me.SimpleGradientPanel2 = New FW.Forms.Controls.SimpleGradientPanel
        Me.graFooter = New FW.Forms.Controls.GradientPanel
        Me.graHeader = New FW.Forms.Controls.GradientPanel
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.tbrRules.SuspendLayout()
        Me.ctxRenameMask.SuspendLayout()
        Me.grpRuleProperties.SuspendLayout()
        Me.ctxRegEx.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "table_row_before.png")
        Me.imlImages.Images.SetKeyName(1, "text_formula.png")
        '
        'tbrRules
        '
        Me.tbrRules.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrRules.AutoSize = False
        Me.tbrRules.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrRules.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrRules.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrRules_New, Me.tbrRules_Remove, Me.tbrRules_Clear, Me.ToolStripSeparator1, Me.tbrRules_Load, Me.tbrRules_Save, Me.ToolStripSeparator2, Me.tbrRules_Presets})
        Me.tbrRules.Location = New System.Drawing.Point(3, 64)
        Me.tbrRules.Name = "tbrRules"
        Me.tbrRules.ShowItemToolTips = False
        Me.tbrRules.Size = New System.Drawing.Size(623, 25)
        Me.tbrRules.TabIndex = 0
        Me.tbrRules.Text = "ToolStrip1"
        '
        'tbrRules_New
        '
        Me.tbrRules_New.Image = My.Resources.Resources.add
        Me.tbrRules_New.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrRules_New.Name = "tbrRules_New"
        Me.tbrRules_New.Size = New System.Drawing.Size(51, 22)
        Me.tbrRules_New.Text = "&New"
        Me.tbrRules_New.ToolTipText = "Add a new overwrite rule"
        '
        'tbrRules_Remove
        '
        Me.tbrRules_Remove.Enabled = False
        Me.tbrRules_Remove.Image = My.Resources.Resources.delete
        Me.tbrRules_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrRules_Remove.Name = "tbrRules_Remove"
        Me.tbrRules_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrRules_Remove.Text = "R&emove"
        Me.tbrRules_Remove.ToolTipText = "Remove the selected overwrite rule(s)"
        '
        'tbrRules_Clear
        '
        Me.tbrRules_Clear.Enabled = False
        Me.tbrRules_Clear.Image = My.Resources.Resources.brush
        Me.tbrRules_Clear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrRules_Clear.Name = "tbrRules_Clear"
        Me.tbrRules_Clear.Size = New System.Drawing.Size(54, 22)
        Me.tbrRules_Clear.Text = "Clear"
        Me.tbrRules_Clear.ToolTipText = "Clear all overwrite rules within the list"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrRules_Load
        '
        Me.tbrRules_Load.Image = My.Resources.Resources.folder_out1
        Me.tbrRules_Load.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrRules_Load.Name = "tbrRules_Load"
        Me.tbrRules_Load.Size = New System.Drawing.Size(53, 22)
        Me.tbrRules_Load.Text = "&Load"
        Me.tbrRules_Load.ToolTipText = "Load an existing list of overwrite rules..."
        '
        'tbrRules_Save
        '
        Me.tbrRules_Save.Enabled = False
        Me.tbrRules_Save.Image = My.Resources.Resources.folder_into1
        Me.tbrRules_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrRules_Save.Name = "tbrRules_Save"
        Me.tbrRules_Save.Size = New System.Drawing.Size(51, 22)
        Me.tbrRules_Save.Text = "S&ave"
        Me.tbrRules_Save.ToolTipText = "Save the below overwrite rules to a file..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbrRules_Presets
        '
        Me.tbrRules_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrRules_Presets_Rename})
        Me.tbrRules_Presets.Image = My.Resources.Resources.objects
        Me.tbrRules_Presets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrRules_Presets.Name = "tbrRules_Presets"
        Me.tbrRules_Presets.Size = New System.Drawing.Size(73, 22)
        Me.tbrRules_Presets.Text = "&Presets"
        Me.tbrRules_Presets.ToolTipText = "Preset overwrite rules"
        '
        'tbrRules_Presets_Rename
        '
        Me.tbrRules_Presets_Rename.Image = My.Resources.Resources.rename
        Me.tbrRules_Presets_Rename.Name = "tbrRules_Presets_Rename"
        Me.tbrRules_Presets_Rename.Size = New System.Drawing.Size(117, 22)
        Me.tbrRules_Presets_Rename.Text = "Rename"
        Me.tbrRules_Presets_Rename.ToolTipText = "Rename overwrite rule"
        '
        'labField
        '
        Me.labField.AutoSize = True
        Me.labField.Location = New System.Drawing.Point(6, 8)
        Me.labField.Name = "labField"
        Me.labField.Size = New System.Drawing.Size(29, 13)
        Me.labField.TabIndex = 0
        Me.labField.Text = "&Field"
        Me.ToolTip.SetToolTip(Me.labField, "&Field|The field that the regex should be checked against.||Alt+F")
        '
        'labRegEx
        '
        Me.labRegEx.AutoSize = True
        Me.labRegEx.Location = New System.Drawing.Point(239, 7)
        Me.labRegEx.Name = "labRegEx"
        Me.labRegEx.Size = New System.Drawing.Size(88, 13)
        Me.labRegEx.TabIndex = 4
        Me.labRegEx.Text = "On-match Reg&Ex"
        Me.ToolTip.SetToolTip(Me.labRegEx, "On-match Reg&Ex|The regular expression to use for matching the selected field.||A" & _
                "lt+E")
        '
        'labAction
        '
        Me.labAction.AutoSize = True
        Me.labAction.Location = New System.Drawing.Point(6, 37)
        Me.labAction.Name = "labAction"
        Me.labAction.Size = New System.Drawing.Size(37, 13)
        Me.labAction.TabIndex = 2
        Me.labAction.Text = "Ac&tion"
        Me.ToolTip.SetToolTip(Me.labAction, "Ac&tion|The action to perform if the regex check on the selected Field matches.|" & _
                "|Alt+T")
        '
        'labRenameMask
        '
        Me.labRenameMask.AutoSize = True
        Me.labRenameMask.Enabled = False
        Me.labRenameMask.Location = New System.Drawing.Point(254, 34)
        Me.labRenameMask.Name = "labRenameMask"
        Me.labRenameMask.Size = New System.Drawing.Size(73, 13)
        Me.labRenameMask.TabIndex = 7
        Me.labRenameMask.Text = "&Rename Mask"
        Me.ToolTip.SetToolTip(Me.labRenameMask, "&Rename Mask|The rename mask to use if the rename using mask Action is selected an" & _
                "d the regex matches.||Alt+R")
        '
        'txtRenameMask
        '
        Me.txtRenameMask.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRenameMask.Enabled = False
        Me.txtRenameMask.Location = New System.Drawing.Point(331, 31)
        Me.txtRenameMask.Name = "txtRenameMask"
        Me.txtRenameMask.Size = New System.Drawing.Size(254, 21)
        Me.txtRenameMask.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.txtRenameMask, "&Rename Mask|The rename mask to use if the rename using mask Action is selected an" & _
                "d the regex matches.||Alt+R")
        '
        'ctxRenameMask
        '
        Me.ctxRenameMask.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_FileName, Me.ctxRenameMask_FileNameAlternate, Me.ctxRenameMask_FileExtension, Me.ToolStripSeparator3, Me.ctxRenameMask_FileMetadata, Me.ctxRenameMask_Separator1, Me.ctxRenameMask_Misc})
        Me.ctxRenameMask.Name = "ctxDestination_OverwriteRules_RenameUsingMask"
        Me.ctxRenameMask.Size = New System.Drawing.Size(243, 126)
        '
        'ctxRenameMask_FileName
        '
        Me.ctxRenameMask_FileName.Name = "ctxRenameMask_FileName"
        Me.ctxRenameMask_FileName.ShortcutKeyDisplayString = "%file_name%"
        Me.ctxRenameMask_FileName.Size = New System.Drawing.Size(242, 22)
        Me.ctxRenameMask_FileName.Tag = ""
        Me.ctxRenameMask_FileName.Text = "File Name"
        Me.ctxRenameMask_FileName.ToolTipText = "The name of the file, minus path and extension"
        '
        'ctxRenameMask_FileNameAlternate
        '
        Me.ctxRenameMask_FileNameAlternate.Name = "ctxRenameMask_FileNameAlternate"
        Me.ctxRenameMask_FileNameAlternate.ShortcutKeyDisplayString = "%file_alt%"
        Me.ctxRenameMask_FileNameAlternate.Size = New System.Drawing.Size(242, 22)
        Me.ctxRenameMask_FileNameAlternate.Text = "File Name, Alternate"
        Me.ctxRenameMask_FileNameAlternate.ToolTipText = "The alternate 8 character filename for the file; not always available"
        '
        'ctxRenameMask_FileExtension
        '
        Me.ctxRenameMask_FileExtension.Name = "ctxRenameMask_FileExtension"
        Me.ctxRenameMask_FileExtension.ShortcutKeyDisplayString = "%file_ext%"
        Me.ctxRenameMask_FileExtension.Size = New System.Drawing.Size(242, 22)
        Me.ctxRenameMask_FileExtension.Tag = ""
        Me.ctxRenameMask_FileExtension.Text = "File Extension"
        Me.ctxRenameMask_FileExtension.ToolTipText = "The extension for the file, minus leading full-stop"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(239, 6)
        '
        'ctxRenameMask_FileMetadata
        '
        Me.ctxRenameMask_FileMetadata.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_FileMetadata_DateCreated, Me.ctxRenameMask_FileMetadata_DateAccessed, Me.ctxRenameMask_FileMetadata_DateWritten, Me.ctxRenameMask_FileMetadata_Separator1, Me.ctxRenameMask_FileMetadata_FileSize, Me.ToolStripSeparator4, Me.ctxRenameMask_FileMetadata_Attributes, Me.ToolStripSeparator5, Me.ctxRenameMask_FileMetadata_Drive, Me.ctxRenameMask_FileMetadata_Number})
        Me.ctxRenameMask_FileMetadata.Name = "ctxRenameMask_FileMetadata"
        Me.ctxRenameMask_FileMetadata.Size = New System.Drawing.Size(242, 22)
        Me.ctxRenameMask_FileMetadata.Text = "File &Metadata"
        Me.ctxRenameMask_FileMetadata.ToolTipText = "Information about the file"
        '
        'ctxRenameMask_FileMetadata_DateCreated
        '
        Me.ctxRenameMask_FileMetadata_DateCreated.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_FileMetadata_DateCreated_Year, Me.ctxRenameMask_FileMetadata_DateCreated_Month, Me.ctxRenameMask_FileMetadata_DateCreated_Day, Me.ctxRenameMask_FileMetadata_DateCreated_Separator1, Me.ctxRenameMask_FileMetadata_DateCreated_Hour, Me.ctxRenameMask_FileMetadata_DateCreated_Minute, Me.ctxRenameMask_FileMetadata_DateCreated_Second})
        Me.ctxRenameMask_FileMetadata_DateCreated.Name = "ctxRenameMask_FileMetadata_DateCreated"
        Me.ctxRenameMask_FileMetadata_DateCreated.Size = New System.Drawing.Size(208, 22)
        Me.ctxRenameMask_FileMetadata_DateCreated.Text = "Date Created"
        Me.ctxRenameMask_FileMetadata_DateCreated.ToolTipText = "Creation date and time of the file"
        '
        'ctxRenameMask_FileMetadata_DateCreated_Year
        '
        Me.ctxRenameMask_FileMetadata_DateCreated_Year.Name = "ctxRenameMask_FileMetadata_DateCreated_Year"
        Me.ctxRenameMask_FileMetadata_DateCreated_Year.ShortcutKeyDisplayString = "%created_year%"
        Me.ctxRenameMask_FileMetadata_DateCreated_Year.Size = New System.Drawing.Size(222, 22)
        Me.ctxRenameMask_FileMetadata_DateCreated_Year.Text = "Year"
        '
        'ctxRenameMask_FileMetadata_DateCreated_Month
        '
        Me.ctxRenameMask_FileMetadata_DateCreated_Month.Name = "ctxRenameMask_FileMetadata_DateCreated_Month"
        Me.ctxRenameMask_FileMetadata_DateCreated_Month.ShortcutKeyDisplayString = "%created_month%"
        Me.ctxRenameMask_FileMetadata_DateCreated_Month.Size = New System.Drawing.Size(222, 22)
        Me.ctxRenameMask_FileMetadata_DateCreated_Month.Text = "Month"
        '
        'ctxRenameMask_FileMetadata_DateCreated_Day
        '
        Me.ctxRenameMask_FileMetadata_DateCreated_Day.Name = "ctxRenameMask_FileMetadata_DateCreated_Day"
        Me.ctxRenameMask_FileMetadata_DateCreated_Day.ShortcutKeyDisplayString = "%created_day%"
        Me.ctxRenameMask_FileMetadata_DateCreated_Day.Size = New System.Drawing.Size(222, 22)
        Me.ctxRenameMask_FileMetadata_DateCreated_Day.Text = "Day"
        '
        'ctxRenameMask_FileMetadata_DateCreated_Separator1
        '
        Me.ctxRenameMask_FileMetadata_DateCreated_Separator1.Name = "ctxRenameMask_FileMetadata_DateCreated_Separator1"
        Me.ctxRenameMask_FileMetadata_DateCreated_Separator1.Size = New System.Drawing.Size(219, 6)
        '
        'ctxRenameMask_FileMetadata_DateCreated_Hour
        '
        Me.ctxRenameMask_FileMetadata_DateCreated_Hour.Name = "ctxRenameMask_FileMetadata_DateCreated_Hour"
        Me.ctxRenameMask_FileMetadata_DateCreated_Hour.ShortcutKeyDisplayString = "%created_hour%"
        Me.ctxRenameMask_FileMetadata_DateCreated_Hour.Size = New System.Drawing.Size(222, 22)
        Me.ctxRenameMask_FileMetadata_DateCreated_Hour.Text = "Hour"
        '
        'ctxRenameMask_FileMetadata_DateCreated_Minute
        '
        Me.ctxRenameMask_FileMetadata_DateCreated_Minute.Name = "ctxRenameMask_FileMetadata_DateCreated_Minute"
        Me.ctxRenameMask_FileMetadata_DateCreated_Minute.ShortcutKeyDisplayString = "%created_minute%"
        Me.ctxRenameMask_FileMetadata_DateCreated_Minute.Size = New System.Drawing.Size(222, 22)
        Me.ctxRenameMask_FileMetadata_DateCreated_Minute.Text = "Minute"
        '
        'ctxRenameMask_FileMetadata_DateCreated_Second
        '
        Me.ctxRenameMask_FileMetadata_DateCreated_Second.Name = "ctxRenameMask_FileMetadata_DateCreated_Second"
        Me.ctxRenameMask_FileMetadata_DateCreated_Second.ShortcutKeyDisplayString = "%created_second%"
        Me.ctxRenameMask_FileMetadata_DateCreated_Second.Size = New System.Drawing.Size(222, 22)
        Me.ctxRenameMask_FileMetadata_DateCreated_Second.Text = "Second"
        '
        'ctxRenameMask_FileMetadata_DateAccessed
        '
        Me.ctxRenameMask_FileMetadata_DateAccessed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_FileMetadata_DateAccessed_Year, Me.ctxRenameMask_FileMetadata_DateAccessed_Month, Me.ctxRenameMask_FileMetadata_DateAccessed_Day, Me.ctxRenameMask_FileMetadata_DateAccessed_Separator1, Me.ctxRenameMask_FileMetadata_DateAccessed_Hour, Me.ctxRenameMask_FileMetadata_DateAccessed_Minute, Me.ctxRenameMask_FileMetadata_DateAccessed_Second})
        Me.ctxRenameMask_FileMetadata_DateAccessed.Name = "ctxRenameMask_FileMetadata_DateAccessed"
        Me.ctxRenameMask_FileMetadata_DateAccessed.Size = New System.Drawing.Size(208, 22)
        Me.ctxRenameMask_FileMetadata_DateAccessed.Text = "Date Accessed"
        Me.ctxRenameMask_FileMetadata_DateAccessed.ToolTipText = "The date and time the file was last accessed"
        '
        'ctxRenameMask_FileMetadata_DateAccessed_Year
        '
        Me.ctxRenameMask_FileMetadata_DateAccessed_Year.Name = "ctxRenameMask_FileMetadata_DateAccessed_Year"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Year.ShortcutKeyDisplayString = "%accessed_year%"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Year.Size = New System.Drawing.Size(230, 22)
        Me.ctxRenameMask_FileMetadata_DateAccessed_Year.Text = "Year"
        '
        'ctxRenameMask_FileMetadata_DateAccessed_Month
        '
        Me.ctxRenameMask_FileMetadata_DateAccessed_Month.Name = "ctxRenameMask_FileMetadata_DateAccessed_Month"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Month.ShortcutKeyDisplayString = "%accessed_month%"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Month.Size = New System.Drawing.Size(230, 22)
        Me.ctxRenameMask_FileMetadata_DateAccessed_Month.Text = "Month"
        '
        'ctxRenameMask_FileMetadata_DateAccessed_Day
        '
        Me.ctxRenameMask_FileMetadata_DateAccessed_Day.Name = "ctxRenameMask_FileMetadata_DateAccessed_Day"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Day.ShortcutKeyDisplayString = "%accessed_day%"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Day.Size = New System.Drawing.Size(230, 22)
        Me.ctxRenameMask_FileMetadata_DateAccessed_Day.Text = "Day"
        '
        'ctxRenameMask_FileMetadata_DateAccessed_Separator1
        '
        Me.ctxRenameMask_FileMetadata_DateAccessed_Separator1.Name = "ctxRenameMask_FileMetadata_DateAccessed_Separator1"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Separator1.Size = New System.Drawing.Size(227, 6)
        '
        'ctxRenameMask_FileMetadata_DateAccessed_Hour
        '
        Me.ctxRenameMask_FileMetadata_DateAccessed_Hour.Name = "ctxRenameMask_FileMetadata_DateAccessed_Hour"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Hour.ShortcutKeyDisplayString = "%accessed_hour%"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Hour.Size = New System.Drawing.Size(230, 22)
        Me.ctxRenameMask_FileMetadata_DateAccessed_Hour.Text = "Hour"
        '
        'ctxRenameMask_FileMetadata_DateAccessed_Minute
        '
        Me.ctxRenameMask_FileMetadata_DateAccessed_Minute.Name = "ctxRenameMask_FileMetadata_DateAccessed_Minute"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Minute.ShortcutKeyDisplayString = "%accessed_minute%"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Minute.Size = New System.Drawing.Size(230, 22)
        Me.ctxRenameMask_FileMetadata_DateAccessed_Minute.Text = "Minute"
        '
        'ctxRenameMask_FileMetadata_DateAccessed_Second
        '
        Me.ctxRenameMask_FileMetadata_DateAccessed_Second.Name = "ctxRenameMask_FileMetadata_DateAccessed_Second"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Second.ShortcutKeyDisplayString = "%accessed_second%"
        Me.ctxRenameMask_FileMetadata_DateAccessed_Second.Size = New System.Drawing.Size(230, 22)
        Me.ctxRenameMask_FileMetadata_DateAccessed_Second.Text = "Second"
        '
        'ctxRenameMask_FileMetadata_DateWritten
        '
        Me.ctxRenameMask_FileMetadata_DateWritten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_FileMetadata_DateWritten_Year, Me.ctxRenameMask_FileMetadata_DateWritten_Month, Me.ctxRenameMask_FileMetadata_DateWritten_Day, Me.ctxRenameMask_FileMetadata_DateWritten_Separator1, Me.ctxRenameMask_FileMetadata_DateWritten_Hour, Me.ctxRenameMask_FileMetadata_DateWritten_Minute, Me.ctxRenameMask_FileMetadata_DateWritten_Second})
        Me.ctxRenameMask_FileMetadata_DateWritten.Name = "ctxRenameMask_FileMetadata_DateWritten"
        Me.ctxRenameMask_FileMetadata_DateWritten.Size = New System.Drawing.Size(208, 22)
        Me.ctxRenameMask_FileMetadata_DateWritten.Text = "Date Written"
        Me.ctxRenameMask_FileMetadata_DateWritten.ToolTipText = "The date and time the file was last written to"
        '
        'ctxRenameMask_FileMetadata_DateWritten_Year
        '
        Me.ctxRenameMask_FileMetadata_DateWritten_Year.Name = "ctxRenameMask_FileMetadata_DateWritten_Year"
        Me.ctxRenameMask_FileMetadata_DateWritten_Year.ShortcutKeyDisplayString = "%written_year%"
        Me.ctxRenameMask_FileMetadata_DateWritten_Year.Size = New System.Drawing.Size(220, 22)
        Me.ctxRenameMask_FileMetadata_DateWritten_Year.Text = "Year"
        '
        'ctxRenameMask_FileMetadata_DateWritten_Month
        '
        Me.ctxRenameMask_FileMetadata_DateWritten_Month.Name = "ctxRenameMask_FileMetadata_DateWritten_Month"
        Me.ctxRenameMask_FileMetadata_DateWritten_Month.ShortcutKeyDisplayString = "%written_month%"
        Me.ctxRenameMask_FileMetadata_DateWritten_Month.Size = New System.Drawing.Size(220, 22)
        Me.ctxRenameMask_FileMetadata_DateWritten_Month.Text = "Month"
        '
        'ctxRenameMask_FileMetadata_DateWritten_Day
        '
        Me.ctxRenameMask_FileMetadata_DateWritten_Day.Name = "ctxRenameMask_FileMetadata_DateWritten_Day"
        Me.ctxRenameMask_FileMetadata_DateWritten_Day.ShortcutKeyDisplayString = "%written_day%"
        Me.ctxRenameMask_FileMetadata_DateWritten_Day.Size = New System.Drawing.Size(220, 22)
        Me.ctxRenameMask_FileMetadata_DateWritten_Day.Text = "Day"
        '
        'ctxRenameMask_FileMetadata_DateWritten_Separator1
        '
        Me.ctxRenameMask_FileMetadata_DateWritten_Separator1.Name = "ctxRenameMask_FileMetadata_DateWritten_Separator1"
        Me.ctxRenameMask_FileMetadata_DateWritten_Separator1.Size = New System.Drawing.Size(217, 6)
        '
        'ctxRenameMask_FileMetadata_DateWritten_Hour
        '
        Me.ctxRenameMask_FileMetadata_DateWritten_Hour.Name = "ctxRenameMask_FileMetadata_DateWritten_Hour"
        Me.ctxRenameMask_FileMetadata_DateWritten_Hour.ShortcutKeyDisplayString = "%written_hour%"
        Me.ctxRenameMask_FileMetadata_DateWritten_Hour.Size = New System.Drawing.Size(220, 22)
        Me.ctxRenameMask_FileMetadata_DateWritten_Hour.Text = "Hour"
        '
        'ctxRenameMask_FileMetadata_DateWritten_Minute
        '
        Me.ctxRenameMask_FileMetadata_DateWritten_Minute.Name = "ctxRenameMask_FileMetadata_DateWritten_Minute"
        Me.ctxRenameMask_FileMetadata_DateWritten_Minute.ShortcutKeyDisplayString = "%written_minute%"
        Me.ctxRenameMask_FileMetadata_DateWritten_Minute.Size = New System.Drawing.Size(220, 22)
        Me.ctxRenameMask_FileMetadata_DateWritten_Minute.Text = "Minute"
        '
        'ctxRenameMask_FileMetadata_DateWritten_Second
        '
        Me.ctxRenameMask_FileMetadata_DateWritten_Second.Name = "ctxRenameMask_FileMetadata_DateWritten_Second"
        Me.ctxRenameMask_FileMetadata_DateWritten_Second.ShortcutKeyDisplayString = "%written_second%"
        Me.ctxRenameMask_FileMetadata_DateWritten_Second.Size = New System.Drawing.Size(220, 22)
        Me.ctxRenameMask_FileMetadata_DateWritten_Second.Text = "Second"
        '
        'ctxRenameMask_FileMetadata_Separator1
        '
        Me.ctxRenameMask_FileMetadata_Separator1.Name = "ctxRenameMask_FileMetadata_Separator1"
        Me.ctxRenameMask_FileMetadata_Separator1.Size = New System.Drawing.Size(205, 6)
        '
        'ctxRenameMask_FileMetadata_FileSize
        '
        Me.ctxRenameMask_FileMetadata_FileSize.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_FileMetadata_FileSize_Terabytes, Me.ctxRenameMask_FileMetadata_FileSize_Gigabytes, Me.ctxRenameMask_FileMetadata_FileSize_Megabytes, Me.ctxRenameMask_FileMetadata_FileSize_Kilobytes, Me.ctxRenameMask_FileMetadata_FileSize_Bytes})
        Me.ctxRenameMask_FileMetadata_FileSize.Name = "ctxRenameMask_FileMetadata_FileSize"
        Me.ctxRenameMask_FileMetadata_FileSize.Size = New System.Drawing.Size(208, 22)
        Me.ctxRenameMask_FileMetadata_FileSize.Text = "FileSize"
        Me.ctxRenameMask_FileMetadata_FileSize.ToolTipText = "Size of the file"
        '
        'ctxRenameMask_FileMetadata_FileSize_Terabytes
        '
        Me.ctxRenameMask_FileMetadata_FileSize_Terabytes.Name = "ctxRenameMask_FileMetadata_FileSize_Terabytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Terabytes.ShortcutKeyDisplayString = "%file_sizetb%"
        Me.ctxRenameMask_FileMetadata_FileSize_Terabytes.Size = New System.Drawing.Size(217, 22)
        Me.ctxRenameMask_FileMetadata_FileSize_Terabytes.Text = "Terabytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Terabytes.ToolTipText = "The size of the file, in terabytes, without any number separators (eg. 1)"
        '
        'ctxRenameMask_FileMetadata_FileSize_Gigabytes
        '
        Me.ctxRenameMask_FileMetadata_FileSize_Gigabytes.Name = "ctxRenameMask_FileMetadata_FileSize_Gigabytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Gigabytes.ShortcutKeyDisplayString = "%file_sizegb%"
        Me.ctxRenameMask_FileMetadata_FileSize_Gigabytes.Size = New System.Drawing.Size(217, 22)
        Me.ctxRenameMask_FileMetadata_FileSize_Gigabytes.Text = "Gigabytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Gigabytes.ToolTipText = "The size of the file, in gigabytes, without any number separators (eg. 3)"
        '
        'ctxRenameMask_FileMetadata_FileSize_Megabytes
        '
        Me.ctxRenameMask_FileMetadata_FileSize_Megabytes.Name = "ctxRenameMask_FileMetadata_FileSize_Megabytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Megabytes.ShortcutKeyDisplayString = "%file_sizemb%"
        Me.ctxRenameMask_FileMetadata_FileSize_Megabytes.Size = New System.Drawing.Size(217, 22)
        Me.ctxRenameMask_FileMetadata_FileSize_Megabytes.Text = "Megabytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Megabytes.ToolTipText = "The size of the file, in megabytes, without any number separators (eg. 14)"
        '
        'ctxRenameMask_FileMetadata_FileSize_Kilobytes
        '
        Me.ctxRenameMask_FileMetadata_FileSize_Kilobytes.Name = "ctxRenameMask_FileMetadata_FileSize_Kilobytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Kilobytes.ShortcutKeyDisplayString = "%file_sizekb%"
        Me.ctxRenameMask_FileMetadata_FileSize_Kilobytes.Size = New System.Drawing.Size(217, 22)
        Me.ctxRenameMask_FileMetadata_FileSize_Kilobytes.Text = "Kilobytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Kilobytes.ToolTipText = "The size of the file, in kilobytes, without any number separators (eg. 14336)"
        '
        'ctxRenameMask_FileMetadata_FileSize_Bytes
        '
        Me.ctxRenameMask_FileMetadata_FileSize_Bytes.Name = "ctxRenameMask_FileMetadata_FileSize_Bytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Bytes.ShortcutKeyDisplayString = "%file_sizeb%"
        Me.ctxRenameMask_FileMetadata_FileSize_Bytes.Size = New System.Drawing.Size(217, 22)
        Me.ctxRenameMask_FileMetadata_FileSize_Bytes.Text = "Bytes"
        Me.ctxRenameMask_FileMetadata_FileSize_Bytes.ToolTipText = "The size of the file, in bytes, without any number separators (eg. 14680064)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(205, 6)
        '
        'ctxRenameMask_FileMetadata_Attributes
        '
        Me.ctxRenameMask_FileMetadata_Attributes.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_FileMetadata_Attributes_OnlyApplicable, Me.ctxRenameMask_FileMetadata_Attributes_All})
        Me.ctxRenameMask_FileMetadata_Attributes.Name = "ctxRenameMask_FileMetadata_Attributes"
        Me.ctxRenameMask_FileMetadata_Attributes.Size = New System.Drawing.Size(208, 22)
        Me.ctxRenameMask_FileMetadata_Attributes.Text = "Attributes"
        Me.ctxRenameMask_FileMetadata_Attributes.ToolTipText = "Attributes of the file"
        '
        'ctxRenameMask_FileMetadata_Attributes_OnlyApplicable
        '
        Me.ctxRenameMask_FileMetadata_Attributes_OnlyApplicable.Name = "ctxRenameMask_FileMetadata_Attributes_OnlyApplicable"
        Me.ctxRenameMask_FileMetadata_Attributes_OnlyApplicable.ShortcutKeyDisplayString = "%file_attr%"
        Me.ctxRenameMask_FileMetadata_Attributes_OnlyApplicable.Size = New System.Drawing.Size(224, 22)
        Me.ctxRenameMask_FileMetadata_Attributes_OnlyApplicable.Text = "Only Applicable"
        Me.ctxRenameMask_FileMetadata_Attributes_OnlyApplicable.ToolTipText = "The attributes of the file; only flags that are set are displayed (eg. A = archiv" & _
            "ed, R = read-only; AREC)"
        '
        'ctxRenameMask_FileMetadata_Attributes_All
        '
        Me.ctxRenameMask_FileMetadata_Attributes_All.Name = "ctxRenameMask_FileMetadata_Attributes_All"
        Me.ctxRenameMask_FileMetadata_Attributes_All.ShortcutKeyDisplayString = "%file_attrall%"
        Me.ctxRenameMask_FileMetadata_Attributes_All.Size = New System.Drawing.Size(224, 22)
        Me.ctxRenameMask_FileMetadata_Attributes_All.Text = "All"
        Me.ctxRenameMask_FileMetadata_Attributes_All.ToolTipText = "The attributes of the file; all flags that are set are displayed, and unset flags" & _
            " are denoted by a '-' (minus quotes) placeholder character (eg. A = archived, R " & _
            "= read-only; AR--E-C-)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(205, 6)
        '
        'ctxRenameMask_FileMetadata_Drive
        '
        Me.ctxRenameMask_FileMetadata_Drive.Name = "ctxRenameMask_FileMetadata_Drive"
        Me.ctxRenameMask_FileMetadata_Drive.ShortcutKeyDisplayString = "%drive_letter%"
        Me.ctxRenameMask_FileMetadata_Drive.Size = New System.Drawing.Size(208, 22)
        Me.ctxRenameMask_FileMetadata_Drive.Text = "Drive"
        Me.ctxRenameMask_FileMetadata_Drive.ToolTipText = "Gets the drive letter that the file resides on - this is only the letter and noth" & _
            "ing else, such as 'C' (minus quotes; in this example, the C represents the C:\ d" & _
            "rive)"
        '
        'ctxRenameMask_FileMetadata_Number
        '
        Me.ctxRenameMask_FileMetadata_Number.Image = My.Resources.Resources.symbol_hash
        Me.ctxRenameMask_FileMetadata_Number.Name = "ctxRenameMask_FileMetadata_Number"
        Me.ctxRenameMask_FileMetadata_Number.ShortcutKeyDisplayString = "%file_number%"
        Me.ctxRenameMask_FileMetadata_Number.Size = New System.Drawing.Size(208, 22)
        Me.ctxRenameMask_FileMetadata_Number.Text = "Number"
        Me.ctxRenameMask_FileMetadata_Number.ToolTipText = "The number of copies of the file (this number is incremented until there isn't a f" & _
            "ile with this number)"
        '
        'ctxRenameMask_Separator1
        '
        Me.ctxRenameMask_Separator1.Name = "ctxRenameMask_Separator1"
        Me.ctxRenameMask_Separator1.Size = New System.Drawing.Size(239, 6)
        '
        'ctxRenameMask_Misc
        '
        Me.ctxRenameMask_Misc.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_Misc_System, Me.ToolStripSeparator6, Me.ctxRenameMask_Misc_Guid})
        Me.ctxRenameMask_Misc.Name = "ctxRenameMask_Misc"
        Me.ctxRenameMask_Misc.Size = New System.Drawing.Size(242, 22)
        Me.ctxRenameMask_Misc.Text = "Miscellaneous"
        '
        'ctxRenameMask_Misc_System
        '
        Me.ctxRenameMask_Misc_System.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_Misc_System_Clock, Me.ctxRenameMask_Misc_System_Information})
        Me.ctxRenameMask_Misc_System.Name = "ctxRenameMask_Misc_System"
        Me.ctxRenameMask_Misc_System.Size = New System.Drawing.Size(150, 22)
        Me.ctxRenameMask_Misc_System.Text = "System"
        Me.ctxRenameMask_Misc_System.ToolTipText = "Codes relating the computer FileSieve is running on"
        '
        'ctxRenameMask_Misc_System_Clock
        '
        Me.ctxRenameMask_Misc_System_Clock.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_Misc_System_Clock_Hour, Me.ctxRenameMask_Misc_System_Clock_Minute, Me.ctxRenameMask_Misc_System_Clock_Second, Me.ctxRenameMask_Misc_System_Clock_Ticks, Me.ctxRenameMask_Misc_System_Clock_Separator1, Me.ctxRenameMask_Misc_System_Clock_DayOfYear, Me.ctxRenameMask_Misc_System_Clock_DayOfWeek, Me.ctxRenameMask_Misc_System_Clock_NamedMonth})
        Me.ctxRenameMask_Misc_System_Clock.Name = "ctxRenameMask_Misc_System_Clock"
        Me.ctxRenameMask_Misc_System_Clock.Size = New System.Drawing.Size(137, 22)
        Me.ctxRenameMask_Misc_System_Clock.Text = "&Clock"
        Me.ctxRenameMask_Misc_System_Clock.ToolTipText = "Codes relating to the computer's clock"
        '
        'ctxRenameMask_Misc_System_Clock_Hour
        '
        Me.ctxRenameMask_Misc_System_Clock_Hour.Name = "ctxRenameMask_Misc_System_Clock_Hour"
        Me.ctxRenameMask_Misc_System_Clock_Hour.ShortcutKeyDisplayString = "%clock_hour%"
        Me.ctxRenameMask_Misc_System_Clock_Hour.Size = New System.Drawing.Size(288, 22)
        Me.ctxRenameMask_Misc_System_Clock_Hour.Text = "Hour"
        '
        'ctxRenameMask_Misc_System_Clock_Minute
        '
        Me.ctxRenameMask_Misc_System_Clock_Minute.Name = "ctxRenameMask_Misc_System_Clock_Minute"
        Me.ctxRenameMask_Misc_System_Clock_Minute.ShortcutKeyDisplayString = "%clock_minute%"
        Me.ctxRenameMask_Misc_System_Clock_Minute.Size = New System.Drawing.Size(288, 22)
        Me.ctxRenameMask_Misc_System_Clock_Minute.Text = "Minute"
        '
        'ctxRenameMask_Misc_System_Clock_Second
        '
        Me.ctxRenameMask_Misc_System_Clock_Second.Name = "ctxRenameMask_Misc_System_Clock_Second"
        Me.ctxRenameMask_Misc_System_Clock_Second.ShortcutKeyDisplayString = "%clock_second%"
        Me.ctxRenameMask_Misc_System_Clock_Second.Size = New System.Drawing.Size(288, 22)
        Me.ctxRenameMask_Misc_System_Clock_Second.Text = "Second"
        '
        'ctxRenameMask_Misc_System_Clock_Ticks
        '
        Me.ctxRenameMask_Misc_System_Clock_Ticks.Name = "ctxRenameMask_Misc_System_Clock_Ticks"
        Me.ctxRenameMask_Misc_System_Clock_Ticks.ShortcutKeyDisplayString = "%clock_ticks%"
        Me.ctxRenameMask_Misc_System_Clock_Ticks.Size = New System.Drawing.Size(288, 22)
        Me.ctxRenameMask_Misc_System_Clock_Ticks.Text = "Ticks"
        '
        'ctxRenameMask_Misc_System_Clock_Separator1
        '
        Me.ctxRenameMask_Misc_System_Clock_Separator1.Name = "ctxRenameMask_Misc_System_Clock_Separator1"
        Me.ctxRenameMask_Misc_System_Clock_Separator1.Size = New System.Drawing.Size(285, 6)
        '
        'ctxRenameMask_Misc_System_Clock_DayOfYear
        '
        Me.ctxRenameMask_Misc_System_Clock_DayOfYear.Name = "ctxRenameMask_Misc_System_Clock_DayOfYear"
        Me.ctxRenameMask_Misc_System_Clock_DayOfYear.ShortcutKeyDisplayString = "%clock_dayofyear%"
        Me.ctxRenameMask_Misc_System_Clock_DayOfYear.Size = New System.Drawing.Size(288, 22)
        Me.ctxRenameMask_Misc_System_Clock_DayOfYear.Text = "Day of Year"
        Me.ctxRenameMask_Misc_System_Clock_DayOfYear.ToolTipText = "Gets the system's current numberical day of the year (for example, 26th Feb would" & _
            " be represented as 57 as it's the 57th day of the year)"
        '
        'ctxRenameMask_Misc_System_Clock_DayOfWeek
        '
        Me.ctxRenameMask_Misc_System_Clock_DayOfWeek.Name = "ctxRenameMask_Misc_System_Clock_DayOfWeek"
        Me.ctxRenameMask_Misc_System_Clock_DayOfWeek.ShortcutKeyDisplayString = "%clock_dayofweek%"
        Me.ctxRenameMask_Misc_System_Clock_DayOfWeek.Size = New System.Drawing.Size(288, 22)
        Me.ctxRenameMask_Misc_System_Clock_DayOfWeek.Text = "Day of Week"
        Me.ctxRenameMask_Misc_System_Clock_DayOfWeek.ToolTipText = "Gets the system's current day of the week, such as 'Monday' (minus quotes)"
        '
        'ctxRenameMask_Misc_System_Clock_NamedMonth
        '
        Me.ctxRenameMask_Misc_System_Clock_NamedMonth.Name = "ctxRenameMask_Misc_System_Clock_NamedMonth"
        Me.ctxRenameMask_Misc_System_Clock_NamedMonth.ShortcutKeyDisplayString = "%clock_namedmonth%"
        Me.ctxRenameMask_Misc_System_Clock_NamedMonth.Size = New System.Drawing.Size(288, 22)
        Me.ctxRenameMask_Misc_System_Clock_NamedMonth.Text = "Month, Named"
        Me.ctxRenameMask_Misc_System_Clock_NamedMonth.ToolTipText = "Gets the system's current month, such as 'February' (minus quotes)"
        '
        'ctxRenameMask_Misc_System_Information
        '
        Me.ctxRenameMask_Misc_System_Information.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRenameMask_Misc_System_Information_Name})
        Me.ctxRenameMask_Misc_System_Information.Name = "ctxRenameMask_Misc_System_Information"
        Me.ctxRenameMask_Misc_System_Information.Size = New System.Drawing.Size(137, 22)
        Me.ctxRenameMask_Misc_System_Information.Text = "&Information"
        '
        'ctxRenameMask_Misc_System_Information_Name
        '
        Me.ctxRenameMask_Misc_System_Information_Name.Name = "ctxRenameMask_Misc_System_Information_Name"
        Me.ctxRenameMask_Misc_System_Information_Name.ShortcutKeyDisplayString = "%sysinfo_name%"
        Me.ctxRenameMask_Misc_System_Information_Name.Size = New System.Drawing.Size(205, 22)
        Me.ctxRenameMask_Misc_System_Information_Name.Text = "&Name"
        Me.ctxRenameMask_Misc_System_Information_Name.ToolTipText = "Gets the name of the computer"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(147, 6)
        '
        'ctxRenameMask_Misc_Guid
        '
        Me.ctxRenameMask_Misc_Guid.Name = "ctxRenameMask_Misc_Guid"
        Me.ctxRenameMask_Misc_Guid.ShortcutKeyDisplayString = "%guid%"
        Me.ctxRenameMask_Misc_Guid.Size = New System.Drawing.Size(150, 22)
        Me.ctxRenameMask_Misc_Guid.Text = "Guid"
        Me.ctxRenameMask_Misc_Guid.ToolTipText = "A string of 32 characters almost guaranteed to be unique in the world"
        '
        'grpRuleProperties
        '
        Me.grpRuleProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpRuleProperties.Controls.Add(Me.cmdRegEx)
        Me.grpRuleProperties.Controls.Add(Me.labField)
        Me.grpRuleProperties.Controls.Add(Me.cmdRenameMask)
        Me.grpRuleProperties.Controls.Add(Me.cboField)
        Me.grpRuleProperties.Controls.Add(Me.labRenameMask)
        Me.grpRuleProperties.Controls.Add(Me.txtRegEx)
        Me.grpRuleProperties.Controls.Add(Me.txtRenameMask)
        Me.grpRuleProperties.Controls.Add(Me.labRegEx)
        Me.grpRuleProperties.Controls.Add(Me.labAction)
        Me.grpRuleProperties.Controls.Add(Me.cboAction)
        Me.grpRuleProperties.Enabled = False
        Me.grpRuleProperties.Location = New System.Drawing.Point(3, 273)
        Me.grpRuleProperties.Name = "grpRuleProperties"
        Me.grpRuleProperties.Size = New System.Drawing.Size(623, 59)
        Me.grpRuleProperties.TabIndex = 32
        '
        'cmdRegEx
        '
        Me.cmdRegEx.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRegEx.Image = My.Resources.Resources.bookmark_silver_popup
        Me.cmdRegEx.Location = New System.Drawing.Point(587, 2)
        Me.cmdRegEx.Name = "cmdRegEx"
        Me.cmdRegEx.Size = New System.Drawing.Size(33, 25)
        Me.cmdRegEx.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.cmdRegEx, "Common Expressions|Display common regular expressions.")
        Me.cmdRegEx.UseVisualStyleBackColor = True
        '
        'cmdRenameMask
        '
        Me.cmdRenameMask.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRenameMask.Enabled = False
        Me.cmdRenameMask.Image = My.Resources.Resources.symbol_percent_popup
        Me.cmdRenameMask.Location = New System.Drawing.Point(587, 29)
        Me.cmdRenameMask.Name = "cmdRenameMask"
        Me.cmdRenameMask.Size = New System.Drawing.Size(33, 25)
        Me.cmdRenameMask.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.cmdRenameMask, "Rename Mask codes|Display the available codes that are replaced with their proces" & _
                "sing-equivalents.")
        Me.cmdRenameMask.UseVisualStyleBackColor = True
        '
        'cboField
        '
        Me.cboField.BackColor = System.Drawing.Color.White
        Me.cboField.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboField.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboField.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboField.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboField.DropDownHeight = 200
        Me.cboField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboField.FormattingEnabled = True
        Me.cboField.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboField.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Normal
        Me.cboField.IntegralHeight = False
        Me.cboField.Location = New System.Drawing.Point(48, 4)
        Me.cboField.Name = "cboField"
        Me.cboField.Size = New System.Drawing.Size(179, 22)
        Me.cboField.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.cboField, "&Field|The field that the regex should be checked against.||Alt+F")
        '
        'txtRegEx
        '
        Me.txtRegEx.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtRegEx.CustomCharacters = CType(resources.GetObject("txtRegEx.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtRegEx.Location = New System.Drawing.Point(331, 4)
        Me.txtRegEx.Name = "txtRegEx"
        Me.txtRegEx.Size = New System.Drawing.Size(254, 21)
        Me.txtRegEx.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.txtRegEx, "On-match Reg&Ex|The regular expression to use for matching the selected field.||A" & _
                "lt+E")
        '
        'cboAction
        '
        Me.cboAction.BackColor = System.Drawing.Color.White
        Me.cboAction.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboAction.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboAction.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboAction.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboAction.DropDownHeight = 200
        Me.cboAction.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAction.FormattingEnabled = True
        Me.cboAction.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboAction.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Normal
        Me.cboAction.IntegralHeight = False
        Me.cboAction.Location = New System.Drawing.Point(48, 32)
        Me.cboAction.Name = "cboAction"
        Me.cboAction.Size = New System.Drawing.Size(179, 22)
        Me.cboAction.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.cboAction, "Ac&tion|The action to perform if the regex check on the selected Field matches.|" & _
                "|Alt+T")
        '
        'ctxRegEx
        '
        Me.ctxRegEx.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxRegEx_SourceItems})
        Me.ctxRegEx.Name = "ctxRegEx"
        Me.ctxRegEx.Size = New System.Drawing.Size(143, 26)
        '
        'ctxRegEx_SourceItems
        '
        Me.ctxRegEx_SourceItems.Image = My.Resources.Resources.folder_out1
        Me.ctxRegEx_SourceItems.Name = "ctxRegEx_SourceItems"
        Me.ctxRegEx_SourceItems.Size = New System.Drawing.Size(142, 22)
        Me.ctxRegEx_SourceItems.Text = "Source Items"
        '
        'dlgSaveList
        '
        Me.dlgSaveList.Filter = "Overwrite Rules (*.fso)|*.fso"
        '
        'dlgLoadList
        '
        Me.dlgLoadList.Filter = "Overwrite Rules (*.fso)|*.fso|All Files (*.*)|*.*"
        '
        'lvwRules
        '
        Me.lvwRules.AllowItemReorder = True
        Me.lvwRules.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwRules.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwRules.CheckBoxes = True
        Me.lvwRules.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwRules_Field, Me.lvwRules_Action, Me.lvwRules_RegEx})
        Me.lvwRules.FullRowSelect = True
        Me.lvwRules.HideSelection = False
        Me.lvwRules.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwRules.Location = New System.Drawing.Point(3, 89)
        Me.lvwRules.Name = "lvwRules"
        Me.lvwRules.Size = New System.Drawing.Size(623, 180)
        Me.lvwRules.SmallImageList = Me.imlImages
        Me.lvwRules.TabIndex = 1
        Me.lvwRules.UseCompatibleStateImageBehavior = False
        Me.lvwRules.View = System.Windows.Forms.View.Details
        '
        'lvwRules_Field
        '
        Me.lvwRules_Field.Tag = "lvwRules_Field"
        Me.lvwRules_Field.Text = "Field"
        Me.lvwRules_Field.Width = 147
        '
        'lvwRules_Action
        '
        Me.lvwRules_Action.Tag = "lvwRules_Action"
        Me.lvwRules_Action.Text = "Action"
        Me.lvwRules_Action.Width = 142
        '
        'lvwRules_RegEx
        '
        Me.lvwRules_RegEx.Tag = "lvwRules_RegEx"
        Me.lvwRules_RegEx.Text = "Regular Expression"
        Me.lvwRules_RegEx.Width = 309
        '
        'SimpleGradientPanel2
        '
        Me.SimpleGradientPanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel2.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel2.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel2.Location = New System.Drawing.Point(3, 268)
        Me.SimpleGradientPanel2.Name = "SimpleGradientPanel2"
        Me.SimpleGradientPanel2.Size = New System.Drawing.Size(623, 4)
        Me.SimpleGradientPanel2.TabIndex = 33
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Cancel"
        Me.graFooter.Button2Text = "&Save"
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 335)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(629, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 2
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Rules are processed in a top-to-bottom ordering. A rule is only processed if its Re" & _
            "gEx matches."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Borders = FW.Forms.Common.Structures.Sides.Bottom
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.text_formula_preferences
        Me.graHeader.ImageOffset = New System.Drawing.Point(12, 10)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Linear
        Me.graHeader.Size = New System.Drawing.Size(623, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 14
        Me.graHeader.Title = "Overwrite Rules"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(50, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(3, 55)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(623, 5)
        Me.SimpleGradientPanel1.TabIndex = 0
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
        'OverwriteRulesEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(629, 372)
        Me.Controls.Add(Me.lvwRules)
        Me.Controls.Add(Me.SimpleGradientPanel2)
        Me.Controls.Add(Me.tbrRules)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.grpRuleProperties)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(408, 294)
        Me.Name = "OverwriteRulesEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Overwrite Rules Editor"
        Me.tbrRules.ResumeLayout(False)
        Me.tbrRules.PerformLayout()
        Me.ctxRenameMask.ResumeLayout(False)
        Me.grpRuleProperties.ResumeLayout(False)
        Me.grpRuleProperties.PerformLayout()
        Me.ctxRegEx.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents lvwRules As FW.Forms.Controls.ListView
    Friend WithEvents lvwRules_Field As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbrRules As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrRules_New As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrRules_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrRules_Clear As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboField As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents txtRegEx As FW.Forms.Controls.TextBoxEx
    Friend WithEvents lvwRules_RegEx As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents labField As System.Windows.Forms.Label
    Friend WithEvents labRegEx As System.Windows.Forms.Label
    Friend WithEvents labAction As System.Windows.Forms.Label
    Friend WithEvents cboAction As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labRenameMask As System.Windows.Forms.Label
    Friend WithEvents txtRenameMask As System.Windows.Forms.TextBox
    Friend WithEvents cmdRenameMask As System.Windows.Forms.Button
    Friend WithEvents ctxRenameMask As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxRenameMask_FileName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileExtension As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents grpRuleProperties As System.Windows.Forms.Panel
    Friend WithEvents cmdRegEx As System.Windows.Forms.Button
    Friend WithEvents ctxRegEx As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxRegEx_SourceItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvwRules_Action As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrRules_Load As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrRules_Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents dlgSaveList As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgLoadList As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrRules_Presets As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrRules_Presets_Rename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents SimpleGradientPanel2 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_FileMetadata As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateCreated As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateCreated_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateCreated_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateCreated_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateCreated_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_FileMetadata_DateCreated_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateCreated_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateCreated_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateAccessed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateAccessed_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateAccessed_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateAccessed_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateAccessed_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_FileMetadata_DateAccessed_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateAccessed_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateAccessed_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateWritten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateWritten_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateWritten_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateWritten_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateWritten_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_FileMetadata_DateWritten_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateWritten_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_DateWritten_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileNameAlternate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_FileMetadata_FileSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_FileSize_Megabytes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_FileSize_Kilobytes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_FileSize_Bytes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_FileSize_Gigabytes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_FileMetadata_Number As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_Guid As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_Attributes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_Attributes_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_Attributes_OnlyApplicable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_FileMetadata_FileSize_Terabytes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_Misc_System_Clock As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Clock_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Clock_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Clock_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Clock_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxRenameMask_Misc_System_Clock_Ticks As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Clock_DayOfWeek As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Clock_DayOfYear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Clock_NamedMonth As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Information As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_Misc_System_Information_Name As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxRenameMask_FileMetadata_Drive As System.Windows.Forms.ToolStripMenuItem

End Class
End Namespace
