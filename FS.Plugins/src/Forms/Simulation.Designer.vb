Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Simulation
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Simulation))
        Me.splitContainerFoldersFiles = New System.Windows.Forms.SplitContainer()
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.tbrFolders = New System.Windows.Forms.ToolStrip()
        Me.tbrFolders_View = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbrFolders_View_ShowFileCounts = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFolders_ExpandCollapseAll = New System.Windows.Forms.ToolStripButton()
        Me.splitContainerFileDetails = New System.Windows.Forms.SplitContainer()
        Me.ctxFiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxFiles_OpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxFiles_OpenFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxFiles_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxFiles_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxFiles_Copy_OldLocation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxFiles_Copy_NewLocation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxFiles_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxFiles_ExcludeFromProcessing = New System.Windows.Forms.ToolStripMenuItem()
        Me.splitContainerFileDetailsPreview = New System.Windows.Forms.SplitContainer()
        Me.tbrFiles = New System.Windows.Forms.ToolStrip()
        Me.tbrFiles_View = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbrFiles_View_Details = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFiles_View_SmallIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFiles_View_LargeIcons = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFiles_View_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFiles_View_ColumnEditor = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrFiles_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrFiles_PreviewFile = New System.Windows.Forms.ToolStripButton()
        Me.tbrFiles_ShowDetails = New System.Windows.Forms.ToolStripButton()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel3 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.tvwFolders = New FW.Forms.Controls.TreeView()
        Me.graNoItemsProcessed = New FW.Forms.Controls.GradientPanel()
        Me.graStatus = New FW.Forms.Controls.GradientPanel()
        Me.lvwFiles = New FW.Forms.Controls.ListView()
        Me.lvwFiles_Name = New System.Windows.Forms.ColumnHeader()
        Me.lvwFiles_Size = New System.Windows.Forms.ColumnHeader()
        Me.tvwFileDetails = New FW.Forms.Controls.TreeView()
        Me.panelFilePreview = New FW.Forms.Controls.BorderPanel()
        Me.labFilePreview_NotAvailable = New System.Windows.Forms.Label()
        Me.txtFilePreview = New System.Windows.Forms.TextBox()
        Me.picFilePreview = New FW.Forms.Controls.PictureBoxEx()
        CType(Me.splitContainerFoldersFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainerFoldersFiles.Panel1.SuspendLayout()
        Me.splitContainerFoldersFiles.Panel2.SuspendLayout()
        Me.splitContainerFoldersFiles.SuspendLayout()
        Me.tbrFolders.SuspendLayout()
        CType(Me.splitContainerFileDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainerFileDetails.Panel1.SuspendLayout()
        Me.splitContainerFileDetails.Panel2.SuspendLayout()
        Me.splitContainerFileDetails.SuspendLayout()
        Me.ctxFiles.SuspendLayout()
        CType(Me.splitContainerFileDetailsPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitContainerFileDetailsPreview.Panel1.SuspendLayout()
        Me.splitContainerFileDetailsPreview.Panel2.SuspendLayout()
        Me.splitContainerFileDetailsPreview.SuspendLayout()
        Me.tbrFiles.SuspendLayout()
        Me.panelFilePreview.SuspendLayout()
        Me.SuspendLayout()
        '
        'splitContainerFoldersFiles
        '
        Me.splitContainerFoldersFiles.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splitContainerFoldersFiles.Location = New System.Drawing.Point(2, 60)
        Me.splitContainerFoldersFiles.Name = "splitContainerFoldersFiles"
        '
        'splitContainerFoldersFiles.Panel1
        '
        Me.splitContainerFoldersFiles.Panel1.Controls.Add(Me.tvwFolders)
        Me.splitContainerFoldersFiles.Panel1.Controls.Add(Me.tbrFolders)
        '
        'splitContainerFoldersFiles.Panel2
        '
        Me.splitContainerFoldersFiles.Panel2.Controls.Add(Me.splitContainerFileDetails)
        Me.splitContainerFoldersFiles.Panel2.Controls.Add(Me.tbrFiles)
        Me.splitContainerFoldersFiles.Size = New System.Drawing.Size(903, 425)
        Me.splitContainerFoldersFiles.SplitterDistance = 288
        Me.splitContainerFoldersFiles.TabIndex = 0
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "folderClosed")
        Me.imlImages.Images.SetKeyName(1, "folder")
        Me.imlImages.Images.SetKeyName(2, "folderDestination")
        Me.imlImages.Images.SetKeyName(3, "sortAscending")
        Me.imlImages.Images.SetKeyName(4, "sortDescending")
        '
        'tbrFolders
        '
        Me.tbrFolders.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFolders_View, Me.ToolStripSeparator1, Me.tbrFolders_ExpandCollapseAll})
        Me.tbrFolders.Location = New System.Drawing.Point(0, 0)
        Me.tbrFolders.Name = "tbrFolders"
        Me.tbrFolders.Size = New System.Drawing.Size(288, 25)
        Me.tbrFolders.TabIndex = 1
        Me.tbrFolders.Text = "ToolStrip2"
        '
        'tbrFolders_View
        '
        Me.tbrFolders_View.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFolders_View.AutoToolTip = False
        Me.tbrFolders_View.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFolders_View.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFolders_View_ShowFileCounts})
        Me.tbrFolders_View.Image = My.Resources.selection_view
        Me.tbrFolders_View.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFolders_View.Name = "tbrFolders_View"
        Me.tbrFolders_View.Size = New System.Drawing.Size(29, 22)
        Me.tbrFolders_View.Text = "Folder View Options"
        '
        'tbrFolders_View_ShowFileCounts
        '
        Me.tbrFolders_View_ShowFileCounts.Name = "tbrFolders_View_ShowFileCounts"
        Me.tbrFolders_View_ShowFileCounts.Size = New System.Drawing.Size(165, 22)
        Me.tbrFolders_View_ShowFileCounts.Text = "Show File Counts"
        Me.tbrFolders_View_ShowFileCounts.ToolTipText = "Show a count of the number of files contained within each folder"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrFolders_ExpandCollapseAll
        '
        Me.tbrFolders_ExpandCollapseAll.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFolders_ExpandCollapseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFolders_ExpandCollapseAll.Image = My.Resources.element_copy
        Me.tbrFolders_ExpandCollapseAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFolders_ExpandCollapseAll.Name = "tbrFolders_ExpandCollapseAll"
        Me.tbrFolders_ExpandCollapseAll.Size = New System.Drawing.Size(23, 22)
        Me.tbrFolders_ExpandCollapseAll.Text = "Expand / Collapse All"
        '
        'splitContainerFileDetails
        '
        Me.splitContainerFileDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainerFileDetails.Location = New System.Drawing.Point(0, 25)
        Me.splitContainerFileDetails.Name = "splitContainerFileDetails"
        Me.splitContainerFileDetails.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitContainerFileDetails.Panel1
        '
        Me.splitContainerFileDetails.Panel1.Controls.Add(Me.graNoItemsProcessed)
        Me.splitContainerFileDetails.Panel1.Controls.Add(Me.graStatus)
        Me.splitContainerFileDetails.Panel1.Controls.Add(Me.lvwFiles)
        '
        'splitContainerFileDetails.Panel2
        '
        Me.splitContainerFileDetails.Panel2.Controls.Add(Me.splitContainerFileDetailsPreview)
        Me.splitContainerFileDetails.Size = New System.Drawing.Size(611, 400)
        Me.splitContainerFileDetails.SplitterDistance = 274
        Me.splitContainerFileDetails.TabIndex = 4
        '
        'ctxFiles
        '
        Me.ctxFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxFiles_OpenFile, Me.ctxFiles_OpenFolder, Me.ctxFiles_Separator1, Me.ctxFiles_Copy, Me.ctxFiles_Separator2, Me.ctxFiles_ExcludeFromProcessing})
        Me.ctxFiles.Name = "ctxFiles"
        Me.ctxFiles.Size = New System.Drawing.Size(262, 104)
        '
        'ctxFiles_OpenFile
        '
        Me.ctxFiles_OpenFile.Enabled = False
        Me.ctxFiles_OpenFile.Name = "ctxFiles_OpenFile"
        Me.ctxFiles_OpenFile.Size = New System.Drawing.Size(261, 22)
        Me.ctxFiles_OpenFile.Text = "Open &File"
        '
        'ctxFiles_OpenFolder
        '
        Me.ctxFiles_OpenFolder.Enabled = False
        Me.ctxFiles_OpenFolder.Name = "ctxFiles_OpenFolder"
        Me.ctxFiles_OpenFolder.Size = New System.Drawing.Size(261, 22)
        Me.ctxFiles_OpenFolder.Text = "Open F&older"
        '
        'ctxFiles_Separator1
        '
        Me.ctxFiles_Separator1.Name = "ctxFiles_Separator1"
        Me.ctxFiles_Separator1.Size = New System.Drawing.Size(258, 6)
        '
        'ctxFiles_Copy
        '
        Me.ctxFiles_Copy.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxFiles_Copy_OldLocation, Me.ctxFiles_Copy_NewLocation})
        Me.ctxFiles_Copy.Name = "ctxFiles_Copy"
        Me.ctxFiles_Copy.Size = New System.Drawing.Size(261, 22)
        Me.ctxFiles_Copy.Text = "&Copy"
        '
        'ctxFiles_Copy_OldLocation
        '
        Me.ctxFiles_Copy_OldLocation.Enabled = False
        Me.ctxFiles_Copy_OldLocation.Name = "ctxFiles_Copy_OldLocation"
        Me.ctxFiles_Copy_OldLocation.Size = New System.Drawing.Size(216, 22)
        Me.ctxFiles_Copy_OldLocation.Text = "&Old Location to Clipboard"
        '
        'ctxFiles_Copy_NewLocation
        '
        Me.ctxFiles_Copy_NewLocation.Enabled = False
        Me.ctxFiles_Copy_NewLocation.Name = "ctxFiles_Copy_NewLocation"
        Me.ctxFiles_Copy_NewLocation.Size = New System.Drawing.Size(216, 22)
        Me.ctxFiles_Copy_NewLocation.Text = "&New Location to Clipboard"
        '
        'ctxFiles_Separator2
        '
        Me.ctxFiles_Separator2.Name = "ctxFiles_Separator2"
        Me.ctxFiles_Separator2.Size = New System.Drawing.Size(258, 6)
        '
        'ctxFiles_ExcludeFromProcessing
        '
        Me.ctxFiles_ExcludeFromProcessing.Enabled = False
        Me.ctxFiles_ExcludeFromProcessing.Name = "ctxFiles_ExcludeFromProcessing"
        Me.ctxFiles_ExcludeFromProcessing.Size = New System.Drawing.Size(261, 22)
        Me.ctxFiles_ExcludeFromProcessing.Text = "&Exclude this from future processing"
        '
        'splitContainerFileDetailsPreview
        '
        Me.splitContainerFileDetailsPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitContainerFileDetailsPreview.Location = New System.Drawing.Point(0, 0)
        Me.splitContainerFileDetailsPreview.Name = "splitContainerFileDetailsPreview"
        '
        'splitContainerFileDetailsPreview.Panel1
        '
        Me.splitContainerFileDetailsPreview.Panel1.Controls.Add(Me.tvwFileDetails)
        '
        'splitContainerFileDetailsPreview.Panel2
        '
        Me.splitContainerFileDetailsPreview.Panel2.BackColor = System.Drawing.Color.White
        Me.splitContainerFileDetailsPreview.Panel2.Controls.Add(Me.panelFilePreview)
        Me.splitContainerFileDetailsPreview.Size = New System.Drawing.Size(611, 122)
        Me.splitContainerFileDetailsPreview.SplitterDistance = 426
        Me.splitContainerFileDetailsPreview.TabIndex = 1
        '
        'tbrFiles
        '
        Me.tbrFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFiles_View, Me.tbrFiles_Separator1, Me.tbrFiles_PreviewFile, Me.tbrFiles_ShowDetails})
        Me.tbrFiles.Location = New System.Drawing.Point(0, 0)
        Me.tbrFiles.Name = "tbrFiles"
        Me.tbrFiles.Size = New System.Drawing.Size(611, 25)
        Me.tbrFiles.TabIndex = 1
        Me.tbrFiles.Text = "ToolStrip1"
        '
        'tbrFiles_View
        '
        Me.tbrFiles_View.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFiles_View.AutoToolTip = False
        Me.tbrFiles_View.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFiles_View.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrFiles_View_Details, Me.tbrFiles_View_SmallIcons, Me.tbrFiles_View_LargeIcons, Me.tbrFiles_View_Separator1, Me.tbrFiles_View_ColumnEditor})
        Me.tbrFiles_View.Image = My.Resources.selection_view
        Me.tbrFiles_View.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFiles_View.Name = "tbrFiles_View"
        Me.tbrFiles_View.Size = New System.Drawing.Size(29, 22)
        Me.tbrFiles_View.Text = "File View Options"
        '
        'tbrFiles_View_Details
        '
        Me.tbrFiles_View_Details.Checked = True
        Me.tbrFiles_View_Details.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbrFiles_View_Details.Image = My.Resources.text_list_bullets
        Me.tbrFiles_View_Details.Name = "tbrFiles_View_Details"
        Me.tbrFiles_View_Details.Size = New System.Drawing.Size(134, 22)
        Me.tbrFiles_View_Details.Text = "&Details"
        '
        'tbrFiles_View_SmallIcons
        '
        Me.tbrFiles_View_SmallIcons.Name = "tbrFiles_View_SmallIcons"
        Me.tbrFiles_View_SmallIcons.Size = New System.Drawing.Size(134, 22)
        Me.tbrFiles_View_SmallIcons.Text = "&Small Icons"
        Me.tbrFiles_View_SmallIcons.Visible = False
        '
        'tbrFiles_View_LargeIcons
        '
        Me.tbrFiles_View_LargeIcons.Name = "tbrFiles_View_LargeIcons"
        Me.tbrFiles_View_LargeIcons.Size = New System.Drawing.Size(134, 22)
        Me.tbrFiles_View_LargeIcons.Text = "&Large Icons"
        Me.tbrFiles_View_LargeIcons.Visible = False
        '
        'tbrFiles_View_Separator1
        '
        Me.tbrFiles_View_Separator1.Name = "tbrFiles_View_Separator1"
        Me.tbrFiles_View_Separator1.Size = New System.Drawing.Size(131, 6)
        '
        'tbrFiles_View_ColumnEditor
        '
        Me.tbrFiles_View_ColumnEditor.Image = My.Resources.table_header_preferences
        Me.tbrFiles_View_ColumnEditor.Name = "tbrFiles_View_ColumnEditor"
        Me.tbrFiles_View_ColumnEditor.Size = New System.Drawing.Size(134, 22)
        Me.tbrFiles_View_ColumnEditor.Text = "&Columns..."
        '
        'tbrFiles_Separator1
        '
        Me.tbrFiles_Separator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFiles_Separator1.Name = "tbrFiles_Separator1"
        Me.tbrFiles_Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrFiles_PreviewFile
        '
        Me.tbrFiles_PreviewFile.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFiles_PreviewFile.Checked = True
        Me.tbrFiles_PreviewFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbrFiles_PreviewFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFiles_PreviewFile.Image = My.Resources.window_split_hor
        Me.tbrFiles_PreviewFile.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFiles_PreviewFile.Name = "tbrFiles_PreviewFile"
        Me.tbrFiles_PreviewFile.Size = New System.Drawing.Size(23, 22)
        Me.tbrFiles_PreviewFile.Text = "Toggle File Preview"
        Me.tbrFiles_PreviewFile.ToolTipText = "Show a preview of the selected file if it is of a supported type"
        '
        'tbrFiles_ShowDetails
        '
        Me.tbrFiles_ShowDetails.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrFiles_ShowDetails.Checked = True
        Me.tbrFiles_ShowDetails.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tbrFiles_ShowDetails.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrFiles_ShowDetails.Image = My.Resources.window_split_ver
        Me.tbrFiles_ShowDetails.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrFiles_ShowDetails.Name = "tbrFiles_ShowDetails"
        Me.tbrFiles_ShowDetails.Size = New System.Drawing.Size(23, 22)
        Me.tbrFiles_ShowDetails.Text = "Show File Details"
        Me.tbrFiles_ShowDetails.ToolTipText = "Show details for the selected file"
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Here are the results of the run as performed with the currently active settings. N" & _
    "othing has been modified; the results below are all simulated."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.SingleSolid
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.symbol_questionmark
        Me.graHeader.ImageOffset = New System.Drawing.Point(8, 11)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Title
        Me.graHeader.Size = New System.Drawing.Size(901, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 19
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
        Me.SimpleGradientPanel3.Size = New System.Drawing.Size(901, 5)
        Me.SimpleGradientPanel3.TabIndex = 20
        '
        'tvwFolders
        '
        Me.tvwFolders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwFolders.FullRowSelect = True
        Me.tvwFolders.HideSelection = False
        Me.tvwFolders.HotTracking = True
        Me.tvwFolders.ImageIndex = 0
        Me.tvwFolders.ImageList = Me.imlImages
        Me.tvwFolders.Location = New System.Drawing.Point(0, 25)
        Me.tvwFolders.Name = "tvwFolders"
        Me.tvwFolders.SelectedImageIndex = 0
        Me.tvwFolders.ShowLines = False
        Me.tvwFolders.Size = New System.Drawing.Size(288, 400)
        Me.tvwFolders.TabIndex = 0
        '
        'graNoItemsProcessed
        '
        Me.graNoItemsProcessed.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.graNoItemsProcessed.Body = "No processed items can occur if Source Items are excluding files, or if all desti" & _
    "nation files already exist on-disk."
        Me.graNoItemsProcessed.BodyOffset = New System.Drawing.Point(0, -2)
        Me.graNoItemsProcessed.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.graNoItemsProcessed.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graNoItemsProcessed.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graNoItemsProcessed.Borders = FW.Forms.Common.Structures.Sides.All
        Me.graNoItemsProcessed.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graNoItemsProcessed.ContextMenuStrip = Me.ctxFiles
        Me.graNoItemsProcessed.EndColor = System.Drawing.SystemColors.Window
        Me.graNoItemsProcessed.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoItemsProcessed.HighlightAlpha = 0
        Me.graNoItemsProcessed.Location = New System.Drawing.Point(128, 57)
        Me.graNoItemsProcessed.MiddleColor = System.Drawing.SystemColors.InactiveBorder
        Me.graNoItemsProcessed.Name = "graNoItemsProcessed"
        Me.graNoItemsProcessed.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Title
        Me.graNoItemsProcessed.Size = New System.Drawing.Size(379, 161)
        Me.graNoItemsProcessed.StartColor = System.Drawing.SystemColors.Window
        Me.graNoItemsProcessed.TabIndex = 4
        Me.graNoItemsProcessed.TextColor = System.Drawing.SystemColors.GrayText
        Me.graNoItemsProcessed.Title = "No Items Processed"
        Me.graNoItemsProcessed.TitleBodyOffset = New System.Drawing.Point(10, 10)
        Me.graNoItemsProcessed.TitleColor = System.Drawing.SystemColors.Highlight
        Me.graNoItemsProcessed.TitleFont = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoItemsProcessed.Visible = False
        '
        'graStatus
        '
        Me.graStatus.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.graStatus.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.graStatus.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graStatus.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graStatus.Borders = FW.Forms.Common.Structures.Sides.All
        Me.graStatus.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graStatus.ContextMenuStrip = Me.ctxFiles
        Me.graStatus.EndColor = System.Drawing.SystemColors.Window
        Me.graStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graStatus.HighlightAlpha = 0
        Me.graStatus.Location = New System.Drawing.Point(182, 108)
        Me.graStatus.MiddleColor = System.Drawing.SystemColors.InactiveBorder
        Me.graStatus.Name = "graStatus"
        Me.graStatus.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Title
        Me.graStatus.Size = New System.Drawing.Size(238, 60)
        Me.graStatus.StartColor = System.Drawing.SystemColors.Window
        Me.graStatus.TabIndex = 3
        Me.graStatus.TextColor = System.Drawing.SystemColors.GrayText
        Me.graStatus.TextString = "no files within this path"
        Me.graStatus.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graStatus.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lvwFiles
        '
        Me.lvwFiles.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwFiles_Name, Me.lvwFiles_Size})
        Me.lvwFiles.ContextMenuStrip = Me.ctxFiles
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwFiles.Location = New System.Drawing.Point(0, 0)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.ShowItemToolTips = True
        Me.lvwFiles.Size = New System.Drawing.Size(611, 274)
        Me.lvwFiles.SmallImageList = Me.imlImages
        Me.lvwFiles.TabIndex = 2
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'lvwFiles_Name
        '
        Me.lvwFiles_Name.Text = "Name"
        Me.lvwFiles_Name.Width = 480
        '
        'lvwFiles_Size
        '
        Me.lvwFiles_Size.Text = "Size"
        Me.lvwFiles_Size.Width = 100
        '
        'tvwFileDetails
        '
        Me.tvwFileDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvwFileDetails.HotTracking = True
        Me.tvwFileDetails.Location = New System.Drawing.Point(0, 0)
        Me.tvwFileDetails.Name = "tvwFileDetails"
        Me.tvwFileDetails.ShowLines = False
        Me.tvwFileDetails.Size = New System.Drawing.Size(426, 122)
        Me.tvwFileDetails.TabIndex = 0
        '
        'panelFilePreview
        '
        Me.panelFilePreview.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.panelFilePreview.Borders = FW.Forms.Common.Structures.Sides.None
        Me.panelFilePreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panelFilePreview.Controls.Add(Me.labFilePreview_NotAvailable)
        Me.panelFilePreview.Controls.Add(Me.txtFilePreview)
        Me.panelFilePreview.Controls.Add(Me.picFilePreview)
        Me.panelFilePreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelFilePreview.Location = New System.Drawing.Point(0, 0)
        Me.panelFilePreview.Name = "panelFilePreview"
        Me.panelFilePreview.Size = New System.Drawing.Size(181, 122)
        Me.panelFilePreview.TabIndex = 4
        '
        'labFilePreview_NotAvailable
        '
        Me.labFilePreview_NotAvailable.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.labFilePreview_NotAvailable.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.labFilePreview_NotAvailable.Location = New System.Drawing.Point(42, 40)
        Me.labFilePreview_NotAvailable.Name = "labFilePreview_NotAvailable"
        Me.labFilePreview_NotAvailable.Size = New System.Drawing.Size(94, 41)
        Me.labFilePreview_NotAvailable.TabIndex = 2
        Me.labFilePreview_NotAvailable.Text = "no preview" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "available"
        Me.labFilePreview_NotAvailable.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFilePreview
        '
        Me.txtFilePreview.BackColor = System.Drawing.SystemColors.Window
        Me.txtFilePreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtFilePreview.Location = New System.Drawing.Point(2, 52)
        Me.txtFilePreview.Multiline = True
        Me.txtFilePreview.Name = "txtFilePreview"
        Me.txtFilePreview.ReadOnly = True
        Me.txtFilePreview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFilePreview.Size = New System.Drawing.Size(175, 38)
        Me.txtFilePreview.TabIndex = 1
        Me.txtFilePreview.Visible = False
        '
        'picFilePreview
        '
        Me.picFilePreview.AllowPanning = True
        Me.picFilePreview.AutoScroll = True
        Me.picFilePreview.Location = New System.Drawing.Point(4, 5)
        Me.picFilePreview.Name = "picFilePreview"
        Me.picFilePreview.Size = New System.Drawing.Size(172, 46)
        Me.picFilePreview.TabIndex = 3
        Me.picFilePreview.Visible = False
        '
        'Simulation
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(907, 487)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel3)
        Me.Controls.Add(Me.splitContainerFoldersFiles)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MinimumSize = New System.Drawing.Size(775, 200)
        Me.Name = "Simulation"
        Me.Text = "FileSieve: Simulation"
        Me.splitContainerFoldersFiles.Panel1.ResumeLayout(False)
        Me.splitContainerFoldersFiles.Panel1.PerformLayout()
        Me.splitContainerFoldersFiles.Panel2.ResumeLayout(False)
        Me.splitContainerFoldersFiles.Panel2.PerformLayout()
        CType(Me.splitContainerFoldersFiles, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainerFoldersFiles.ResumeLayout(False)
        Me.tbrFolders.ResumeLayout(False)
        Me.tbrFolders.PerformLayout()
        Me.splitContainerFileDetails.Panel1.ResumeLayout(False)
        Me.splitContainerFileDetails.Panel2.ResumeLayout(False)
        CType(Me.splitContainerFileDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainerFileDetails.ResumeLayout(False)
        Me.ctxFiles.ResumeLayout(False)
        Me.splitContainerFileDetailsPreview.Panel1.ResumeLayout(False)
        Me.splitContainerFileDetailsPreview.Panel2.ResumeLayout(False)
        CType(Me.splitContainerFileDetailsPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitContainerFileDetailsPreview.ResumeLayout(False)
        Me.tbrFiles.ResumeLayout(False)
        Me.tbrFiles.PerformLayout()
        Me.panelFilePreview.ResumeLayout(False)
        Me.panelFilePreview.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents splitContainerFoldersFiles As SplitContainer
    Friend WithEvents tvwFolders As FW.Forms.Controls.TreeView
    Friend WithEvents tbrFolders As ToolStrip
    Friend WithEvents lvwFiles As FW.Forms.Controls.ListView
    Friend WithEvents tbrFiles As ToolStrip
    Friend WithEvents lvwFiles_Name As ColumnHeader
    Friend WithEvents lvwFiles_Size As ColumnHeader
    Friend WithEvents tbrFiles_View As ToolStripDropDownButton
    Friend WithEvents imlImages As ImageList
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel3 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graStatus As FW.Forms.Controls.GradientPanel
    Friend WithEvents tbrFiles_View_Details As ToolStripMenuItem
    Friend WithEvents tbrFiles_View_SmallIcons As ToolStripMenuItem
    Friend WithEvents tbrFiles_View_LargeIcons As ToolStripMenuItem
    Friend WithEvents splitContainerFileDetails As SplitContainer
    Friend WithEvents tvwFileDetails As FW.Forms.Controls.TreeView
    Friend WithEvents tbrFiles_View_Separator1 As ToolStripSeparator
    Friend WithEvents tbrFiles_View_ColumnEditor As ToolStripMenuItem
    Friend WithEvents tbrFolders_ExpandCollapseAll As ToolStripButton
    Friend WithEvents tbrFiles_ShowDetails As ToolStripButton
    Friend WithEvents tbrFiles_Separator1 As ToolStripSeparator
    Friend WithEvents ctxFiles As ContextMenuStrip
    Friend WithEvents ctxFiles_OpenFile As ToolStripMenuItem
    Friend WithEvents ctxFiles_OpenFolder As ToolStripMenuItem
    Friend WithEvents splitContainerFileDetailsPreview As SplitContainer
    Friend WithEvents labFilePreview_NotAvailable As Label
    Friend WithEvents txtFilePreview As TextBox
    Friend WithEvents picFilePreview As FW.Forms.Controls.PictureBoxEx
    Friend WithEvents tbrFiles_PreviewFile As ToolStripButton
    Friend WithEvents panelFilePreview As FW.Forms.Controls.BorderPanel
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tbrFolders_View As ToolStripDropDownButton
    Friend WithEvents tbrFolders_View_ShowFileCounts As ToolStripMenuItem
    Friend WithEvents ctxFiles_Separator2 As ToolStripSeparator
    Friend WithEvents ctxFiles_ExcludeFromProcessing As ToolStripMenuItem
    Friend WithEvents ctxFiles_Separator1 As ToolStripSeparator
    Friend WithEvents ctxFiles_Copy As ToolStripMenuItem
    Friend WithEvents ctxFiles_Copy_OldLocation As ToolStripMenuItem
    Friend WithEvents ctxFiles_Copy_NewLocation As ToolStripMenuItem
    Friend WithEvents graNoItemsProcessed As FW.Forms.Controls.GradientPanel
End Class
End Namespace
