Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.ComponentModel.ToolboxItem(False)> _
Partial Friend Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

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
        Me.labPath = New System.Windows.Forms.Label()
        Me.cboPath = New System.Windows.Forms.ComboBox()
        Me.cboFilename = New System.Windows.Forms.ComboBox()
        Me.labFilename = New System.Windows.Forms.Label()
        Me.cboExtension = New System.Windows.Forms.ComboBox()
        Me.labExtension = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.labExample1 = New System.Windows.Forms.Label()
        Me.labForceLower = New System.Windows.Forms.Label()
        Me.txtForceLower = New System.Windows.Forms.TextBox()
        Me.txtForceUpper = New System.Windows.Forms.TextBox()
        Me.labForceUpper = New System.Windows.Forms.Label()
        Me.Separator1 = New FW.Forms.Controls.Separator()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.labExample2 = New System.Windows.Forms.Label()
        Me.labExample3 = New System.Windows.Forms.Label()
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'labPath
        '
        Me.labPath.AutoSize = True
        Me.labPath.BackColor = System.Drawing.Color.Transparent
        Me.labPath.Location = New System.Drawing.Point(16, 14)
        Me.labPath.Name = "labPath"
        Me.labPath.Size = New System.Drawing.Size(29, 13)
        Me.labPath.TabIndex = 0
        Me.labPath.Text = "Path"
        Me.ToolTip.SetToolTip(Me.labPath, "Path|The casing to apply to the path portion of the destination item.")
        '
        'cboPath
        '
        Me.cboPath.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPath.FormattingEnabled = True
        Me.cboPath.Location = New System.Drawing.Point(19, 30)
        Me.cboPath.Name = "cboPath"
        Me.cboPath.Size = New System.Drawing.Size(143, 21)
        Me.cboPath.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.cboPath, "Path|The casing to apply to the path portion of the destination item.")
        '
        'cboFilename
        '
        Me.cboFilename.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilename.FormattingEnabled = True
        Me.cboFilename.Location = New System.Drawing.Point(180, 30)
        Me.cboFilename.Name = "cboFilename"
        Me.cboFilename.Size = New System.Drawing.Size(143, 21)
        Me.cboFilename.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.cboFilename, "Filename|The casing to apply to the filename portion of the destination item." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This EXCLUDES t" & _
                "he extension of the file.")
        '
        'labFilename
        '
        Me.labFilename.AutoSize = True
        Me.labFilename.BackColor = System.Drawing.Color.Transparent
        Me.labFilename.Location = New System.Drawing.Point(178, 14)
        Me.labFilename.Name = "labFilename"
        Me.labFilename.Size = New System.Drawing.Size(49, 13)
        Me.labFilename.TabIndex = 2
        Me.labFilename.Text = "Filename"
        Me.ToolTip.SetToolTip(Me.labFilename, "Filename|The casing to apply to the filename portion of the destination item." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This EXCLUDES t" & _
                "he extension of the file.")
        '
        'cboExtension
        '
        Me.cboExtension.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboExtension.FormattingEnabled = True
        Me.cboExtension.Location = New System.Drawing.Point(339, 30)
        Me.cboExtension.Name = "cboExtension"
        Me.cboExtension.Size = New System.Drawing.Size(143, 21)
        Me.cboExtension.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.cboExtension, "Extension|The casing to apply to the extension portion of the destination item.")
        '
        'labExtension
        '
        Me.labExtension.AutoSize = True
        Me.labExtension.BackColor = System.Drawing.Color.Transparent
        Me.labExtension.Location = New System.Drawing.Point(337, 14)
        Me.labExtension.Name = "labExtension"
        Me.labExtension.Size = New System.Drawing.Size(54, 13)
        Me.labExtension.TabIndex = 4
        Me.labExtension.Text = "Extension"
        Me.ToolTip.SetToolTip(Me.labExtension, "Extension|The casing to apply to the extension portion of the destination item.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(42, 209)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Examples"
        '
        'labExample1
        '
        Me.labExample1.BackColor = System.Drawing.Color.Transparent
        Me.labExample1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample1.Location = New System.Drawing.Point(53, 225)
        Me.labExample1.Name = "labExample1"
        Me.labExample1.Size = New System.Drawing.Size(429, 14)
        Me.labExample1.TabIndex = 7
        Me.labExample1.Tag = "C:\Example\Path\and\Filename\casing\example.txt"
        Me.labExample1.Text = "C:\Example\Path\and\Filename\casing\example.txt"
        Me.ToolTip.SetToolTip(Me.labExample1, "Click to modify the example...")
        '
        'labForceLower
        '
        Me.labForceLower.AutoSize = True
        Me.labForceLower.BackColor = System.Drawing.Color.Transparent
        Me.labForceLower.Location = New System.Drawing.Point(65, 124)
        Me.labForceLower.Name = "labForceLower"
        Me.labForceLower.Size = New System.Drawing.Size(66, 13)
        Me.labForceLower.TabIndex = 8
        Me.labForceLower.Text = "Force Lower"
        Me.ToolTip.SetToolTip(Me.labForceLower, "Force Lowercase|Any substrings that are matched will be forced to lowercase.")
        '
        'txtForceLower
        '
        Me.txtForceLower.Location = New System.Drawing.Point(137, 121)
        Me.txtForceLower.Name = "txtForceLower"
        Me.txtForceLower.Size = New System.Drawing.Size(275, 21)
        Me.txtForceLower.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.txtForceLower, "Force Lowercase|Any substrings that are matched will be forced to lowercase.")
        '
        'txtForceUpper
        '
        Me.txtForceUpper.Location = New System.Drawing.Point(137, 148)
        Me.txtForceUpper.Name = "txtForceUpper"
        Me.txtForceUpper.Size = New System.Drawing.Size(275, 21)
        Me.txtForceUpper.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.txtForceUpper, "Force Uppercase|Any substrings that are matched will be forced to uppercase.")
        '
        'labForceUpper
        '
        Me.labForceUpper.AutoSize = True
        Me.labForceUpper.BackColor = System.Drawing.Color.Transparent
        Me.labForceUpper.Location = New System.Drawing.Point(65, 151)
        Me.labForceUpper.Name = "labForceUpper"
        Me.labForceUpper.Size = New System.Drawing.Size(66, 13)
        Me.labForceUpper.TabIndex = 10
        Me.labForceUpper.Text = "Force Upper"
        Me.ToolTip.SetToolTip(Me.labForceUpper, "Force Uppercase|Any substrings that are matched will be forced to uppercase.")
        '
        'Separator1
        '
        Me.Separator1.BackColor = System.Drawing.Color.Transparent
        Me.Separator1.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Separator1.Location = New System.Drawing.Point(19, 63)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.SeparatorCustomColor = System.Drawing.SystemColors.AppWorkspace
        Me.Separator1.SeparatorStyle = FW.Forms.Controls.Separator.StyleFlag.Etched
        Me.Separator1.Size = New System.Drawing.Size(464, 6)
        Me.Separator1.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label4.Location = New System.Drawing.Point(165, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(11, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "\"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label5.Location = New System.Drawing.Point(326, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(11, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "."
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label6.Location = New System.Drawing.Point(42, 78)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(440, 34)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Force the casing of certain characters found within the full path, filename, and " & _
            "extension. Separate multiple substrings with the | pipe character."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.about
        Me.PictureBox1.Location = New System.Drawing.Point(22, 77)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 16
        Me.PictureBox1.TabStop = False
        '
        'labExample2
        '
        Me.labExample2.BackColor = System.Drawing.Color.Transparent
        Me.labExample2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample2.Location = New System.Drawing.Point(53, 240)
        Me.labExample2.Name = "labExample2"
        Me.labExample2.Size = New System.Drawing.Size(429, 14)
        Me.labExample2.TabIndex = 17
        Me.labExample2.Tag = "D:\Media\Music\Albums\Title - Artist\Song Name.MP3"
        Me.labExample2.Text = "D:\Media\Music\Albums\Title - Artist\Song Name.MP3"
        Me.ToolTip.SetToolTip(Me.labExample2, "Click to modify the example...")
        '
        'labExample3
        '
        Me.labExample3.BackColor = System.Drawing.Color.Transparent
        Me.labExample3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample3.Location = New System.Drawing.Point(53, 256)
        Me.labExample3.Name = "labExample3"
        Me.labExample3.Size = New System.Drawing.Size(429, 14)
        Me.labExample3.TabIndex = 18
        Me.labExample3.Tag = "D:\Folder\Extensionless File"
        Me.labExample3.Text = "D:\Folder\Extensionless File"
        Me.ToolTip.SetToolTip(Me.labExample3, "Click to modify the example...")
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
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.labExample3)
        Me.Controls.Add(Me.labExample2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtForceUpper)
        Me.Controls.Add(Me.labForceUpper)
        Me.Controls.Add(Me.txtForceLower)
        Me.Controls.Add(Me.labForceLower)
        Me.Controls.Add(Me.labExample1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboExtension)
        Me.Controls.Add(Me.labExtension)
        Me.Controls.Add(Me.labFilename)
        Me.Controls.Add(Me.cboPath)
        Me.Controls.Add(Me.labPath)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Separator1)
        Me.Controls.Add(Me.cboFilename)
        Me.Controls.Add(Me.Label5)
        Me.Name = "SettingsEditor"
        Me.Watermark = My.Resources.Resources.text_normal_faded256
        Me.WatermarkOffset = New System.Drawing.Point(-50, -40)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents labPath As System.Windows.Forms.Label
    Friend WithEvents cboPath As System.Windows.Forms.ComboBox
    Friend WithEvents cboFilename As System.Windows.Forms.ComboBox
    Friend WithEvents labFilename As System.Windows.Forms.Label
    Friend WithEvents cboExtension As System.Windows.Forms.ComboBox
    Friend WithEvents labExtension As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labExample1 As System.Windows.Forms.Label
    Friend WithEvents labForceLower As System.Windows.Forms.Label
    Friend WithEvents txtForceLower As System.Windows.Forms.TextBox
    Friend WithEvents txtForceUpper As System.Windows.Forms.TextBox
    Friend WithEvents labForceUpper As System.Windows.Forms.Label
    Friend WithEvents Separator1 As FW.Forms.Controls.Separator
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents labExample2 As System.Windows.Forms.Label
    Friend WithEvents labExample3 As System.Windows.Forms.Label
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
End Class
End Namespace
