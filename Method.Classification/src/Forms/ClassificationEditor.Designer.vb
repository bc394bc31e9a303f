Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Xml.Serialization.XmlType("FS.Plugins.Method.ClassificationEditor")> _
Partial Class ClassificationEditor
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
        Me.ToolStripContainer1 = New System.Windows.Forms.ToolStripContainer()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.picFolders_NoItems = New System.Windows.Forms.PictureBox()
        Me.graFolders_NoItems = New FW.Forms.Controls.GradientPanel()
        Me.tvwFolders = New FW.Forms.Controls.TreeView()
        Me.tbrFolders = New System.Windows.Forms.ToolStrip()
        Me.tbrFolders_Add = New System.Windows.Forms.ToolStripButton()
        Me.tbrFolders_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFolders_Rename = New System.Windows.Forms.ToolStripButton()
        Me.tbrFolders_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFolders_Remove = New System.Windows.Forms.ToolStripButton()
        Me.tbrFolders_Export = New System.Windows.Forms.ToolStripButton()
        Me.tbrFolders_Import = New System.Windows.Forms.ToolStripButton()
        Me.tbrFolders_Separator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFolders_Presets = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbrFolders_Presets_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFolders_Presets_Email = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFolders_Presets_Email_EmlSender = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFolders_Presets_Media = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFolders_Presets_Media_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFolders_Presets_Media_Bitmap = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFolders_Presets_Media_DigitalCameraRaw = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFolders_Presets_Media_Vector = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFolders_Presets_Media_Video = New System.Windows.Forms.ToolStripMenuItem()
        Me.graFiles_NoItems = New FW.Forms.Controls.GradientPanel()
        Me.lvwFiles = New FW.Forms.Controls.ListView()
        Me.lvwFiles_Name = New System.Windows.Forms.ColumnHeader()
        Me.lvwFiles_Field = New System.Windows.Forms.ColumnHeader()
        Me.lvwFiles_Match = New System.Windows.Forms.ColumnHeader()
        Me.tbrFiles = New System.Windows.Forms.ToolStrip()
        Me.tbrFiles_Add = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFiles_Remove = New System.Windows.Forms.ToolStripButton()
        Me.graProperties = New FW.Forms.Controls.SimpleGradientPanel()
        Me.tabProperties = New System.Windows.Forms.TabControl()
        Me.tabProperties_Filename = New System.Windows.Forms.TabPage()
        Me.labProperties_Filename_Filename = New System.Windows.Forms.Label()
        Me.txtProperties_Filename_Filename = New System.Windows.Forms.TextBox()
        Me.txtProperties_Filename_Name = New System.Windows.Forms.TextBox()
        Me.cboProperties_Filename_Field = New FW.Forms.Controls.ComboBoxEx()
        Me.labProperties_Filename_Name = New System.Windows.Forms.Label()
        Me.labProperties_Filename_RegExField = New System.Windows.Forms.Label()
        Me.labProperties_Filename_RegEx = New System.Windows.Forms.Label()
        Me.txtProperties_Filename_RegEx = New System.Windows.Forms.TextBox()
        Me.tabProperties_Content = New System.Windows.Forms.TabPage()
        Me.lnkProperties_Content_Find = New System.Windows.Forms.LinkLabel()
        Me.chkProperties_Content_MultilineMatch = New System.Windows.Forms.CheckBox()
        Me.txtProperties_Content_FindData = New System.Windows.Forms.TextBox()
        Me.labProperties_Content_FindData = New System.Windows.Forms.Label()
        Me.labProperties_Content_ReadType = New System.Windows.Forms.Label()
        Me.cboProperties_Content_ReadType = New FW.Forms.Controls.ComboBoxEx()
        Me.tabProperties_Options = New System.Windows.Forms.TabPage()
        Me.labProperties_Options_MatchType = New System.Windows.Forms.Label()
        Me.cboProperties_Options_MatchType = New FW.Forms.Controls.ComboBoxEx()
        Me.MenuStrip = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFile_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveAndExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuVerify = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFolders = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFolders_ClearAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.tmrFoldersAfterLabelEdit = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolStripContainer1.ContentPanel.SuspendLayout()
        Me.ToolStripContainer1.TopToolStripPanel.SuspendLayout()
        Me.ToolStripContainer1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.picFolders_NoItems, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbrFolders.SuspendLayout()
        Me.tbrFiles.SuspendLayout()
        Me.graProperties.SuspendLayout()
        Me.tabProperties.SuspendLayout()
        Me.tabProperties_Filename.SuspendLayout()
        Me.tabProperties_Content.SuspendLayout()
        Me.tabProperties_Options.SuspendLayout()
        Me.MenuStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripContainer1
        '
        Me.ToolStripContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        '
        'ToolStripContainer1.ContentPanel
        '
        Me.ToolStripContainer1.ContentPanel.Controls.Add(Me.SplitContainer1)
        Me.ToolStripContainer1.ContentPanel.Size = New System.Drawing.Size(819, 514)
        Me.ToolStripContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStripContainer1.Name = "ToolStripContainer1"
        Me.ToolStripContainer1.Size = New System.Drawing.Size(819, 538)
        Me.ToolStripContainer1.TabIndex = 0
        Me.ToolStripContainer1.Text = "ToolStripContainer1"
        '
        'ToolStripContainer1.TopToolStripPanel
        '
        Me.ToolStripContainer1.TopToolStripPanel.Controls.Add(Me.MenuStrip)
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(1, 4)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.picFolders_NoItems)
        Me.SplitContainer1.Panel1.Controls.Add(Me.graFolders_NoItems)
        Me.SplitContainer1.Panel1.Controls.Add(Me.tvwFolders)
        Me.SplitContainer1.Panel1.Controls.Add(Me.tbrFolders)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.graFiles_NoItems)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lvwFiles)
        Me.SplitContainer1.Panel2.Controls.Add(Me.tbrFiles)
        Me.SplitContainer1.Panel2.Controls.Add(Me.graProperties)
        Me.SplitContainer1.Size = New System.Drawing.Size(817, 509)
        Me.SplitContainer1.SplitterDistance = 271
        Me.SplitContainer1.TabIndex = 2
        '
        'picFolders_NoItems
        '
        Me.picFolders_NoItems.BackColor = System.Drawing.SystemColors.Window
        Me.picFolders_NoItems.Image = My.Resources.Resources.arrow_up_green
        Me.picFolders_NoItems.Location = New System.Drawing.Point(238, 48)
        Me.picFolders_NoItems.Name = "picFolders_NoItems"
        Me.picFolders_NoItems.Size = New System.Drawing.Size(32, 32)
        Me.picFolders_NoItems.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picFolders_NoItems.TabIndex = 2
        Me.picFolders_NoItems.TabStop = False
        Me.ToolTip.SetToolTip(Me.picFolders_NoItems, "Click on the little folder button and select All to populate with the default fold" & _
                "er structure and item matches")
        Me.picFolders_NoItems.Visible = False
        '
        'graFolders_NoItems
        '
        Me.graFolders_NoItems.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graFolders_NoItems.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFolders_NoItems.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFolders_NoItems.Borders = CType(5, FW.Forms.Common.Structures.Sides)
        Me.graFolders_NoItems.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graFolders_NoItems.EndColor = System.Drawing.SystemColors.Window
        Me.graFolders_NoItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFolders_NoItems.HighlightAlpha = 0
        Me.graFolders_NoItems.Location = New System.Drawing.Point(18, 181)
        Me.graFolders_NoItems.MiddleColor = System.Drawing.SystemColors.Info
        Me.graFolders_NoItems.Name = "graFolders_NoItems"
        Me.graFolders_NoItems.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Reflection
        Me.graFolders_NoItems.Size = New System.Drawing.Size(238, 105)
        Me.graFolders_NoItems.StartColor = System.Drawing.SystemColors.Window
        Me.graFolders_NoItems.TabIndex = 1
        Me.graFolders_NoItems.TextColor = System.Drawing.SystemColors.GrayText
        Me.graFolders_NoItems.TextString = "This is the folder view. Each folder can have sub-folders and sub-items." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Select All from the Preset" & _
    "s menu or press Ctrl+D to create a list of all filetypes known to FileSieve."
        Me.graFolders_NoItems.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFolders_NoItems.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graFolders_NoItems.Visible = False
        '
        'tvwFolders
        '
        Me.tvwFolders.AllowDragDropNodes = True
        Me.tvwFolders.CheckBoxes = True
        Me.tvwFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwFolders.FullRowSelect = True
        Me.tvwFolders.HideSelection = False
        Me.tvwFolders.HotTracking = True
        Me.tvwFolders.LabelEdit = True
        Me.tvwFolders.Location = New System.Drawing.Point(0, 25)
        Me.tvwFolders.Name = "tvwFolders"
        Me.tvwFolders.ShowLines = False
        Me.tvwFolders.Size = New System.Drawing.Size(271, 484)
        Me.tvwFolders.TabIndex = 0
        '
        'tbrFolders
        '
        Me.tbrFolders.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrFolders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFolders_Add, Me.tbrFolders_Separator1, Me.tbrFolders_Rename, Me.tbrFolders_Separator2, Me.tbrFolders_Remove, Me.tbrFolders_Export, Me.tbrFolders_Import, Me.tbrFolders_Separator3, Me.tbrFolders_Presets})
        Me.tbrFolders.Location = New System.Drawing.Point(0, 0)
        Me.tbrFolders.Name = "tbrFolders"
        Me.tbrFolders.Size = New System.Drawing.Size(271, 25)
        Me.tbrFolders.TabIndex = 0
        Me.tbrFolders.Text = "ToolStrip2"
        '
        'tbrFolders_Add
        '
        Me.tbrFolders_Add.Image = My.Resources.Resources.folder_add
        Me.tbrFolders_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFolders_Add.Name = "tbrFolders_Add"
        Me.tbrFolders_Add.Size = New System.Drawing.Size(49, 22)
        Me.tbrFolders_Add.Text = "Add"
        Me.tbrFolders_Add.ToolTipText = "Adds a new Folder to the directory structure"
        '
        'tbrFolders_Separator1
        '
        Me.tbrFolders_Separator1.Name = "tbrFolders_Separator1"
        Me.tbrFolders_Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrFolders_Rename
        '
        Me.tbrFolders_Rename.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFolders_Rename.Enabled = False
        Me.tbrFolders_Rename.Image = My.Resources.Resources.rename
        Me.tbrFolders_Rename.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFolders_Rename.Name = "tbrFolders_Rename"
        Me.tbrFolders_Rename.Size = New System.Drawing.Size(23, 22)
        Me.tbrFolders_Rename.Text = "Rename"
        Me.tbrFolders_Rename.ToolTipText = "Renames the selected Folder"
        '
        'tbrFolders_Separator2
        '
        Me.tbrFolders_Separator2.Name = "tbrFolders_Separator2"
        Me.tbrFolders_Separator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbrFolders_Remove
        '
        Me.tbrFolders_Remove.Enabled = False
        Me.tbrFolders_Remove.Image = My.Resources.Resources.folder_delete
        Me.tbrFolders_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFolders_Remove.Name = "tbrFolders_Remove"
        Me.tbrFolders_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrFolders_Remove.Text = "Remove"
        Me.tbrFolders_Remove.ToolTipText = "Removes the selected Folder, its items, and any child Folders and their items"
        '
        'tbrFolders_Export
        '
        Me.tbrFolders_Export.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFolders_Export.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFolders_Export.Image = My.Resources.Resources.folder_into
        Me.tbrFolders_Export.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFolders_Export.Name = "tbrFolders_Export"
        Me.tbrFolders_Export.Size = New System.Drawing.Size(23, 22)
        Me.tbrFolders_Export.Text = "ToolStripButton2"
        Me.tbrFolders_Export.Visible = False
        '
        'tbrFolders_Import
        '
        Me.tbrFolders_Import.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFolders_Import.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFolders_Import.Image = My.Resources.Resources.folder_out
        Me.tbrFolders_Import.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFolders_Import.Name = "tbrFolders_Import"
        Me.tbrFolders_Import.Size = New System.Drawing.Size(23, 22)
        Me.tbrFolders_Import.Text = "ToolStripButton1"
        Me.tbrFolders_Import.Visible = False
        '
        'tbrFolders_Separator3
        '
        Me.tbrFolders_Separator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFolders_Separator3.Name = "tbrFolders_Separator3"
        Me.tbrFolders_Separator3.Size = New System.Drawing.Size(6, 25)
        Me.tbrFolders_Separator3.Visible = False
        '
        'tbrFolders_Presets
        '
        Me.tbrFolders_Presets.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFolders_Presets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFolders_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFolders_Presets_All, Me.ToolStripSeparator1, Me.tbrFolders_Presets_Email, Me.tbrFolders_Presets_Media})
        Me.tbrFolders_Presets.Image = My.Resources.Resources.folder_options
        Me.tbrFolders_Presets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFolders_Presets.Name = "tbrFolders_Presets"
        Me.tbrFolders_Presets.Size = New System.Drawing.Size(29, 22)
        Me.tbrFolders_Presets.Text = "Presets"
        Me.tbrFolders_Presets.ToolTipText = "Available Presets"
        '
        'tbrFolders_Presets_All
        '
        Me.tbrFolders_Presets_All.Name = "tbrFolders_Presets_All"
        Me.tbrFolders_Presets_All.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.tbrFolders_Presets_All.Size = New System.Drawing.Size(130, 22)
        Me.tbrFolders_Presets_All.Text = "All"
        Me.tbrFolders_Presets_All.ToolTipText = "Clears both lists and populates them with all the filetypes the Classification Ed" & _
    "itor knows about"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(127, 6)
        '
        'tbrFolders_Presets_Email
        '
        Me.tbrFolders_Presets_Email.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFolders_Presets_Email_EmlSender})
        Me.tbrFolders_Presets_Email.Name = "tbrFolders_Presets_Email"
        Me.tbrFolders_Presets_Email.Size = New System.Drawing.Size(130, 22)
        Me.tbrFolders_Presets_Email.Text = "Email"
        '
        'tbrFolders_Presets_Email_EmlSender
        '
        Me.tbrFolders_Presets_Email_EmlSender.Name = "tbrFolders_Presets_Email_EmlSender"
        Me.tbrFolders_Presets_Email_EmlSender.Size = New System.Drawing.Size(147, 22)
        Me.tbrFolders_Presets_Email_EmlSender.Text = "Eml - Address"
        Me.tbrFolders_Presets_Email_EmlSender.ToolTipText = "Create directories named after the first encountered email address in .eml files"
        '
        'tbrFolders_Presets_Media
        '
        Me.tbrFolders_Presets_Media.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFolders_Presets_Media_All, Me.ToolStripMenuItem1, Me.tbrFolders_Presets_Media_Bitmap, Me.tbrFolders_Presets_Media_DigitalCameraRaw, Me.tbrFolders_Presets_Media_Vector, Me.tbrFolders_Presets_Media_Video})
        Me.tbrFolders_Presets_Media.Name = "tbrFolders_Presets_Media"
        Me.tbrFolders_Presets_Media.Size = New System.Drawing.Size(130, 22)
        Me.tbrFolders_Presets_Media.Text = "Media"
        Me.tbrFolders_Presets_Media.Visible = False
        '
        'tbrFolders_Presets_Media_All
        '
        Me.tbrFolders_Presets_Media_All.Name = "tbrFolders_Presets_Media_All"
        Me.tbrFolders_Presets_Media_All.Size = New System.Drawing.Size(180, 22)
        Me.tbrFolders_Presets_Media_All.Text = "All"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(177, 6)
        '
        'tbrFolders_Presets_Media_Bitmap
        '
        Me.tbrFolders_Presets_Media_Bitmap.Name = "tbrFolders_Presets_Media_Bitmap"
        Me.tbrFolders_Presets_Media_Bitmap.Size = New System.Drawing.Size(180, 22)
        Me.tbrFolders_Presets_Media_Bitmap.Text = "Bitmap"
        '
        'tbrFolders_Presets_Media_DigitalCameraRaw
        '
        Me.tbrFolders_Presets_Media_DigitalCameraRaw.Name = "tbrFolders_Presets_Media_DigitalCameraRaw"
        Me.tbrFolders_Presets_Media_DigitalCameraRaw.Size = New System.Drawing.Size(180, 22)
        Me.tbrFolders_Presets_Media_DigitalCameraRaw.Text = "Digital Camera, Raw"
        '
        'tbrFolders_Presets_Media_Vector
        '
        Me.tbrFolders_Presets_Media_Vector.Name = "tbrFolders_Presets_Media_Vector"
        Me.tbrFolders_Presets_Media_Vector.Size = New System.Drawing.Size(180, 22)
        Me.tbrFolders_Presets_Media_Vector.Text = "Vector"
        '
        'tbrFolders_Presets_Media_Video
        '
        Me.tbrFolders_Presets_Media_Video.Name = "tbrFolders_Presets_Media_Video"
        Me.tbrFolders_Presets_Media_Video.Size = New System.Drawing.Size(180, 22)
        Me.tbrFolders_Presets_Media_Video.Text = "Video"
        '
        'graFiles_NoItems
        '
        Me.graFiles_NoItems.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.graFiles_NoItems.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graFiles_NoItems.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFiles_NoItems.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFiles_NoItems.Borders = CType(5, FW.Forms.Common.Structures.Sides)
        Me.graFiles_NoItems.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graFiles_NoItems.EndColor = System.Drawing.SystemColors.Window
        Me.graFiles_NoItems.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFiles_NoItems.HighlightAlpha = 0
        Me.graFiles_NoItems.Location = New System.Drawing.Point(117, 131)
        Me.graFiles_NoItems.MiddleColor = System.Drawing.SystemColors.Info
        Me.graFiles_NoItems.Name = "graFiles_NoItems"
        Me.graFiles_NoItems.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Reflection
        Me.graFiles_NoItems.Size = New System.Drawing.Size(318, 105)
        Me.graFiles_NoItems.StartColor = System.Drawing.SystemColors.Window
        Me.graFiles_NoItems.TabIndex = 3
        Me.graFiles_NoItems.TextColor = System.Drawing.SystemColors.GrayText
        Me.graFiles_NoItems.TextString = "This is the file matching view." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Any files that are matched to any item" & _
    "s here will be placed into the folder that the matched item resides in during pro" & _
    "cessing."
        Me.graFiles_NoItems.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFiles_NoItems.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graFiles_NoItems.Visible = False
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwFiles.CheckBoxes = True
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwFiles_Name, Me.lvwFiles_Field, Me.lvwFiles_Match})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwFiles.Location = New System.Drawing.Point(0, 25)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(542, 313)
        Me.lvwFiles.TabIndex = 1
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'lvwFiles_Name
        '
        Me.lvwFiles_Name.Text = "Name"
        Me.lvwFiles_Name.Width = 179
        '
        'lvwFiles_Field
        '
        Me.lvwFiles_Field.Text = "Field"
        Me.lvwFiles_Field.Width = 133
        '
        'lvwFiles_Match
        '
        Me.lvwFiles_Match.Text = "Regex Match"
        Me.lvwFiles_Match.Width = 208
        '
        'tbrFiles
        '
        Me.tbrFiles.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFiles_Add, Me.ToolStripSeparator3, Me.tbrFiles_Remove})
        Me.tbrFiles.Location = New System.Drawing.Point(0, 0)
        Me.tbrFiles.Name = "tbrFiles"
        Me.tbrFiles.Size = New System.Drawing.Size(542, 25)
        Me.tbrFiles.TabIndex = 0
        Me.tbrFiles.Text = "ToolStrip1"
        '
        'tbrFiles_Add
        '
        Me.tbrFiles_Add.Image = My.Resources.Resources.document_add
        Me.tbrFiles_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFiles_Add.Name = "tbrFiles_Add"
        Me.tbrFiles_Add.Size = New System.Drawing.Size(49, 22)
        Me.tbrFiles_Add.Text = "Add"
        Me.tbrFiles_Add.ToolTipText = "Adds a new file item match to the currently selected Folder"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tbrFiles_Remove
        '
        Me.tbrFiles_Remove.Enabled = False
        Me.tbrFiles_Remove.Image = My.Resources.Resources.document_delete
        Me.tbrFiles_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFiles_Remove.Name = "tbrFiles_Remove"
        Me.tbrFiles_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrFiles_Remove.Text = "Remove"
        Me.tbrFiles_Remove.ToolTipText = "Removes the selected item match from the currently selected Folder"
        '
        'graProperties
        '
        Me.graProperties.Controls.Add(Me.tabProperties)
        Me.graProperties.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graProperties.Enabled = False
        Me.graProperties.EndColor = System.Drawing.SystemColors.Control
        Me.graProperties.Location = New System.Drawing.Point(0, 338)
        Me.graProperties.Name = "graProperties"
        Me.graProperties.Size = New System.Drawing.Size(542, 171)
        Me.graProperties.StartColor = System.Drawing.Color.White
        Me.graProperties.TabIndex = 2
        '
        'tabProperties
        '
        Me.tabProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tabProperties.Controls.Add(Me.tabProperties_Filename)
        Me.tabProperties.Controls.Add(Me.tabProperties_Content)
        Me.tabProperties.Controls.Add(Me.tabProperties_Options)
        Me.tabProperties.Location = New System.Drawing.Point(3, 3)
        Me.tabProperties.Name = "tabProperties"
        Me.tabProperties.SelectedIndex = 0
        Me.tabProperties.Size = New System.Drawing.Size(538, 166)
        Me.tabProperties.TabIndex = 5
        '
        'tabProperties_Filename
        '
        Me.tabProperties_Filename.Controls.Add(Me.labProperties_Filename_Filename)
        Me.tabProperties_Filename.Controls.Add(Me.txtProperties_Filename_Filename)
        Me.tabProperties_Filename.Controls.Add(Me.txtProperties_Filename_Name)
        Me.tabProperties_Filename.Controls.Add(Me.cboProperties_Filename_Field)
        Me.tabProperties_Filename.Controls.Add(Me.labProperties_Filename_Name)
        Me.tabProperties_Filename.Controls.Add(Me.labProperties_Filename_RegExField)
        Me.tabProperties_Filename.Controls.Add(Me.labProperties_Filename_RegEx)
        Me.tabProperties_Filename.Controls.Add(Me.txtProperties_Filename_RegEx)
        Me.tabProperties_Filename.Location = New System.Drawing.Point(4, 22)
        Me.tabProperties_Filename.Name = "tabProperties_Filename"
        Me.tabProperties_Filename.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProperties_Filename.Size = New System.Drawing.Size(530, 140)
        Me.tabProperties_Filename.TabIndex = 0
        Me.tabProperties_Filename.Text = "Filename"
        Me.tabProperties_Filename.UseVisualStyleBackColor = True
        '
        'labProperties_Filename_Filename
        '
        Me.labProperties_Filename_Filename.AutoSize = True
        Me.labProperties_Filename_Filename.BackColor = System.Drawing.Color.Transparent
        Me.labProperties_Filename_Filename.Location = New System.Drawing.Point(0, 64)
        Me.labProperties_Filename_Filename.Name = "labProperties_Filename_Filename"
        Me.labProperties_Filename_Filename.Size = New System.Drawing.Size(49, 13)
        Me.labProperties_Filename_Filename.TabIndex = 5
        Me.labProperties_Filename_Filename.Text = "Filename"
        '
        'txtProperties_Filename_Filename
        '
        Me.txtProperties_Filename_Filename.Location = New System.Drawing.Point(53, 61)
        Me.txtProperties_Filename_Filename.Name = "txtProperties_Filename_Filename"
        Me.txtProperties_Filename_Filename.Size = New System.Drawing.Size(469, 21)
        Me.txtProperties_Filename_Filename.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.txtProperties_Filename_Filename, "The regular expression to perform against an item; if it matches, the processed i" & _
                "tem will be placed into a directory named after the Folder the item match resides" & _
                " in")
        '
        'txtProperties_Filename_Name
        '
        Me.txtProperties_Filename_Name.Location = New System.Drawing.Point(53, 7)
        Me.txtProperties_Filename_Name.Name = "txtProperties_Filename_Name"
        Me.txtProperties_Filename_Name.Size = New System.Drawing.Size(207, 21)
        Me.txtProperties_Filename_Name.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.txtProperties_Filename_Name, "The name of the item match; this is used so you can identify the item and isn't u" & _
                "sed in the actual processing")
        '
        'cboProperties_Filename_Field
        '
        Me.cboProperties_Filename_Field.BackColor = System.Drawing.Color.White
        Me.cboProperties_Filename_Field.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboProperties_Filename_Field.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboProperties_Filename_Field.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboProperties_Filename_Field.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboProperties_Filename_Field.DropDownHeight = 200
        Me.cboProperties_Filename_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProperties_Filename_Field.FormattingEnabled = True
        Me.cboProperties_Filename_Field.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboProperties_Filename_Field.IntegralHeight = False
        Me.cboProperties_Filename_Field.Location = New System.Drawing.Point(345, 7)
        Me.cboProperties_Filename_Field.Name = "cboProperties_Filename_Field"
        Me.cboProperties_Filename_Field.Size = New System.Drawing.Size(177, 22)
        Me.cboProperties_Filename_Field.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.cboProperties_Filename_Field, "Which part of a processed item that the RegEx should be matched against")
        '
        'labProperties_Filename_Name
        '
        Me.labProperties_Filename_Name.AutoSize = True
        Me.labProperties_Filename_Name.BackColor = System.Drawing.Color.Transparent
        Me.labProperties_Filename_Name.Location = New System.Drawing.Point(12, 10)
        Me.labProperties_Filename_Name.Name = "labProperties_Filename_Name"
        Me.labProperties_Filename_Name.Size = New System.Drawing.Size(34, 13)
        Me.labProperties_Filename_Name.TabIndex = 0
        Me.labProperties_Filename_Name.Text = "Name"
        '
        'labProperties_Filename_RegExField
        '
        Me.labProperties_Filename_RegExField.AutoSize = True
        Me.labProperties_Filename_RegExField.BackColor = System.Drawing.Color.Transparent
        Me.labProperties_Filename_RegExField.Location = New System.Drawing.Point(274, 11)
        Me.labProperties_Filename_RegExField.Name = "labProperties_Filename_RegExField"
        Me.labProperties_Filename_RegExField.Size = New System.Drawing.Size(63, 13)
        Me.labProperties_Filename_RegExField.TabIndex = 4
        Me.labProperties_Filename_RegExField.Text = "RegEx Field"
        '
        'labProperties_Filename_RegEx
        '
        Me.labProperties_Filename_RegEx.AutoSize = True
        Me.labProperties_Filename_RegEx.BackColor = System.Drawing.Color.Transparent
        Me.labProperties_Filename_RegEx.Location = New System.Drawing.Point(9, 37)
        Me.labProperties_Filename_RegEx.Name = "labProperties_Filename_RegEx"
        Me.labProperties_Filename_RegEx.Size = New System.Drawing.Size(38, 13)
        Me.labProperties_Filename_RegEx.TabIndex = 2
        Me.labProperties_Filename_RegEx.Text = "RegEx"
        '
        'txtProperties_Filename_RegEx
        '
        Me.txtProperties_Filename_RegEx.Location = New System.Drawing.Point(53, 34)
        Me.txtProperties_Filename_RegEx.Name = "txtProperties_Filename_RegEx"
        Me.txtProperties_Filename_RegEx.Size = New System.Drawing.Size(469, 21)
        Me.txtProperties_Filename_RegEx.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.txtProperties_Filename_RegEx, "The regular expression to perform against an item; if it matches, the processed i" & _
                "tem will be placed into a directory named after the Folder the item match resides" & _
                " in")
        '
        'tabProperties_Content
        '
        Me.tabProperties_Content.Controls.Add(Me.lnkProperties_Content_Find)
        Me.tabProperties_Content.Controls.Add(Me.chkProperties_Content_MultilineMatch)
        Me.tabProperties_Content.Controls.Add(Me.txtProperties_Content_FindData)
        Me.tabProperties_Content.Controls.Add(Me.labProperties_Content_FindData)
        Me.tabProperties_Content.Controls.Add(Me.labProperties_Content_ReadType)
        Me.tabProperties_Content.Controls.Add(Me.cboProperties_Content_ReadType)
        Me.tabProperties_Content.Location = New System.Drawing.Point(4, 22)
        Me.tabProperties_Content.Name = "tabProperties_Content"
        Me.tabProperties_Content.Padding = New System.Windows.Forms.Padding(3)
        Me.tabProperties_Content.Size = New System.Drawing.Size(530, 140)
        Me.tabProperties_Content.TabIndex = 1
        Me.tabProperties_Content.Text = "Content"
        Me.tabProperties_Content.UseVisualStyleBackColor = True
        '
        'lnkProperties_Content_Find
        '
        Me.lnkProperties_Content_Find.AutoSize = True
        Me.lnkProperties_Content_Find.Location = New System.Drawing.Point(283, 8)
        Me.lnkProperties_Content_Find.Name = "lnkProperties_Content_Find"
        Me.lnkProperties_Content_Find.Size = New System.Drawing.Size(61, 13)
        Me.lnkProperties_Content_Find.TabIndex = 5
        Me.lnkProperties_Content_Find.TabStop = True
        Me.lnkProperties_Content_Find.Text = "Regex Info"
        '
        'chkProperties_Content_MultilineMatch
        '
        Me.chkProperties_Content_MultilineMatch.AutoSize = True
        Me.chkProperties_Content_MultilineMatch.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProperties_Content_MultilineMatch.Location = New System.Drawing.Point(11, 101)
        Me.chkProperties_Content_MultilineMatch.Name = "chkProperties_Content_MultilineMatch"
        Me.chkProperties_Content_MultilineMatch.Size = New System.Drawing.Size(200, 18)
        Me.chkProperties_Content_MultilineMatch.TabIndex = 4
        Me.chkProperties_Content_MultilineMatch.Text = "Match appears across multiple lines"
        Me.ToolTip.SetToolTip(Me.chkProperties_Content_MultilineMatch, "Disabling this option can greatly reduce memory usage if working with multi-mega" & _
                "/gigabyte files.")
        Me.chkProperties_Content_MultilineMatch.UseVisualStyleBackColor = True
        '
        'txtProperties_Content_FindData
        '
        Me.txtProperties_Content_FindData.Location = New System.Drawing.Point(11, 24)
        Me.txtProperties_Content_FindData.Multiline = True
        Me.txtProperties_Content_FindData.Name = "txtProperties_Content_FindData"
        Me.txtProperties_Content_FindData.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtProperties_Content_FindData.Size = New System.Drawing.Size(348, 71)
        Me.txtProperties_Content_FindData.TabIndex = 3
        '
        'labProperties_Content_FindData
        '
        Me.labProperties_Content_FindData.AutoSize = True
        Me.labProperties_Content_FindData.Location = New System.Drawing.Point(8, 8)
        Me.labProperties_Content_FindData.Name = "labProperties_Content_FindData"
        Me.labProperties_Content_FindData.Size = New System.Drawing.Size(153, 13)
        Me.labProperties_Content_FindData.TabIndex = 2
        Me.labProperties_Content_FindData.Text = "Find Text Within Matched Files"
        '
        'labProperties_Content_ReadType
        '
        Me.labProperties_Content_ReadType.AutoSize = True
        Me.labProperties_Content_ReadType.Location = New System.Drawing.Point(362, 8)
        Me.labProperties_Content_ReadType.Name = "labProperties_Content_ReadType"
        Me.labProperties_Content_ReadType.Size = New System.Drawing.Size(65, 13)
        Me.labProperties_Content_ReadType.TabIndex = 1
        Me.labProperties_Content_ReadType.Text = "Read File as"
        '
        'cboProperties_Content_ReadType
        '
        Me.cboProperties_Content_ReadType.BackColor = System.Drawing.Color.White
        Me.cboProperties_Content_ReadType.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboProperties_Content_ReadType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboProperties_Content_ReadType.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboProperties_Content_ReadType.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboProperties_Content_ReadType.DropDownHeight = 300
        Me.cboProperties_Content_ReadType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProperties_Content_ReadType.Enabled = False
        Me.cboProperties_Content_ReadType.FormattingEnabled = True
        Me.cboProperties_Content_ReadType.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboProperties_Content_ReadType.IntegralHeight = False
        Me.cboProperties_Content_ReadType.Location = New System.Drawing.Point(365, 24)
        Me.cboProperties_Content_ReadType.Name = "cboProperties_Content_ReadType"
        Me.cboProperties_Content_ReadType.Size = New System.Drawing.Size(156, 22)
        Me.cboProperties_Content_ReadType.TabIndex = 0
        '
        'tabProperties_Options
        '
        Me.tabProperties_Options.Controls.Add(Me.labProperties_Options_MatchType)
        Me.tabProperties_Options.Controls.Add(Me.cboProperties_Options_MatchType)
        Me.tabProperties_Options.Location = New System.Drawing.Point(4, 22)
        Me.tabProperties_Options.Name = "tabProperties_Options"
        Me.tabProperties_Options.Size = New System.Drawing.Size(530, 140)
        Me.tabProperties_Options.TabIndex = 2
        Me.tabProperties_Options.Text = "Options"
        Me.tabProperties_Options.UseVisualStyleBackColor = True
        '
        'labProperties_Options_MatchType
        '
        Me.labProperties_Options_MatchType.AutoSize = True
        Me.labProperties_Options_MatchType.Location = New System.Drawing.Point(10, 14)
        Me.labProperties_Options_MatchType.Name = "labProperties_Options_MatchType"
        Me.labProperties_Options_MatchType.Size = New System.Drawing.Size(63, 13)
        Me.labProperties_Options_MatchType.TabIndex = 1
        Me.labProperties_Options_MatchType.Text = "Match Type"
        '
        'cboProperties_Options_MatchType
        '
        Me.cboProperties_Options_MatchType.BackColor = System.Drawing.Color.White
        Me.cboProperties_Options_MatchType.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboProperties_Options_MatchType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboProperties_Options_MatchType.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboProperties_Options_MatchType.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboProperties_Options_MatchType.DropDownHeight = 300
        Me.cboProperties_Options_MatchType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProperties_Options_MatchType.Enabled = False
        Me.cboProperties_Options_MatchType.FormattingEnabled = True
        Me.cboProperties_Options_MatchType.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboProperties_Options_MatchType.IntegralHeight = False
        Me.cboProperties_Options_MatchType.Location = New System.Drawing.Point(79, 11)
        Me.cboProperties_Options_MatchType.Name = "cboProperties_Options_MatchType"
        Me.cboProperties_Options_MatchType.Size = New System.Drawing.Size(231, 22)
        Me.cboProperties_Options_MatchType.TabIndex = 0
        '
        'MenuStrip
        '
        Me.MenuStrip.Dock = System.Windows.Forms.DockStyle.None
        Me.MenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuSaveAndExit, Me.mnuVerify, Me.mnuFolders})
        Me.MenuStrip.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip.Name = "MenuStrip"
        Me.MenuStrip.Size = New System.Drawing.Size(819, 24)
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
        'mnuFile_Exit
        '
        Me.mnuFile_Exit.Image = My.Resources.Resources._exit
        Me.mnuFile_Exit.Name = "mnuFile_Exit"
        Me.mnuFile_Exit.ShortcutKeyDisplayString = "ALT+F4"
        Me.mnuFile_Exit.Size = New System.Drawing.Size(179, 22)
        Me.mnuFile_Exit.Text = "Save && E&xit"
        Me.mnuFile_Exit.ToolTipText = "Clicking the window's X close button will also save before exiting..."
        '
        'mnuSaveAndExit
        '
        Me.mnuSaveAndExit.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuSaveAndExit.AutoToolTip = True
        Me.mnuSaveAndExit.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.mnuSaveAndExit.Image = My.Resources.Resources.floppy_disk_yellow
        Me.mnuSaveAndExit.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.mnuSaveAndExit.Name = "mnuSaveAndExit"
        Me.mnuSaveAndExit.Size = New System.Drawing.Size(94, 20)
        Me.mnuSaveAndExit.Text = "&Save && Exit"
        Me.mnuSaveAndExit.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.mnuSaveAndExit.ToolTipText = "Clicking the window's X close button will also save before exiting..."
        '
        'mnuVerify
        '
        Me.mnuVerify.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuVerify.Image = My.Resources.Resources.check
        Me.mnuVerify.Margin = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.mnuVerify.Name = "mnuVerify"
        Me.mnuVerify.Size = New System.Drawing.Size(64, 20)
        Me.mnuVerify.Text = "&Verify"
        Me.mnuVerify.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.mnuVerify.ToolTipText = "Verifies the entire Folder structure and all of its item matches to ensure they a" & _
            "re valid - this is automatically performed when the window is closed and so does" & _
            " not need to be done manually"
        '
        'mnuFolders
        '
        Me.mnuFolders.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFolders_ClearAll})
        Me.mnuFolders.Name = "mnuFolders"
        Me.mnuFolders.Size = New System.Drawing.Size(57, 20)
        Me.mnuFolders.Text = "F&olders"
        '
        'mnuFolders_ClearAll
        '
        Me.mnuFolders_ClearAll.Name = "mnuFolders_ClearAll"
        Me.mnuFolders_ClearAll.Size = New System.Drawing.Size(118, 22)
        Me.mnuFolders_ClearAll.Text = "&Clear All"
        Me.mnuFolders_ClearAll.ToolTipText = "Clear all folders (and their child items) from the Folders list"
        '
        'dlgOpen
        '
        Me.dlgOpen.FileName = "OpenFileDialog1"
        '
        'ClassificationEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(819, 538)
        Me.Controls.Add(Me.ToolStripContainer1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.MainMenuStrip = Me.MenuStrip
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClassificationEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FileSieve : Classification Editor"
        Me.ToolStripContainer1.ContentPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.ResumeLayout(False)
        Me.ToolStripContainer1.TopToolStripPanel.PerformLayout()
        Me.ToolStripContainer1.ResumeLayout(False)
        Me.ToolStripContainer1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.picFolders_NoItems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbrFolders.ResumeLayout(False)
        Me.tbrFolders.PerformLayout()
        Me.tbrFiles.ResumeLayout(False)
        Me.tbrFiles.PerformLayout()
        Me.graProperties.ResumeLayout(False)
        Me.tabProperties.ResumeLayout(False)
        Me.tabProperties_Filename.ResumeLayout(False)
        Me.tabProperties_Filename.PerformLayout()
        Me.tabProperties_Content.ResumeLayout(False)
        Me.tabProperties_Content.PerformLayout()
        Me.tabProperties_Options.ResumeLayout(False)
        Me.tabProperties_Options.PerformLayout()
        Me.MenuStrip.ResumeLayout(False)
        Me.MenuStrip.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents MenuStrip As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFile_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tvwFolders As FW.Forms.Controls.TreeView
    Friend WithEvents lvwFiles As FW.Forms.Controls.ListView
    Friend WithEvents lvwFiles_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwFiles_Match As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents tbrFolders As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrFolders_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrFolders_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents graProperties As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents tbrFiles As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrFiles_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrFolders_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrFolders_Rename As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrFolders_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrFiles_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtProperties_Filename_Name As System.Windows.Forms.TextBox
    Friend WithEvents labProperties_Filename_Name As System.Windows.Forms.Label
    Friend WithEvents txtProperties_Filename_RegEx As System.Windows.Forms.TextBox
    Friend WithEvents labProperties_Filename_RegEx As System.Windows.Forms.Label
    Friend WithEvents cboProperties_Filename_Field As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labProperties_Filename_RegExField As System.Windows.Forms.Label
    Friend WithEvents lvwFiles_Field As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbrFolders_Import As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrFolders_Export As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrFolders_Separator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents graFolders_NoItems As FW.Forms.Controls.GradientPanel
    Friend WithEvents mnuVerify As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrFolders_Presets As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrFolders_Presets_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrFolders_Presets_Media As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrFolders_Presets_Media_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrFolders_Presets_Media_Bitmap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrFolders_Presets_Media_DigitalCameraRaw As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrFolders_Presets_Media_Vector As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrFolders_Presets_Media_Video As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tmrFoldersAfterLabelEdit As System.Windows.Forms.Timer
    Friend WithEvents graFiles_NoItems As FW.Forms.Controls.GradientPanel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents picFolders_NoItems As System.Windows.Forms.PictureBox
    Friend WithEvents mnuFolders As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFolders_ClearAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tabProperties As System.Windows.Forms.TabControl
    Friend WithEvents tabProperties_Filename As System.Windows.Forms.TabPage
    Friend WithEvents tabProperties_Content As System.Windows.Forms.TabPage
    Friend WithEvents labProperties_Content_ReadType As System.Windows.Forms.Label
    Friend WithEvents cboProperties_Content_ReadType As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents txtProperties_Content_FindData As System.Windows.Forms.TextBox
    Friend WithEvents labProperties_Content_FindData As System.Windows.Forms.Label
    Friend WithEvents tabProperties_Options As System.Windows.Forms.TabPage
    Friend WithEvents labProperties_Options_MatchType As System.Windows.Forms.Label
    Friend WithEvents cboProperties_Options_MatchType As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents mnuSaveAndExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkProperties_Content_MultilineMatch As System.Windows.Forms.CheckBox
    Friend WithEvents lnkProperties_Content_Find As System.Windows.Forms.LinkLabel
    Friend WithEvents tbrFolders_Presets_Email As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrFolders_Presets_Email_EmlSender As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents labProperties_Filename_Filename As System.Windows.Forms.Label
    Friend WithEvents txtProperties_Filename_Filename As System.Windows.Forms.TextBox
End Class
End Namespace
