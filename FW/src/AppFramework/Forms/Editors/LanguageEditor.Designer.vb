Namespace AppFramework.Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LanguageEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LanguageEditor))
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.tvwSections = New FW.Forms.Controls.TreeView()
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.panelProperties = New FW.Forms.Controls.SimpleGradientPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtProperties_Translated = New System.Windows.Forms.TextBox()
        Me.labProperties_Translated = New System.Windows.Forms.Label()
        Me.lnkProperties_String_Default = New System.Windows.Forms.LinkLabel()
        Me.txtProperties_Original = New System.Windows.Forms.TextBox()
        Me.labProperties_Original = New System.Windows.Forms.Label()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tssGeneral = New System.Windows.Forms.ToolStripStatusLabel()
        Me.cboSections = New FW.Forms.Controls.ComboBoxEx()
        Me.lnkProperties_String_CopyToTranslated = New System.Windows.Forms.LinkLabel()
        Me.mnuFile_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripContainer1.BottomToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panelProperties.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        '
        'ToolStripContainer1.BottomToolStripPanel
        '
        Me.ToolStripContainer1.BottomToolStripPanel.Controls.Add(Me.StatusStrip)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(1002, 485)
        Me.ToolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(1002, 531)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip)
        '
        'StatusStrip
        '
        Me.StatusStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssGeneral})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 0)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(1002, 22)
        Me.StatusStrip.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.tvwSections)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboSections)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.panelProperties)
        Me.SplitContainer1.Size = New System.Drawing.Size(1002, 485)
        Me.SplitContainer1.SplitterDistance = 260
        Me.SplitContainer1.TabIndex = 0
        '
        'tvwSections
        '
        Me.tvwSections.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwSections.HotTracking = True
        Me.tvwSections.ImageIndex = 0
        Me.tvwSections.ImageList = Me.imlImages
        Me.tvwSections.Location = New System.Drawing.Point(0, 23)
        Me.tvwSections.Name = "tvwSections"
        Me.tvwSections.SelectedImageIndex = 0
        Me.tvwSections.ShowLines = False
        Me.tvwSections.Size = New System.Drawing.Size(260, 462)
        Me.tvwSections.TabIndex = 0
        '
        'imlImages
        '
        Me.imlImages.Images.AddStrip(New System.Drawing.Bitmap(16 * 26, 16))
        Me.imlImages.TransparentColor = System.Drawing.Color.Fuchsia
        Me.imlImages.Images.SetKeyName(0, "Blank")
        Me.imlImages.Images.SetKeyName(1, "Strings")
        Me.imlImages.Images.SetKeyName(2, "uiButton")
        Me.imlImages.Images.SetKeyName(3, "uiCheckBox")
        Me.imlImages.Images.SetKeyName(4, "uiCheckBox_Checked")
        Me.imlImages.Images.SetKeyName(5, "uiCheckedListBox")
        Me.imlImages.Images.SetKeyName(6, "uiComboBox")
        Me.imlImages.Images.SetKeyName(7, "uiDateTimePicker")
        Me.imlImages.Images.SetKeyName(8, "uiForm")
        Me.imlImages.Images.SetKeyName(9, "uiGroupBox")
        Me.imlImages.Images.SetKeyName(10, "uiLabel")
        Me.imlImages.Images.SetKeyName(11, "uiLinkLabel")
        Me.imlImages.Images.SetKeyName(12, "uiListBox")
        Me.imlImages.Images.SetKeyName(13, "uiListView")
        Me.imlImages.Images.SetKeyName(14, "uiMenuStrip")
        Me.imlImages.Images.SetKeyName(15, "uiRadioButton")
        Me.imlImages.Images.SetKeyName(16, "uiRichTextBox")
        Me.imlImages.Images.SetKeyName(17, "uiStatusStrip")
        Me.imlImages.Images.SetKeyName(18, "uiTabControl")
        Me.imlImages.Images.SetKeyName(19, "uiTextBox")
        Me.imlImages.Images.SetKeyName(20, "uiToolStrip")
        Me.imlImages.Images.SetKeyName(21, "uiTreeView")
        Me.imlImages.Images.SetKeyName(22, "uiVellaZaMetroCheckBox")
        Me.imlImages.Images.SetKeyName(23, "uiVellaZaGradientPanel")
        Me.imlImages.Images.SetKeyName(24, "uiVellaZaSeparator")
        Me.imlImages.Images.SetKeyName(25, "uiVellaZaBorder")
        '
        'panelProperties
        '
        Me.panelProperties.Controls.Add(Me.lnkProperties_String_CopyToTranslated)
        Me.panelProperties.Controls.Add(Me.Label1)
        Me.panelProperties.Controls.Add(Me.txtProperties_Translated)
        Me.panelProperties.Controls.Add(Me.labProperties_Translated)
        Me.panelProperties.Controls.Add(Me.lnkProperties_String_Default)
        Me.panelProperties.Controls.Add(Me.txtProperties_Original)
        Me.panelProperties.Controls.Add(Me.labProperties_Original)
        Me.panelProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelProperties.EndColor = System.Drawing.Color.White
        Me.panelProperties.Location = New System.Drawing.Point(0, 0)
        Me.panelProperties.Name = "panelProperties"
        Me.panelProperties.Size = New System.Drawing.Size(738, 485)
        Me.panelProperties.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.panelProperties.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(555, 447)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 21)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Very work-in-progress!"
        '
        'txtProperties_Translated
        '
        Me.txtProperties_Translated.Location = New System.Drawing.Point(111, 224)
        Me.txtProperties_Translated.Multiline = True
        Me.txtProperties_Translated.Name = "txtProperties_Translated"
        Me.txtProperties_Translated.Size = New System.Drawing.Size(500, 100)
        Me.txtProperties_Translated.TabIndex = 4
        '
        'labProperties_Translated
        '
        Me.labProperties_Translated.BackColor = System.Drawing.Color.Transparent
        Me.labProperties_Translated.Location = New System.Drawing.Point(23, 227)
        Me.labProperties_Translated.Name = "labProperties_Translated"
        Me.labProperties_Translated.Size = New System.Drawing.Size(82, 13)
        Me.labProperties_Translated.TabIndex = 3
        Me.labProperties_Translated.Text = "Translated"
        Me.labProperties_Translated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkProperties_String_Default
        '
        Me.lnkProperties_String_Default.AutoSize = True
        Me.lnkProperties_String_Default.BackColor = System.Drawing.Color.Transparent
        Me.lnkProperties_String_Default.Location = New System.Drawing.Point(521, 327)
        Me.lnkProperties_String_Default.Name = "lnkProperties_String_Default"
        Me.lnkProperties_String_Default.Size = New System.Drawing.Size(90, 13)
        Me.lnkProperties_String_Default.TabIndex = 2
        Me.lnkProperties_String_Default.TabStop = True
        Me.lnkProperties_String_Default.Text = "Reset to Default"
        '
        'txtProperties_Original
        '
        Me.txtProperties_Original.Location = New System.Drawing.Point(111, 91)
        Me.txtProperties_Original.Multiline = True
        Me.txtProperties_Original.Name = "txtProperties_Original"
        Me.txtProperties_Original.ReadOnly = True
        Me.txtProperties_Original.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProperties_Original.Size = New System.Drawing.Size(500, 100)
        Me.txtProperties_Original.TabIndex = 1
        '
        'labProperties_Original
        '
        Me.labProperties_Original.BackColor = System.Drawing.Color.Transparent
        Me.labProperties_Original.Location = New System.Drawing.Point(23, 94)
        Me.labProperties_Original.Name = "labProperties_Original"
        Me.labProperties_Original.Size = New System.Drawing.Size(82, 13)
        Me.labProperties_Original.TabIndex = 0
        Me.labProperties_Original.Text = "Original"
        Me.labProperties_Original.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MenuStrip
        '
        Me.MenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(1002, 24)
        Me.MenuStrip.TabIndex = 0
        Me.MenuStrip.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile_Exit})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'tssGeneral
        '
        Me.tssGeneral.Image = My.Resources.Resources.about
        Me.tssGeneral.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tssGeneral.Name = "tssGeneral"
        Me.tssGeneral.Size = New System.Drawing.Size(987, 17)
        Me.tssGeneral.Spring = True
        Me.tssGeneral.Text = "Welcome to the Language Editor..."
        Me.tssGeneral.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboSections
        '
        Me.cboSections.BackColor = System.Drawing.SystemColors.Control
        Me.cboSections.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboSections.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboSections.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboSections.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboSections.DropDownHeight = 200
        Me.cboSections.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSections.FormattingEnabled = True
        Me.cboSections.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboSections.IntegralHeight = False
        Me.cboSections.Location = New System.Drawing.Point(0, 0)
        Me.cboSections.Name = "cboSections"
        Me.cboSections.Size = New System.Drawing.Size(260, 23)
        Me.cboSections.TabIndex = 1
        '
        'lnkProperties_String_CopyToTranslated
        '
        Me.lnkProperties_String_CopyToTranslated.BackColor = System.Drawing.Color.Transparent
        Me.lnkProperties_String_CopyToTranslated.Enabled = False
        Me.lnkProperties_String_CopyToTranslated.Image = My.Resources.Resources.arrow_down_blue
        Me.lnkProperties_String_CopyToTranslated.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkProperties_String_CopyToTranslated.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkProperties_String_CopyToTranslated.Location = New System.Drawing.Point(329, 197)
        Me.lnkProperties_String_CopyToTranslated.Name = "lnkProperties_String_CopyToTranslated"
        Me.lnkProperties_String_CopyToTranslated.Size = New System.Drawing.Size(50, 20)
        Me.lnkProperties_String_CopyToTranslated.TabIndex = 6
        Me.lnkProperties_String_CopyToTranslated.TabStop = True
        Me.lnkProperties_String_CopyToTranslated.Text = "Copy"
        Me.lnkProperties_String_CopyToTranslated.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'mnuFile_Exit
        '
        Me.mnuFile_Exit.Image = My.Resources.Resources._exit
        Me.mnuFile_Exit.Name = "mnuFile_Exit"
        Me.mnuFile_Exit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.mnuFile_Exit.Size = New System.Drawing.Size(137, 22)
        Me.mnuFile_Exit.Text = "E&xit"
        '
        'LanguageEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1002, 531)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MainMenuStrip = Me.MenuStrip
        Me.Name = "LanguageEditor"
        Me.Text = "Language Editor"
        Me.ToolStripContainer1.BottomToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.BottomToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.panelProperties.ResumeLayout(False)
        Me.panelProperties.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ToolStripContainer1 As ToolStripContainer
    Friend WithEvents StatusStrip As StatusStrip
    Friend WithEvents tssGeneral As ToolStripStatusLabel
    Friend WithEvents MenuStrip As MenuStrip
    Friend WithEvents mnuFile As ToolStripMenuItem
    Friend WithEvents mnuFile_Exit As ToolStripMenuItem
    Friend WithEvents SplitContainer1 As SplitContainer
    Friend WithEvents tvwSections As FW.Forms.Controls.TreeView
    Friend WithEvents cboSections As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents imlImages As ImageList
    Friend WithEvents panelProperties As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents txtProperties_Original As TextBox
    Friend WithEvents labProperties_Original As Label
    Friend WithEvents lnkProperties_String_Default As LinkLabel
    Friend WithEvents txtProperties_Translated As TextBox
    Friend WithEvents labProperties_Translated As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents lnkProperties_String_CopyToTranslated As LinkLabel
End Class
End Namespace
