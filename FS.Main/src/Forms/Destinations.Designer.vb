Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Destinations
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
        Me.tbrMain = New System.Windows.Forms.ToolStrip()
        Me.tbrDestinations_Add = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrDestinations_Remove = New System.Windows.Forms.ToolStripButton()
        Me.tbrDestinations_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrDestinations_Purge = New System.Windows.Forms.ToolStripButton()
        Me.tbrDestinations_Import = New System.Windows.Forms.ToolStripButton()
        Me.tbrDestinations_Export = New System.Windows.Forms.ToolStripButton()
        Me.panelProperties = New System.Windows.Forms.Panel()
        Me.cmdProperties_Path_Codes = New System.Windows.Forms.Button()
        Me.cmdProperties_Path = New System.Windows.Forms.Button()
        Me.txtProperties_Path = New System.Windows.Forms.TextBox()
        Me.txtProperties_Name = New System.Windows.Forms.TextBox()
        Me.labProperties_Path = New System.Windows.Forms.Label()
        Me.labProperties_Name = New System.Windows.Forms.Label()
        Me.dlgPath = New System.Windows.Forms.FolderBrowserDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.lvwDestinations = New FW.Forms.Controls.ListView()
        Me.lvwDestinations_Name = New System.Windows.Forms.ColumnHeader()
        Me.lvwDestinations_Path = New System.Windows.Forms.ColumnHeader()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.tbrMain.SuspendLayout
        Me.panelProperties.SuspendLayout
        Me.SuspendLayout
        '
        'tbrMain
        '
        Me.tbrMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.tbrMain.AutoSize = false
        Me.tbrMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrDestinations_Add, Me.ToolStripSeparator1, Me.tbrDestinations_Remove, Me.tbrDestinations_Separator1, Me.ToolStripSeparator2, Me.tbrDestinations_Purge, Me.tbrDestinations_Import, Me.tbrDestinations_Export})
        Me.tbrMain.Location = New System.Drawing.Point(3, 64)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(480, 25)
        Me.tbrMain.Stretch = true
        Me.tbrMain.TabIndex = 0
        Me.tbrMain.Text = "ToolStrip1"
        '
        'tbrDestinations_Add
        '
        Me.tbrDestinations_Add.Image = My.Resources.Resources.folder_add
        Me.tbrDestinations_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrDestinations_Add.Name = "tbrDestinations_Add"
        Me.tbrDestinations_Add.Size = New System.Drawing.Size(49, 22)
        Me.tbrDestinations_Add.Text = "&Add"
        Me.tbrDestinations_Add.ToolTipText = "Add a new destination folder"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrDestinations_Remove
        '
        Me.tbrDestinations_Remove.Enabled = false
        Me.tbrDestinations_Remove.Image = My.Resources.Resources.folder_delete
        Me.tbrDestinations_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrDestinations_Remove.Name = "tbrDestinations_Remove"
        Me.tbrDestinations_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrDestinations_Remove.Text = "&Remove"
        Me.tbrDestinations_Remove.ToolTipText = "Remove the selected folder(s)"
        '
        'tbrDestinations_Separator1
        '
        Me.tbrDestinations_Separator1.Name = "tbrDestinations_Separator1"
        Me.tbrDestinations_Separator1.Size = New System.Drawing.Size(6, 25)
        Me.tbrDestinations_Separator1.Visible = false
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbrDestinations_Purge
        '
        Me.tbrDestinations_Purge.Enabled = false
        Me.tbrDestinations_Purge.Image = My.Resources.Resources.folder_flash_yellow
        Me.tbrDestinations_Purge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrDestinations_Purge.Name = "tbrDestinations_Purge"
        Me.tbrDestinations_Purge.Size = New System.Drawing.Size(58, 22)
        Me.tbrDestinations_Purge.Text = "P&urge"
        Me.tbrDestinations_Purge.ToolTipText = "Removes any items that don't exist from the list - unchecked (disabled) items and"& _ 
    " items with a %code% are ignored"
        '
        'tbrDestinations_Import
        '
        Me.tbrDestinations_Import.Image = My.Resources.Resources.folder_out1
        Me.tbrDestinations_Import.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrDestinations_Import.Name = "tbrDestinations_Import"
        Me.tbrDestinations_Import.Size = New System.Drawing.Size(63, 22)
        Me.tbrDestinations_Import.Text = "&Import"
        Me.tbrDestinations_Import.ToolTipText = "Import (load) an existing profile..."
        Me.tbrDestinations_Import.Visible = false
        '
        'tbrDestinations_Export
        '
        Me.tbrDestinations_Export.Enabled = false
        Me.tbrDestinations_Export.Image = My.Resources.Resources.folder_into1
        Me.tbrDestinations_Export.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrDestinations_Export.Name = "tbrDestinations_Export"
        Me.tbrDestinations_Export.Size = New System.Drawing.Size(61, 22)
        Me.tbrDestinations_Export.Text = "Ex&port"
        Me.tbrDestinations_Export.ToolTipText = "Export (save) the selected profile to an external file..."
        Me.tbrDestinations_Export.Visible = false
        '
        'panelProperties
        '
        Me.panelProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.panelProperties.Controls.Add(Me.cmdProperties_Path_Codes)
        Me.panelProperties.Controls.Add(Me.cmdProperties_Path)
        Me.panelProperties.Controls.Add(Me.txtProperties_Path)
        Me.panelProperties.Controls.Add(Me.txtProperties_Name)
        Me.panelProperties.Controls.Add(Me.labProperties_Path)
        Me.panelProperties.Controls.Add(Me.labProperties_Name)
        Me.panelProperties.Enabled = false
        Me.panelProperties.Location = New System.Drawing.Point(3, 217)
        Me.panelProperties.Name = "panelProperties"
        Me.panelProperties.Size = New System.Drawing.Size(480, 35)
        Me.panelProperties.TabIndex = 14
        '
        'cmdProperties_Path_Codes
        '
        Me.cmdProperties_Path_Codes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdProperties_Path_Codes.Image = My.Resources.Resources._16_Popup
        Me.cmdProperties_Path_Codes.Location = New System.Drawing.Point(425, 6)
        Me.cmdProperties_Path_Codes.Name = "cmdProperties_Path_Codes"
        Me.cmdProperties_Path_Codes.Size = New System.Drawing.Size(17, 23)
        Me.cmdProperties_Path_Codes.TabIndex = 41
        Me.cmdProperties_Path_Codes.UseVisualStyleBackColor = true
        '
        'cmdProperties_Path
        '
        Me.cmdProperties_Path.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.cmdProperties_Path.Image = My.Resources.Resources.folder1
        Me.cmdProperties_Path.Location = New System.Drawing.Point(442, 5)
        Me.cmdProperties_Path.Name = "cmdProperties_Path"
        Me.cmdProperties_Path.Size = New System.Drawing.Size(33, 25)
        Me.cmdProperties_Path.TabIndex = 4
        Me.ToolTipEx.SetToolTip(Me.cmdProperties_Path, "Path: Browse|Browse for the destination path...")
        Me.cmdProperties_Path.UseVisualStyleBackColor = true
        '
        'txtProperties_Path
        '
        Me.txtProperties_Path.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtProperties_Path.Location = New System.Drawing.Point(242, 7)
        Me.txtProperties_Path.Name = "txtProperties_Path"
        Me.txtProperties_Path.Size = New System.Drawing.Size(183, 21)
        Me.txtProperties_Path.TabIndex = 3
        Me.ToolTipEx.SetToolTip(Me.txtProperties_Path, "Path|The full path to the destination.")
        '
        'txtProperties_Name
        '
        Me.txtProperties_Name.Location = New System.Drawing.Point(46, 7)
        Me.txtProperties_Name.Name = "txtProperties_Name"
        Me.txtProperties_Name.Size = New System.Drawing.Size(150, 21)
        Me.txtProperties_Name.TabIndex = 1
        Me.ToolTipEx.SetToolTip(Me.txtProperties_Name, "Name|The human-readable name for this destination.")
        '
        'labProperties_Path
        '
        Me.labProperties_Path.AutoSize = true
        Me.labProperties_Path.Location = New System.Drawing.Point(207, 10)
        Me.labProperties_Path.Name = "labProperties_Path"
        Me.labProperties_Path.Size = New System.Drawing.Size(29, 13)
        Me.labProperties_Path.TabIndex = 2
        Me.labProperties_Path.Text = "&Path"
        Me.ToolTipEx.SetToolTip(Me.labProperties_Path, "&Path|The full path to the destination.||Alt+P")
        '
        'labProperties_Name
        '
        Me.labProperties_Name.AutoSize = true
        Me.labProperties_Name.Location = New System.Drawing.Point(6, 10)
        Me.labProperties_Name.Name = "labProperties_Name"
        Me.labProperties_Name.Size = New System.Drawing.Size(34, 13)
        Me.labProperties_Name.TabIndex = 0
        Me.labProperties_Name.Text = "&Name"
        Me.ToolTipEx.SetToolTip(Me.labProperties_Name, "&Name|The human-readable name for the destination.||Alt+N")
        '
        'lvwDestinations
        '
        Me.lvwDestinations.AllowDrop = true
        Me.lvwDestinations.AllowItemReorder = true
        Me.lvwDestinations.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwDestinations.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom)  _
            Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lvwDestinations.CheckBoxes = true
        Me.lvwDestinations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwDestinations_Name, Me.lvwDestinations_Path})
        Me.lvwDestinations.FullRowSelect = true
        Me.lvwDestinations.HideSelection = false
        Me.lvwDestinations.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwDestinations.Location = New System.Drawing.Point(3, 89)
        Me.lvwDestinations.Name = "lvwDestinations"
        Me.lvwDestinations.Size = New System.Drawing.Size(480, 123)
        Me.lvwDestinations.SmallImageList = Me.imlImages
        Me.lvwDestinations.TabIndex = 1
        Me.lvwDestinations.UseCompatibleStateImageBehavior = false
        Me.lvwDestinations.View = System.Windows.Forms.View.Details
        '
        'lvwDestinations_Name
        '
        Me.lvwDestinations_Name.Tag = "lvwDestinations_Name"
        Me.lvwDestinations_Name.Text = "Name"
        Me.lvwDestinations_Name.Width = 157
        '
        'lvwDestinations_Path
        '
        Me.lvwDestinations_Path.Tag = "lvwDestinations_Path"
        Me.lvwDestinations_Path.Text = "Path"
        Me.lvwDestinations_Path.Width = 299
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 256)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(486, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(230,Byte),Integer), CType(CType(230,Byte),Integer))
        Me.graFooter.TabIndex = 2
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Set up destinations so processed items can be mirrored to multiple locations."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.SingleSolid
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.folders
        Me.graHeader.ImageOffset = New System.Drawing.Point(10, 9)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Vertical
        Me.graHeader.Size = New System.Drawing.Size(480, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 9
        Me.graHeader.Title = "Destinations"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(49, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left)  _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(3, 54)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(480, 8)
        Me.SimpleGradientPanel1.TabIndex = 10
        '
        'ToolTipEx
        '
        Me.ToolTipEx.AutoPopDelay = 32766
        Me.ToolTipEx.FieldSeparator = New Char() {"|"c}
        Me.ToolTipEx.InitialDelay = 500
        Me.ToolTipEx.OwnerDraw = true
        Me.ToolTipEx.ReshowDelay = 100
        Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'Destinations
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 293)
        Me.Controls.Add(Me.panelProperties)
        Me.Controls.Add(Me.tbrMain)
        Me.Controls.Add(Me.lvwDestinations)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.HelpButton = true
        Me.KeyPreview = true
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.MinimumSize = New System.Drawing.Size(459, 254)
        Me.Name = "Destinations"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Destinations"
        Me.tbrMain.ResumeLayout(false)
        Me.tbrMain.PerformLayout
        Me.panelProperties.ResumeLayout(false)
        Me.panelProperties.PerformLayout
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents lvwDestinations As FW.Forms.Controls.ListView
    Friend WithEvents tbrMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrDestinations_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrDestinations_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrDestinations_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrDestinations_Import As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrDestinations_Export As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvwDestinations_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwDestinations_Path As System.Windows.Forms.ColumnHeader
    Friend WithEvents panelProperties As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtProperties_Path As System.Windows.Forms.TextBox
    Friend WithEvents txtProperties_Name As System.Windows.Forms.TextBox
    Friend WithEvents labProperties_Path As System.Windows.Forms.Label
    Friend WithEvents labProperties_Name As System.Windows.Forms.Label
    Friend WithEvents cmdProperties_Path As System.Windows.Forms.Button
    Friend WithEvents dlgPath As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrDestinations_Purge As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
    Friend WithEvents cmdProperties_Path_Codes As System.Windows.Forms.Button
    Friend WithEvents imlImages As ImageList
End Class
End Namespace
