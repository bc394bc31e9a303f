Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 Global.System.Xml.Serialization.XmlType("FS.Main.Forms.RegexTester")> _
Partial Class RegexTester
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
        Me.rtbRegex = New System.Windows.Forms.RichTextBox()
        Me.rtbTestData = New System.Windows.Forms.RichTextBox()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.lnkCopyRegexToClipboard = New System.Windows.Forms.LinkLabel()
        Me.rtbResults = New System.Windows.Forms.RichTextBox()
        Me.sepRegex = New FW.Forms.Controls.Separator()
        Me.sepTestData = New FW.Forms.Controls.Separator()
        Me.sepResults = New FW.Forms.Controls.Separator()
        Me.tbrMain = New System.Windows.Forms.ToolStrip()
        Me.tbrMain_Test = New System.Windows.Forms.ToolStripSplitButton()
        Me.tbrMain_Test_LoadRegEx = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrMain_Test_SaveRegEx = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.chkCaptureMode = New System.Windows.Forms.CheckBox()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.graFooter.SuspendLayout()
        Me.tbrMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'rtbRegex
        '
        Me.rtbRegex.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbRegex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbRegex.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbRegex.Location = New System.Drawing.Point(10, 72)
        Me.rtbRegex.Multiline = False
        Me.rtbRegex.Name = "rtbRegex"
        Me.rtbRegex.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbRegex.Size = New System.Drawing.Size(447, 96)
        Me.rtbRegex.TabIndex = 0
        Me.rtbRegex.Text = "(.*)\.mp3"
        '
        'rtbTestData
        '
        Me.rtbTestData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbTestData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbTestData.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbTestData.Location = New System.Drawing.Point(10, 201)
        Me.rtbTestData.Name = "rtbTestData"
        Me.rtbTestData.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbTestData.Size = New System.Drawing.Size(447, 96)
        Me.rtbTestData.TabIndex = 3
        Me.rtbTestData.Text = "D:\Media\Audio\Some Music.mp3" & Global.Microsoft.VisualBasic.ChrW(10) & "D:\Media\Video\A Video File.mp4" & Global.Microsoft.VisualBasic.ChrW(10) & "D:\Media\Image\My Image.jp" &
            "g" & Global.Microsoft.VisualBasic.ChrW(10) & "E:\New Documents\Text\Data\Hello.txt"
        '
        'graHeader
        '
        Me.graHeader.Body = "Test your regular expressions to ensure they are working as expected." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "( ) to capture; $0, $1, etc to reference captures if Ca" &
            "pture Mode is enabled."
        Me.graHeader.BodyOffset = New System.Drawing.Point(0, -7)
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.graHeader.EndColor = System.Drawing.Color.White
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.Image = My.Resources.Resources.element_new
        Me.graHeader.ImageOffset = New System.Drawing.Point(10, 8)
        Me.graHeader.Location = New System.Drawing.Point(0, 0)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graHeader.Name = "graHeader"
        Me.graHeader.Size = New System.Drawing.Size(467, 45)
        Me.graHeader.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graHeader.TabIndex = 4
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(45, -8)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SimpleGradientPanel1.EndColor = System.Drawing.Color.Transparent
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(0, 45)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(467, 5)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.Color.Silver
        Me.SimpleGradientPanel1.TabIndex = 9
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Controls.Add(Me.lnkCopyRegexToClipboard)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 446)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(467, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 5
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lnkCopyRegexToClipboard
        '
        Me.lnkCopyRegexToClipboard.BackColor = System.Drawing.Color.Transparent
        Me.lnkCopyRegexToClipboard.Enabled = False
        Me.lnkCopyRegexToClipboard.Image = My.Resources.Resources.clipboard
        Me.lnkCopyRegexToClipboard.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkCopyRegexToClipboard.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCopyRegexToClipboard.Location = New System.Drawing.Point(9, 10)
        Me.lnkCopyRegexToClipboard.Name = "lnkCopyRegexToClipboard"
        Me.lnkCopyRegexToClipboard.Size = New System.Drawing.Size(163, 19)
        Me.lnkCopyRegexToClipboard.TabIndex = 0
        Me.lnkCopyRegexToClipboard.TabStop = True
        Me.lnkCopyRegexToClipboard.Text = "Copy &Regex to Clipboard"
        Me.lnkCopyRegexToClipboard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTipEx.SetToolTip(Me.lnkCopyRegexToClipboard, "|Copy the entered regular expression to the clipboard.||F2")
        '
        'rtbResults
        '
        Me.rtbResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbResults.BackColor = System.Drawing.SystemColors.Window
        Me.rtbResults.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbResults.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbResults.Location = New System.Drawing.Point(10, 329)
        Me.rtbResults.Name = "rtbResults"
        Me.rtbResults.ReadOnly = True
        Me.rtbResults.Size = New System.Drawing.Size(447, 107)
        Me.rtbResults.TabIndex = 4
        Me.rtbResults.Text = ""
        Me.rtbResults.WordWrap = False
        '
        'sepRegex
        '
        Me.sepRegex.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepRegex.BackColor = System.Drawing.Color.Transparent
        Me.sepRegex.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepRegex.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepRegex.Location = New System.Drawing.Point(10, 53)
        Me.sepRegex.Name = "sepRegex"
        Me.sepRegex.Size = New System.Drawing.Size(348, 14)
        Me.sepRegex.TabIndex = 14
        Me.sepRegex.Text = "Regular Expression"
        '
        'sepTestData
        '
        Me.sepTestData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepTestData.BackColor = System.Drawing.Color.Transparent
        Me.sepTestData.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepTestData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepTestData.Location = New System.Drawing.Point(10, 181)
        Me.sepTestData.Name = "sepTestData"
        Me.sepTestData.Size = New System.Drawing.Size(377, 14)
        Me.sepTestData.TabIndex = 15
        Me.sepTestData.Text = "Test Data"
        '
        'sepResults
        '
        Me.sepResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepResults.BackColor = System.Drawing.Color.Transparent
        Me.sepResults.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepResults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepResults.Location = New System.Drawing.Point(10, 309)
        Me.sepResults.Name = "sepResults"
        Me.sepResults.Size = New System.Drawing.Size(447, 14)
        Me.sepResults.TabIndex = 16
        Me.sepResults.Text = "Results"
        '
        'tbrMain
        '
        Me.tbrMain.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMain_Test})
        Me.tbrMain.Location = New System.Drawing.Point(395, 175)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(63, 25)
        Me.tbrMain.TabIndex = 2
        Me.tbrMain.Text = "Test"
        '
        'tbrMain_Test
        '
        Me.tbrMain_Test.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMain_Test_LoadRegEx, Me.tbrMain_Test_SaveRegEx})
        Me.tbrMain_Test.Image = My.Resources.Resources.media_play_green
        Me.tbrMain_Test.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Test.Name = "tbrMain_Test"
        Me.tbrMain_Test.Size = New System.Drawing.Size(60, 22)
        Me.tbrMain_Test.Text = "Test"
        Me.tbrMain_Test.ToolTipText = "Test the entered Regular Expression against the Test Data"
        '
        'tbrMain_Test_LoadRegEx
        '
        Me.tbrMain_Test_LoadRegEx.Name = "tbrMain_Test_LoadRegEx"
        Me.tbrMain_Test_LoadRegEx.Size = New System.Drawing.Size(143, 22)
        Me.tbrMain_Test_LoadRegEx.Text = "Load Regex..."
        '
        'tbrMain_Test_SaveRegEx
        '
        Me.tbrMain_Test_SaveRegEx.Name = "tbrMain_Test_SaveRegEx"
        Me.tbrMain_Test_SaveRegEx.Size = New System.Drawing.Size(143, 22)
        Me.tbrMain_Test_SaveRegEx.Text = "Save Regex..."
        '
        'dlgSave
        '
        Me.dlgSave.FileName = "Regex"
        '
        'chkCaptureMode
        '
        Me.chkCaptureMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkCaptureMode.AutoSize = True
        Me.chkCaptureMode.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCaptureMode.Location = New System.Drawing.Point(364, 52)
        Me.chkCaptureMode.Name = "chkCaptureMode"
        Me.chkCaptureMode.Size = New System.Drawing.Size(94, 17)
        Me.chkCaptureMode.TabIndex = 1
        Me.chkCaptureMode.Text = "&Capture Mode"
        Me.chkCaptureMode.UseVisualStyleBackColor = True
        '
        'ToolTipEx
        '
        Me.ToolTipEx.AutoPopDelay = 32766
        Me.ToolTipEx.FieldSeparator = CType("|", Char())
        Me.ToolTipEx.InitialDelay = 500
        Me.ToolTipEx.OwnerDraw = True
        Me.ToolTipEx.ReshowDelay = 100
        Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'RegexTester
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(467, 483)
        Me.Controls.Add(Me.chkCaptureMode)
        Me.Controls.Add(Me.tbrMain)
        Me.Controls.Add(Me.sepResults)
        Me.Controls.Add(Me.sepTestData)
        Me.Controls.Add(Me.sepRegex)
        Me.Controls.Add(Me.rtbResults)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.rtbTestData)
        Me.Controls.Add(Me.rtbRegex)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(454, 432)
        Me.Name = "RegexTester"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Regex Tester"
        Me.graFooter.ResumeLayout(False)
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents rtbRegex As System.Windows.Forms.RichTextBox
    Friend WithEvents rtbTestData As System.Windows.Forms.RichTextBox
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents lnkCopyRegexToClipboard As System.Windows.Forms.LinkLabel
    Friend WithEvents rtbResults As System.Windows.Forms.RichTextBox
    Friend WithEvents sepRegex As FW.Forms.Controls.Separator
    Friend WithEvents sepTestData As FW.Forms.Controls.Separator
    Friend WithEvents sepResults As FW.Forms.Controls.Separator
    Friend WithEvents tbrMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrMain_Test As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tbrMain_Test_LoadRegEx As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrMain_Test_SaveRegEx As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents chkCaptureMode As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
End Class
End Namespace
