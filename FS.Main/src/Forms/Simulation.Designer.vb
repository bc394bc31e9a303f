Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Simulation
    Inherits System.Windows.Forms.Form

    'Form überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctxItems = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxItems_OpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxItems_OpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxExport = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxExport_Tsv = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.graNoResults = New VellaZa.Suite.Controls.GradientPanel()
        Me.lvwItems = New VellaZa.Suite.Controls.ListView()
        Me.lvwResults_Original = New System.Windows.Forms.ColumnHeader()
        Me.lvwResults_New = New System.Windows.Forms.ColumnHeader()
        Me.lvwItem = New VellaZa.Suite.Controls.ListView()
        Me.lvwItem_Name = New System.Windows.Forms.ColumnHeader()
        Me.lvwItem_Value = New System.Windows.Forms.ColumnHeader()
        Me.chkSimulateDeleteCopyMode = New System.Windows.Forms.CheckBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lnkToggleFromSimulationMode = New System.Windows.Forms.LinkLabel()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.graNoItemSelected = New VellaZa.Suite.Controls.GradientPanel()
        Me.tvwItem = New VellaZa.Suite.Controls.TreeView()
        Me.txtFilter = New System.Windows.Forms.TextBox()
        Me.labFilter = New System.Windows.Forms.Label()
        Me.graHeader = New VellaZa.Suite.Controls.GradientPanel()
        Me.SimpleGradientPanel3 = New VellaZa.Suite.Controls.SimpleGradientPanel()
        Me.graFooter = New VellaZa.Suite.Controls.GradientPanel()
        Me.cmdExport = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.pulseFilter = New VellaZa.Suite.Controls.Pulse(Me.components)
        Me.cboFilter = New VellaZa.Suite.Controls.ComboBoxEx()
        Me.ctxItems.SuspendLayout()
        Me.ctxExport.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.graFooter.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ctxItems
        '
        Me.ctxItems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxItems_OpenFile, Me.ctxItems_OpenFolder})
        Me.ctxItems.Name = "ctxItems"
        Me.ctxItems.Size = New System.Drawing.Size(149, 48)
        '
        'ctxItems_OpenFile
        '
        Me.ctxItems_OpenFile.Enabled = False
        Me.ctxItems_OpenFile.Name = "ctxItems_OpenFile"
        Me.ctxItems_OpenFile.Size = New System.Drawing.Size(148, 22)
        Me.ctxItems_OpenFile.Text = "Open File..."
        '
        'ctxItems_OpenFolder
        '
        Me.ctxItems_OpenFolder.Enabled = False
        Me.ctxItems_OpenFolder.Image = Global.FS.Main.My.Resources.Resources.folder_view
        Me.ctxItems_OpenFolder.Name = "ctxItems_OpenFolder"
        Me.ctxItems_OpenFolder.Size = New System.Drawing.Size(148, 22)
        Me.ctxItems_OpenFolder.Text = "Open Folder..."
        '
        'ctxExport
        '
        Me.ctxExport.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxExport_Tsv})
        Me.ctxExport.Name = "ctxExport"
        Me.ctxExport.Size = New System.Drawing.Size(187, 26)
        '
        'ctxExport_Tsv
        '
        Me.ctxExport_Tsv.Name = "ctxExport_Tsv"
        Me.ctxExport_Tsv.Size = New System.Drawing.Size(186, 22)
        Me.ctxExport_Tsv.Text = "&Tab-Separated Values"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.graNoResults)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lvwItems)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvwItem)
        Me.SplitContainer1.Panel2Collapsed = True
        Me.SplitContainer1.Size = New System.Drawing.Size(507, 311)
        Me.SplitContainer1.SplitterDistance = 224
        Me.SplitContainer1.TabIndex = 17
        '
        'graNoResults
        '
        Me.graNoResults.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.graNoResults.Body = "No items were processed during this simulation run."
        Me.graNoResults.BodyAlignment = System.Drawing.StringAlignment.Center
        Me.graNoResults.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graNoResults.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graNoResults.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graNoResults.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.TopAndBottom
        Me.graNoResults.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graNoResults.ContextMenuStrip = Me.ctxItems
        Me.graNoResults.EndColor = System.Drawing.SystemColors.Window
        Me.graNoResults.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoResults.ForeColor = System.Drawing.SystemColors.GrayText
        Me.graNoResults.HighlightAlpha = 0
        Me.graNoResults.Location = New System.Drawing.Point(84, 132)
        Me.graNoResults.MiddleColor = System.Drawing.SystemColors.Info
        Me.graNoResults.Name = "graNoResults"
        Me.graNoResults.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Vertical
        Me.graNoResults.Size = New System.Drawing.Size(343, 49)
        Me.graNoResults.StartColor = System.Drawing.SystemColors.Window
        Me.graNoResults.TabIndex = 16
        Me.graNoResults.TextColor = System.Drawing.SystemColors.GrayText
        Me.graNoResults.TitleBodyOffset = New System.Drawing.Point(0, -1)
        Me.graNoResults.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graNoResults.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graNoResults.Visible = False
        '
        'lvwItems
        '
        Me.lvwItems.AlternateLineColor = System.Drawing.Color.LightCyan
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwResults_Original, Me.lvwResults_New})
        Me.lvwItems.ContextMenuStrip = Me.ctxItems
        Me.lvwItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwItems.HideSelection = False
        Me.lvwItems.Location = New System.Drawing.Point(0, 0)
        Me.lvwItems.MultiSelect = False
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(507, 311)
        Me.lvwItems.TabIndex = 0
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        Me.lvwItems.VirtualMode = True
        '
        'lvwResults_Original
        '
        Me.lvwResults_Original.Text = "Original"
        Me.lvwResults_Original.Width = 280
        '
        'lvwResults_New
        '
        Me.lvwResults_New.Text = "New"
        Me.lvwResults_New.Width = 203
        '
        'lvwItem
        '
        Me.lvwItem.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwItem.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwItem_Name, Me.lvwItem_Value})
        Me.lvwItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwItem.FullRowSelect = True
        Me.lvwItem.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwItem.Location = New System.Drawing.Point(0, 0)
        Me.lvwItem.MultiSelect = False
        Me.lvwItem.Name = "lvwItem"
        Me.lvwItem.Size = New System.Drawing.Size(150, 46)
        Me.lvwItem.TabIndex = 0
        Me.lvwItem.UseCompatibleStateImageBehavior = False
        Me.lvwItem.View = System.Windows.Forms.View.Details
        '
        'lvwItem_Name
        '
        Me.lvwItem_Name.Text = "Name"
        Me.lvwItem_Name.Width = 338
        '
        'lvwItem_Value
        '
        Me.lvwItem_Value.Text = "Value"
        Me.lvwItem_Value.Width = 358
        '
        'chkSimulateDeleteCopyMode
        '
        Me.chkSimulateDeleteCopyMode.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSimulateDeleteCopyMode.BackColor = System.Drawing.Color.Transparent
        Me.chkSimulateDeleteCopyMode.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSimulateDeleteCopyMode.Location = New System.Drawing.Point(514, 376)
        Me.chkSimulateDeleteCopyMode.Name = "chkSimulateDeleteCopyMode"
        Me.chkSimulateDeleteCopyMode.Size = New System.Drawing.Size(213, 18)
        Me.chkSimulateDeleteCopyMode.TabIndex = 0
        Me.chkSimulateDeleteCopyMode.Text = "Simulate &Delete Copy Mode"
        Me.chkSimulateDeleteCopyMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkSimulateDeleteCopyMode, "Display single column mode so it's easier to see which files are deleted in the D" & _
        "elete copy mode")
        Me.chkSimulateDeleteCopyMode.UseVisualStyleBackColor = False
        '
        'lnkToggleFromSimulationMode
        '
        Me.lnkToggleFromSimulationMode.AutoSize = True
        Me.lnkToggleFromSimulationMode.BackColor = System.Drawing.Color.Transparent
        Me.lnkToggleFromSimulationMode.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lnkToggleFromSimulationMode.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkToggleFromSimulationMode.Location = New System.Drawing.Point(31, 12)
        Me.lnkToggleFromSimulationMode.Name = "lnkToggleFromSimulationMode"
        Me.lnkToggleFromSimulationMode.Size = New System.Drawing.Size(474, 13)
        Me.lnkToggleFromSimulationMode.TabIndex = 0
        Me.lnkToggleFromSimulationMode.TabStop = True
        Me.lnkToggleFromSimulationMode.Text = "The Profile's &Mode is set to Simulation, which can be changed via the Step 2 - D" & _
            "estination section."
        Me.ToolTip.SetToolTip(Me.lnkToggleFromSimulationMode, "Click to close this window and display Step 3: Options.")
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer2.Location = New System.Drawing.Point(3, 60)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.graNoItemSelected)
        Me.SplitContainer2.Panel2.Controls.Add(Me.tvwItem)
        Me.SplitContainer2.Size = New System.Drawing.Size(724, 311)
        Me.SplitContainer2.SplitterDistance = 507
        Me.SplitContainer2.TabIndex = 19
        '
        'graNoItemSelected
        '
        Me.graNoItemSelected.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.graNoItemSelected.Body = "please select an item"
        Me.graNoItemSelected.BodyAlignment = System.Drawing.StringAlignment.Center
        Me.graNoItemSelected.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graNoItemSelected.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graNoItemSelected.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graNoItemSelected.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.TopAndBottom
        Me.graNoItemSelected.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graNoItemSelected.EndColor = System.Drawing.SystemColors.Window
        Me.graNoItemSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoItemSelected.ForeColor = System.Drawing.SystemColors.GrayText
        Me.graNoItemSelected.HighlightAlpha = 0
        Me.graNoItemSelected.Location = New System.Drawing.Point(25, 132)
        Me.graNoItemSelected.MiddleColor = System.Drawing.SystemColors.Info
        Me.graNoItemSelected.Name = "graNoItemSelected"
        Me.graNoItemSelected.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Vertical
        Me.graNoItemSelected.Size = New System.Drawing.Size(162, 49)
        Me.graNoItemSelected.StartColor = System.Drawing.SystemColors.Window
        Me.graNoItemSelected.TabIndex = 17
        Me.graNoItemSelected.TextColor = System.Drawing.SystemColors.GrayText
        Me.graNoItemSelected.TitleBodyOffset = New System.Drawing.Point(0, -1)
        Me.graNoItemSelected.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graNoItemSelected.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'tvwItem
        '
        Me.tvwItem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwItem.HotTracking = True
        Me.tvwItem.Location = New System.Drawing.Point(0, 0)
        Me.tvwItem.Name = "tvwItem"
        Me.tvwItem.ShowLines = False
        Me.tvwItem.Size = New System.Drawing.Size(213, 311)
        Me.tvwItem.TabIndex = 0
        '
        'txtFilter
        '
        Me.txtFilter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtFilter.Location = New System.Drawing.Point(49, 374)
        Me.txtFilter.Name = "txtFilter"
        Me.txtFilter.Size = New System.Drawing.Size(326, 21)
        Me.txtFilter.TabIndex = 20
        '
        'labFilter
        '
        Me.labFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.labFilter.AutoSize = True
        Me.labFilter.BackColor = System.Drawing.Color.Transparent
        Me.labFilter.Location = New System.Drawing.Point(12, 377)
        Me.labFilter.Name = "labFilter"
        Me.labFilter.Size = New System.Drawing.Size(31, 13)
        Me.labFilter.TabIndex = 21
        Me.labFilter.Text = "Filter"
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "This window contains the results of the simulation run as performed with the curre" & _
            "ntly active settings. Nothing has been modified."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = VellaZa.Suite.Controls.GradientPanel.BorderFlags.Bottom
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = Global.FS.Main.My.Resources.Resources.symbol_questionmark1
        Me.graHeader.ImageOffset = New System.Drawing.Point(8, 11)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Vertical
        Me.graHeader.Size = New System.Drawing.Size(724, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 5
        Me.graHeader.Title = "Simulation Results"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(40, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel3
        '
        Me.SimpleGradientPanel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.SimpleGradientPanel3.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel3.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel3.Location = New System.Drawing.Point(3, 54)
        Me.SimpleGradientPanel3.Name = "SimpleGradientPanel3"
        Me.SimpleGradientPanel3.Size = New System.Drawing.Size(724, 5)
        Me.SimpleGradientPanel3.TabIndex = 18
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.Top
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Controls.Add(Me.cmdExport)
        Me.graFooter.Controls.Add(Me.lnkToggleFromSimulationMode)
        Me.graFooter.Controls.Add(Me.PictureBox1)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 398)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(730, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 2
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'cmdExport
        '
        Me.cmdExport.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdExport.Location = New System.Drawing.Point(564, 7)
        Me.cmdExport.Name = "cmdExport"
        Me.cmdExport.Size = New System.Drawing.Size(75, 24)
        Me.cmdExport.TabIndex = 1
        Me.cmdExport.Text = "&Export"
        Me.cmdExport.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = Global.FS.Main.My.Resources.Resources.information2
        Me.PictureBox1.Location = New System.Drawing.Point(9, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'pulseFilter
        '
        Me.pulseFilter.Interval = 200
        '
        'cboFilter
        '
        Me.cboFilter.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboFilter.BackColor = System.Drawing.Color.White
        Me.cboFilter.ComboBoxStyle = VellaZa.Suite.Controls.ComboBoxEx.ComboBoxStyles.Standard
        Me.cboFilter.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboFilter.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboFilter.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboFilter.DropDownHeight = 200
        Me.cboFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilter.FormattingEnabled = True
        Me.cboFilter.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboFilter.IntegralHeight = False
        Me.cboFilter.Location = New System.Drawing.Point(378, 374)
        Me.cboFilter.Name = "cboFilter"
        Me.cboFilter.Size = New System.Drawing.Size(132, 22)
        Me.cboFilter.TabIndex = 22
        '
        'Simulation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(730, 435)
        Me.Controls.Add(Me.cboFilter)
        Me.Controls.Add(Me.labFilter)
        Me.Controls.Add(Me.txtFilter)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel3)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.chkSimulateDeleteCopyMode)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(633, 236)
        Me.Name = "Simulation"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Simulation"
        Me.ctxItems.ResumeLayout(False)
        Me.ctxExport.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.graFooter.ResumeLayout(False)
        Me.graFooter.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwItems As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwResults_Original As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwResults_New As System.Windows.Forms.ColumnHeader
    Friend WithEvents graFooter As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graHeader As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents lnkToggleFromSimulationMode As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents graNoResults As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents cmdExport As System.Windows.Forms.Button
    Friend WithEvents ctxExport As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxExport_Tsv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwItem As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwItem_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwItem_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents SimpleGradientPanel3 As VellaZa.Suite.Controls.SimpleGradientPanel
    Friend WithEvents chkSimulateDeleteCopyMode As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents tvwItem As VellaZa.Suite.Controls.TreeView
    Friend WithEvents graNoItemSelected As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents ctxItems As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxItems_OpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxItems_OpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtFilter As System.Windows.Forms.TextBox
    Friend WithEvents labFilter As System.Windows.Forms.Label
    Friend WithEvents pulseFilter As VellaZa.Suite.Controls.Pulse
    Friend WithEvents cboFilter As VellaZa.Suite.Controls.ComboBoxEx
End Class
End Namespace
