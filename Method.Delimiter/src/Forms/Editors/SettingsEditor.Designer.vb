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
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.labDelimiter = New System.Windows.Forms.Label()
        Me.txtDelimiter = New System.Windows.Forms.TextBox()
        Me.cboMatchType = New FW.Forms.Controls.ComboBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.labExampleResult3 = New System.Windows.Forms.Label()
        Me.labExampleResult2 = New System.Windows.Forms.Label()
        Me.labExampleResult1 = New System.Windows.Forms.Label()
        Me.labExample3 = New System.Windows.Forms.Label()
        Me.labExample2 = New System.Windows.Forms.Label()
        Me.labExample1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkIncludeDelimiter = New System.Windows.Forms.CheckBox()
        Me.labRegexError = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTipEx
        '
        Me.ToolTipEx.AutoPopDelay = 32766
        Me.ToolTipEx.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTipEx.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.ToolTipEx.InitialDelay = 500
        Me.ToolTipEx.OwnerDraw = True
        Me.ToolTipEx.ReshowDelay = 100
        Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'labDelimiter
        '
        Me.labDelimiter.AutoSize = True
        Me.labDelimiter.Location = New System.Drawing.Point(34, 22)
        Me.labDelimiter.Name = "labDelimiter"
        Me.labDelimiter.Size = New System.Drawing.Size(48, 13)
        Me.labDelimiter.TabIndex = 0
        Me.labDelimiter.Text = "&Delimiter"
        '
        'txtDelimiter
        '
        Me.txtDelimiter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDelimiter.Location = New System.Drawing.Point(90, 19)
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.Size = New System.Drawing.Size(392, 21)
        Me.txtDelimiter.TabIndex = 1
        '
        'cboMatchType
        '
        Me.cboMatchType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMatchType.BackColor = System.Drawing.Color.White
        Me.cboMatchType.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboMatchType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboMatchType.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboMatchType.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboMatchType.DropDownHeight = 300
        Me.cboMatchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMatchType.FormattingEnabled = True
        Me.cboMatchType.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboMatchType.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Vista
        Me.cboMatchType.IntegralHeight = False
        Me.cboMatchType.Location = New System.Drawing.Point(90, 46)
        Me.cboMatchType.Name = "cboMatchType"
        Me.cboMatchType.Size = New System.Drawing.Size(392, 22)
        Me.cboMatchType.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(19, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "&Match Type"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(228, 269)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'labExampleResult3
        '
        Me.labExampleResult3.BackColor = System.Drawing.Color.Transparent
        Me.labExampleResult3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExampleResult3.Location = New System.Drawing.Point(273, 293)
        Me.labExampleResult3.Name = "labExampleResult3"
        Me.labExampleResult3.Size = New System.Drawing.Size(221, 14)
        Me.labExampleResult3.TabIndex = 33
        Me.labExampleResult3.Tag = "D:\Folder\Extensionless File"
        Me.labExampleResult3.Text = "D:\Folder\Extensionless File"
        '
        'labExampleResult2
        '
        Me.labExampleResult2.BackColor = System.Drawing.Color.Transparent
        Me.labExampleResult2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExampleResult2.Location = New System.Drawing.Point(273, 277)
        Me.labExampleResult2.Name = "labExampleResult2"
        Me.labExampleResult2.Size = New System.Drawing.Size(221, 14)
        Me.labExampleResult2.TabIndex = 32
        Me.labExampleResult2.Tag = "D:\Music\Albums\Artist\Song Name.mp3"
        Me.labExampleResult2.Text = "D:\Music\Albums\Artist\Song Name.mp3"
        '
        'labExampleResult1
        '
        Me.labExampleResult1.BackColor = System.Drawing.Color.Transparent
        Me.labExampleResult1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExampleResult1.Location = New System.Drawing.Point(273, 262)
        Me.labExampleResult1.Name = "labExampleResult1"
        Me.labExampleResult1.Size = New System.Drawing.Size(221, 14)
        Me.labExampleResult1.TabIndex = 31
        Me.labExampleResult1.Tag = "C:\Example Path\Filename\example.txt"
        Me.labExampleResult1.Text = "C:\Example Path\Filename\example.txt"
        '
        'labExample3
        '
        Me.labExample3.BackColor = System.Drawing.Color.Transparent
        Me.labExample3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample3.Location = New System.Drawing.Point(18, 293)
        Me.labExample3.Name = "labExample3"
        Me.labExample3.Size = New System.Drawing.Size(204, 14)
        Me.labExample3.TabIndex = 30
        Me.labExample3.Tag = "D:\Folder\Extensionless File"
        Me.labExample3.Text = "D:\Folder\Extensionless File"
        '
        'labExample2
        '
        Me.labExample2.BackColor = System.Drawing.Color.Transparent
        Me.labExample2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample2.Location = New System.Drawing.Point(18, 277)
        Me.labExample2.Name = "labExample2"
        Me.labExample2.Size = New System.Drawing.Size(204, 14)
        Me.labExample2.TabIndex = 29
        Me.labExample2.Tag = "D:\Music\Albums\Artist\Song Name.mp3"
        Me.labExample2.Text = "D:\Music\Albums\Artist\Song Name.mp3"
        '
        'labExample1
        '
        Me.labExample1.BackColor = System.Drawing.Color.Transparent
        Me.labExample1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labExample1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labExample1.Location = New System.Drawing.Point(18, 262)
        Me.labExample1.Name = "labExample1"
        Me.labExample1.Size = New System.Drawing.Size(204, 14)
        Me.labExample1.TabIndex = 28
        Me.labExample1.Tag = "C:\Example Path\Filename\a file.txt"
        Me.labExample1.Text = "C:\Example Path\Filename\a file.txt"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 246)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Examples"
        '
        'chkIncludeDelimiter
        '
        Me.chkIncludeDelimiter.AutoSize = True
        Me.chkIncludeDelimiter.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeDelimiter.Location = New System.Drawing.Point(90, 73)
        Me.chkIncludeDelimiter.Name = "chkIncludeDelimiter"
        Me.chkIncludeDelimiter.Size = New System.Drawing.Size(210, 18)
        Me.chkIncludeDelimiter.TabIndex = 35
        Me.chkIncludeDelimiter.Text = "Skip forward over the Delimiter itself."
        Me.chkIncludeDelimiter.UseVisualStyleBackColor = True
        '
        'labRegexError
        '
        Me.labRegexError.BackColor = System.Drawing.Color.Transparent
        Me.labRegexError.ForeColor = System.Drawing.Color.Red
        Me.labRegexError.Location = New System.Drawing.Point(87, 157)
        Me.labRegexError.Name = "labRegexError"
        Me.labRegexError.Size = New System.Drawing.Size(370, 79)
        Me.labRegexError.TabIndex = 37
        Me.labRegexError.Text = "Regex Error message, if applicable."
        Me.labRegexError.Visible = False
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.labRegexError)
        Me.Controls.Add(Me.chkIncludeDelimiter)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.labExampleResult3)
        Me.Controls.Add(Me.labExampleResult2)
        Me.Controls.Add(Me.labExampleResult1)
        Me.Controls.Add(Me.labExample3)
        Me.Controls.Add(Me.labExample2)
        Me.Controls.Add(Me.labExample1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cboMatchType)
        Me.Controls.Add(Me.txtDelimiter)
        Me.Controls.Add(Me.labDelimiter)
        Me.Name = "SettingsEditor"
        Me.Watermark = My.Resources.Resources.navigate_end_faded_arrow_faded
        Me.WatermarkOffset = New System.Drawing.Point(12, 12)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
    Friend WithEvents labDelimiter As Label
    Friend WithEvents txtDelimiter As TextBox
    Friend WithEvents cboMatchType As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents labExampleResult3 As Label
    Friend WithEvents labExampleResult2 As Label
    Friend WithEvents labExampleResult1 As Label
    Friend WithEvents labExample3 As Label
    Friend WithEvents labExample2 As Label
    Friend WithEvents labExample1 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkIncludeDelimiter As CheckBox
    Friend WithEvents labRegexError As Label
End Class
End Namespace
