Namespace Forms.Extras
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Xml.Serialization.XmlType("FS.Main.Forms.Extras.FileAttributes")> Partial Friend Class FileAttributes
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
        Me.tbrMain = New System.Windows.Forms.ToolStrip()
        Me.tbrMain_AddFiles = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrMain_ClearFiles = New System.Windows.Forms.ToolStripButton()
        Me.tbrMain_Start = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrMain_FileCount = New System.Windows.Forms.ToolStripLabel()
        Me.graHeaderShadow = New FW.Forms.Controls.SimpleGradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.dtpDateTime_LastWritten = New System.Windows.Forms.DateTimePicker()
        Me.chkDateTime_LastWritten = New System.Windows.Forms.CheckBox()
        Me.dtpDateTime_Creation = New System.Windows.Forms.DateTimePicker()
        Me.chkDateTime_Creation = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.sepDateTime = New FW.Forms.Controls.Separator()
        Me.chkNormal = New System.Windows.Forms.CheckBox()
        Me.chkTemporary = New System.Windows.Forms.CheckBox()
        Me.chkSystem = New System.Windows.Forms.CheckBox()
        Me.chkReadOnly = New System.Windows.Forms.CheckBox()
        Me.chkOffline = New System.Windows.Forms.CheckBox()
        Me.chkNotIndexed = New System.Windows.Forms.CheckBox()
        Me.chkHidden = New System.Windows.Forms.CheckBox()
        Me.chkEncrypted = New System.Windows.Forms.CheckBox()
        Me.chkCompressed = New System.Windows.Forms.CheckBox()
        Me.chkArchive = New System.Windows.Forms.CheckBox()
        Me.sepAttributeFlags = New FW.Forms.Controls.Separator()
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog()
        Me.tbrMain.SuspendLayout()
        Me.SimpleGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbrMain
        '
        Me.tbrMain.AutoSize = False
        Me.tbrMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMain_AddFiles, Me.ToolStripSeparator2, Me.tbrMain_ClearFiles, Me.tbrMain_Start, Me.ToolStripSeparator1, Me.tbrMain_FileCount})
        Me.tbrMain.Location = New System.Drawing.Point(0, 0)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(678, 25)
        Me.tbrMain.Stretch = True
        Me.tbrMain.TabIndex = 0
        Me.tbrMain.Text = "ToolStrip1"
        '
        'tbrMain_AddFiles
        '
        Me.tbrMain_AddFiles.Image = My.Resources.Resources.document_add
        Me.tbrMain_AddFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_AddFiles.Margin = New System.Windows.Forms.Padding(1, 1, 0, 2)
        Me.tbrMain_AddFiles.Name = "tbrMain_AddFiles"
        Me.tbrMain_AddFiles.Size = New System.Drawing.Size(75, 22)
        Me.tbrMain_AddFiles.Text = "Add Files"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbrMain_ClearFiles
        '
        Me.tbrMain_ClearFiles.Enabled = False
        Me.tbrMain_ClearFiles.Image = My.Resources.Resources.document_delete
        Me.tbrMain_ClearFiles.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_ClearFiles.Name = "tbrMain_ClearFiles"
        Me.tbrMain_ClearFiles.Size = New System.Drawing.Size(80, 22)
        Me.tbrMain_ClearFiles.Text = "Clear Files"
        '
        'tbrMain_Start
        '
        Me.tbrMain_Start.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMain_Start.Enabled = False
        Me.tbrMain_Start.ForeColor = System.Drawing.Color.ForestGreen
        Me.tbrMain_Start.Image = My.Resources.Resources.media_play_green1
        Me.tbrMain_Start.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Start.Margin = New System.Windows.Forms.Padding(4, 1, 0, 2)
        Me.tbrMain_Start.Name = "tbrMain_Start"
        Me.tbrMain_Start.Size = New System.Drawing.Size(51, 22)
        Me.tbrMain_Start.Text = "Start"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrMain_FileCount
        '
        Me.tbrMain_FileCount.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMain_FileCount.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbrMain_FileCount.Image = My.Resources.Resources.about1
        Me.tbrMain_FileCount.Margin = New System.Windows.Forms.Padding(5, 1, 0, 2)
        Me.tbrMain_FileCount.Name = "tbrMain_FileCount"
        Me.tbrMain_FileCount.Size = New System.Drawing.Size(59, 22)
        Me.tbrMain_FileCount.Text = "Files: 0"
        '
        'graHeaderShadow
        '
        Me.graHeaderShadow.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.graHeaderShadow.Dock = System.Windows.Forms.DockStyle.Top
        Me.graHeaderShadow.EndColor = System.Drawing.SystemColors.Control
        Me.graHeaderShadow.Location = New System.Drawing.Point(0, 25)
        Me.graHeaderShadow.Name = "graHeaderShadow"
        Me.graHeaderShadow.Size = New System.Drawing.Size(678, 5)
        Me.graHeaderShadow.StartColor = System.Drawing.Color.Silver
        Me.graHeaderShadow.TabIndex = 43
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Controls.Add(Me.dtpDateTime_LastWritten)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkDateTime_LastWritten)
        Me.SimpleGradientPanel1.Controls.Add(Me.dtpDateTime_Creation)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkDateTime_Creation)
        Me.SimpleGradientPanel1.Controls.Add(Me.Label1)
        Me.SimpleGradientPanel1.Controls.Add(Me.sepDateTime)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkNormal)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkTemporary)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkSystem)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkReadOnly)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkOffline)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkNotIndexed)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkHidden)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkEncrypted)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkCompressed)
        Me.SimpleGradientPanel1.Controls.Add(Me.chkArchive)
        Me.SimpleGradientPanel1.Controls.Add(Me.sepAttributeFlags)
        Me.SimpleGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SimpleGradientPanel1.EndColor = System.Drawing.Color.White
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(0, 30)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(678, 374)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.SystemColors.ControlLight
        Me.SimpleGradientPanel1.TabIndex = 44
        '
        'dtpDateTime_LastWritten
        '
        Me.dtpDateTime_LastWritten.CustomFormat = "HH:mm:ss, dd MMMM yyyy"
        Me.dtpDateTime_LastWritten.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTime_LastWritten.Location = New System.Drawing.Point(248, 164)
        Me.dtpDateTime_LastWritten.Name = "dtpDateTime_LastWritten"
        Me.dtpDateTime_LastWritten.Size = New System.Drawing.Size(221, 23)
        Me.dtpDateTime_LastWritten.TabIndex = 13
        '
        'chkDateTime_LastWritten
        '
        Me.chkDateTime_LastWritten.AutoSize = True
        Me.chkDateTime_LastWritten.BackColor = System.Drawing.Color.Transparent
        Me.chkDateTime_LastWritten.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDateTime_LastWritten.Location = New System.Drawing.Point(42, 165)
        Me.chkDateTime_LastWritten.Name = "chkDateTime_LastWritten"
        Me.chkDateTime_LastWritten.Size = New System.Drawing.Size(212, 20)
        Me.chkDateTime_LastWritten.TabIndex = 12
        Me.chkDateTime_LastWritten.Text = "Change Last Written Date/Time to"
        Me.chkDateTime_LastWritten.UseVisualStyleBackColor = False
        '
        'dtpDateTime_Creation
        '
        Me.dtpDateTime_Creation.CustomFormat = "HH:mm:ss, dd MMMM yyyy"
        Me.dtpDateTime_Creation.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpDateTime_Creation.Location = New System.Drawing.Point(248, 135)
        Me.dtpDateTime_Creation.Name = "dtpDateTime_Creation"
        Me.dtpDateTime_Creation.Size = New System.Drawing.Size(221, 23)
        Me.dtpDateTime_Creation.TabIndex = 11
        '
        'chkDateTime_Creation
        '
        Me.chkDateTime_Creation.AutoSize = True
        Me.chkDateTime_Creation.BackColor = System.Drawing.Color.Transparent
        Me.chkDateTime_Creation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkDateTime_Creation.Location = New System.Drawing.Point(42, 136)
        Me.chkDateTime_Creation.Name = "chkDateTime_Creation"
        Me.chkDateTime_Creation.Size = New System.Drawing.Size(194, 20)
        Me.chkDateTime_Creation.TabIndex = 10
        Me.chkDateTime_Creation.Text = "Change Creation Date/Time to"
        Me.chkDateTime_Creation.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(366, 352)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(306, 15)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Change the attributes of files; mainly for the author's use"
        '
        'sepDateTime
        '
        Me.sepDateTime.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepDateTime.BackColor = System.Drawing.Color.Transparent
        Me.sepDateTime.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepDateTime.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepDateTime.Location = New System.Drawing.Point(15, 112)
        Me.sepDateTime.Name = "sepDateTime"
        Me.sepDateTime.Size = New System.Drawing.Size(647, 18)
        Me.sepDateTime.TabIndex = 77
        Me.sepDateTime.Text = "Date && Time"
        '
        'chkNormal
        '
        Me.chkNormal.AutoSize = True
        Me.chkNormal.BackColor = System.Drawing.Color.Transparent
        Me.chkNormal.Enabled = False
        Me.chkNormal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNormal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNormal.Location = New System.Drawing.Point(410, 65)
        Me.chkNormal.Name = "chkNormal"
        Me.chkNormal.Size = New System.Drawing.Size(72, 18)
        Me.chkNormal.TabIndex = 9
        Me.chkNormal.Text = "&Normal"
        Me.chkNormal.UseVisualStyleBackColor = False
        '
        'chkTemporary
        '
        Me.chkTemporary.AutoSize = True
        Me.chkTemporary.BackColor = System.Drawing.Color.Transparent
        Me.chkTemporary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTemporary.Location = New System.Drawing.Point(315, 63)
        Me.chkTemporary.Name = "chkTemporary"
        Me.chkTemporary.Size = New System.Drawing.Size(89, 20)
        Me.chkTemporary.TabIndex = 8
        Me.chkTemporary.Text = "&Temporary"
        Me.chkTemporary.UseVisualStyleBackColor = False
        '
        'chkSystem
        '
        Me.chkSystem.AutoSize = True
        Me.chkSystem.BackColor = System.Drawing.Color.Transparent
        Me.chkSystem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSystem.Location = New System.Drawing.Point(224, 63)
        Me.chkSystem.Name = "chkSystem"
        Me.chkSystem.Size = New System.Drawing.Size(70, 20)
        Me.chkSystem.TabIndex = 7
        Me.chkSystem.Text = "&System"
        Me.chkSystem.UseVisualStyleBackColor = False
        '
        'chkReadOnly
        '
        Me.chkReadOnly.AutoSize = True
        Me.chkReadOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkReadOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReadOnly.Location = New System.Drawing.Point(120, 63)
        Me.chkReadOnly.Name = "chkReadOnly"
        Me.chkReadOnly.Size = New System.Drawing.Size(88, 20)
        Me.chkReadOnly.TabIndex = 6
        Me.chkReadOnly.Text = "&Read-Only"
        Me.chkReadOnly.UseVisualStyleBackColor = False
        '
        'chkOffline
        '
        Me.chkOffline.AutoSize = True
        Me.chkOffline.BackColor = System.Drawing.Color.Transparent
        Me.chkOffline.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOffline.Location = New System.Drawing.Point(42, 63)
        Me.chkOffline.Name = "chkOffline"
        Me.chkOffline.Size = New System.Drawing.Size(68, 20)
        Me.chkOffline.TabIndex = 5
        Me.chkOffline.Text = "&Offline"
        Me.chkOffline.UseVisualStyleBackColor = False
        '
        'chkNotIndexed
        '
        Me.chkNotIndexed.AutoSize = True
        Me.chkNotIndexed.BackColor = System.Drawing.Color.Transparent
        Me.chkNotIndexed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNotIndexed.Location = New System.Drawing.Point(410, 37)
        Me.chkNotIndexed.Name = "chkNotIndexed"
        Me.chkNotIndexed.Size = New System.Drawing.Size(96, 20)
        Me.chkNotIndexed.TabIndex = 4
        Me.chkNotIndexed.Text = "Not &Indexed"
        Me.chkNotIndexed.UseVisualStyleBackColor = False
        '
        'chkHidden
        '
        Me.chkHidden.AutoSize = True
        Me.chkHidden.BackColor = System.Drawing.Color.Transparent
        Me.chkHidden.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHidden.Location = New System.Drawing.Point(315, 37)
        Me.chkHidden.Name = "chkHidden"
        Me.chkHidden.Size = New System.Drawing.Size(71, 20)
        Me.chkHidden.TabIndex = 3
        Me.chkHidden.Text = "&Hidden"
        Me.chkHidden.UseVisualStyleBackColor = False
        '
        'chkEncrypted
        '
        Me.chkEncrypted.AutoSize = True
        Me.chkEncrypted.BackColor = System.Drawing.Color.Transparent
        Me.chkEncrypted.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEncrypted.Location = New System.Drawing.Point(224, 37)
        Me.chkEncrypted.Name = "chkEncrypted"
        Me.chkEncrypted.Size = New System.Drawing.Size(85, 20)
        Me.chkEncrypted.TabIndex = 2
        Me.chkEncrypted.Text = "&Encrypted"
        Me.chkEncrypted.UseVisualStyleBackColor = False
        '
        'chkCompressed
        '
        Me.chkCompressed.AutoSize = True
        Me.chkCompressed.BackColor = System.Drawing.Color.Transparent
        Me.chkCompressed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompressed.Location = New System.Drawing.Point(120, 37)
        Me.chkCompressed.Name = "chkCompressed"
        Me.chkCompressed.Size = New System.Drawing.Size(98, 20)
        Me.chkCompressed.TabIndex = 1
        Me.chkCompressed.Text = "&Compressed"
        Me.chkCompressed.UseVisualStyleBackColor = False
        '
        'chkArchive
        '
        Me.chkArchive.AutoSize = True
        Me.chkArchive.BackColor = System.Drawing.Color.Transparent
        Me.chkArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkArchive.Location = New System.Drawing.Point(42, 37)
        Me.chkArchive.Name = "chkArchive"
        Me.chkArchive.Size = New System.Drawing.Size(72, 20)
        Me.chkArchive.TabIndex = 0
        Me.chkArchive.Text = "&Archive"
        Me.chkArchive.UseVisualStyleBackColor = False
        '
        'sepAttributeFlags
        '
        Me.sepAttributeFlags.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepAttributeFlags.BackColor = System.Drawing.Color.Transparent
        Me.sepAttributeFlags.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepAttributeFlags.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepAttributeFlags.Location = New System.Drawing.Point(15, 15)
        Me.sepAttributeFlags.Name = "sepAttributeFlags"
        Me.sepAttributeFlags.Size = New System.Drawing.Size(647, 16)
        Me.sepAttributeFlags.TabIndex = 23
        Me.sepAttributeFlags.Text = "Attribute Flags"
        '
        'dlgFile
        '
        Me.dlgFile.Multiselect = True
        '
        'FileAttributes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(678, 404)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.graHeaderShadow)
        Me.Controls.Add(Me.tbrMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(533, 283)
        Me.Name = "FileAttributes"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "File Attributes"
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        Me.SimpleGradientPanel1.ResumeLayout(False)
        Me.SimpleGradientPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents tbrMain As ToolStrip
    Friend WithEvents tbrMain_AddFiles As ToolStripButton
    Friend WithEvents graHeaderShadow As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents tbrMain_ClearFiles As ToolStripButton
    Friend WithEvents tbrMain_FileCount As ToolStripLabel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents dlgFile As OpenFileDialog
    Friend WithEvents sepAttributeFlags As FW.Forms.Controls.Separator
    Friend WithEvents chkNotIndexed As System.Windows.Forms.CheckBox
    Friend WithEvents chkHidden As System.Windows.Forms.CheckBox
    Friend WithEvents chkEncrypted As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompressed As System.Windows.Forms.CheckBox
    Friend WithEvents chkArchive As System.Windows.Forms.CheckBox
    Friend WithEvents chkNormal As System.Windows.Forms.CheckBox
    Friend WithEvents chkTemporary As System.Windows.Forms.CheckBox
    Friend WithEvents chkSystem As System.Windows.Forms.CheckBox
    Friend WithEvents chkReadOnly As System.Windows.Forms.CheckBox
    Friend WithEvents chkOffline As System.Windows.Forms.CheckBox
    Friend WithEvents sepDateTime As FW.Forms.Controls.Separator
    Friend WithEvents tbrMain_Start As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Label1 As Label
    Friend WithEvents dtpDateTime_Creation As DateTimePicker
    Friend WithEvents chkDateTime_Creation As CheckBox
    Friend WithEvents dtpDateTime_LastWritten As DateTimePicker
    Friend WithEvents chkDateTime_LastWritten As CheckBox
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
End Class
End Namespace
