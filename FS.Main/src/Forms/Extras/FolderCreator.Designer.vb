Namespace Forms.Extras
<System.Xml.Serialization.XmlType("FS.Main.Forms.Extras.FolderCreator")> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FolderCreator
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FolderCreator))
        Me.tabMain = New FW.Forms.Controls.VerticalTabControl()
        Me.tabMain_Numbered = New FW.Forms.Controls.VerticalTabPage()
        Me.radNumbered_Sequences = New System.Windows.Forms.RadioButton()
        Me.grpNumbered_Sequences = New System.Windows.Forms.GroupBox()
        Me.numNumbered_Sequences_Step = New System.Windows.Forms.NumericUpDown()
        Me.labNumbered_Sequences_Step = New System.Windows.Forms.Label()
        Me.numNumbered_Sequences_Until = New System.Windows.Forms.NumericUpDown()
        Me.labNumbered_Sequences_Until = New System.Windows.Forms.Label()
        Me.numNumbered_Sequences_StartFrom = New System.Windows.Forms.NumericUpDown()
        Me.labNumbered_Sequences_StartFrom = New System.Windows.Forms.Label()
        Me.tabMain_FromText = New FW.Forms.Controls.VerticalTabPage()
        Me.radFromText_Text = New System.Windows.Forms.RadioButton()
        Me.grpFromText_Text = New System.Windows.Forms.GroupBox()
        Me.txtFromText_Text_Text = New System.Windows.Forms.TextBox()
        Me.radFromText_TextFile = New System.Windows.Forms.RadioButton()
        Me.grpFromText_TextFile = New System.Windows.Forms.GroupBox()
        Me.cmdFromText_TextFile_Text_ToText = New System.Windows.Forms.Button()
        Me.cmdFromText_TextFile_Text = New System.Windows.Forms.Button()
        Me.cmdFromText_TextFile_TextExplore = New System.Windows.Forms.Button()
        Me.txtFromText_TextFile_Text = New System.Windows.Forms.TextBox()
        Me.Separator1 = New FW.Forms.Controls.Separator()
        Me.tabMain_Introduction = New FW.Forms.Controls.VerticalTabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ctxNumbered_NamingMask = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxNumbered_NamingMask_Sequence = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNumbered_NamingMask_Sequence_Index = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNumbered_NamingMask_Sequence_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNumbered_NamingMask_Sequence_StartFrom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNumbered_NamingMask_Sequence_Until = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNumbered_NamingMask_Sequence_Step = New System.Windows.Forms.ToolStripMenuItem()
        Me.rtbPreview = New System.Windows.Forms.RichTextBox()
        Me.cmdStart = New System.Windows.Forms.Button()
        Me.lnkPreviewResults = New System.Windows.Forms.LinkLabel()
        Me.labRootPath = New System.Windows.Forms.Label()
        Me.txtRootPath = New System.Windows.Forms.TextBox()
        Me.cmdRootPath = New System.Windows.Forms.Button()
        Me.cmdRootPathExplore = New System.Windows.Forms.Button()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.ctxFromText_NamingMask = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.IndexToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxFromText_NamingMask_LineIndex = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxFromText_NamingMask_LineLength = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxFromText_NamingMask_LineText = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgFile = New System.Windows.Forms.OpenFileDialog()
        Me.cmdNameMask = New System.Windows.Forms.Button()
        Me.txtNameMask = New FW.Forms.Controls.TextBoxEx()
        Me.labNameMask = New System.Windows.Forms.Label()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.tabMain.SuspendLayout()
        Me.tabMain_Numbered.SuspendLayout()
        Me.grpNumbered_Sequences.SuspendLayout()
        CType(Me.numNumbered_Sequences_Step, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNumbered_Sequences_Until, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numNumbered_Sequences_StartFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabMain_FromText.SuspendLayout()
        Me.grpFromText_Text.SuspendLayout()
        Me.grpFromText_TextFile.SuspendLayout()
        Me.tabMain_Introduction.SuspendLayout()
        Me.ctxNumbered_NamingMask.SuspendLayout()
        Me.ctxFromText_NamingMask.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.BackColor = System.Drawing.SystemColors.Control
        Me.tabMain.Controls.Add(Me.tabMain_FromText)
        Me.tabMain.Controls.Add(Me.tabMain_Numbered)
        Me.tabMain.Controls.Add(Me.tabMain_Introduction)
        Me.tabMain.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabMain.Location = New System.Drawing.Point(1, 71)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.PageIndex = 2
        Me.tabMain.TabPages.AddRange(New FW.Forms.Controls.VerticalTabPage() {Me.tabMain_Introduction, Me.tabMain_Numbered, Me.tabMain_FromText})
        Me.tabMain.Size = New System.Drawing.Size(636, 348)
        Me.tabMain.TabIndex = 0
        '
        'tabMain_Numbered
        '
        Me.tabMain_Numbered.Controls.Add(Me.radNumbered_Sequences)
        Me.tabMain_Numbered.Controls.Add(Me.grpNumbered_Sequences)
        Me.tabMain_Numbered.Image = My.Resources.Resources.symbol_hash
        Me.tabMain_Numbered.Location = New System.Drawing.Point(123, 9)
        Me.tabMain_Numbered.Name = "tabMain_Numbered"
        Me.tabMain_Numbered.Size = New System.Drawing.Size(504, 330)
        Me.tabMain_Numbered.TabIndex = 4
        Me.tabMain_Numbered.Text = "Numbered"
        '
        'radNumbered_Sequences
        '
        Me.radNumbered_Sequences.AutoSize = True
        Me.radNumbered_Sequences.Checked = True
        Me.radNumbered_Sequences.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radNumbered_Sequences.Location = New System.Drawing.Point(29, 10)
        Me.radNumbered_Sequences.Name = "radNumbered_Sequences"
        Me.radNumbered_Sequences.Size = New System.Drawing.Size(87, 20)
        Me.radNumbered_Sequences.TabIndex = 1
        Me.radNumbered_Sequences.TabStop = True
        Me.radNumbered_Sequences.Text = "Se&quences"
        Me.ToolTipEx.SetToolTip(Me.radNumbered_Sequences, "Se&quences|Create folders based on a sequence of numbers." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In programming terms, this represents a For loop.")
        Me.radNumbered_Sequences.UseVisualStyleBackColor = True
        '
        'grpNumbered_Sequences
        '
        Me.grpNumbered_Sequences.Controls.Add(Me.numNumbered_Sequences_Step)
        Me.grpNumbered_Sequences.Controls.Add(Me.labNumbered_Sequences_Step)
        Me.grpNumbered_Sequences.Controls.Add(Me.numNumbered_Sequences_Until)
        Me.grpNumbered_Sequences.Controls.Add(Me.labNumbered_Sequences_Until)
        Me.grpNumbered_Sequences.Controls.Add(Me.numNumbered_Sequences_StartFrom)
        Me.grpNumbered_Sequences.Controls.Add(Me.labNumbered_Sequences_StartFrom)
        Me.grpNumbered_Sequences.Location = New System.Drawing.Point(14, 11)
        Me.grpNumbered_Sequences.Name = "grpNumbered_Sequences"
        Me.grpNumbered_Sequences.Size = New System.Drawing.Size(476, 70)
        Me.grpNumbered_Sequences.TabIndex = 0
        Me.grpNumbered_Sequences.TabStop = False
        Me.grpNumbered_Sequences.Text = "         "
        '
        'numNumbered_Sequences_Step
        '
        Me.numNumbered_Sequences_Step.Location = New System.Drawing.Point(370, 27)
        Me.numNumbered_Sequences_Step.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.numNumbered_Sequences_Step.Minimum = New Decimal(New Integer() {2147483647, 0, 0, -2147483648})
        Me.numNumbered_Sequences_Step.Name = "numNumbered_Sequences_Step"
        Me.numNumbered_Sequences_Step.Size = New System.Drawing.Size(87, 23)
        Me.numNumbered_Sequences_Step.TabIndex = 5
        Me.numNumbered_Sequences_Step.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numNumbered_Sequences_Step.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labNumbered_Sequences_Step
        '
        Me.labNumbered_Sequences_Step.AutoSize = True
        Me.labNumbered_Sequences_Step.Location = New System.Drawing.Point(333, 30)
        Me.labNumbered_Sequences_Step.Name = "labNumbered_Sequences_Step"
        Me.labNumbered_Sequences_Step.Size = New System.Drawing.Size(30, 15)
        Me.labNumbered_Sequences_Step.TabIndex = 4
        Me.labNumbered_Sequences_Step.Text = "&Step"
        '
        'numNumbered_Sequences_Until
        '
        Me.numNumbered_Sequences_Until.Location = New System.Drawing.Point(227, 26)
        Me.numNumbered_Sequences_Until.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.numNumbered_Sequences_Until.Minimum = New Decimal(New Integer() {2147483647, 0, 0, -2147483648})
        Me.numNumbered_Sequences_Until.Name = "numNumbered_Sequences_Until"
        Me.numNumbered_Sequences_Until.Size = New System.Drawing.Size(87, 23)
        Me.numNumbered_Sequences_Until.TabIndex = 3
        Me.numNumbered_Sequences_Until.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numNumbered_Sequences_Until.Value = New Decimal(New Integer() {20, 0, 0, 0})
        '
        'labNumbered_Sequences_Until
        '
        Me.labNumbered_Sequences_Until.AutoSize = True
        Me.labNumbered_Sequences_Until.Location = New System.Drawing.Point(189, 29)
        Me.labNumbered_Sequences_Until.Name = "labNumbered_Sequences_Until"
        Me.labNumbered_Sequences_Until.Size = New System.Drawing.Size(32, 15)
        Me.labNumbered_Sequences_Until.TabIndex = 2
        Me.labNumbered_Sequences_Until.Text = "&Until"
        '
        'numNumbered_Sequences_StartFrom
        '
        Me.numNumbered_Sequences_StartFrom.Location = New System.Drawing.Point(86, 27)
        Me.numNumbered_Sequences_StartFrom.Maximum = New Decimal(New Integer() {2147483647, 0, 0, 0})
        Me.numNumbered_Sequences_StartFrom.Minimum = New Decimal(New Integer() {2147483647, 0, 0, -2147483648})
        Me.numNumbered_Sequences_StartFrom.Name = "numNumbered_Sequences_StartFrom"
        Me.numNumbered_Sequences_StartFrom.Size = New System.Drawing.Size(87, 23)
        Me.numNumbered_Sequences_StartFrom.TabIndex = 1
        Me.numNumbered_Sequences_StartFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.numNumbered_Sequences_StartFrom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'labNumbered_Sequences_StartFrom
        '
        Me.labNumbered_Sequences_StartFrom.AutoSize = True
        Me.labNumbered_Sequences_StartFrom.Location = New System.Drawing.Point(18, 30)
        Me.labNumbered_Sequences_StartFrom.Name = "labNumbered_Sequences_StartFrom"
        Me.labNumbered_Sequences_StartFrom.Size = New System.Drawing.Size(62, 15)
        Me.labNumbered_Sequences_StartFrom.TabIndex = 0
        Me.labNumbered_Sequences_StartFrom.Text = "Start &From"
        '
        'tabMain_FromText
        '
        Me.tabMain_FromText.Controls.Add(Me.radFromText_Text)
        Me.tabMain_FromText.Controls.Add(Me.grpFromText_Text)
        Me.tabMain_FromText.Controls.Add(Me.radFromText_TextFile)
        Me.tabMain_FromText.Controls.Add(Me.grpFromText_TextFile)
        Me.tabMain_FromText.Image = My.Resources.Resources.document_text
        Me.tabMain_FromText.Location = New System.Drawing.Point(123, 9)
        Me.tabMain_FromText.Name = "tabMain_FromText"
        Me.tabMain_FromText.Size = New System.Drawing.Size(504, 330)
        Me.tabMain_FromText.TabIndex = 0
        Me.tabMain_FromText.Text = "From Text"
        '
        'radFromText_Text
        '
        Me.radFromText_Text.AutoSize = True
        Me.radFromText_Text.Checked = True
        Me.radFromText_Text.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radFromText_Text.Location = New System.Drawing.Point(29, 91)
        Me.radFromText_Text.Name = "radFromText_Text"
        Me.radFromText_Text.Size = New System.Drawing.Size(52, 20)
        Me.radFromText_Text.TabIndex = 11
        Me.radFromText_Text.TabStop = True
        Me.radFromText_Text.Text = "&Text"
        Me.ToolTipEx.SetToolTip(Me.radFromText_Text, "&Text|Create folders based on entered text within the textbox below." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Any entered invalid characters will be au" &
        "tomatically left out of the created folders.")
        Me.radFromText_Text.UseVisualStyleBackColor = True
        '
        'grpFromText_Text
        '
        Me.grpFromText_Text.Controls.Add(Me.txtFromText_Text_Text)
        Me.grpFromText_Text.Location = New System.Drawing.Point(14, 92)
        Me.grpFromText_Text.Name = "grpFromText_Text"
        Me.grpFromText_Text.Size = New System.Drawing.Size(476, 188)
        Me.grpFromText_Text.TabIndex = 10
        Me.grpFromText_Text.TabStop = False
        Me.grpFromText_Text.Text = "         "
        '
        'txtFromText_Text_Text
        '
        Me.txtFromText_Text_Text.Location = New System.Drawing.Point(20, 26)
        Me.txtFromText_Text_Text.Multiline = True
        Me.txtFromText_Text_Text.Name = "txtFromText_Text_Text"
        Me.txtFromText_Text_Text.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFromText_Text_Text.Size = New System.Drawing.Size(438, 141)
        Me.txtFromText_Text_Text.TabIndex = 9
        '
        'radFromText_TextFile
        '
        Me.radFromText_TextFile.AutoSize = True
        Me.radFromText_TextFile.Checked = True
        Me.radFromText_TextFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radFromText_TextFile.Location = New System.Drawing.Point(29, 10)
        Me.radFromText_TextFile.Name = "radFromText_TextFile"
        Me.radFromText_TextFile.Size = New System.Drawing.Size(73, 20)
        Me.radFromText_TextFile.TabIndex = 9
        Me.radFromText_TextFile.TabStop = True
        Me.radFromText_TextFile.Text = "Text &File"
        Me.ToolTipEx.SetToolTip(Me.radFromText_TextFile, "Text &File|Create folders based on the contents of a text file." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Each line represents a single created fo" &
        "lder. Any invalid characters will automatically be stripped out first.")
        Me.radFromText_TextFile.UseVisualStyleBackColor = True
        '
        'grpFromText_TextFile
        '
        Me.grpFromText_TextFile.Controls.Add(Me.cmdFromText_TextFile_Text_ToText)
        Me.grpFromText_TextFile.Controls.Add(Me.cmdFromText_TextFile_Text)
        Me.grpFromText_TextFile.Controls.Add(Me.cmdFromText_TextFile_TextExplore)
        Me.grpFromText_TextFile.Controls.Add(Me.txtFromText_TextFile_Text)
        Me.grpFromText_TextFile.Controls.Add(Me.Separator1)
        Me.grpFromText_TextFile.Location = New System.Drawing.Point(14, 11)
        Me.grpFromText_TextFile.Name = "grpFromText_TextFile"
        Me.grpFromText_TextFile.Size = New System.Drawing.Size(476, 70)
        Me.grpFromText_TextFile.TabIndex = 8
        Me.grpFromText_TextFile.TabStop = False
        Me.grpFromText_TextFile.Text = "         "
        '
        'cmdFromText_TextFile_Text_ToText
        '
        Me.cmdFromText_TextFile_Text_ToText.Enabled = False
        Me.cmdFromText_TextFile_Text_ToText.Image = My.Resources.Resources.document_down
        Me.cmdFromText_TextFile_Text_ToText.Location = New System.Drawing.Point(428, 26)
        Me.cmdFromText_TextFile_Text_ToText.Name = "cmdFromText_TextFile_Text_ToText"
        Me.cmdFromText_TextFile_Text_ToText.Size = New System.Drawing.Size(30, 25)
        Me.cmdFromText_TextFile_Text_ToText.TabIndex = 13
        Me.cmdFromText_TextFile_Text_ToText.UseVisualStyleBackColor = True
        '
        'cmdFromText_TextFile_Text
        '
        Me.cmdFromText_TextFile_Text.Image = My.Resources.Resources.folder1
        Me.cmdFromText_TextFile_Text.Location = New System.Drawing.Point(363, 26)
        Me.cmdFromText_TextFile_Text.Name = "cmdFromText_TextFile_Text"
        Me.cmdFromText_TextFile_Text.Size = New System.Drawing.Size(30, 25)
        Me.cmdFromText_TextFile_Text.TabIndex = 11
        Me.cmdFromText_TextFile_Text.UseVisualStyleBackColor = True
        '
        'cmdFromText_TextFile_TextExplore
        '
        Me.cmdFromText_TextFile_TextExplore.Enabled = False
        Me.cmdFromText_TextFile_TextExplore.Image = My.Resources.Resources.folder_view
        Me.cmdFromText_TextFile_TextExplore.Location = New System.Drawing.Point(393, 26)
        Me.cmdFromText_TextFile_TextExplore.Name = "cmdFromText_TextFile_TextExplore"
        Me.cmdFromText_TextFile_TextExplore.Size = New System.Drawing.Size(30, 25)
        Me.cmdFromText_TextFile_TextExplore.TabIndex = 12
        Me.cmdFromText_TextFile_TextExplore.UseVisualStyleBackColor = True
        '
        'txtFromText_TextFile_Text
        '
        Me.txtFromText_TextFile_Text.Location = New System.Drawing.Point(20, 27)
        Me.txtFromText_TextFile_Text.Name = "txtFromText_TextFile_Text"
        Me.txtFromText_TextFile_Text.Size = New System.Drawing.Size(341, 23)
        Me.txtFromText_TextFile_Text.TabIndex = 9
        '
        'Separator1
        '
        Me.Separator1.BackColor = System.Drawing.Color.Transparent
        Me.Separator1.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator1.Location = New System.Drawing.Point(425, 29)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.SeparatorAlignment = CType(2, FW.Forms.Controls.Separator.AlignmentFlag)
        Me.Separator1.SeparatorCustomColor = System.Drawing.SystemColors.ScrollBar
        Me.Separator1.SeparatorStyle = CType(2, FW.Forms.Controls.Separator.StyleFlag)
        Me.Separator1.Size = New System.Drawing.Size(5, 20)
        Me.Separator1.TabIndex = 14
        '
        'tabMain_Introduction
        '
        Me.tabMain_Introduction.Controls.Add(Me.Label3)
        Me.tabMain_Introduction.Controls.Add(Me.Label2)
        Me.tabMain_Introduction.Controls.Add(Me.Label1)
        Me.tabMain_Introduction.Image = My.Resources.Resources.about1
        Me.tabMain_Introduction.Location = New System.Drawing.Point(123, 9)
        Me.tabMain_Introduction.Name = "tabMain_Introduction"
        Me.tabMain_Introduction.Size = New System.Drawing.Size(504, 330)
        Me.tabMain_Introduction.TabIndex = 3
        Me.tabMain_Introduction.Text = "Introduction"
        Me.tabMain_Introduction.WatermarkImage = My.Resources.Resources.about_256_watermark
        Me.tabMain_Introduction.WatermarkImageOffset = New System.Drawing.Point(10, 6)
        Me.tabMain_Introduction.WatermarkImageOpacity = 0.12!
        Me.tabMain_Introduction.WatermarkImageSaturation = 0!
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label3.Location = New System.Drawing.Point(29, 232)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(465, 60)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "The Folder Creator will gain additional functionality in future releases, but car" &
    "e will be taken to ensure it doesn't end-up duplicating existing FileSieve featu" &
    "res."
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(29, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(466, 187)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(256, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Welcome to the FileSieve Folder Creator"
        '
        'ctxNumbered_NamingMask
        '
        Me.ctxNumbered_NamingMask.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNumbered_NamingMask_Sequence})
        Me.ctxNumbered_NamingMask.Name = "ctxNumbered_NamingMask"
        Me.ctxNumbered_NamingMask.Size = New System.Drawing.Size(156, 26)
        '
        'ctxNumbered_NamingMask_Sequence
        '
        Me.ctxNumbered_NamingMask_Sequence.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNumbered_NamingMask_Sequence_Index, Me.ctxNumbered_NamingMask_Sequence_Separator1, Me.ctxNumbered_NamingMask_Sequence_StartFrom, Me.ctxNumbered_NamingMask_Sequence_Until, Me.ctxNumbered_NamingMask_Sequence_Step})
        Me.ctxNumbered_NamingMask_Sequence.Name = "ctxNumbered_NamingMask_Sequence"
        Me.ctxNumbered_NamingMask_Sequence.Size = New System.Drawing.Size(155, 22)
        Me.ctxNumbered_NamingMask_Sequence.Text = "Sequence Loop"
        '
        'ctxNumbered_NamingMask_Sequence_Index
        '
        Me.ctxNumbered_NamingMask_Sequence_Index.Name = "ctxNumbered_NamingMask_Sequence_Index"
        Me.ctxNumbered_NamingMask_Sequence_Index.ShortcutKeyDisplayString = "{index}"
        Me.ctxNumbered_NamingMask_Sequence_Index.Size = New System.Drawing.Size(193, 22)
        Me.ctxNumbered_NamingMask_Sequence_Index.Tag = "{index}"
        Me.ctxNumbered_NamingMask_Sequence_Index.Text = "Index"
        Me.ctxNumbered_NamingMask_Sequence_Index.ToolTipText = "The current numerical interation for the loop"
        '
        'ctxNumbered_NamingMask_Sequence_Separator1
        '
        Me.ctxNumbered_NamingMask_Sequence_Separator1.Name = "ctxNumbered_NamingMask_Sequence_Separator1"
        Me.ctxNumbered_NamingMask_Sequence_Separator1.Size = New System.Drawing.Size(190, 6)
        '
        'ctxNumbered_NamingMask_Sequence_StartFrom
        '
        Me.ctxNumbered_NamingMask_Sequence_StartFrom.Name = "ctxNumbered_NamingMask_Sequence_StartFrom"
        Me.ctxNumbered_NamingMask_Sequence_StartFrom.ShortcutKeyDisplayString = "{startfrom}"
        Me.ctxNumbered_NamingMask_Sequence_StartFrom.Size = New System.Drawing.Size(193, 22)
        Me.ctxNumbered_NamingMask_Sequence_StartFrom.Text = "Start From"
        Me.ctxNumbered_NamingMask_Sequence_StartFrom.ToolTipText = "The Start From numerical value for the loop"
        '
        'ctxNumbered_NamingMask_Sequence_Until
        '
        Me.ctxNumbered_NamingMask_Sequence_Until.Name = "ctxNumbered_NamingMask_Sequence_Until"
        Me.ctxNumbered_NamingMask_Sequence_Until.ShortcutKeyDisplayString = "{until}"
        Me.ctxNumbered_NamingMask_Sequence_Until.Size = New System.Drawing.Size(193, 22)
        Me.ctxNumbered_NamingMask_Sequence_Until.Text = "Until"
        Me.ctxNumbered_NamingMask_Sequence_Until.ToolTipText = "The Until numerical value for the loop"
        '
        'ctxNumbered_NamingMask_Sequence_Step
        '
        Me.ctxNumbered_NamingMask_Sequence_Step.Name = "ctxNumbered_NamingMask_Sequence_Step"
        Me.ctxNumbered_NamingMask_Sequence_Step.ShortcutKeyDisplayString = "{step}"
        Me.ctxNumbered_NamingMask_Sequence_Step.Size = New System.Drawing.Size(193, 22)
        Me.ctxNumbered_NamingMask_Sequence_Step.Text = "Step"
        Me.ctxNumbered_NamingMask_Sequence_Step.ToolTipText = "The numerical Step value of the loop; how much Index should be incremented whenev" &
    "er continuing the loop"
        '
        'rtbPreview
        '
        Me.rtbPreview.BackColor = System.Drawing.SystemColors.Window
        Me.rtbPreview.DetectUrls = False
        Me.rtbPreview.HideSelection = False
        Me.rtbPreview.Location = New System.Drawing.Point(642, 5)
        Me.rtbPreview.Name = "rtbPreview"
        Me.rtbPreview.ReadOnly = True
        Me.rtbPreview.Size = New System.Drawing.Size(392, 384)
        Me.rtbPreview.TabIndex = 1
        Me.rtbPreview.Text = ""
        Me.rtbPreview.WordWrap = False
        '
        'cmdStart
        '
        Me.cmdStart.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStart.Location = New System.Drawing.Point(959, 393)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.Size = New System.Drawing.Size(75, 23)
        Me.cmdStart.TabIndex = 5
        Me.cmdStart.Text = "&Start"
        Me.ToolTipEx.SetToolTip(Me.cmdStart, "&Start|Begin creating folders using the active settings." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ensure you've performed a P" &
        "review Results first so the results are as expected.")
        Me.cmdStart.UseVisualStyleBackColor = True
        '
        'lnkPreviewResults
        '
        Me.lnkPreviewResults.AutoSize = True
        Me.lnkPreviewResults.Location = New System.Drawing.Point(865, 396)
        Me.lnkPreviewResults.Name = "lnkPreviewResults"
        Me.lnkPreviewResults.Size = New System.Drawing.Size(88, 15)
        Me.lnkPreviewResults.TabIndex = 6
        Me.lnkPreviewResults.TabStop = True
        Me.lnkPreviewResults.Text = "&Preview Results"
        Me.ToolTipEx.SetToolTip(Me.lnkPreviewResults, "&Preview Results|Run a simulation of the current settings and output the results " &
        "to see if they're what you're expecting.")
        '
        'labRootPath
        '
        Me.labRootPath.AutoSize = True
        Me.labRootPath.Location = New System.Drawing.Point(7, 11)
        Me.labRootPath.Name = "labRootPath"
        Me.labRootPath.Size = New System.Drawing.Size(59, 15)
        Me.labRootPath.TabIndex = 7
        Me.labRootPath.Text = "&Root Path"
        Me.ToolTipEx.SetToolTip(Me.labRootPath, "&Root Path|The location that all folders will be created under.")
        '
        'txtRootPath
        '
        Me.txtRootPath.Location = New System.Drawing.Point(79, 7)
        Me.txtRootPath.Name = "txtRootPath"
        Me.txtRootPath.Size = New System.Drawing.Size(489, 23)
        Me.txtRootPath.TabIndex = 8
        Me.ToolTipEx.SetToolTip(Me.txtRootPath, "&Root Path|The location that all folders will be created under.")
        '
        'cmdRootPath
        '
        Me.cmdRootPath.Image = My.Resources.Resources.folder1
        Me.cmdRootPath.Location = New System.Drawing.Point(570, 6)
        Me.cmdRootPath.Name = "cmdRootPath"
        Me.cmdRootPath.Size = New System.Drawing.Size(30, 25)
        Me.cmdRootPath.TabIndex = 9
        Me.ToolTipEx.SetToolTip(Me.cmdRootPath, "Browse for Root Folder|Use a folder browse dialog to select the Root Path locatio" &
        "n...")
        Me.cmdRootPath.UseVisualStyleBackColor = True
        '
        'cmdRootPathExplore
        '
        Me.cmdRootPathExplore.Enabled = False
        Me.cmdRootPathExplore.Image = My.Resources.Resources.folder_view
        Me.cmdRootPathExplore.Location = New System.Drawing.Point(600, 6)
        Me.cmdRootPathExplore.Name = "cmdRootPathExplore"
        Me.cmdRootPathExplore.Size = New System.Drawing.Size(30, 25)
        Me.cmdRootPathExplore.TabIndex = 10
        Me.ToolTipEx.SetToolTip(Me.cmdRootPathExplore, "Explore Root Path|Use the system's default folder handler (typically Windows Expl" &
        "orer) to open the Root Path...")
        Me.cmdRootPathExplore.UseVisualStyleBackColor = True
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.EndColor = System.Drawing.Color.Silver
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(-1, 64)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(638, 6)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.TabIndex = 11
        '
        'ctxFromText_NamingMask
        '
        Me.ctxFromText_NamingMask.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IndexToolStripMenuItem, Me.ToolStripSeparator1, Me.ctxFromText_NamingMask_LineIndex, Me.ctxFromText_NamingMask_LineLength, Me.ctxFromText_NamingMask_LineText})
        Me.ctxFromText_NamingMask.Name = "ctxFromText_NamingMask"
        Me.ctxFromText_NamingMask.Size = New System.Drawing.Size(206, 98)
        '
        'IndexToolStripMenuItem
        '
        Me.IndexToolStripMenuItem.Name = "IndexToolStripMenuItem"
        Me.IndexToolStripMenuItem.ShortcutKeyDisplayString = "{index}"
        Me.IndexToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.IndexToolStripMenuItem.Text = "Index"
        Me.IndexToolStripMenuItem.ToolTipText = "The current numerical interation for the loop"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(202, 6)
        '
        'ctxFromText_NamingMask_LineIndex
        '
        Me.ctxFromText_NamingMask_LineIndex.Name = "ctxFromText_NamingMask_LineIndex"
        Me.ctxFromText_NamingMask_LineIndex.ShortcutKeyDisplayString = "{lineindex}"
        Me.ctxFromText_NamingMask_LineIndex.Size = New System.Drawing.Size(205, 22)
        Me.ctxFromText_NamingMask_LineIndex.Text = "Line Number"
        Me.ctxFromText_NamingMask_LineIndex.ToolTipText = "The current numerical line number of the line being processed; this number skips " &
    "over blank lines"
        '
        'ctxFromText_NamingMask_LineLength
        '
        Me.ctxFromText_NamingMask_LineLength.Name = "ctxFromText_NamingMask_LineLength"
        Me.ctxFromText_NamingMask_LineLength.ShortcutKeyDisplayString = "{linelength}"
        Me.ctxFromText_NamingMask_LineLength.Size = New System.Drawing.Size(205, 22)
        Me.ctxFromText_NamingMask_LineLength.Text = "Line Length"
        Me.ctxFromText_NamingMask_LineLength.ToolTipText = "The current numerical line number being processed"
        '
        'ctxFromText_NamingMask_LineText
        '
        Me.ctxFromText_NamingMask_LineText.Name = "ctxFromText_NamingMask_LineText"
        Me.ctxFromText_NamingMask_LineText.ShortcutKeyDisplayString = "{linetext}"
        Me.ctxFromText_NamingMask_LineText.Size = New System.Drawing.Size(205, 22)
        Me.ctxFromText_NamingMask_LineText.Text = "Line Text"
        Me.ctxFromText_NamingMask_LineText.ToolTipText = "The text for the current line being processed"
        '
        'cmdNameMask
        '
        Me.cmdNameMask.Image = My.Resources.Resources.price_sticker_white_popup
        Me.cmdNameMask.Location = New System.Drawing.Point(600, 35)
        Me.cmdNameMask.Name = "cmdNameMask"
        Me.cmdNameMask.Size = New System.Drawing.Size(30, 25)
        Me.cmdNameMask.TabIndex = 14
        Me.ToolTipEx.SetToolTip(Me.cmdNameMask, "Name Mask Codes|Display the supported codes for the current folder creation mode.")
        Me.cmdNameMask.UseVisualStyleBackColor = True
        '
        'txtNameMask
        '
        Me.txtNameMask.CustomCharacters = CType(resources.GetObject("txtNameMask.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtNameMask.Location = New System.Drawing.Point(79, 36)
        Me.txtNameMask.Name = "txtNameMask"
        Me.txtNameMask.Options = CType(32, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtNameMask.Size = New System.Drawing.Size(519, 23)
        Me.txtNameMask.TabIndex = 13
        Me.ToolTipEx.SetToolTip(Me.txtNameMask, resources.GetString("txtNameMask.ToolTip"))
        '
        'labNameMask
        '
        Me.labNameMask.AutoSize = True
        Me.labNameMask.Location = New System.Drawing.Point(7, 39)
        Me.labNameMask.Name = "labNameMask"
        Me.labNameMask.Size = New System.Drawing.Size(70, 15)
        Me.labNameMask.TabIndex = 12
        Me.labNameMask.Text = "Name &Mask"
        Me.ToolTipEx.SetToolTip(Me.labNameMask, resources.GetString("labNameMask.ToolTip"))
        '
        'ToolTipEx
        '
        Me.ToolTipEx.AutoPopDelay = 32766
        Me.ToolTipEx.FieldSeparator = New Char() {"|"c}
        Me.ToolTipEx.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.ToolTipEx.InitialDelay = 500
        Me.ToolTipEx.OwnerDraw = True
        Me.ToolTipEx.ReshowDelay = 100
        Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'FolderCreator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 421)
        Me.Controls.Add(Me.cmdNameMask)
        Me.Controls.Add(Me.txtNameMask)
        Me.Controls.Add(Me.labNameMask)
        Me.Controls.Add(Me.cmdRootPath)
        Me.Controls.Add(Me.txtRootPath)
        Me.Controls.Add(Me.labRootPath)
        Me.Controls.Add(Me.lnkPreviewResults)
        Me.Controls.Add(Me.rtbPreview)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.cmdRootPathExplore)
        Me.Controls.Add(Me.tabMain)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FolderCreator"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "FileSieve: Folder Creator"
        Me.tabMain.ResumeLayout(False)
        Me.tabMain_Numbered.ResumeLayout(False)
        Me.tabMain_Numbered.PerformLayout()
        Me.grpNumbered_Sequences.ResumeLayout(False)
        Me.grpNumbered_Sequences.PerformLayout()
        CType(Me.numNumbered_Sequences_Step, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNumbered_Sequences_Until, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numNumbered_Sequences_StartFrom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabMain_FromText.ResumeLayout(False)
        Me.tabMain_FromText.PerformLayout()
        Me.grpFromText_Text.ResumeLayout(False)
        Me.grpFromText_Text.PerformLayout()
        Me.grpFromText_TextFile.ResumeLayout(False)
        Me.grpFromText_TextFile.PerformLayout()
        Me.tabMain_Introduction.ResumeLayout(False)
        Me.tabMain_Introduction.PerformLayout()
        Me.ctxNumbered_NamingMask.ResumeLayout(False)
        Me.ctxFromText_NamingMask.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tabMain As FW.Forms.Controls.VerticalTabControl
    Friend WithEvents tabMain_Introduction As FW.Forms.Controls.VerticalTabPage
    Friend WithEvents tabMain_Numbered As FW.Forms.Controls.VerticalTabPage
    Friend WithEvents tabMain_FromText As FW.Forms.Controls.VerticalTabPage
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents radNumbered_Sequences As RadioButton
    Friend WithEvents grpNumbered_Sequences As GroupBox
    Friend WithEvents numNumbered_Sequences_Until As NumericUpDown
    Friend WithEvents labNumbered_Sequences_Until As Label
    Friend WithEvents numNumbered_Sequences_StartFrom As NumericUpDown
    Friend WithEvents labNumbered_Sequences_StartFrom As Label
    Friend WithEvents ctxNumbered_NamingMask As ContextMenuStrip
    Friend WithEvents numNumbered_Sequences_Step As NumericUpDown
    Friend WithEvents labNumbered_Sequences_Step As Label
    Friend WithEvents rtbPreview As RichTextBox
    Friend WithEvents cmdStart As Button
    Friend WithEvents lnkPreviewResults As LinkLabel
    Friend WithEvents labRootPath As Label
    Friend WithEvents txtRootPath As TextBox
    Friend WithEvents cmdRootPath As Button
    Friend WithEvents cmdRootPathExplore As Button
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents dlgFolder As FolderBrowserDialog
    Friend WithEvents ctxNumbered_NamingMask_Sequence As ToolStripMenuItem
    Friend WithEvents ctxNumbered_NamingMask_Sequence_Index As ToolStripMenuItem
    Friend WithEvents ctxNumbered_NamingMask_Sequence_Separator1 As ToolStripSeparator
    Friend WithEvents ctxNumbered_NamingMask_Sequence_StartFrom As ToolStripMenuItem
    Friend WithEvents ctxNumbered_NamingMask_Sequence_Until As ToolStripMenuItem
    Friend WithEvents ctxNumbered_NamingMask_Sequence_Step As ToolStripMenuItem
    Friend WithEvents ctxFromText_NamingMask As ContextMenuStrip
    Friend WithEvents ctxFromText_NamingMask_LineIndex As ToolStripMenuItem
    Friend WithEvents radFromText_TextFile As RadioButton
    Friend WithEvents grpFromText_TextFile As GroupBox
    Friend WithEvents cmdFromText_TextFile_Text As Button
    Friend WithEvents cmdFromText_TextFile_TextExplore As Button
    Friend WithEvents txtFromText_TextFile_Text As TextBox
    Friend WithEvents radFromText_Text As RadioButton
    Friend WithEvents grpFromText_Text As GroupBox
    Friend WithEvents txtFromText_Text_Text As TextBox
    Friend WithEvents dlgFile As OpenFileDialog
    Friend WithEvents cmdFromText_TextFile_Text_ToText As Button
    Friend WithEvents Separator1 As FW.Forms.Controls.Separator
    Friend WithEvents ctxFromText_NamingMask_LineLength As ToolStripMenuItem
    Friend WithEvents ctxFromText_NamingMask_LineText As ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents cmdNameMask As Button
    Friend WithEvents txtNameMask As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labNameMask As Label
    Friend WithEvents IndexToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
End Class
End Namespace
