Namespace Core.TriggerPool.DirectoryWatcher
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DirectoryWatcherTriggerSettingsEditor
    Inherits FS.Plugins.Forms.Editors.TriggerSettingsEditor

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DirectoryWatcherTriggerSettingsEditor))
        Me.ctxTimeSpan_Presets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxTimeSpan_Presets_01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrWatchers = New System.Windows.Forms.ToolStrip()
        Me.tbrWatchers_Add = New System.Windows.Forms.ToolStripButton()
        Me.tbrWatchers_Remove = New System.Windows.Forms.ToolStripButton()
        Me.tbrWatchers_MoveUp = New System.Windows.Forms.ToolStripButton()
        Me.tbrWatchers_MoveDown = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrWatchers_Delay = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.lvwWatchers = New FW.Forms.Controls.ListView()
        Me.lvwWatchers_Path = New System.Windows.Forms.ColumnHeader()
        Me.lvwWatchers_Filters = New System.Windows.Forms.ColumnHeader()
        Me.labPath = New System.Windows.Forms.Label()
        Me.txtPath = New FW.Forms.Controls.TextBoxEx()
        Me.ctxPath = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxPath_SourceItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdPath = New System.Windows.Forms.Button()
        Me.cmdPath_SourceItems = New System.Windows.Forms.Button()
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkProperties_Filter_Size = New System.Windows.Forms.CheckBox()
        Me.chkProperties_Filter_DirectoryName = New System.Windows.Forms.CheckBox()
        Me.chkProperties_Filter_FileName = New System.Windows.Forms.CheckBox()
        Me.chkProperties_Filter_LastWrite = New System.Windows.Forms.CheckBox()
        Me.chkProperties_Filter_CreationTime = New System.Windows.Forms.CheckBox()
        Me.chkProperties_Filter_Attributes = New System.Windows.Forms.CheckBox()
        Me.panelProperties = New System.Windows.Forms.Panel()
        Me.sepProperties_ChangesToWatchFor = New FW.Forms.Controls.Separator()
        Me.labProperties_Filter = New System.Windows.Forms.Label()
        Me.txtProperties_Filter = New System.Windows.Forms.TextBox()
        Me.chkProperties_IncludeSubDirectories = New System.Windows.Forms.CheckBox()
        Me.ctxTimeSpan_Presets.SuspendLayout()
        Me.tbrWatchers.SuspendLayout()
        Me.ctxPath.SuspendLayout()
        Me.panelProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'ctxTimeSpan_Presets
        '
        Me.ctxTimeSpan_Presets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxTimeSpan_Presets_01, Me.ctxTimeSpan_Presets_02, Me.ctxTimeSpan_Presets_03, Me.ctxTimeSpan_Presets_04, Me.ctxTimeSpan_Presets_05, Me.ctxTimeSpan_Presets_06, Me.ctxTimeSpan_Presets_07, Me.ctxTimeSpan_Presets_08})
        Me.ctxTimeSpan_Presets.Name = "ctxTimeSpan_Presets"
        Me.ctxTimeSpan_Presets.Size = New System.Drawing.Size(134, 180)
        '
        'ctxTimeSpan_Presets_01
        '
        Me.ctxTimeSpan_Presets_01.Name = "ctxTimeSpan_Presets_01"
        Me.ctxTimeSpan_Presets_01.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_01.Tag = "00:00:30"
        Me.ctxTimeSpan_Presets_01.Text = "30 Seconds"
        '
        'ctxTimeSpan_Presets_02
        '
        Me.ctxTimeSpan_Presets_02.Name = "ctxTimeSpan_Presets_02"
        Me.ctxTimeSpan_Presets_02.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_02.Tag = "00:01:00"
        Me.ctxTimeSpan_Presets_02.Text = "1 Minute"
        '
        'ctxTimeSpan_Presets_03
        '
        Me.ctxTimeSpan_Presets_03.Name = "ctxTimeSpan_Presets_03"
        Me.ctxTimeSpan_Presets_03.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_03.Tag = "00:05:00"
        Me.ctxTimeSpan_Presets_03.Text = "5 Minutes"
        '
        'ctxTimeSpan_Presets_04
        '
        Me.ctxTimeSpan_Presets_04.Name = "ctxTimeSpan_Presets_04"
        Me.ctxTimeSpan_Presets_04.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_04.Tag = "00:10:00"
        Me.ctxTimeSpan_Presets_04.Text = "10 Minutes"
        '
        'ctxTimeSpan_Presets_05
        '
        Me.ctxTimeSpan_Presets_05.Name = "ctxTimeSpan_Presets_05"
        Me.ctxTimeSpan_Presets_05.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_05.Tag = "00:30:00"
        Me.ctxTimeSpan_Presets_05.Text = "30 Minutes"
        '
        'ctxTimeSpan_Presets_06
        '
        Me.ctxTimeSpan_Presets_06.Name = "ctxTimeSpan_Presets_06"
        Me.ctxTimeSpan_Presets_06.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_06.Tag = "01:00:00"
        Me.ctxTimeSpan_Presets_06.Text = "1 Hour"
        '
        'ctxTimeSpan_Presets_07
        '
        Me.ctxTimeSpan_Presets_07.Name = "ctxTimeSpan_Presets_07"
        Me.ctxTimeSpan_Presets_07.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_07.Tag = "02:00:00"
        Me.ctxTimeSpan_Presets_07.Text = "2 Hours"
        '
        'ctxTimeSpan_Presets_08
        '
        Me.ctxTimeSpan_Presets_08.Name = "ctxTimeSpan_Presets_08"
        Me.ctxTimeSpan_Presets_08.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_08.Tag = "05:00:00"
        Me.ctxTimeSpan_Presets_08.Text = "5 Hours"
        '
        'tbrWatchers
        '
        Me.tbrWatchers.AutoSize = False
        Me.tbrWatchers.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrWatchers.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrWatchers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrWatchers_Add, Me.tbrWatchers_Remove, Me.tbrWatchers_MoveUp, Me.tbrWatchers_MoveDown, Me.ToolStripSeparator1, Me.tbrWatchers_Delay, Me.ToolStripLabel1})
        Me.tbrWatchers.Location = New System.Drawing.Point(10, 134)
        Me.tbrWatchers.Name = "tbrWatchers"
        Me.tbrWatchers.Size = New System.Drawing.Size(488, 25)
        Me.tbrWatchers.TabIndex = 1
        Me.tbrWatchers.Text = "ToolStrip1"
        '
        'tbrWatchers_Add
        '
        Me.tbrWatchers_Add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrWatchers_Add.Image = My.Resources.Resources.folder_add
        Me.tbrWatchers_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrWatchers_Add.Name = "tbrWatchers_Add"
        Me.tbrWatchers_Add.Size = New System.Drawing.Size(23, 22)
        Me.tbrWatchers_Add.Text = "Add Path"
        Me.tbrWatchers_Add.ToolTipText = "Add new path to watch for changes"
        '
        'tbrWatchers_Remove
        '
        Me.tbrWatchers_Remove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrWatchers_Remove.Enabled = False
        Me.tbrWatchers_Remove.Image = My.Resources.Resources.folder_delete
        Me.tbrWatchers_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrWatchers_Remove.Name = "tbrWatchers_Remove"
        Me.tbrWatchers_Remove.Size = New System.Drawing.Size(23, 22)
        Me.tbrWatchers_Remove.Text = "Remove Time"
        Me.tbrWatchers_Remove.ToolTipText = "Remove selected path(s)"
        '
        'tbrWatchers_MoveUp
        '
        Me.tbrWatchers_MoveUp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrWatchers_MoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrWatchers_MoveUp.Enabled = False
        Me.tbrWatchers_MoveUp.Image = My.Resources.Resources.navigate_up
        Me.tbrWatchers_MoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrWatchers_MoveUp.Name = "tbrWatchers_MoveUp"
        Me.tbrWatchers_MoveUp.Size = New System.Drawing.Size(23, 22)
        Me.tbrWatchers_MoveUp.Text = "Move Up"
        Me.tbrWatchers_MoveUp.ToolTipText = "Move the selected Time up"
        '
        'tbrWatchers_MoveDown
        '
        Me.tbrWatchers_MoveDown.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrWatchers_MoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrWatchers_MoveDown.Enabled = False
        Me.tbrWatchers_MoveDown.Image = My.Resources.Resources.navigate_down
        Me.tbrWatchers_MoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrWatchers_MoveDown.Name = "tbrWatchers_MoveDown"
        Me.tbrWatchers_MoveDown.Size = New System.Drawing.Size(23, 22)
        Me.tbrWatchers_MoveDown.Text = "Move Down"
        Me.tbrWatchers_MoveDown.ToolTipText = "Move the selected Time down"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrWatchers_Delay
        '
        Me.tbrWatchers_Delay.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrWatchers_Delay.Name = "tbrWatchers_Delay"
        Me.tbrWatchers_Delay.Size = New System.Drawing.Size(50, 25)
        Me.tbrWatchers_Delay.ToolTipText = "When a path has changed, how long to wait (in seconds) until processing begins; t" & _
    "his is in-case multiple changes occur within a short period of time"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel1.Text = "Delay"
        Me.ToolStripLabel1.ToolTipText = "When a path has changed, how long to wait (in seconds) until processing begins; t" & _
    "his is in-case multiple changes occur within a short period of time"
        '
        'lvwWatchers
        '
        Me.lvwWatchers.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwWatchers.CheckBoxes = True
        Me.lvwWatchers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwWatchers_Path, Me.lvwWatchers_Filters})
        Me.lvwWatchers.FullRowSelect = True
        Me.lvwWatchers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwWatchers.Location = New System.Drawing.Point(10, 11)
        Me.lvwWatchers.MultiSelect = False
        Me.lvwWatchers.Name = "lvwWatchers"
        Me.lvwWatchers.Size = New System.Drawing.Size(488, 122)
        Me.lvwWatchers.TabIndex = 0
        Me.lvwWatchers.UseCompatibleStateImageBehavior = False
        Me.lvwWatchers.View = System.Windows.Forms.View.Details
        '
        'lvwWatchers_Path
        '
        Me.lvwWatchers_Path.Text = "Path"
        Me.lvwWatchers_Path.Width = 311
        '
        'lvwWatchers_Filters
        '
        Me.lvwWatchers_Filters.Text = "Filters"
        Me.lvwWatchers_Filters.Width = 152
        '
        'labPath
        '
        Me.labPath.AutoSize = True
        Me.labPath.Enabled = False
        Me.labPath.Location = New System.Drawing.Point(5, 6)
        Me.labPath.Name = "labPath"
        Me.labPath.Size = New System.Drawing.Size(29, 13)
        Me.labPath.TabIndex = 12
        Me.labPath.Text = "Path"
        '
        'txtPath
        '
        Me.txtPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPath.CustomCharacters = CType(resources.GetObject("txtPath.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtPath.Enabled = False
        Me.txtPath.Location = New System.Drawing.Point(40, 3)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Options = FW.Forms.Controls.TextBoxEx.InputOptions.FileSystemSafeWithPaths
        Me.txtPath.Size = New System.Drawing.Size(379, 21)
        Me.txtPath.TabIndex = 0
        '
        'ctxPath
        '
        Me.ctxPath.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxPath_SourceItems})
        Me.ctxPath.Name = "ctxPath"
        Me.ctxPath.Size = New System.Drawing.Size(143, 26)
        '
        'ctxPath_SourceItems
        '
        Me.ctxPath_SourceItems.Name = "ctxPath_SourceItems"
        Me.ctxPath_SourceItems.Size = New System.Drawing.Size(142, 22)
        Me.ctxPath_SourceItems.Text = "Source Items"
        '
        'cmdPath
        '
        Me.cmdPath.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPath.Enabled = False
        Me.cmdPath.Image = My.Resources.Resources.folder1
        Me.cmdPath.Location = New System.Drawing.Point(450, 1)
        Me.cmdPath.Name = "cmdPath"
        Me.cmdPath.Size = New System.Drawing.Size(30, 25)
        Me.cmdPath.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.cmdPath, "Select a path to watch for changes...")
        Me.cmdPath.UseVisualStyleBackColor = True
        '
        'cmdPath_SourceItems
        '
        Me.cmdPath_SourceItems.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPath_SourceItems.Enabled = False
        Me.cmdPath_SourceItems.Image = My.Resources.Resources.data_copy_purple_popup
        Me.cmdPath_SourceItems.Location = New System.Drawing.Point(420, 1)
        Me.cmdPath_SourceItems.Name = "cmdPath_SourceItems"
        Me.cmdPath_SourceItems.Size = New System.Drawing.Size(30, 25)
        Me.cmdPath_SourceItems.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.cmdPath_SourceItems, "Enabled source directories within the current Profile...")
        Me.cmdPath_SourceItems.UseVisualStyleBackColor = True
        '
        'chkProperties_Filter_Size
        '
        Me.chkProperties_Filter_Size.AutoSize = True
        Me.chkProperties_Filter_Size.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProperties_Filter_Size.Location = New System.Drawing.Point(244, 103)
        Me.chkProperties_Filter_Size.Name = "chkProperties_Filter_Size"
        Me.chkProperties_Filter_Size.Size = New System.Drawing.Size(51, 18)
        Me.chkProperties_Filter_Size.TabIndex = 10
        Me.chkProperties_Filter_Size.Text = "Size"
        Me.ToolTip.SetToolTip(Me.chkProperties_Filter_Size, "The size of the file or folder")
        Me.chkProperties_Filter_Size.UseVisualStyleBackColor = True
        '
        'chkProperties_Filter_DirectoryName
        '
        Me.chkProperties_Filter_DirectoryName.AutoSize = True
        Me.chkProperties_Filter_DirectoryName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProperties_Filter_DirectoryName.Location = New System.Drawing.Point(142, 103)
        Me.chkProperties_Filter_DirectoryName.Name = "chkProperties_Filter_DirectoryName"
        Me.chkProperties_Filter_DirectoryName.Size = New System.Drawing.Size(106, 18)
        Me.chkProperties_Filter_DirectoryName.TabIndex = 9
        Me.chkProperties_Filter_DirectoryName.Text = "Directory Name"
        Me.ToolTip.SetToolTip(Me.chkProperties_Filter_DirectoryName, "The name of the directory")
        Me.chkProperties_Filter_DirectoryName.UseVisualStyleBackColor = True
        '
        'chkProperties_Filter_FileName
        '
        Me.chkProperties_Filter_FileName.AutoSize = True
        Me.chkProperties_Filter_FileName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProperties_Filter_FileName.Location = New System.Drawing.Point(58, 103)
        Me.chkProperties_Filter_FileName.Name = "chkProperties_Filter_FileName"
        Me.chkProperties_Filter_FileName.Size = New System.Drawing.Size(78, 18)
        Me.chkProperties_Filter_FileName.TabIndex = 8
        Me.chkProperties_Filter_FileName.Text = "File Name"
        Me.ToolTip.SetToolTip(Me.chkProperties_Filter_FileName, "The name of the file")
        Me.chkProperties_Filter_FileName.UseVisualStyleBackColor = True
        '
        'chkProperties_Filter_LastWrite
        '
        Me.chkProperties_Filter_LastWrite.AutoSize = True
        Me.chkProperties_Filter_LastWrite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProperties_Filter_LastWrite.Location = New System.Drawing.Point(244, 80)
        Me.chkProperties_Filter_LastWrite.Name = "chkProperties_Filter_LastWrite"
        Me.chkProperties_Filter_LastWrite.Size = New System.Drawing.Size(81, 18)
        Me.chkProperties_Filter_LastWrite.TabIndex = 7
        Me.chkProperties_Filter_LastWrite.Text = "Last Write"
        Me.ToolTip.SetToolTip(Me.chkProperties_Filter_LastWrite, "The date the file or folder last had anything written to it")
        Me.chkProperties_Filter_LastWrite.UseVisualStyleBackColor = True
        '
        'chkProperties_Filter_CreationTime
        '
        Me.chkProperties_Filter_CreationTime.AutoSize = True
        Me.chkProperties_Filter_CreationTime.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProperties_Filter_CreationTime.Location = New System.Drawing.Point(142, 80)
        Me.chkProperties_Filter_CreationTime.Name = "chkProperties_Filter_CreationTime"
        Me.chkProperties_Filter_CreationTime.Size = New System.Drawing.Size(98, 18)
        Me.chkProperties_Filter_CreationTime.TabIndex = 6
        Me.chkProperties_Filter_CreationTime.Text = "Creation Time"
        Me.ToolTip.SetToolTip(Me.chkProperties_Filter_CreationTime, "The time the file or folder was created")
        Me.chkProperties_Filter_CreationTime.UseVisualStyleBackColor = True
        '
        'chkProperties_Filter_Attributes
        '
        Me.chkProperties_Filter_Attributes.AutoSize = True
        Me.chkProperties_Filter_Attributes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProperties_Filter_Attributes.Location = New System.Drawing.Point(58, 80)
        Me.chkProperties_Filter_Attributes.Name = "chkProperties_Filter_Attributes"
        Me.chkProperties_Filter_Attributes.Size = New System.Drawing.Size(80, 18)
        Me.chkProperties_Filter_Attributes.TabIndex = 5
        Me.chkProperties_Filter_Attributes.Text = "Attributes"
        Me.ToolTip.SetToolTip(Me.chkProperties_Filter_Attributes, "The attributes of the file or folder")
        Me.chkProperties_Filter_Attributes.UseVisualStyleBackColor = True
        '
        'panelProperties
        '
        Me.panelProperties.BackColor = System.Drawing.Color.Transparent
        Me.panelProperties.Controls.Add(Me.sepProperties_ChangesToWatchFor)
        Me.panelProperties.Controls.Add(Me.labProperties_Filter)
        Me.panelProperties.Controls.Add(Me.txtProperties_Filter)
        Me.panelProperties.Controls.Add(Me.chkProperties_Filter_Size)
        Me.panelProperties.Controls.Add(Me.chkProperties_Filter_DirectoryName)
        Me.panelProperties.Controls.Add(Me.chkProperties_IncludeSubDirectories)
        Me.panelProperties.Controls.Add(Me.chkProperties_Filter_FileName)
        Me.panelProperties.Controls.Add(Me.chkProperties_Filter_LastWrite)
        Me.panelProperties.Controls.Add(Me.chkProperties_Filter_CreationTime)
        Me.panelProperties.Controls.Add(Me.chkProperties_Filter_Attributes)
        Me.panelProperties.Controls.Add(Me.txtPath)
        Me.panelProperties.Controls.Add(Me.labPath)
        Me.panelProperties.Controls.Add(Me.cmdPath)
        Me.panelProperties.Controls.Add(Me.cmdPath_SourceItems)
        Me.panelProperties.Enabled = False
        Me.panelProperties.Location = New System.Drawing.Point(15, 164)
        Me.panelProperties.Name = "panelProperties"
        Me.panelProperties.Size = New System.Drawing.Size(481, 128)
        Me.panelProperties.TabIndex = 17
        '
        'sepProperties_ChangesToWatchFor
        '
        Me.sepProperties_ChangesToWatchFor.BackColor = System.Drawing.Color.Transparent
        Me.sepProperties_ChangesToWatchFor.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepProperties_ChangesToWatchFor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepProperties_ChangesToWatchFor.Location = New System.Drawing.Point(39, 61)
        Me.sepProperties_ChangesToWatchFor.Name = "sepProperties_ChangesToWatchFor"
        Me.sepProperties_ChangesToWatchFor.Size = New System.Drawing.Size(381, 15)
        Me.sepProperties_ChangesToWatchFor.TabIndex = 25
        Me.sepProperties_ChangesToWatchFor.Text = "Changes to Watch For"
        '
        'labProperties_Filter
        '
        Me.labProperties_Filter.AutoSize = True
        Me.labProperties_Filter.Enabled = False
        Me.labProperties_Filter.Location = New System.Drawing.Point(5, 31)
        Me.labProperties_Filter.Name = "labProperties_Filter"
        Me.labProperties_Filter.Size = New System.Drawing.Size(31, 13)
        Me.labProperties_Filter.TabIndex = 24
        Me.labProperties_Filter.Text = "Filter"
        '
        'txtProperties_Filter
        '
        Me.txtProperties_Filter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProperties_Filter.Enabled = False
        Me.txtProperties_Filter.Location = New System.Drawing.Point(40, 28)
        Me.txtProperties_Filter.Name = "txtProperties_Filter"
        Me.txtProperties_Filter.Size = New System.Drawing.Size(237, 21)
        Me.txtProperties_Filter.TabIndex = 3
        '
        'chkProperties_IncludeSubDirectories
        '
        Me.chkProperties_IncludeSubDirectories.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkProperties_IncludeSubDirectories.AutoSize = True
        Me.chkProperties_IncludeSubDirectories.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkProperties_IncludeSubDirectories.Location = New System.Drawing.Point(282, 31)
        Me.chkProperties_IncludeSubDirectories.Name = "chkProperties_IncludeSubDirectories"
        Me.chkProperties_IncludeSubDirectories.Size = New System.Drawing.Size(137, 17)
        Me.chkProperties_IncludeSubDirectories.TabIndex = 4
        Me.chkProperties_IncludeSubDirectories.Text = "Include Sub-Directories"
        Me.chkProperties_IncludeSubDirectories.UseVisualStyleBackColor = True
        '
        'DirectoryWatcherTriggerSettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panelProperties)
        Me.Controls.Add(Me.tbrWatchers)
        Me.Controls.Add(Me.lvwWatchers)
        Me.Name = "DirectoryWatcherTriggerSettingsEditor"
        Me.Watermark = My.Resources.Resources.folder_flash_yellow_faded_35_
        Me.WatermarkOffset = New System.Drawing.Point(10, 10)
        Me.ctxTimeSpan_Presets.ResumeLayout(False)
        Me.tbrWatchers.ResumeLayout(False)
        Me.tbrWatchers.PerformLayout()
        Me.ctxPath.ResumeLayout(False)
        Me.panelProperties.ResumeLayout(False)
        Me.panelProperties.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ctxTimeSpan_Presets As ContextMenuStrip
    Friend WithEvents ctxTimeSpan_Presets_01 As ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_02 As ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_03 As ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_04 As ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_05 As ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_06 As ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_07 As ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_08 As ToolStripMenuItem
    Friend WithEvents tbrWatchers As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrWatchers_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrWatchers_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrWatchers_MoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrWatchers_MoveDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvwWatchers As FW.Forms.Controls.ListView
    Friend WithEvents lvwWatchers_Path As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwWatchers_Filters As System.Windows.Forms.ColumnHeader
    Friend WithEvents labPath As Label
    Friend WithEvents txtPath As FW.Forms.Controls.TextBoxEx
    Friend WithEvents ctxPath As ContextMenuStrip
    Friend WithEvents ctxPath_SourceItems As ToolStripMenuItem
    Friend WithEvents cmdPath As Button
    Friend WithEvents cmdPath_SourceItems As Button
    Friend WithEvents dlgFolder As FolderBrowserDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents panelProperties As Panel
    Friend WithEvents chkProperties_Filter_Attributes As CheckBox
    Friend WithEvents chkProperties_IncludeSubDirectories As CheckBox
    Friend WithEvents chkProperties_Filter_Size As CheckBox
    Friend WithEvents chkProperties_Filter_DirectoryName As CheckBox
    Friend WithEvents chkProperties_Filter_FileName As CheckBox
    Friend WithEvents chkProperties_Filter_LastWrite As CheckBox
    Friend WithEvents chkProperties_Filter_CreationTime As CheckBox
    Friend WithEvents labProperties_Filter As Label
    Friend WithEvents txtProperties_Filter As TextBox
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tbrWatchers_Delay As ToolStripTextBox
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents sepProperties_ChangesToWatchFor As FW.Forms.Controls.Separator
End Class
End Namespace
