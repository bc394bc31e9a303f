Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Xml.Serialization.XmlType("FS.Plugins.Forms.RegExEditor")> _
Partial Class RegExEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RegExEditor))
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.labCopyRegexToClipboard_Result = New System.Windows.Forms.Label()
        Me.lnkCopyRegexToClipboard = New System.Windows.Forms.LinkLabel()
        Me.tabMain = New FW.Forms.Controls.VerticalTabControl()
        Me.tabMain_Introduction = New FW.Forms.Controls.VerticalTabPage()
        Me.labIntroduction_Notice = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.labIntroduction_Title = New System.Windows.Forms.Label()
        Me.tabMain_Replace = New FW.Forms.Controls.VerticalTabPage()
        Me.GradientPanel1 = New FW.Forms.Controls.GradientPanel()
        Me.tabMain_Match = New FW.Forms.Controls.VerticalTabPage()
        Me.lnkMatch_TestData_Insert = New System.Windows.Forms.LinkLabel()
        Me.chkMatch_Regex_Options_RightToLeft = New System.Windows.Forms.CheckBox()
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace = New System.Windows.Forms.CheckBox()
        Me.chkMatch_Regex_Options_Singleline = New System.Windows.Forms.CheckBox()
        Me.chkMatch_Regex_Options_Multiline = New System.Windows.Forms.CheckBox()
        Me.chkMatch_Regex_Options_IgnoreCase = New System.Windows.Forms.CheckBox()
        Me.lnkMatch_Regex_Insert = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.borderMatch_TestData = New FW.Forms.Controls.BorderPanel()
        Me.rtbMatch_TestData = New System.Windows.Forms.RichTextBox()
        Me.borderMatch_Regex = New FW.Forms.Controls.BorderPanel()
        Me.rtbMatch_Regex = New System.Windows.Forms.RichTextBox()
        Me.cmdResult_Test = New System.Windows.Forms.Button()
        Me.ctxInsert_Regex = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxInsert_Regex_Presets = New System.Windows.Forms.ToolStripMenuItem()
        Me.AllItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.AudioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VideoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImagesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MatchEverythingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.borderResult = New FW.Forms.Controls.BorderPanel()
        Me.panelResultsInformation = New FW.Forms.Controls.GradientPanel()
        Me.rtbResult = New System.Windows.Forms.RichTextBox()
        Me.ctxInsert_TestData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxInsert_TestData_SourceItems = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxInsert_TestData_Files_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxInsert_TestData_Files = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxInsert_TestData_RandomFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.chkResult_ExtendedResults = New System.Windows.Forms.CheckBox()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.graFooter.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabMain_Introduction.SuspendLayout()
        Me.tabMain_Replace.SuspendLayout()
        Me.tabMain_Match.SuspendLayout()
        Me.borderMatch_TestData.SuspendLayout()
        Me.borderMatch_Regex.SuspendLayout()
        Me.ctxInsert_Regex.SuspendLayout()
        Me.borderResult.SuspendLayout()
        Me.ctxInsert_TestData.SuspendLayout()
        Me.SuspendLayout()
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Button2Text = "&Use"
        Me.graFooter.Controls.Add(Me.labCopyRegexToClipboard_Result)
        Me.graFooter.Controls.Add(Me.lnkCopyRegexToClipboard)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 349)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(1101, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 6
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'labCopyRegexToClipboard_Result
        '
        Me.labCopyRegexToClipboard_Result.BackColor = System.Drawing.Color.Transparent
        Me.labCopyRegexToClipboard_Result.ForeColor = System.Drawing.Color.Green
        Me.labCopyRegexToClipboard_Result.Image = My.Resources.Resources.check
        Me.labCopyRegexToClipboard_Result.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labCopyRegexToClipboard_Result.Location = New System.Drawing.Point(174, 10)
        Me.labCopyRegexToClipboard_Result.Name = "labCopyRegexToClipboard_Result"
        Me.labCopyRegexToClipboard_Result.Size = New System.Drawing.Size(123, 19)
        Me.labCopyRegexToClipboard_Result.TabIndex = 4
        Me.labCopyRegexToClipboard_Result.Text = "Copied successfully!"
        Me.labCopyRegexToClipboard_Result.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipEx.SetToolTip(Me.labCopyRegexToClipboard_Result, "Clipboard Status|The result of the clipboard copy operation.")
        Me.labCopyRegexToClipboard_Result.Visible = False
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
        Me.ToolTipEx.SetToolTip(Me.lnkCopyRegexToClipboard, "|Copy the Regular Expression textbox contents to the system's Clipboard.||[Key: Al" &
        "t+R]")
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.tabMain.BackColor = System.Drawing.SystemColors.Control
        Me.tabMain.Controls.Add(Me.tabMain_Introduction)
        Me.tabMain.Controls.Add(Me.tabMain_Replace)
        Me.tabMain.Controls.Add(Me.tabMain_Match)
        Me.tabMain.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.Location = New System.Drawing.Point(-1, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.PanelBackColor = System.Drawing.SystemColors.Control
        Me.tabMain.Size = New System.Drawing.Size(688, 349)
        Me.tabMain.TabHoverBackColor = System.Drawing.Color.Empty
        Me.tabMain.TabIndex = 1
        Me.tabMain.TabPages.AddRange(New FW.Forms.Controls.VerticalTabPage() {Me.tabMain_Introduction, Me.tabMain_Match, Me.tabMain_Replace})
        Me.tabMain.TabStripBackColor = System.Drawing.SystemColors.Control
        '
        'tabMain_Introduction
        '
        Me.tabMain_Introduction.Controls.Add(Me.labIntroduction_Notice)
        Me.tabMain_Introduction.Controls.Add(Me.Label2)
        Me.tabMain_Introduction.Controls.Add(Me.labIntroduction_Title)
        Me.tabMain_Introduction.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain_Introduction.Image = My.Resources.Resources.about
        Me.tabMain_Introduction.Location = New System.Drawing.Point(123, 9)
        Me.tabMain_Introduction.Name = "tabMain_Introduction"
        Me.tabMain_Introduction.Size = New System.Drawing.Size(556, 331)
        Me.tabMain_Introduction.TabIndex = 5
        Me.tabMain_Introduction.Text = "Introduction"
        '
        'labIntroduction_Notice
        '
        Me.labIntroduction_Notice.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labIntroduction_Notice.BackColor = System.Drawing.Color.Transparent
        Me.labIntroduction_Notice.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labIntroduction_Notice.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labIntroduction_Notice.Location = New System.Drawing.Point(29, 289)
        Me.labIntroduction_Notice.Name = "labIntroduction_Notice"
        Me.labIntroduction_Notice.Size = New System.Drawing.Size(504, 19)
        Me.labIntroduction_Notice.TabIndex = 5
        Me.labIntroduction_Notice.Text = "The Regex Editor will gain additional functionality in future releases."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(29, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(521, 187)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'labIntroduction_Title
        '
        Me.labIntroduction_Title.AutoSize = True
        Me.labIntroduction_Title.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labIntroduction_Title.Location = New System.Drawing.Point(11, 10)
        Me.labIntroduction_Title.Name = "labIntroduction_Title"
        Me.labIntroduction_Title.Size = New System.Drawing.Size(246, 17)
        Me.labIntroduction_Title.TabIndex = 3
        Me.labIntroduction_Title.Text = "Welcome to the FileSieve Regex Editor"
        '
        'tabMain_Replace
        '
        Me.tabMain_Replace.Controls.Add(Me.GradientPanel1)
        Me.tabMain_Replace.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain_Replace.Image = My.Resources.Resources.replace
        Me.tabMain_Replace.Location = New System.Drawing.Point(123, 9)
        Me.tabMain_Replace.Name = "tabMain_Replace"
        Me.tabMain_Replace.Size = New System.Drawing.Size(556, 331)
        Me.tabMain_Replace.TabIndex = 4
        Me.tabMain_Replace.Text = "Replace"
        '
        'GradientPanel1
        '
        Me.GradientPanel1.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.GradientPanel1.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.GradientPanel1.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.GradientPanel1.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.GradientPanel1.Borders = CType((FW.Forms.Common.Structures.Sides.Top Or FW.Forms.Common.Structures.Sides.Bottom), FW.Forms.Common.Structures.Sides)
        Me.GradientPanel1.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.GradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.GradientPanel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GradientPanel1.HighlightAlpha = 0
        Me.GradientPanel1.Location = New System.Drawing.Point(130, 145)
        Me.GradientPanel1.MiddleColor = System.Drawing.SystemColors.ButtonHighlight
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.MiddleCenter
        Me.GradientPanel1.Size = New System.Drawing.Size(293, 32)
        Me.GradientPanel1.StartColor = System.Drawing.SystemColors.Control
        Me.GradientPanel1.TabIndex = 0
        Me.GradientPanel1.TextColor = System.Drawing.SystemColors.ControlDark
        Me.GradientPanel1.TextString = "- coming soon -"
        Me.GradientPanel1.TitleColor = System.Drawing.SystemColors.ControlText
        Me.GradientPanel1.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'tabMain_Match
        '
        Me.tabMain_Match.Controls.Add(Me.lnkMatch_TestData_Insert)
        Me.tabMain_Match.Controls.Add(Me.chkMatch_Regex_Options_RightToLeft)
        Me.tabMain_Match.Controls.Add(Me.chkMatch_Regex_Options_IgnorePatternWhitespace)
        Me.tabMain_Match.Controls.Add(Me.chkMatch_Regex_Options_Singleline)
        Me.tabMain_Match.Controls.Add(Me.chkMatch_Regex_Options_Multiline)
        Me.tabMain_Match.Controls.Add(Me.chkMatch_Regex_Options_IgnoreCase)
        Me.tabMain_Match.Controls.Add(Me.lnkMatch_Regex_Insert)
        Me.tabMain_Match.Controls.Add(Me.Label5)
        Me.tabMain_Match.Controls.Add(Me.Label4)
        Me.tabMain_Match.Controls.Add(Me.borderMatch_TestData)
        Me.tabMain_Match.Controls.Add(Me.borderMatch_Regex)
        Me.tabMain_Match.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain_Match.Image = My.Resources.Resources.magnifying_glass
        Me.tabMain_Match.Location = New System.Drawing.Point(123, 9)
        Me.tabMain_Match.Name = "tabMain_Match"
        Me.tabMain_Match.Size = New System.Drawing.Size(556, 331)
        Me.tabMain_Match.TabIndex = 3
        Me.tabMain_Match.Text = "Match"
        '
        'lnkMatch_TestData_Insert
        '
        Me.lnkMatch_TestData_Insert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkMatch_TestData_Insert.Image = My.Resources.Resources.popup_centered
        Me.lnkMatch_TestData_Insert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkMatch_TestData_Insert.Location = New System.Drawing.Point(467, 131)
        Me.lnkMatch_TestData_Insert.Name = "lnkMatch_TestData_Insert"
        Me.lnkMatch_TestData_Insert.Size = New System.Drawing.Size(78, 15)
        Me.lnkMatch_TestData_Insert.TabIndex = 3
        Me.lnkMatch_TestData_Insert.TabStop = True
        Me.lnkMatch_TestData_Insert.Text = "Insert &Data"
        Me.lnkMatch_TestData_Insert.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkMatch_Regex_Options_RightToLeft
        '
        Me.chkMatch_Regex_Options_RightToLeft.AutoSize = True
        Me.chkMatch_Regex_Options_RightToLeft.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMatch_Regex_Options_RightToLeft.Location = New System.Drawing.Point(467, 95)
        Me.chkMatch_Regex_Options_RightToLeft.Name = "chkMatch_Regex_Options_RightToLeft"
        Me.chkMatch_Regex_Options_RightToLeft.Size = New System.Drawing.Size(48, 18)
        Me.chkMatch_Regex_Options_RightToLeft.TabIndex = 8
        Me.chkMatch_Regex_Options_RightToLeft.Text = "&RtL"
        Me.ToolTipEx.SetToolTip(Me.chkMatch_Regex_Options_RightToLeft, "|Specifies that the search will be from right to left instead of from left to righ" &
        "t.||[Key: Alt+R]")
        Me.chkMatch_Regex_Options_RightToLeft.UseVisualStyleBackColor = True
        '
        'chkMatch_Regex_Options_IgnorePatternWhitespace
        '
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace.AutoSize = True
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace.Location = New System.Drawing.Point(290, 95)
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace.Name = "chkMatch_Regex_Options_IgnorePatternWhitespace"
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace.Size = New System.Drawing.Size(169, 18)
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace.TabIndex = 7
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace.Text = "Ignore Pattern &Whitespace"
        Me.ToolTipEx.SetToolTip(Me.chkMatch_Regex_Options_IgnorePatternWhitespace, resources.GetString("chkMatch_Regex_Options_IgnorePatternWhitespace.ToolTip"))
        Me.chkMatch_Regex_Options_IgnorePatternWhitespace.UseVisualStyleBackColor = True
        '
        'chkMatch_Regex_Options_Singleline
        '
        Me.chkMatch_Regex_Options_Singleline.AutoSize = True
        Me.chkMatch_Regex_Options_Singleline.Checked = True
        Me.chkMatch_Regex_Options_Singleline.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMatch_Regex_Options_Singleline.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMatch_Regex_Options_Singleline.Location = New System.Drawing.Point(201, 95)
        Me.chkMatch_Regex_Options_Singleline.Name = "chkMatch_Regex_Options_Singleline"
        Me.chkMatch_Regex_Options_Singleline.Size = New System.Drawing.Size(83, 18)
        Me.chkMatch_Regex_Options_Singleline.TabIndex = 6
        Me.chkMatch_Regex_Options_Singleline.Text = "&Singleline"
        Me.ToolTipEx.SetToolTip(Me.chkMatch_Regex_Options_Singleline, "|Specifies single-line mode. Changes the meaning of the dot (.) so it matches eve" &
        "ry character (instead of every character except \n).||[Key: Alt+S]")
        Me.chkMatch_Regex_Options_Singleline.UseVisualStyleBackColor = True
        '
        'chkMatch_Regex_Options_Multiline
        '
        Me.chkMatch_Regex_Options_Multiline.AutoSize = True
        Me.chkMatch_Regex_Options_Multiline.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMatch_Regex_Options_Multiline.Location = New System.Drawing.Point(116, 96)
        Me.chkMatch_Regex_Options_Multiline.Name = "chkMatch_Regex_Options_Multiline"
        Me.chkMatch_Regex_Options_Multiline.Size = New System.Drawing.Size(78, 18)
        Me.chkMatch_Regex_Options_Multiline.TabIndex = 5
        Me.chkMatch_Regex_Options_Multiline.Text = "&Multiline"
        Me.ToolTipEx.SetToolTip(Me.chkMatch_Regex_Options_Multiline, "|Multiline mode. Changes the meaning of ^ and $ so they match at the beginning an" &
        "d end, respectively, of any line, and not just the beginning and end of the enti" &
        "re string.||[Key: Alt+M]")
        Me.chkMatch_Regex_Options_Multiline.UseVisualStyleBackColor = True
        '
        'chkMatch_Regex_Options_IgnoreCase
        '
        Me.chkMatch_Regex_Options_IgnoreCase.AutoSize = True
        Me.chkMatch_Regex_Options_IgnoreCase.Checked = True
        Me.chkMatch_Regex_Options_IgnoreCase.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkMatch_Regex_Options_IgnoreCase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkMatch_Regex_Options_IgnoreCase.Location = New System.Drawing.Point(16, 96)
        Me.chkMatch_Regex_Options_IgnoreCase.Name = "chkMatch_Regex_Options_IgnoreCase"
        Me.chkMatch_Regex_Options_IgnoreCase.Size = New System.Drawing.Size(93, 18)
        Me.chkMatch_Regex_Options_IgnoreCase.TabIndex = 4
        Me.chkMatch_Regex_Options_IgnoreCase.Text = "Ig&nore Case"
        Me.ToolTipEx.SetToolTip(Me.chkMatch_Regex_Options_IgnoreCase, "|When enabled, both lower and upper case characters will be treated and matched t" &
        "he same.||[Key: Alt+N]")
        Me.chkMatch_Regex_Options_IgnoreCase.UseVisualStyleBackColor = True
        '
        'lnkMatch_Regex_Insert
        '
        Me.lnkMatch_Regex_Insert.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkMatch_Regex_Insert.Image = My.Resources.Resources.popup_centered
        Me.lnkMatch_Regex_Insert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkMatch_Regex_Insert.Location = New System.Drawing.Point(464, 12)
        Me.lnkMatch_Regex_Insert.Name = "lnkMatch_Regex_Insert"
        Me.lnkMatch_Regex_Insert.Size = New System.Drawing.Size(81, 15)
        Me.lnkMatch_Regex_Insert.TabIndex = 1
        Me.lnkMatch_Regex_Insert.TabStop = True
        Me.lnkMatch_Regex_Insert.Text = "&Insert Code"
        Me.lnkMatch_Regex_Insert.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label5.Location = New System.Drawing.Point(12, 130)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(54, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Te&st Data"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label4.Location = New System.Drawing.Point(12, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(105, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Regular &Expression"
        '
        'borderMatch_TestData
        '
        Me.borderMatch_TestData.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.borderMatch_TestData.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.borderMatch_TestData.Controls.Add(Me.rtbMatch_TestData)
        Me.borderMatch_TestData.Location = New System.Drawing.Point(15, 148)
        Me.borderMatch_TestData.Name = "borderMatch_TestData"
        Me.borderMatch_TestData.Size = New System.Drawing.Size(526, 168)
        Me.borderMatch_TestData.TabIndex = 18
        '
        'rtbMatch_TestData
        '
        Me.rtbMatch_TestData.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbMatch_TestData.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbMatch_TestData.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbMatch_TestData.Location = New System.Drawing.Point(1, 1)
        Me.rtbMatch_TestData.Name = "rtbMatch_TestData"
        Me.rtbMatch_TestData.Size = New System.Drawing.Size(524, 166)
        Me.rtbMatch_TestData.TabIndex = 0
        Me.rtbMatch_TestData.Text = ""
        '
        'borderMatch_Regex
        '
        Me.borderMatch_Regex.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.borderMatch_Regex.Controls.Add(Me.rtbMatch_Regex)
        Me.borderMatch_Regex.Location = New System.Drawing.Point(15, 30)
        Me.borderMatch_Regex.Name = "borderMatch_Regex"
        Me.borderMatch_Regex.Size = New System.Drawing.Size(526, 63)
        Me.borderMatch_Regex.TabIndex = 16
        '
        'rtbMatch_Regex
        '
        Me.rtbMatch_Regex.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbMatch_Regex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbMatch_Regex.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbMatch_Regex.Location = New System.Drawing.Point(1, 1)
        Me.rtbMatch_Regex.Name = "rtbMatch_Regex"
        Me.rtbMatch_Regex.Size = New System.Drawing.Size(524, 61)
        Me.rtbMatch_Regex.TabIndex = 0
        Me.rtbMatch_Regex.Text = ""
        '
        'cmdResult_Test
        '
        Me.cmdResult_Test.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdResult_Test.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdResult_Test.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResult_Test.Location = New System.Drawing.Point(1020, 320)
        Me.cmdResult_Test.Name = "cmdResult_Test"
        Me.cmdResult_Test.Size = New System.Drawing.Size(75, 23)
        Me.cmdResult_Test.TabIndex = 0
        Me.cmdResult_Test.Text = "&Test"
        Me.ToolTipEx.SetToolTip(Me.cmdResult_Test, "Test Expression|Start the test using the current settings.||[Key: F5]")
        Me.cmdResult_Test.UseVisualStyleBackColor = True
        '
        'ctxInsert_Regex
        '
        Me.ctxInsert_Regex.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxInsert_Regex_Presets, Me.ToolStripSeparator2, Me.MatchEverythingToolStripMenuItem})
        Me.ctxInsert_Regex.Name = "ctxRegex"
        Me.ctxInsert_Regex.Size = New System.Drawing.Size(157, 54)
        '
        'ctxInsert_Regex_Presets
        '
        Me.ctxInsert_Regex_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AllItemsToolStripMenuItem, Me.ToolStripSeparator1, Me.AudioToolStripMenuItem, Me.VideoToolStripMenuItem, Me.ImagesToolStripMenuItem})
        Me.ctxInsert_Regex_Presets.Name = "ctxInsert_Regex_Presets"
        Me.ctxInsert_Regex_Presets.Size = New System.Drawing.Size(156, 22)
        Me.ctxInsert_Regex_Presets.Text = "&Presets"
        '
        'AllItemsToolStripMenuItem
        '
        Me.AllItemsToolStripMenuItem.Name = "AllItemsToolStripMenuItem"
        Me.AllItemsToolStripMenuItem.ShortcutKeyDisplayString = ".*"
        Me.AllItemsToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.AllItemsToolStripMenuItem.Tag = ".*"
        Me.AllItemsToolStripMenuItem.Text = "A&ll Items"
        Me.AllItemsToolStripMenuItem.ToolTipText = "Matches everything, ya dig?"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(132, 6)
        '
        'AudioToolStripMenuItem
        '
        Me.AudioToolStripMenuItem.Name = "AudioToolStripMenuItem"
        Me.AudioToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.AudioToolStripMenuItem.Tag = "\.(aac|aiff|ape|mp3|flac|oga|wma|wav)$"
        Me.AudioToolStripMenuItem.Text = "&Audio"
        '
        'VideoToolStripMenuItem
        '
        Me.VideoToolStripMenuItem.Name = "VideoToolStripMenuItem"
        Me.VideoToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.VideoToolStripMenuItem.Tag = "\.(avi|mkv|mpg|mp2|mp4|mpv|webm|wmv|flv|mov|qt)$"
        Me.VideoToolStripMenuItem.Text = "&Video"
        '
        'ImagesToolStripMenuItem
        '
        Me.ImagesToolStripMenuItem.Name = "ImagesToolStripMenuItem"
        Me.ImagesToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.ImagesToolStripMenuItem.Tag = "\.(jpg|gif|png|bmp|tif|tiff|tga|cr2|psd|raw)$"
        Me.ImagesToolStripMenuItem.Text = "&Images"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(153, 6)
        '
        'MatchEverythingToolStripMenuItem
        '
        Me.MatchEverythingToolStripMenuItem.Name = "MatchEverythingToolStripMenuItem"
        Me.MatchEverythingToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.MatchEverythingToolStripMenuItem.Tag = "(1|2)"
        Me.MatchEverythingToolStripMenuItem.Text = "&Optional Group"
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.GradientDirection = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(686, -2)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(7, 353)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.Color.Silver
        Me.SimpleGradientPanel1.TabIndex = 7
        '
        'borderResult
        '
        Me.borderResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.borderResult.BorderColor = System.Drawing.SystemColors.ActiveBorder
        Me.borderResult.Controls.Add(Me.panelResultsInformation)
        Me.borderResult.Controls.Add(Me.rtbResult)
        Me.borderResult.Location = New System.Drawing.Point(698, 7)
        Me.borderResult.Name = "borderResult"
        Me.borderResult.Size = New System.Drawing.Size(396, 307)
        Me.borderResult.TabIndex = 19
        '
        'panelResultsInformation
        '
        Me.panelResultsInformation.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelResultsInformation.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.panelResultsInformation.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.panelResultsInformation.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.panelResultsInformation.Borders = CType((FW.Forms.Common.Structures.Sides.Top Or FW.Forms.Common.Structures.Sides.Bottom), FW.Forms.Common.Structures.Sides)
        Me.panelResultsInformation.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.panelResultsInformation.EndColor = System.Drawing.SystemColors.Window
        Me.panelResultsInformation.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelResultsInformation.HighlightAlpha = 0
        Me.panelResultsInformation.Location = New System.Drawing.Point(20, 119)
        Me.panelResultsInformation.MiddleColor = System.Drawing.SystemColors.Info
        Me.panelResultsInformation.Name = "panelResultsInformation"
        Me.panelResultsInformation.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.MiddleCenter
        Me.panelResultsInformation.Size = New System.Drawing.Size(358, 75)
        Me.panelResultsInformation.StartColor = System.Drawing.SystemColors.Window
        Me.panelResultsInformation.TabIndex = 1
        Me.panelResultsInformation.TextColor = System.Drawing.SystemColors.GrayText
        Me.panelResultsInformation.TextString = "This is where the results for the current test are shown."
        Me.panelResultsInformation.Title = "Test Results"
        Me.panelResultsInformation.TitleBodyOffset = New System.Drawing.Point(20, 10)
        Me.panelResultsInformation.TitleColor = System.Drawing.SystemColors.ControlText
        Me.panelResultsInformation.TitleFont = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'rtbResult
        '
        Me.rtbResult.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbResult.BackColor = System.Drawing.SystemColors.Window
        Me.rtbResult.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbResult.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbResult.Location = New System.Drawing.Point(1, 1)
        Me.rtbResult.Name = "rtbResult"
        Me.rtbResult.ReadOnly = True
        Me.rtbResult.Size = New System.Drawing.Size(394, 305)
        Me.rtbResult.TabIndex = 0
        Me.rtbResult.Text = ""
        Me.rtbResult.WordWrap = False
        '
        'ctxInsert_TestData
        '
        Me.ctxInsert_TestData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxInsert_TestData_SourceItems, Me.ctxInsert_TestData_Files_Separator1, Me.ctxInsert_TestData_Files, Me.ctxInsert_TestData_RandomFiles})
        Me.ctxInsert_TestData.Name = "ctxInsert_TestData"
        Me.ctxInsert_TestData.Size = New System.Drawing.Size(146, 76)
        '
        'ctxInsert_TestData_SourceItems
        '
        Me.ctxInsert_TestData_SourceItems.Image = My.Resources.Resources.folders
        Me.ctxInsert_TestData_SourceItems.Name = "ctxInsert_TestData_SourceItems"
        Me.ctxInsert_TestData_SourceItems.Size = New System.Drawing.Size(145, 22)
        Me.ctxInsert_TestData_SourceItems.Text = "&Source Items"
        '
        'ctxInsert_TestData_Files_Separator1
        '
        Me.ctxInsert_TestData_Files_Separator1.Name = "ctxInsert_TestData_Files_Separator1"
        Me.ctxInsert_TestData_Files_Separator1.Size = New System.Drawing.Size(142, 6)
        '
        'ctxInsert_TestData_Files
        '
        Me.ctxInsert_TestData_Files.Name = "ctxInsert_TestData_Files"
        Me.ctxInsert_TestData_Files.Size = New System.Drawing.Size(145, 22)
        Me.ctxInsert_TestData_Files.Text = "&Files"
        '
        'ctxInsert_TestData_RandomFiles
        '
        Me.ctxInsert_TestData_RandomFiles.Name = "ctxInsert_TestData_RandomFiles"
        Me.ctxInsert_TestData_RandomFiles.Size = New System.Drawing.Size(145, 22)
        Me.ctxInsert_TestData_RandomFiles.Text = "&Random Files"
        '
        'chkResult_ExtendedResults
        '
        Me.chkResult_ExtendedResults.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkResult_ExtendedResults.AutoSize = True
        Me.chkResult_ExtendedResults.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkResult_ExtendedResults.Location = New System.Drawing.Point(699, 321)
        Me.chkResult_ExtendedResults.Name = "chkResult_ExtendedResults"
        Me.chkResult_ExtendedResults.Size = New System.Drawing.Size(147, 20)
        Me.chkResult_ExtendedResults.TabIndex = 20
        Me.chkResult_ExtendedResults.Text = "&Extended Information"
        Me.ToolTipEx.SetToolTip(Me.chkResult_ExtendedResults, "|Log extra information to help with debugging the expression.||[Key: Alt+E]")
        Me.chkResult_ExtendedResults.UseVisualStyleBackColor = True
        '
        'ToolTipEx
        '
        Me.ToolTipEx.AutoPopDelay = 32766
        Me.ToolTipEx.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTipEx.InitialDelay = 500
        Me.ToolTipEx.OwnerDraw = True
        Me.ToolTipEx.ReshowDelay = 100
        Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'RegExEditor
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1101, 386)
        Me.Controls.Add(Me.chkResult_ExtendedResults)
        Me.Controls.Add(Me.cmdResult_Test)
        Me.Controls.Add(Me.borderResult)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(945, 278)
        Me.Name = "RegExEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Regex Editor"
        Me.graFooter.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabMain_Introduction.ResumeLayout(False)
        Me.tabMain_Introduction.PerformLayout()
        Me.tabMain_Replace.ResumeLayout(False)
        Me.tabMain_Match.ResumeLayout(False)
        Me.tabMain_Match.PerformLayout()
        Me.borderMatch_TestData.ResumeLayout(False)
        Me.borderMatch_Regex.ResumeLayout(False)
        Me.ctxInsert_Regex.ResumeLayout(False)
        Me.borderResult.ResumeLayout(False)
        Me.ctxInsert_TestData.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents rtbMatch_Regex As System.Windows.Forms.RichTextBox
    Friend WithEvents tabMain As FW.Forms.Controls.VerticalTabControl
    Friend WithEvents tabMain_Match As FW.Forms.Controls.VerticalTabPage
    Friend WithEvents tabMain_Replace As FW.Forms.Controls.VerticalTabPage
    Friend WithEvents tabMain_Introduction As FW.Forms.Controls.VerticalTabPage
    Friend WithEvents labIntroduction_Notice As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents labIntroduction_Title As System.Windows.Forms.Label
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents lnkCopyRegexToClipboard As System.Windows.Forms.LinkLabel
    Friend WithEvents borderMatch_Regex As FW.Forms.Controls.BorderPanel
    Friend WithEvents borderMatch_TestData As FW.Forms.Controls.BorderPanel
    Friend WithEvents rtbMatch_TestData As System.Windows.Forms.RichTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ctxInsert_Regex As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxInsert_Regex_Presets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AllItemsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkMatch_Regex_Insert As System.Windows.Forms.LinkLabel
    Friend WithEvents chkMatch_Regex_Options_Multiline As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatch_Regex_Options_IgnoreCase As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatch_Regex_Options_IgnorePatternWhitespace As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatch_Regex_Options_Singleline As System.Windows.Forms.CheckBox
    Friend WithEvents chkMatch_Regex_Options_RightToLeft As System.Windows.Forms.CheckBox
    Friend WithEvents cmdResult_Test As System.Windows.Forms.Button
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents borderResult As FW.Forms.Controls.BorderPanel
    Friend WithEvents rtbResult As System.Windows.Forms.RichTextBox
    Friend WithEvents panelResultsInformation As FW.Forms.Controls.GradientPanel
    Friend WithEvents lnkMatch_TestData_Insert As System.Windows.Forms.LinkLabel
    Friend WithEvents ctxInsert_TestData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxInsert_TestData_RandomFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxInsert_TestData_Files As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxInsert_TestData_SourceItems As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxInsert_TestData_Files_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents VideoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AudioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImagesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MatchEverythingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GradientPanel1 As FW.Forms.Controls.GradientPanel
    Friend WithEvents chkResult_ExtendedResults As System.Windows.Forms.CheckBox
    Friend WithEvents labCopyRegexToClipboard_Result As System.Windows.Forms.Label
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
End Class
End Namespace
