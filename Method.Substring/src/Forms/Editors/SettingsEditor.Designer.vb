Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class SettingsEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.numStartIndex = New System.Windows.Forms.NumericUpDown()
        Me.numLength = New System.Windows.Forms.NumericUpDown()
        Me.labExample3 = New System.Windows.Forms.Label()
        Me.labExample2 = New System.Windows.Forms.Label()
        Me.labExample1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.labExampleResult1 = New System.Windows.Forms.Label()
        Me.labExampleResult2 = New System.Windows.Forms.Label()
        Me.labExampleResult3 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.chkIgnoreSpaces = New System.Windows.Forms.CheckBox()
        Me.labLengthNotice = New System.Windows.Forms.Label()
        Me.cboCaptureMode = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        CType(Me.numStartIndex, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numLength, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(12, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start Position"
        Me.ToolTip.SetToolTip(Me.Label1, "Start Position|The starting position of the substring capture." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value is 1-indexed; that is, it" & _
                " starts from 1 and counts up to the length of the string.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(203, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Length"
        Me.ToolTip.SetToolTip(Me.Label2, "Capture Length|The length of the substring to capture." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Setting this value to zero (0) will capture " & _
                "the entire substring from the specified Start Position.")
        '
        'numStartIndex
        '
        Me.numStartIndex.Location = New System.Drawing.Point(89, 49)
        Me.numStartIndex.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.numStartIndex.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numStartIndex.Name = "numStartIndex"
        Me.numStartIndex.Size = New System.Drawing.Size(85, 21)
        Me.numStartIndex.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.numStartIndex, "Start Position|The starting position of the substring capture." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This value is 1-indexed; that is, it" & _
                " starts from 1 and counts up to the length of the string.")
        Me.numStartIndex.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'numLength
        '
        Me.numLength.Location = New System.Drawing.Point(249, 49)
        Me.numLength.Maximum = New Decimal(New Integer() {512, 0, 0, 0})
        Me.numLength.Name = "numLength"
        Me.numLength.Size = New System.Drawing.Size(85, 21)
        Me.numLength.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.numLength, "Capture Length|The length of the substring to capture." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Setting this value to zero (0) will capture " & _
                "the entire substring from the specified Start Position.")
        '
        'labExample3
        '
        Me.labExample3.BackColor = System.Drawing.Color.Transparent
        Me.labExample3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample3.Location = New System.Drawing.Point(18, 293)
        Me.labExample3.Name = "labExample3"
        Me.labExample3.Size = New System.Drawing.Size(204, 14)
        Me.labExample3.TabIndex = 22
        Me.labExample3.Tag = "D:\Folder\Extensionless File"
        Me.labExample3.Text = "D:\Folder\Extensionless File"
        Me.ToolTip.SetToolTip(Me.labExample3, "Click to change...")
        '
        'labExample2
        '
        Me.labExample2.BackColor = System.Drawing.Color.Transparent
        Me.labExample2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample2.Location = New System.Drawing.Point(18, 277)
        Me.labExample2.Name = "labExample2"
        Me.labExample2.Size = New System.Drawing.Size(204, 14)
        Me.labExample2.TabIndex = 21
        Me.labExample2.Tag = "D:\Music\Albums\Artist\Song Name.mp3"
        Me.labExample2.Text = "D:\Music\Albums\Artist\Song Name.mp3"
        Me.ToolTip.SetToolTip(Me.labExample2, "Click to change...")
        '
        'labExample1
        '
        Me.labExample1.BackColor = System.Drawing.Color.Transparent
        Me.labExample1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample1.Location = New System.Drawing.Point(18, 262)
        Me.labExample1.Name = "labExample1"
        Me.labExample1.Size = New System.Drawing.Size(204, 14)
        Me.labExample1.TabIndex = 20
        Me.labExample1.Tag = "C:\Example Path\Filename\a file.txt"
        Me.labExample1.Text = "C:\Example Path\Filename\a file.txt"
        Me.ToolTip.SetToolTip(Me.labExample1, "Click to change...")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 246)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Examples"
        '
        'labExampleResult1
        '
        Me.labExampleResult1.BackColor = System.Drawing.Color.Transparent
        Me.labExampleResult1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExampleResult1.Location = New System.Drawing.Point(273, 262)
        Me.labExampleResult1.Name = "labExampleResult1"
        Me.labExampleResult1.Size = New System.Drawing.Size(221, 14)
        Me.labExampleResult1.TabIndex = 23
        Me.labExampleResult1.Tag = "C:\Example Path\Filename\example.txt"
        Me.labExampleResult1.Text = "C:\Example Path\Filename\example.txt"
        '
        'labExampleResult2
        '
        Me.labExampleResult2.BackColor = System.Drawing.Color.Transparent
        Me.labExampleResult2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExampleResult2.Location = New System.Drawing.Point(273, 277)
        Me.labExampleResult2.Name = "labExampleResult2"
        Me.labExampleResult2.Size = New System.Drawing.Size(221, 14)
        Me.labExampleResult2.TabIndex = 24
        Me.labExampleResult2.Tag = "D:\Music\Albums\Artist\Song Name.mp3"
        Me.labExampleResult2.Text = "D:\Music\Albums\Artist\Song Name.mp3"
        '
        'labExampleResult3
        '
        Me.labExampleResult3.BackColor = System.Drawing.Color.Transparent
        Me.labExampleResult3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExampleResult3.Location = New System.Drawing.Point(273, 293)
        Me.labExampleResult3.Name = "labExampleResult3"
        Me.labExampleResult3.Size = New System.Drawing.Size(221, 14)
        Me.labExampleResult3.TabIndex = 25
        Me.labExampleResult3.Tag = "D:\Folder\Extensionless File"
        Me.labExampleResult3.Text = "D:\Folder\Extensionless File"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(228, 269)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        Me.ToolTip.SetToolTip(Me.PictureBox1, "[LEFT] Before | Right [AFTER]")
        '
        'chkIgnoreSpaces
        '
        Me.chkIgnoreSpaces.AutoSize = True
        Me.chkIgnoreSpaces.BackColor = System.Drawing.Color.Transparent
        Me.chkIgnoreSpaces.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIgnoreSpaces.Location = New System.Drawing.Point(15, 97)
        Me.chkIgnoreSpaces.Name = "chkIgnoreSpaces"
        Me.chkIgnoreSpaces.Size = New System.Drawing.Size(454, 18)
        Me.chkIgnoreSpaces.TabIndex = 3
        Me.chkIgnoreSpaces.Text = "&Ignore any spaces that are captured within a substring and capture the next char" & _
            "acter."
        Me.ToolTip.SetToolTip(Me.chkIgnoreSpaces, "&Ignore Spaces|If enabled, spaces will not count towards the capture length.")
        Me.chkIgnoreSpaces.UseVisualStyleBackColor = False
        '
        'labLengthNotice
        '
        Me.labLengthNotice.AutoSize = True
        Me.labLengthNotice.BackColor = System.Drawing.Color.Transparent
        Me.labLengthNotice.ForeColor = System.Drawing.SystemColors.GrayText
        Me.labLengthNotice.Location = New System.Drawing.Point(340, 52)
        Me.labLengthNotice.Name = "labLengthNotice"
        Me.labLengthNotice.Size = New System.Drawing.Size(155, 13)
        Me.labLengthNotice.TabIndex = 28
        Me.labLengthNotice.Text = "Set to 0 (zero) for entire string"
        '
        'cboCaptureMode
        '
        Me.cboCaptureMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCaptureMode.FormattingEnabled = True
        Me.cboCaptureMode.Location = New System.Drawing.Point(89, 13)
        Me.cboCaptureMode.Name = "cboCaptureMode"
        Me.cboCaptureMode.Size = New System.Drawing.Size(245, 21)
        Me.cboCaptureMode.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.cboCaptureMode, "Search Capture Mode|Which portion of a file's name should be used for capturing t" & _
                "he substring.")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(43, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 13)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "Search"
        Me.ToolTip.SetToolTip(Me.Label4, "Search Capture Mode|Which portion of a file's name should be used for capturing " & _
                "the substring.")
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
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cboCaptureMode)
        Me.Controls.Add(Me.labLengthNotice)
        Me.Controls.Add(Me.chkIgnoreSpaces)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.labExampleResult3)
        Me.Controls.Add(Me.labExampleResult2)
        Me.Controls.Add(Me.labExampleResult1)
        Me.Controls.Add(Me.labExample3)
        Me.Controls.Add(Me.labExample2)
        Me.Controls.Add(Me.labExample1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.numLength)
        Me.Controls.Add(Me.numStartIndex)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "SettingsEditor"
        Me.Watermark = Global.Method.Substring.My.Resources.Resources.font_faded256
        Me.WatermarkOffset = New System.Drawing.Point(20, 11)
        CType(Me.numStartIndex, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numLength, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents numStartIndex As System.Windows.Forms.NumericUpDown
    Friend WithEvents numLength As System.Windows.Forms.NumericUpDown
    Friend WithEvents labExample3 As System.Windows.Forms.Label
    Friend WithEvents labExample2 As System.Windows.Forms.Label
    Friend WithEvents labExample1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents labExampleResult1 As System.Windows.Forms.Label
    Friend WithEvents labExampleResult2 As System.Windows.Forms.Label
    Friend WithEvents labExampleResult3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents chkIgnoreSpaces As System.Windows.Forms.CheckBox
    Friend WithEvents labLengthNotice As System.Windows.Forms.Label
    Friend WithEvents cboCaptureMode As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx

End Class
End Namespace
