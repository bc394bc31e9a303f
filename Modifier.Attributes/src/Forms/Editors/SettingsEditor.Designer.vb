Namespace Forms.Editors
Partial Class SettingsEditor

    '''<summary>
    '''Clean up any resources being used.
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.chkAttributes_Indexed = New System.Windows.Forms.CheckBox
        Me.chkAttributes_Temporary = New System.Windows.Forms.CheckBox
        Me.chkAttributes_Offline = New System.Windows.Forms.CheckBox
        Me.chkAttributes_Archive = New System.Windows.Forms.CheckBox
        Me.chkAttributes_Compressed = New System.Windows.Forms.CheckBox
        Me.chkAttributes_Encrypted = New System.Windows.Forms.CheckBox
        Me.chkAttributes_Hidden = New System.Windows.Forms.CheckBox
        Me.chkAttributes_System = New System.Windows.Forms.CheckBox
        Me.chkAttributes_ReadOnly = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.lnkAttributes_SetAll = New System.Windows.Forms.LinkLabel
        Me.lnkAttributes_UnsetAll = New System.Windows.Forms.LinkLabel
        Me.lnkAttributes_IgnoreAll = New System.Windows.Forms.LinkLabel
        Me.ctxNameMask_NameMaskCodes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxNameMask_NameMaskCodes_FileCreated = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileAccessed = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileWritten = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ctxNameMask_NameMaskCodes_Presets = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate = New System.Windows.Forms.ToolStripMenuItem
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate = New System.Windows.Forms.ToolStripMenuItem
        Me.labAttributes = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Separator1 = New FW.Forms.Controls.Separator
        Me.labAttributesSetToIgnore = New System.Windows.Forms.Label
        Me.ctxNameMask_NameMaskCodes.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'chkAttributes_Indexed
        '
        Me.chkAttributes_Indexed.AutoSize = True
        Me.chkAttributes_Indexed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_Indexed.Location = New System.Drawing.Point(113, 79)
        Me.chkAttributes_Indexed.Name = "chkAttributes_Indexed"
        Me.chkAttributes_Indexed.Size = New System.Drawing.Size(72, 18)
        Me.chkAttributes_Indexed.TabIndex = 21
        Me.chkAttributes_Indexed.Text = "&Indexed"
        Me.chkAttributes_Indexed.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_Indexed, "The file will not be indexed by the operating system's content indexing service.")
        Me.chkAttributes_Indexed.UseVisualStyleBackColor = True
        '
        'chkAttributes_Temporary
        '
        Me.chkAttributes_Temporary.AutoSize = True
        Me.chkAttributes_Temporary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_Temporary.Location = New System.Drawing.Point(254, 79)
        Me.chkAttributes_Temporary.Name = "chkAttributes_Temporary"
        Me.chkAttributes_Temporary.Size = New System.Drawing.Size(84, 18)
        Me.chkAttributes_Temporary.TabIndex = 23
        Me.chkAttributes_Temporary.Text = "&Temporary"
        Me.chkAttributes_Temporary.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_Temporary, resources.GetString("chkAttributes_Temporary.ToolTip"))
        Me.chkAttributes_Temporary.UseVisualStyleBackColor = True
        '
        'chkAttributes_Offline
        '
        Me.chkAttributes_Offline.AutoSize = True
        Me.chkAttributes_Offline.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_Offline.Location = New System.Drawing.Point(189, 79)
        Me.chkAttributes_Offline.Name = "chkAttributes_Offline"
        Me.chkAttributes_Offline.Size = New System.Drawing.Size(64, 18)
        Me.chkAttributes_Offline.TabIndex = 22
        Me.chkAttributes_Offline.Text = "&Offline"
        Me.chkAttributes_Offline.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_Offline, "The file is offline. The data of the file is not immediately available.")
        Me.chkAttributes_Offline.UseVisualStyleBackColor = True
        '
        'chkAttributes_Archive
        '
        Me.chkAttributes_Archive.AutoSize = True
        Me.chkAttributes_Archive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_Archive.Location = New System.Drawing.Point(393, 79)
        Me.chkAttributes_Archive.Name = "chkAttributes_Archive"
        Me.chkAttributes_Archive.Size = New System.Drawing.Size(68, 18)
        Me.chkAttributes_Archive.TabIndex = 24
        Me.chkAttributes_Archive.Text = "&Archive"
        Me.chkAttributes_Archive.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_Archive, "The file is a candidate for backup or removal.")
        Me.chkAttributes_Archive.UseVisualStyleBackColor = True
        '
        'chkAttributes_Compressed
        '
        Me.chkAttributes_Compressed.AutoSize = True
        Me.chkAttributes_Compressed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_Compressed.Location = New System.Drawing.Point(393, 54)
        Me.chkAttributes_Compressed.Name = "chkAttributes_Compressed"
        Me.chkAttributes_Compressed.Size = New System.Drawing.Size(91, 18)
        Me.chkAttributes_Compressed.TabIndex = 20
        Me.chkAttributes_Compressed.Text = "&Compressed"
        Me.chkAttributes_Compressed.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_Compressed, "The file is compressed.")
        Me.chkAttributes_Compressed.UseVisualStyleBackColor = True
        '
        'chkAttributes_Encrypted
        '
        Me.chkAttributes_Encrypted.AutoSize = True
        Me.chkAttributes_Encrypted.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_Encrypted.Location = New System.Drawing.Point(318, 54)
        Me.chkAttributes_Encrypted.Name = "chkAttributes_Encrypted"
        Me.chkAttributes_Encrypted.Size = New System.Drawing.Size(81, 18)
        Me.chkAttributes_Encrypted.TabIndex = 19
        Me.chkAttributes_Encrypted.Text = "&Encrypted"
        Me.chkAttributes_Encrypted.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_Encrypted, "The file or directory is encrypted. This means that all data in the file is encry" & _
                "pted.")
        Me.chkAttributes_Encrypted.UseVisualStyleBackColor = True
        '
        'chkAttributes_Hidden
        '
        Me.chkAttributes_Hidden.AutoSize = True
        Me.chkAttributes_Hidden.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_Hidden.Location = New System.Drawing.Point(254, 54)
        Me.chkAttributes_Hidden.Name = "chkAttributes_Hidden"
        Me.chkAttributes_Hidden.Size = New System.Drawing.Size(65, 18)
        Me.chkAttributes_Hidden.TabIndex = 18
        Me.chkAttributes_Hidden.Text = "&Hidden"
        Me.chkAttributes_Hidden.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_Hidden, "The file is hidden, and thus is not included in an ordinary directory listing.")
        Me.chkAttributes_Hidden.UseVisualStyleBackColor = True
        '
        'chkAttributes_System
        '
        Me.chkAttributes_System.AutoSize = True
        Me.chkAttributes_System.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_System.Location = New System.Drawing.Point(189, 54)
        Me.chkAttributes_System.Name = "chkAttributes_System"
        Me.chkAttributes_System.Size = New System.Drawing.Size(67, 18)
        Me.chkAttributes_System.TabIndex = 17
        Me.chkAttributes_System.Text = "&System"
        Me.chkAttributes_System.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_System, "The file is a system file. That is, the file is part of the operating system or i" & _
                "s used exclusively by the operating system.")
        Me.chkAttributes_System.UseVisualStyleBackColor = True
        '
        'chkAttributes_ReadOnly
        '
        Me.chkAttributes_ReadOnly.AutoSize = True
        Me.chkAttributes_ReadOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAttributes_ReadOnly.Location = New System.Drawing.Point(113, 55)
        Me.chkAttributes_ReadOnly.Name = "chkAttributes_ReadOnly"
        Me.chkAttributes_ReadOnly.Size = New System.Drawing.Size(79, 18)
        Me.chkAttributes_ReadOnly.TabIndex = 16
        Me.chkAttributes_ReadOnly.Text = "&ReadOnly"
        Me.chkAttributes_ReadOnly.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkAttributes_ReadOnly, "The file is read-only.")
        Me.chkAttributes_ReadOnly.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label2.Location = New System.Drawing.Point(31, 155)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(439, 18)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Here is what the above checkbox states represent."
        Me.ToolTip.SetToolTip(Me.Label2, "Hello, You!|How are you? Having a good day? Lovely!")
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoCheck = False
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Checked = True
        Me.CheckBox1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox1.Location = New System.Drawing.Point(96, 182)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(127, 18)
        Me.CheckBox1.TabIndex = 28
        Me.CheckBox1.Text = "The attribute is set."
        Me.CheckBox1.ThreeState = True
        Me.ToolTip.SetToolTip(Me.CheckBox1, "Set|This checkbox represents an attribute that is set (modified).")
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoCheck = False
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Checked = True
        Me.CheckBox2.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.CheckBox2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox2.Location = New System.Drawing.Point(96, 206)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(218, 18)
        Me.CheckBox2.TabIndex = 29
        Me.CheckBox2.Text = "The attribute is ignored (not modified)."
        Me.CheckBox2.ThreeState = True
        Me.ToolTip.SetToolTip(Me.CheckBox2, "Set|This checkbox represents an attribute that is set (the attribute is applied)" & _
                ".")
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoCheck = False
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.CheckBox3.Location = New System.Drawing.Point(96, 230)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(200, 18)
        Me.CheckBox3.TabIndex = 30
        Me.CheckBox3.Text = "The attribute is cleared (removed)."
        Me.CheckBox3.ThreeState = True
        Me.ToolTip.SetToolTip(Me.CheckBox3, "Unset|This checkbox represents an attribute that is unset (the attribute is remo" & _
                "ved).")
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'lnkAttributes_SetAll
        '
        Me.lnkAttributes_SetAll.AutoSize = True
        Me.lnkAttributes_SetAll.BackColor = System.Drawing.Color.Transparent
        Me.lnkAttributes_SetAll.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAttributes_SetAll.Location = New System.Drawing.Point(408, 108)
        Me.lnkAttributes_SetAll.Name = "lnkAttributes_SetAll"
        Me.lnkAttributes_SetAll.Size = New System.Drawing.Size(22, 13)
        Me.lnkAttributes_SetAll.TabIndex = 31
        Me.lnkAttributes_SetAll.TabStop = True
        Me.lnkAttributes_SetAll.Text = "set"
        Me.ToolTip.SetToolTip(Me.lnkAttributes_SetAll, "Set|Set all attributes; modify all attributes on all files." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'lnkAttributes_UnsetAll
        '
        Me.lnkAttributes_UnsetAll.AutoSize = True
        Me.lnkAttributes_UnsetAll.BackColor = System.Drawing.Color.Transparent
        Me.lnkAttributes_UnsetAll.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAttributes_UnsetAll.Location = New System.Drawing.Point(436, 108)
        Me.lnkAttributes_UnsetAll.Name = "lnkAttributes_UnsetAll"
        Me.lnkAttributes_UnsetAll.Size = New System.Drawing.Size(34, 13)
        Me.lnkAttributes_UnsetAll.TabIndex = 32
        Me.lnkAttributes_UnsetAll.TabStop = True
        Me.lnkAttributes_UnsetAll.Text = "unset"
        Me.ToolTip.SetToolTip(Me.lnkAttributes_UnsetAll, "Unset|Unset all attributes; disable all attributes on all files." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        '
        'lnkAttributes_IgnoreAll
        '
        Me.lnkAttributes_IgnoreAll.AutoSize = True
        Me.lnkAttributes_IgnoreAll.BackColor = System.Drawing.Color.Transparent
        Me.lnkAttributes_IgnoreAll.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkAttributes_IgnoreAll.Location = New System.Drawing.Point(365, 108)
        Me.lnkAttributes_IgnoreAll.Name = "lnkAttributes_IgnoreAll"
        Me.lnkAttributes_IgnoreAll.Size = New System.Drawing.Size(37, 13)
        Me.lnkAttributes_IgnoreAll.TabIndex = 33
        Me.lnkAttributes_IgnoreAll.TabStop = True
        Me.lnkAttributes_IgnoreAll.Text = "ignore"
        Me.ToolTip.SetToolTip(Me.lnkAttributes_IgnoreAll, "Ignore|Ignore all attributes; do not modify any attributes on any files.")
        '
        'ctxNameMask_NameMaskCodes
        '
        Me.ctxNameMask_NameMaskCodes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileCreated, Me.ctxNameMask_NameMaskCodes_FileAccessed, Me.ctxNameMask_NameMaskCodes_FileWritten, Me.ctxNameMask_NameMaskCodes_Separator1, Me.ctxNameMask_NameMaskCodes_Presets})
        Me.ctxNameMask_NameMaskCodes.Name = "ctxNameMask_NameMaskCodes"
        Me.ctxNameMask_NameMaskCodes.Size = New System.Drawing.Size(169, 98)
        '
        'ctxNameMask_NameMaskCodes_FileCreated
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileCreated_Year, Me.ctxNameMask_NameMaskCodes_FileCreated_Month, Me.ctxNameMask_NameMaskCodes_FileCreated_Day, Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1, Me.ctxNameMask_NameMaskCodes_FileCreated_Hour, Me.ctxNameMask_NameMaskCodes_FileCreated_Minute, Me.ctxNameMask_NameMaskCodes_FileCreated_Second})
        Me.ctxNameMask_NameMaskCodes_FileCreated.Name = "ctxNameMask_NameMaskCodes_FileCreated"
        Me.ctxNameMask_NameMaskCodes_FileCreated.Size = New System.Drawing.Size(168, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated.Text = "File Created"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Year
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Name = "ctxNameMask_NameMaskCodes_FileCreated_Year"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Tag = "%CREATED_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Text = "Year"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Month
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Name = "ctxNameMask_NameMaskCodes_FileCreated_Month"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Tag = "%CREATED_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Day
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Name = "ctxNameMask_NameMaskCodes_FileCreated_Day"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Tag = "%CREATED_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1.Name = "ctxNameMask_NameMaskCodes_FileCreated_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1.Size = New System.Drawing.Size(110, 6)
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Hour
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Name = "ctxNameMask_NameMaskCodes_FileCreated_Hour"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Tag = "%CREATED_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Text = "Hour"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Minute
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Name = "ctxNameMask_NameMaskCodes_FileCreated_Minute"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Tag = "%CREATED_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Text = "Minute"
        '
        'ctxNameMask_NameMaskCodes_FileCreated_Second
        '
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Name = "ctxNameMask_NameMaskCodes_FileCreated_Second"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Tag = "%CREATED_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Text = "Second"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileAccessed_Year, Me.ctxNameMask_NameMaskCodes_FileAccessed_Month, Me.ctxNameMask_NameMaskCodes_FileAccessed_Day, Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1, Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour, Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute, Me.ctxNameMask_NameMaskCodes_FileAccessed_Second})
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Name = "ctxNameMask_NameMaskCodes_FileAccessed"
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Size = New System.Drawing.Size(168, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Text = "File Last Accessed"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Year
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Year"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Tag = "%ACCESSED_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Text = "Year"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Month
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Month"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Tag = "%ACCESSED_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Day
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Day"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Tag = "%ACCESSED_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1.Size = New System.Drawing.Size(110, 6)
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Hour
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Hour"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Tag = "%ACCESSED_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Text = "Hour"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Minute
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Minute"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Tag = "%ACCESSED_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Text = "Minute"
        '
        'ctxNameMask_NameMaskCodes_FileAccessed_Second
        '
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Second"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Tag = "%ACCESSED_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Text = "Second"
        '
        'ctxNameMask_NameMaskCodes_FileWritten
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileWritten_Year, Me.ctxNameMask_NameMaskCodes_FileWritten_Month, Me.ctxNameMask_NameMaskCodes_FileWritten_Day, Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1, Me.ctxNameMask_NameMaskCodes_FileWritten_Hour, Me.ctxNameMask_NameMaskCodes_FileWritten_Minute, Me.ctxNameMask_NameMaskCodes_FileWritten_Second})
        Me.ctxNameMask_NameMaskCodes_FileWritten.Name = "ctxNameMask_NameMaskCodes_FileWritten"
        Me.ctxNameMask_NameMaskCodes_FileWritten.Size = New System.Drawing.Size(168, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten.Text = "File Last Written"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Year
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Name = "ctxNameMask_NameMaskCodes_FileWritten_Year"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Tag = "%WRITTEN_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Text = "Year"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Month
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Name = "ctxNameMask_NameMaskCodes_FileWritten_Month"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Tag = "%WRITTEN_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Text = "Month"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Day
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Name = "ctxNameMask_NameMaskCodes_FileWritten_Day"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Tag = "%WRITTEN_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Text = "Day"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1.Name = "ctxNameMask_NameMaskCodes_FileWritten_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1.Size = New System.Drawing.Size(110, 6)
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Hour
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Name = "ctxNameMask_NameMaskCodes_FileWritten_Hour"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Tag = "%WRITTEN_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Text = "Hour"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Minute
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Name = "ctxNameMask_NameMaskCodes_FileWritten_Minute"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Tag = "%WRITTEN_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Text = "Minute"
        '
        'ctxNameMask_NameMaskCodes_FileWritten_Second
        '
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Name = "ctxNameMask_NameMaskCodes_FileWritten_Second"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Tag = "%WRITTEN_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Text = "Second"
        '
        'ctxNameMask_NameMaskCodes_Separator1
        '
        Me.ctxNameMask_NameMaskCodes_Separator1.Name = "ctxNameMask_NameMaskCodes_Separator1"
        Me.ctxNameMask_NameMaskCodes_Separator1.Size = New System.Drawing.Size(165, 6)
        '
        'ctxNameMask_NameMaskCodes_Presets
        '
        Me.ctxNameMask_NameMaskCodes_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate, Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate, Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate})
        Me.ctxNameMask_NameMaskCodes_Presets.Name = "ctxNameMask_NameMaskCodes_Presets"
        Me.ctxNameMask_NameMaskCodes_Presets.Size = New System.Drawing.Size(168, 22)
        Me.ctxNameMask_NameMaskCodes_Presets.Text = "Presets"
        '
        'ctxNameMask_NameMaskCodes_Presets_CreatedDate
        '
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Name = "ctxNameMask_NameMaskCodes_Presets_CreatedDate"
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Size = New System.Drawing.Size(147, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Tag = "%CREATED_YEAR%-%CREATED_MONTH%-%CREATED_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Text = "Created Date"
        '
        'ctxNameMask_NameMaskCodes_Presets_LastAccessedDate
        '
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Name = "ctxNameMask_NameMaskCodes_Presets_LastAccessedDate"
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Size = New System.Drawing.Size(147, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Tag = "%ACCESSED_YEAR%-%ACCESSED_MONTH%-%ACCESSED_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Text = "Last Accessed"
        '
        'ctxNameMask_NameMaskCodes_Presets_LastWrittenDate
        '
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Name = "ctxNameMask_NameMaskCodes_Presets_LastWrittenDate"
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Size = New System.Drawing.Size(147, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Tag = "%WRITTEN_YEAR%-%WRITTEN_MONTH%-%WRITTEN_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Text = "Last Written"
        '
        'labAttributes
        '
        Me.labAttributes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.labAttributes.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labAttributes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labAttributes.Location = New System.Drawing.Point(26, 56)
        Me.labAttributes.Name = "labAttributes"
        Me.labAttributes.Size = New System.Drawing.Size(75, 14)
        Me.labAttributes.TabIndex = 25
        Me.labAttributes.Text = "Attributes"
        Me.labAttributes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.Highlight
        Me.Label1.Location = New System.Drawing.Point(31, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(439, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "All files matched by the current Method will have their attributes changed to the" & _
            " following:"
        '
        'Separator1
        '
        Me.Separator1.BackColor = System.Drawing.Color.Transparent
        Me.Separator1.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator1.Location = New System.Drawing.Point(367, 123)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(99, 4)
        Me.Separator1.TabIndex = 34
        '
        'labAttributesSetToIgnore
        '
        Me.labAttributesSetToIgnore.BackColor = System.Drawing.Color.Transparent
        Me.labAttributesSetToIgnore.Image = My.Resources.Resources.sign_warning
        Me.labAttributesSetToIgnore.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.labAttributesSetToIgnore.Location = New System.Drawing.Point(79, 287)
        Me.labAttributesSetToIgnore.Name = "labAttributesSetToIgnore"
        Me.labAttributesSetToIgnore.Size = New System.Drawing.Size(342, 19)
        Me.labAttributesSetToIgnore.TabIndex = 35
        Me.labAttributesSetToIgnore.Text = "All attributes are set to Ignore; this Modifier won't affect any files"
        Me.labAttributesSetToIgnore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labAttributesSetToIgnore.Visible = False
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.labAttributesSetToIgnore)
        Me.Controls.Add(Me.lnkAttributes_IgnoreAll)
        Me.Controls.Add(Me.lnkAttributes_UnsetAll)
        Me.Controls.Add(Me.lnkAttributes_SetAll)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkAttributes_Indexed)
        Me.Controls.Add(Me.chkAttributes_Temporary)
        Me.Controls.Add(Me.chkAttributes_Offline)
        Me.Controls.Add(Me.chkAttributes_Archive)
        Me.Controls.Add(Me.chkAttributes_Compressed)
        Me.Controls.Add(Me.chkAttributes_Encrypted)
        Me.Controls.Add(Me.chkAttributes_Hidden)
        Me.Controls.Add(Me.chkAttributes_System)
        Me.Controls.Add(Me.chkAttributes_ReadOnly)
        Me.Controls.Add(Me.labAttributes)
        Me.Controls.Add(Me.Separator1)
        Me.Name = "SettingsEditor"
        Me.Watermark = My.Resources.Resources.text_list_bullets_faded
        Me.WatermarkOffset = New System.Drawing.Point(-10, 0)
        Me.ctxNameMask_NameMaskCodes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents ctxNameMask_NameMaskCodes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxNameMask_NameMaskCodes_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_CreatedDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_LastAccessedDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_LastWrittenDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkAttributes_Indexed As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes_Temporary As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes_Offline As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes_Archive As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes_Compressed As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes_Encrypted As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes_Hidden As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes_System As System.Windows.Forms.CheckBox
    Friend WithEvents chkAttributes_ReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents labAttributes As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents lnkAttributes_SetAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAttributes_UnsetAll As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkAttributes_IgnoreAll As System.Windows.Forms.LinkLabel
    Friend WithEvents Separator1 As FW.Forms.Controls.Separator
    Friend WithEvents labAttributesSetToIgnore As System.Windows.Forms.Label

End Class
End Namespace
