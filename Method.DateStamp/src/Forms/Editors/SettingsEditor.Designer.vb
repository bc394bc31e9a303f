Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.chkIgnoreProblemItems = New System.Windows.Forms.CheckBox()
        Me.cmdNameMask_NameMaskCodes = New System.Windows.Forms.Button()
        Me.cboMode = New FW.Forms.Controls.ComboBoxEx()
        Me.cboFilesOlderThanTarget_DateField = New FW.Forms.Controls.ComboBoxEx()
        Me.txtFilesOlderThanTarget_Folder = New System.Windows.Forms.TextBox()
        Me.labFilesOlderThanTarget_Folder = New System.Windows.Forms.Label()
        Me.labFilesOlderThanTarget_DateField = New System.Windows.Forms.Label()
        Me.labFilesOlderThanTarget_TargetDateTime = New System.Windows.Forms.Label()
        Me.dtpFilesOlderThanTarget_TargetDateTime = New System.Windows.Forms.DateTimePicker()
        Me.chkNameMask_UseLeadingZeroes = New System.Windows.Forms.CheckBox()
        Me.labExample = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCatchAllDirectory = New FW.Forms.Controls.TextBoxEx()
        Me.labCatchAllDirectory = New System.Windows.Forms.Label()
        Me.sepCatchAllDirectory = New FW.Forms.Controls.Separator()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.panelMode_FilesOlderThanTarget = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.panelMode_FilesNewerThanTarget = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtFilesNewerThanTarget_Folder = New System.Windows.Forms.TextBox()
        Me.labFilesNewerThanTarget_Folder = New System.Windows.Forms.Label()
        Me.cboFilesNewerThanTarget_DateField = New FW.Forms.Controls.ComboBoxEx()
        Me.labFilesNewerThanTarget_DateField = New System.Windows.Forms.Label()
        Me.labFilesNewerThanTarget_TargetDateTime = New System.Windows.Forms.Label()
        Me.dtpFilesNewerThanTarget_TargetDateTime = New System.Windows.Forms.DateTimePicker()
        Me.panelMode_NameMask = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNameMask_NameMask = New System.Windows.Forms.TextBox()
        Me.labNameMask_NameMask = New System.Windows.Forms.Label()
        Me.ctxNameMask_NameMaskCodes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxNameMask_NameMaskCodes_FileCreated = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayOfYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayName = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayOfYear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_Presets = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Presets_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_Presets_YyyDdMmm = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupBox1.SuspendLayout()
        Me.panelMode_FilesOlderThanTarget.SuspendLayout()
        Me.panelMode_FilesNewerThanTarget.SuspendLayout()
        Me.panelMode_NameMask.SuspendLayout()
        Me.ctxNameMask_NameMaskCodes.SuspendLayout()
        Me.SuspendLayout()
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
        'chkIgnoreProblemItems
        '
        Me.chkIgnoreProblemItems.AutoSize = True
        Me.chkIgnoreProblemItems.BackColor = System.Drawing.Color.Transparent
        Me.chkIgnoreProblemItems.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIgnoreProblemItems.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIgnoreProblemItems.Location = New System.Drawing.Point(377, 229)
        Me.chkIgnoreProblemItems.Name = "chkIgnoreProblemItems"
        Me.chkIgnoreProblemItems.Size = New System.Drawing.Size(104, 18)
        Me.chkIgnoreProblemItems.TabIndex = 15
        Me.chkIgnoreProblemItems.Text = "&Ignore Instead"
        Me.chkIgnoreProblemItems.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkIgnoreProblemItems, "Items that date information couldn't be obtained from will be completely ignored " &
        "and not processed (they will stay in their original source locations)")
        Me.chkIgnoreProblemItems.UseVisualStyleBackColor = False
        '
        'cmdNameMask_NameMaskCodes
        '
        Me.cmdNameMask_NameMaskCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNameMask_NameMaskCodes.Image = My.Resources.Resources.symbol_percent_popup
        Me.cmdNameMask_NameMaskCodes.Location = New System.Drawing.Point(418, 62)
        Me.cmdNameMask_NameMaskCodes.Name = "cmdNameMask_NameMaskCodes"
        Me.cmdNameMask_NameMaskCodes.Size = New System.Drawing.Size(33, 25)
        Me.cmdNameMask_NameMaskCodes.TabIndex = 17
        Me.ToolTip.SetToolTip(Me.cmdNameMask_NameMaskCodes, "Mask Codes|Rename Mask codes")
        Me.cmdNameMask_NameMaskCodes.UseVisualStyleBackColor = True
        '
        'cboMode
        '
        Me.cboMode.BackColor = System.Drawing.Color.White
        Me.cboMode.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboMode.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboMode.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboMode.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboMode.DropDownHeight = 200
        Me.cboMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMode.FormattingEnabled = True
        Me.cboMode.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboMode.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Normal
        Me.cboMode.IntegralHeight = False
        Me.cboMode.Location = New System.Drawing.Point(53, 8)
        Me.cboMode.Name = "cboMode"
        Me.cboMode.Size = New System.Drawing.Size(239, 22)
        Me.cboMode.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.cboMode, "Mode|The type of comparison to perform.")
        '
        'cboFilesOlderThanTarget_DateField
        '
        Me.cboFilesOlderThanTarget_DateField.BackColor = System.Drawing.Color.White
        Me.cboFilesOlderThanTarget_DateField.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboFilesOlderThanTarget_DateField.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboFilesOlderThanTarget_DateField.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboFilesOlderThanTarget_DateField.DropDownHeight = 200
        Me.cboFilesOlderThanTarget_DateField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilesOlderThanTarget_DateField.FormattingEnabled = True
        Me.cboFilesOlderThanTarget_DateField.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboFilesOlderThanTarget_DateField.IntegralHeight = False
        Me.cboFilesOlderThanTarget_DateField.Location = New System.Drawing.Point(156, 60)
        Me.cboFilesOlderThanTarget_DateField.Name = "cboFilesOlderThanTarget_DateField"
        Me.cboFilesOlderThanTarget_DateField.Size = New System.Drawing.Size(239, 22)
        Me.cboFilesOlderThanTarget_DateField.TabIndex = 14
        Me.ToolTip.SetToolTip(Me.cboFilesOlderThanTarget_DateField, "Date Field|Which date field to compare against.")
        '
        'txtFilesOlderThanTarget_Folder
        '
        Me.txtFilesOlderThanTarget_Folder.Location = New System.Drawing.Point(156, 114)
        Me.txtFilesOlderThanTarget_Folder.Name = "txtFilesOlderThanTarget_Folder"
        Me.txtFilesOlderThanTarget_Folder.Size = New System.Drawing.Size(239, 21)
        Me.txtFilesOlderThanTarget_Folder.TabIndex = 21
        Me.ToolTip.SetToolTip(Me.txtFilesOlderThanTarget_Folder, "Place in Folder|The folder to create and place any matched items in." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The folder is cre" &
        "ated under the main specified Root destination.")
        '
        'labFilesOlderThanTarget_Folder
        '
        Me.labFilesOlderThanTarget_Folder.AutoSize = True
        Me.labFilesOlderThanTarget_Folder.Location = New System.Drawing.Point(38, 117)
        Me.labFilesOlderThanTarget_Folder.Name = "labFilesOlderThanTarget_Folder"
        Me.labFilesOlderThanTarget_Folder.Size = New System.Drawing.Size(112, 13)
        Me.labFilesOlderThanTarget_Folder.TabIndex = 20
        Me.labFilesOlderThanTarget_Folder.Text = "Place in Folder Named"
        Me.ToolTip.SetToolTip(Me.labFilesOlderThanTarget_Folder, "Place in Folder|The folder to create and place any matched items in." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The folder is created und" &
        "er the main specified Root destination.")
        '
        'labFilesOlderThanTarget_DateField
        '
        Me.labFilesOlderThanTarget_DateField.AutoSize = True
        Me.labFilesOlderThanTarget_DateField.BackColor = System.Drawing.Color.Transparent
        Me.labFilesOlderThanTarget_DateField.Location = New System.Drawing.Point(96, 64)
        Me.labFilesOlderThanTarget_DateField.Name = "labFilesOlderThanTarget_DateField"
        Me.labFilesOlderThanTarget_DateField.Size = New System.Drawing.Size(55, 13)
        Me.labFilesOlderThanTarget_DateField.TabIndex = 13
        Me.labFilesOlderThanTarget_DateField.Text = "Date Field"
        Me.ToolTip.SetToolTip(Me.labFilesOlderThanTarget_DateField, "Date Field|Which date field to compare against.")
        '
        'labFilesOlderThanTarget_TargetDateTime
        '
        Me.labFilesOlderThanTarget_TargetDateTime.AutoSize = True
        Me.labFilesOlderThanTarget_TargetDateTime.BackColor = System.Drawing.Color.Transparent
        Me.labFilesOlderThanTarget_TargetDateTime.Location = New System.Drawing.Point(60, 90)
        Me.labFilesOlderThanTarget_TargetDateTime.Name = "labFilesOlderThanTarget_TargetDateTime"
        Me.labFilesOlderThanTarget_TargetDateTime.Size = New System.Drawing.Size(91, 13)
        Me.labFilesOlderThanTarget_TargetDateTime.TabIndex = 15
        Me.labFilesOlderThanTarget_TargetDateTime.Text = "Target Date/Time"
        Me.ToolTip.SetToolTip(Me.labFilesOlderThanTarget_TargetDateTime, "Target Date/Time|The target of the comparison.")
        '
        'dtpFilesOlderThanTarget_TargetDateTime
        '
        Me.dtpFilesOlderThanTarget_TargetDateTime.CustomFormat = "dd MMMM yyyy,  HH:mm:ss"
        Me.dtpFilesOlderThanTarget_TargetDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFilesOlderThanTarget_TargetDateTime.Location = New System.Drawing.Point(156, 87)
        Me.dtpFilesOlderThanTarget_TargetDateTime.Name = "dtpFilesOlderThanTarget_TargetDateTime"
        Me.dtpFilesOlderThanTarget_TargetDateTime.Size = New System.Drawing.Size(239, 21)
        Me.dtpFilesOlderThanTarget_TargetDateTime.TabIndex = 16
        Me.ToolTip.SetToolTip(Me.dtpFilesOlderThanTarget_TargetDateTime, "Target Date/Time|The target of the comparison.")
        '
        'chkNameMask_UseLeadingZeroes
        '
        Me.chkNameMask_UseLeadingZeroes.AutoSize = True
        Me.chkNameMask_UseLeadingZeroes.Checked = True
        Me.chkNameMask_UseLeadingZeroes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNameMask_UseLeadingZeroes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNameMask_UseLeadingZeroes.Location = New System.Drawing.Point(102, 91)
        Me.chkNameMask_UseLeadingZeroes.Name = "chkNameMask_UseLeadingZeroes"
        Me.chkNameMask_UseLeadingZeroes.Size = New System.Drawing.Size(290, 18)
        Me.chkNameMask_UseLeadingZeroes.TabIndex = 19
        Me.chkNameMask_UseLeadingZeroes.Text = "Format using leading zeroes for each date component"
        Me.ToolTip.SetToolTip(Me.chkNameMask_UseLeadingZeroes, "Format using Leading Zeroes|If a portion of the date is a single digit, then place" &
        " a zero in-front of it so it is always two-digits wide." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The year portion is ignored.")
        Me.chkNameMask_UseLeadingZeroes.UseVisualStyleBackColor = True
        '
        'labExample
        '
        Me.labExample.AutoSize = True
        Me.labExample.BackColor = System.Drawing.Color.Transparent
        Me.labExample.ForeColor = System.Drawing.SystemColors.Highlight
        Me.labExample.Location = New System.Drawing.Point(99, 139)
        Me.labExample.Name = "labExample"
        Me.labExample.Size = New System.Drawing.Size(19, 13)
        Me.labExample.TabIndex = 18
        Me.labExample.Text = "..."
        Me.ToolTip.SetToolTip(Me.labExample, "Example|An example of the entered values.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(41, 139)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "Example"
        Me.ToolTip.SetToolTip(Me.Label2, "Example|An example of the entered values.")
        '
        'txtCatchAllDirectory
        '
        Me.txtCatchAllDirectory.CustomCharacters = CType(resources.GetObject("txtCatchAllDirectory.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtCatchAllDirectory.Location = New System.Drawing.Point(21, 282)
        Me.txtCatchAllDirectory.Name = "txtCatchAllDirectory"
        Me.txtCatchAllDirectory.Options = FW.Forms.Controls.TextBoxEx.InputOptions.FileSystemSafe
        Me.txtCatchAllDirectory.Size = New System.Drawing.Size(459, 21)
        Me.txtCatchAllDirectory.TabIndex = 5
        Me.txtCatchAllDirectory.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.txtCatchAllDirectory, resources.GetString("txtCatchAllDirectory.ToolTip"))
        '
        'labCatchAllDirectory
        '
        Me.labCatchAllDirectory.BackColor = System.Drawing.Color.Transparent
        Me.labCatchAllDirectory.Location = New System.Drawing.Point(20, 249)
        Me.labCatchAllDirectory.Name = "labCatchAllDirectory"
        Me.labCatchAllDirectory.Size = New System.Drawing.Size(465, 28)
        Me.labCatchAllDirectory.TabIndex = 6
        Me.labCatchAllDirectory.Text = "If the date information couldn't be obtained from an item (eg. permissions proble" &
    "m), then place the item within a directory as named below."
        '
        'sepCatchAllDirectory
        '
        Me.sepCatchAllDirectory.BackColor = System.Drawing.Color.Transparent
        Me.sepCatchAllDirectory.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepCatchAllDirectory.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.sepCatchAllDirectory.Location = New System.Drawing.Point(3, 231)
        Me.sepCatchAllDirectory.Name = "sepCatchAllDirectory"
        Me.sepCatchAllDirectory.SeparatorCustomColor = System.Drawing.SystemColors.AppWorkspace
        Me.sepCatchAllDirectory.SeparatorStyle = FW.Forms.Controls.Separator.StyleFlag.GradientHorizontal
        Me.sepCatchAllDirectory.Size = New System.Drawing.Size(381, 14)
        Me.sepCatchAllDirectory.TabIndex = 4
        Me.sepCatchAllDirectory.Text = "Catch-All Directory Name"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.panelMode_FilesOlderThanTarget)
        Me.GroupBox1.Controls.Add(Me.panelMode_FilesNewerThanTarget)
        Me.GroupBox1.Controls.Add(Me.panelMode_NameMask)
        Me.GroupBox1.Location = New System.Drawing.Point(10, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(480, 204)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Mode                                                                                   "
        '
        'panelMode_FilesOlderThanTarget
        '
        Me.panelMode_FilesOlderThanTarget.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelMode_FilesOlderThanTarget.BackColor = System.Drawing.Color.Transparent
        Me.panelMode_FilesOlderThanTarget.Controls.Add(Me.txtFilesOlderThanTarget_Folder)
        Me.panelMode_FilesOlderThanTarget.Controls.Add(Me.labFilesOlderThanTarget_Folder)
        Me.panelMode_FilesOlderThanTarget.Controls.Add(Me.Label3)
        Me.panelMode_FilesOlderThanTarget.Controls.Add(Me.cboFilesOlderThanTarget_DateField)
        Me.panelMode_FilesOlderThanTarget.Controls.Add(Me.labFilesOlderThanTarget_DateField)
        Me.panelMode_FilesOlderThanTarget.Controls.Add(Me.labFilesOlderThanTarget_TargetDateTime)
        Me.panelMode_FilesOlderThanTarget.Controls.Add(Me.dtpFilesOlderThanTarget_TargetDateTime)
        Me.panelMode_FilesOlderThanTarget.Location = New System.Drawing.Point(6, 24)
        Me.panelMode_FilesOlderThanTarget.Name = "panelMode_FilesOlderThanTarget"
        Me.panelMode_FilesOlderThanTarget.Size = New System.Drawing.Size(469, 173)
        Me.panelMode_FilesOlderThanTarget.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label3.Location = New System.Drawing.Point(35, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(429, 40)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Any items that are older than the target date and time below will be processed; n" &
    "ewer items will be ignored and left as-is in their source locations."
        '
        'panelMode_FilesNewerThanTarget
        '
        Me.panelMode_FilesNewerThanTarget.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelMode_FilesNewerThanTarget.BackColor = System.Drawing.Color.Transparent
        Me.panelMode_FilesNewerThanTarget.Controls.Add(Me.Label4)
        Me.panelMode_FilesNewerThanTarget.Controls.Add(Me.txtFilesNewerThanTarget_Folder)
        Me.panelMode_FilesNewerThanTarget.Controls.Add(Me.labFilesNewerThanTarget_Folder)
        Me.panelMode_FilesNewerThanTarget.Controls.Add(Me.cboFilesNewerThanTarget_DateField)
        Me.panelMode_FilesNewerThanTarget.Controls.Add(Me.labFilesNewerThanTarget_DateField)
        Me.panelMode_FilesNewerThanTarget.Controls.Add(Me.labFilesNewerThanTarget_TargetDateTime)
        Me.panelMode_FilesNewerThanTarget.Controls.Add(Me.dtpFilesNewerThanTarget_TargetDateTime)
        Me.panelMode_FilesNewerThanTarget.Location = New System.Drawing.Point(6, 24)
        Me.panelMode_FilesNewerThanTarget.Name = "panelMode_FilesNewerThanTarget"
        Me.panelMode_FilesNewerThanTarget.Size = New System.Drawing.Size(469, 173)
        Me.panelMode_FilesNewerThanTarget.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label4.Location = New System.Drawing.Point(35, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(429, 40)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Any items that are newer than the target date and time below will be processed; o" &
    "lder items will be ignored and left as-is in their source locations."
        '
        'txtFilesNewerThanTarget_Folder
        '
        Me.txtFilesNewerThanTarget_Folder.Location = New System.Drawing.Point(156, 114)
        Me.txtFilesNewerThanTarget_Folder.Name = "txtFilesNewerThanTarget_Folder"
        Me.txtFilesNewerThanTarget_Folder.Size = New System.Drawing.Size(239, 21)
        Me.txtFilesNewerThanTarget_Folder.TabIndex = 23
        '
        'labFilesNewerThanTarget_Folder
        '
        Me.labFilesNewerThanTarget_Folder.AutoSize = True
        Me.labFilesNewerThanTarget_Folder.Location = New System.Drawing.Point(38, 117)
        Me.labFilesNewerThanTarget_Folder.Name = "labFilesNewerThanTarget_Folder"
        Me.labFilesNewerThanTarget_Folder.Size = New System.Drawing.Size(112, 13)
        Me.labFilesNewerThanTarget_Folder.TabIndex = 22
        Me.labFilesNewerThanTarget_Folder.Text = "Place in Folder Named"
        '
        'cboFilesNewerThanTarget_DateField
        '
        Me.cboFilesNewerThanTarget_DateField.BackColor = System.Drawing.Color.White
        Me.cboFilesNewerThanTarget_DateField.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboFilesNewerThanTarget_DateField.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboFilesNewerThanTarget_DateField.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboFilesNewerThanTarget_DateField.DropDownHeight = 200
        Me.cboFilesNewerThanTarget_DateField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilesNewerThanTarget_DateField.FormattingEnabled = True
        Me.cboFilesNewerThanTarget_DateField.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboFilesNewerThanTarget_DateField.IntegralHeight = False
        Me.cboFilesNewerThanTarget_DateField.Location = New System.Drawing.Point(156, 60)
        Me.cboFilesNewerThanTarget_DateField.Name = "cboFilesNewerThanTarget_DateField"
        Me.cboFilesNewerThanTarget_DateField.Size = New System.Drawing.Size(239, 22)
        Me.cboFilesNewerThanTarget_DateField.TabIndex = 18
        '
        'labFilesNewerThanTarget_DateField
        '
        Me.labFilesNewerThanTarget_DateField.AutoSize = True
        Me.labFilesNewerThanTarget_DateField.BackColor = System.Drawing.Color.Transparent
        Me.labFilesNewerThanTarget_DateField.Location = New System.Drawing.Point(96, 64)
        Me.labFilesNewerThanTarget_DateField.Name = "labFilesNewerThanTarget_DateField"
        Me.labFilesNewerThanTarget_DateField.Size = New System.Drawing.Size(55, 13)
        Me.labFilesNewerThanTarget_DateField.TabIndex = 17
        Me.labFilesNewerThanTarget_DateField.Text = "Date Field"
        '
        'labFilesNewerThanTarget_TargetDateTime
        '
        Me.labFilesNewerThanTarget_TargetDateTime.AutoSize = True
        Me.labFilesNewerThanTarget_TargetDateTime.BackColor = System.Drawing.Color.Transparent
        Me.labFilesNewerThanTarget_TargetDateTime.Location = New System.Drawing.Point(60, 90)
        Me.labFilesNewerThanTarget_TargetDateTime.Name = "labFilesNewerThanTarget_TargetDateTime"
        Me.labFilesNewerThanTarget_TargetDateTime.Size = New System.Drawing.Size(91, 13)
        Me.labFilesNewerThanTarget_TargetDateTime.TabIndex = 19
        Me.labFilesNewerThanTarget_TargetDateTime.Text = "Target Date/Time"
        '
        'dtpFilesNewerThanTarget_TargetDateTime
        '
        Me.dtpFilesNewerThanTarget_TargetDateTime.CustomFormat = "dd MMMM yyyy,  HH:mm:ss"
        Me.dtpFilesNewerThanTarget_TargetDateTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpFilesNewerThanTarget_TargetDateTime.Location = New System.Drawing.Point(156, 87)
        Me.dtpFilesNewerThanTarget_TargetDateTime.Name = "dtpFilesNewerThanTarget_TargetDateTime"
        Me.dtpFilesNewerThanTarget_TargetDateTime.Size = New System.Drawing.Size(239, 21)
        Me.dtpFilesNewerThanTarget_TargetDateTime.TabIndex = 20
        '
        'panelMode_NameMask
        '
        Me.panelMode_NameMask.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelMode_NameMask.BackColor = System.Drawing.Color.Transparent
        Me.panelMode_NameMask.Controls.Add(Me.chkNameMask_UseLeadingZeroes)
        Me.panelMode_NameMask.Controls.Add(Me.Label1)
        Me.panelMode_NameMask.Controls.Add(Me.labExample)
        Me.panelMode_NameMask.Controls.Add(Me.cmdNameMask_NameMaskCodes)
        Me.panelMode_NameMask.Controls.Add(Me.Label2)
        Me.panelMode_NameMask.Controls.Add(Me.txtNameMask_NameMask)
        Me.panelMode_NameMask.Controls.Add(Me.labNameMask_NameMask)
        Me.panelMode_NameMask.Location = New System.Drawing.Point(6, 24)
        Me.panelMode_NameMask.Name = "panelMode_NameMask"
        Me.panelMode_NameMask.Size = New System.Drawing.Size(469, 173)
        Me.panelMode_NameMask.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label1.Location = New System.Drawing.Point(35, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(429, 40)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Items will be placed into folders that are created using the naming mask below de" &
    "rived from each item's date stamp."
        '
        'txtNameMask_NameMask
        '
        Me.txtNameMask_NameMask.Location = New System.Drawing.Point(102, 64)
        Me.txtNameMask_NameMask.Name = "txtNameMask_NameMask"
        Me.txtNameMask_NameMask.Size = New System.Drawing.Size(314, 21)
        Me.txtNameMask_NameMask.TabIndex = 16
        Me.txtNameMask_NameMask.Text = "yyyy-MM-dd"
        '
        'labNameMask_NameMask
        '
        Me.labNameMask_NameMask.AutoSize = True
        Me.labNameMask_NameMask.Location = New System.Drawing.Point(35, 67)
        Me.labNameMask_NameMask.Name = "labNameMask_NameMask"
        Me.labNameMask_NameMask.Size = New System.Drawing.Size(61, 13)
        Me.labNameMask_NameMask.TabIndex = 15
        Me.labNameMask_NameMask.Text = "Name Mask"
        '
        'ctxNameMask_NameMaskCodes
        '
        Me.ctxNameMask_NameMaskCodes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileCreated, Me.ctxNameMask_NameMaskCodes_FileAccessed, Me.ctxNameMask_NameMaskCodes_FileWritten, Me.ctxNameMask_NameMaskCodes_Separator1, Me.ctxNameMask_NameMaskCodes_Presets})
        Me.ctxNameMask_NameMaskCodes.Name = "ctxNameMask_NameMaskCodes"
        Me.ctxNameMask_NameMaskCodes.Size = New System.Drawing.Size(175, 98)
        '
        'ctxNameMask_NameMaskCodes_FileCreated
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileCreated_Year, Me.ctxNameMask_NameMaskCodes_FileCreated_Month, Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMM, Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM, Me.ctxNameMask_NameMaskCodes_FileCreated_Day, Me.ctxNameMask_NameMaskCodes_FileCreated_DayName, Me.ctxNameMask_NameMaskCodes_FileCreated_DayOfYear, Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1, Me.ctxNameMask_NameMaskCodes_FileCreated_Hour, Me.ctxNameMask_NameMaskCodes_FileCreated_Minute, Me.ctxNameMask_NameMaskCodes_FileCreated_Second})
        Me.ctxNameMask_NameMaskCodes_FileCreated.Image = My.Resources.Resources.document_new
        Me.ctxNameMask_NameMaskCodes_FileCreated.Name = "ctxNameMask_NameMaskCodes_FileCreated"
        Me.ctxNameMask_NameMaskCodes_FileCreated.Size = New System.Drawing.Size(174, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated.Text = "Date Created"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Year
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Name = "ctxNameMask_NameMaskCodes_FileCreated_Year"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Tag = "%CREATED_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Text = "Year"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Month
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Name = "ctxNameMask_NameMaskCodes_FileCreated_Month"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.ShortcutKeyDisplayString = "02"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Tag = "%CREATED_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_MonthMMM
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMM.Name = "ctxNameMask_NameMaskCodes_FileCreated_MonthMMM"
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMM.ShortcutKeyDisplayString = "Feb"
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMM.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMM.Tag = "%CREATED_MONTH_MMM%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMM.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM.Name = "ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM"
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM.ShortcutKeyDisplayString = "February"
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM.Tag = "%CREATED_MONTH_MMMM%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Day
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Name = "ctxNameMask_NameMaskCodes_FileCreated_Day"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.ShortcutKeyDisplayString = "25"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Tag = "%CREATED_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_DayName
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayName.Name = "ctxNameMask_NameMaskCodes_FileCreated_DayName"
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayName.ShortcutKeyDisplayString = "Tuesday"
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayName.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayName.Tag = "%CREATED_DAY_NAME%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayName.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_DayOfYear
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayOfYear.Name = "ctxNameMask_NameMaskCodes_FileCreated_DayOfYear"
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayOfYear.ShortcutKeyDisplayString = "56"
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayOfYear.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayOfYear.Tag = "%CREATED_DAY_NUM%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_DayOfYear.Text = "Day of Year"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1.Name = "ctxNameMask_NameMaskCodes_FileCreated_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1.Size = New System.Drawing.Size(160, 6)
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Hour
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Name = "ctxNameMask_NameMaskCodes_FileCreated_Hour"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Tag = "%CREATED_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Text = "Hour"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Minute
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Name = "ctxNameMask_NameMaskCodes_FileCreated_Minute"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Tag = "%CREATED_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Text = "Minute"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Second
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Name = "ctxNameMask_NameMaskCodes_FileCreated_Second"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Tag = "%CREATED_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Text = "Second"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileAccessed_Year, Me.ctxNameMask_NameMaskCodes_FileAccessed_Month, Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM, Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM, Me.ctxNameMask_NameMaskCodes_FileAccessed_Day, Me.ctxNameMask_NameMaskCodes_FileAccessed_DayName, Me.ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear, Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1, Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour, Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute, Me.ctxNameMask_NameMaskCodes_FileAccessed_Second})
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Image = My.Resources.Resources.document_view
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Name = "ctxNameMask_NameMaskCodes_FileAccessed"
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Size = New System.Drawing.Size(174, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Text = "Date Last Accessed"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Year
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Year"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Tag = "%ACCESSED_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Text = "Year"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Month
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Month"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.ShortcutKeyDisplayString = "02"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Tag = "%ACCESSED_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM.Name = "ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM.ShortcutKeyDisplayString = "Feb"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM.Tag = "%ACCESSED_MONTH_MMM%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM.Name = "ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM.ShortcutKeyDisplayString = "February"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM.Tag = "%ACCESSED_MONTH_MMMM%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Day
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Day"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.ShortcutKeyDisplayString = "25"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Tag = "%ACCESSED_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_DayName
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayName.Name = "ctxNameMask_NameMaskCodes_FileAccessed_DayName"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayName.ShortcutKeyDisplayString = "Tuesday"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayName.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayName.Tag = "%ACCESSED_DAY_NAME%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayName.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear.Name = "ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear.ShortcutKeyDisplayString = "56"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear.Tag = "%ACCESSED_DAY_NUM%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear.Text = "Day of Year"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1.Size = New System.Drawing.Size(160, 6)
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Hour
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Hour"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Tag = "%ACCESSED_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Text = "Hour"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Minute
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Minute"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Tag = "%ACCESSED_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Text = "Minute"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Second
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Second"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Tag = "%ACCESSED_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Text = "Second"
        '
        'ctxNameMask_NameMaskCodes_FileWritten
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileWritten_Year, Me.ctxNameMask_NameMaskCodes_FileWritten_Month, Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMM, Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM, Me.ctxNameMask_NameMaskCodes_FileWritten_Day, Me.ctxNameMask_NameMaskCodes_FileWritten_DayName, Me.ctxNameMask_NameMaskCodes_FileWritten_DayOfYear, Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1, Me.ctxNameMask_NameMaskCodes_FileWritten_Hour, Me.ctxNameMask_NameMaskCodes_FileWritten_Minute, Me.ctxNameMask_NameMaskCodes_FileWritten_Second})
        Me.ctxNameMask_NameMaskCodes_FileWritten.Image = My.Resources.Resources.document_edit
        Me.ctxNameMask_NameMaskCodes_FileWritten.Name = "ctxNameMask_NameMaskCodes_FileWritten"
        Me.ctxNameMask_NameMaskCodes_FileWritten.Size = New System.Drawing.Size(174, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten.Text = "Date Last Written"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Year
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Name = "ctxNameMask_NameMaskCodes_FileWritten_Year"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Tag = "%WRITTEN_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Text = "Year"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Month
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Name = "ctxNameMask_NameMaskCodes_FileWritten_Month"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.ShortcutKeyDisplayString = "02"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Tag = "%WRITTEN_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_MonthMMM
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMM.Name = "ctxNameMask_NameMaskCodes_FileWritten_MonthMMM"
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMM.ShortcutKeyDisplayString = "Feb"
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMM.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMM.Tag = "%WRITTEN_MONTH_MMM%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMM.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM.Name = "ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM"
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM.ShortcutKeyDisplayString = "February"
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM.Tag = "%WRITTEN_MONTH_MMMM%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Day
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Name = "ctxNameMask_NameMaskCodes_FileWritten_Day"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.ShortcutKeyDisplayString = "25"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Tag = "%WRITTEN_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_DayName
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayName.Name = "ctxNameMask_NameMaskCodes_FileWritten_DayName"
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayName.ShortcutKeyDisplayString = "Tuesday"
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayName.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayName.Tag = "%WRITTEN_DAY_NAME%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayName.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_DayOfYear
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayOfYear.Name = "ctxNameMask_NameMaskCodes_FileWritten_DayOfYear"
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayOfYear.ShortcutKeyDisplayString = "56"
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayOfYear.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayOfYear.Tag = "%WRITTEN_DAY_NUM%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_DayOfYear.Text = "Day of Year"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1.Name = "ctxNameMask_NameMaskCodes_FileWritten_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1.Size = New System.Drawing.Size(160, 6)
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Hour
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Name = "ctxNameMask_NameMaskCodes_FileWritten_Hour"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Tag = "%WRITTEN_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Text = "Hour"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Minute
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Name = "ctxNameMask_NameMaskCodes_FileWritten_Minute"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Tag = "%WRITTEN_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Text = "Minute"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Second
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Name = "ctxNameMask_NameMaskCodes_FileWritten_Second"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Size = New System.Drawing.Size(163, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Tag = "%WRITTEN_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Text = "Second"
        '
        'ctxNameMask_NameMaskCodes_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_Separator1.Name = "ctxNameMask_NameMaskCodes_Separator1"
        Me.ctxNameMask_NameMaskCodes_Separator1.Size = New System.Drawing.Size(171, 6)
        '
        'ctxNameMask_NameMaskCodes_Presets
        '
        Me.ctxNameMask_NameMaskCodes_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate, Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate, Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate, Me.ctxNameMask_NameMaskCodes_Presets_Separator1, Me.ctxNameMask_NameMaskCodes_Presets_YyyDdMmm})
        Me.ctxNameMask_NameMaskCodes_Presets.Name = "ctxNameMask_NameMaskCodes_Presets"
        Me.ctxNameMask_NameMaskCodes_Presets.Size = New System.Drawing.Size(174, 22)
        Me.ctxNameMask_NameMaskCodes_Presets.Text = "Presets"
        '
        'ctxNameMask_NameMaskCodes_Presets_CreatedDate
        '
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Name = "ctxNameMask_NameMaskCodes_Presets_CreatedDate"
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Size = New System.Drawing.Size(161, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Tag = "%CREATED_YEAR%-%CREATED_MONTH%-%CREATED_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Text = "Created Date"
        '
        'ctxNameMask_NameMaskCodes_Presets_LastAccessedDate
        '
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Name = "ctxNameMask_NameMaskCodes_Presets_LastAccessedDate"
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Size = New System.Drawing.Size(161, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Tag = "%ACCESSED_YEAR%-%ACCESSED_MONTH%-%ACCESSED_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Text = "Last Accessed"
        '
        'ctxNameMask_NameMaskCodes_Presets_LastWrittenDate
        '
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Name = "ctxNameMask_NameMaskCodes_Presets_LastWrittenDate"
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Size = New System.Drawing.Size(161, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Tag = "%WRITTEN_YEAR%-%WRITTEN_MONTH%-%WRITTEN_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Text = "Last Written"
        '
        'ctxNameMask_NameMaskCodes_Presets_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_Presets_Separator1.Name = "ctxNameMask_NameMaskCodes_Presets_Separator1"
        Me.ctxNameMask_NameMaskCodes_Presets_Separator1.Size = New System.Drawing.Size(158, 6)
        '
        'ctxNameMask_NameMaskCodes_Presets_YyyDdMmm
        '
        Me.ctxNameMask_NameMaskCodes_Presets_YyyDdMmm.Name = "ctxNameMask_NameMaskCodes_Presets_YyyDdMmm"
        Me.ctxNameMask_NameMaskCodes_Presets_YyyDdMmm.Size = New System.Drawing.Size(161, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_YyyDdMmm.Tag = "%CREATED_YEAR%\%CREATED_DAY%-%CREATED_MONTH_MMM%"
        Me.ctxNameMask_NameMaskCodes_Presets_YyyDdMmm.Text = "YYYY\DD-MMM"
        Me.ctxNameMask_NameMaskCodes_Presets_YyyDdMmm.ToolTipText = "Year\Day-Month"
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cboMode)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkIgnoreProblemItems)
        Me.Controls.Add(Me.labCatchAllDirectory)
        Me.Controls.Add(Me.txtCatchAllDirectory)
        Me.Controls.Add(Me.sepCatchAllDirectory)
        Me.Name = "SettingsEditor"
        Me.Watermark = My.Resources.Resources.date_time_faded
        Me.GroupBox1.ResumeLayout(False)
        Me.panelMode_FilesOlderThanTarget.ResumeLayout(False)
        Me.panelMode_FilesOlderThanTarget.PerformLayout()
        Me.panelMode_FilesNewerThanTarget.ResumeLayout(False)
        Me.panelMode_FilesNewerThanTarget.PerformLayout()
        Me.panelMode_NameMask.ResumeLayout(False)
        Me.panelMode_NameMask.PerformLayout()
        Me.ctxNameMask_NameMaskCodes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents labCatchAllDirectory As Label
    Friend WithEvents txtCatchAllDirectory As FW.Forms.Controls.TextBoxEx
    Friend WithEvents sepCatchAllDirectory As FW.Forms.Controls.Separator
    Friend WithEvents cboMode As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents chkIgnoreProblemItems As CheckBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents panelMode_NameMask As Panel
    Friend WithEvents txtNameMask_NameMask As TextBox
    Friend WithEvents labNameMask_NameMask As Label
    Friend WithEvents panelMode_FilesOlderThanTarget As Panel
    Friend WithEvents panelMode_FilesNewerThanTarget As Panel
    Friend WithEvents cboFilesNewerThanTarget_DateField As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labFilesNewerThanTarget_DateField As Label
    Friend WithEvents labFilesNewerThanTarget_TargetDateTime As Label
    Friend WithEvents dtpFilesNewerThanTarget_TargetDateTime As DateTimePicker
    Friend WithEvents cboFilesOlderThanTarget_DateField As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labFilesOlderThanTarget_DateField As Label
    Friend WithEvents labFilesOlderThanTarget_TargetDateTime As Label
    Friend WithEvents dtpFilesOlderThanTarget_TargetDateTime As DateTimePicker
    Friend WithEvents cmdNameMask_NameMaskCodes As Button
    Friend WithEvents ctxNameMask_NameMaskCodes As ContextMenuStrip
    Friend WithEvents ctxNameMask_NameMaskCodes_Separator1 As ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Year As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Month As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Day As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Separator1 As ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Hour As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Minute As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Second As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Year As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Month As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Day As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Separator1 As ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Hour As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Minute As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Second As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Year As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Month As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Day As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Separator1 As ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Hour As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Minute As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Second As ToolStripMenuItem
    Friend WithEvents Label1 As Label
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_CreatedDate As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_LastAccessedDate As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_LastWrittenDate As ToolStripMenuItem
    Friend WithEvents Label2 As Label
    Friend WithEvents labExample As Label
    Friend WithEvents chkNameMask_UseLeadingZeroes As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents txtFilesNewerThanTarget_Folder As TextBox
    Friend WithEvents labFilesNewerThanTarget_Folder As Label
    Friend WithEvents txtFilesOlderThanTarget_Folder As TextBox
    Friend WithEvents labFilesOlderThanTarget_Folder As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_MonthMMM As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_MonthMMM As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_Separator1 As ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_YyyDdMmm As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_DayName As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_DayName As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_DayName As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_DayOfYear As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear As ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_DayOfYear As ToolStripMenuItem
End Class
End Namespace
