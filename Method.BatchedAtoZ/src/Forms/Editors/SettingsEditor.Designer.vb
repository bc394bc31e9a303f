Namespace Forms.Editors
<Global.System.Xml.Serialization.XmlType("FS.Plugins.Method.BatchedAtoZ.Forms.Editors.SettingsEditor")> _
<Global.System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1726")> _
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    'Form overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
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
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.numLimitFileCount_Number = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.labLimitFileCount_NamingMask_Preview = New System.Windows.Forms.Label()
        Me.panelProperties = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtProperties_MappedPath = New FW.Forms.Controls.TextBoxEx()
        Me.labProperties_MappedPath = New System.Windows.Forms.Label()
        Me.labResult = New System.Windows.Forms.Label()
        Me.txtProperties_FirstCharacter = New FW.Forms.Controls.TextBoxEx()
        Me.labProperties_FirstCharacter = New System.Windows.Forms.Label()
        Me.tbrMappings = New System.Windows.Forms.ToolStrip()
        Me.tbrMappings_Add = New System.Windows.Forms.ToolStripButton()
        Me.tbrMappings_Remove = New System.Windows.Forms.ToolStripButton()
        Me.tbrMappings_Save = New System.Windows.Forms.ToolStripButton()
        Me.tbrMappings_Load = New System.Windows.Forms.ToolStripButton()
        Me.tbrMappings_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrMappings_Clear = New System.Windows.Forms.ToolStripButton()
        Me.tbrMappings_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrMappings_MoveToBottom = New System.Windows.Forms.ToolStripButton()
        Me.tbrMappings_MoveDown = New System.Windows.Forms.ToolStripButton()
        Me.tbrMappings_MoveUp = New System.Windows.Forms.ToolStripButton()
        Me.tbrMappings_MoveToTop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrMappings_Presets = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbrMappings_Presets_BatchedRange = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvwMappings = New FW.Forms.Controls.ListView()
        Me.lvwMappings_FirstCharacter = New System.Windows.Forms.ColumnHeader()
        Me.lvwMappings_DestinationPath = New System.Windows.Forms.ColumnHeader()
        Me.labLimitFileCount = New System.Windows.Forms.Label()
        Me.txtLimitFileCount_NamingMask = New FW.Forms.Controls.TextBoxEx()
        Me.cmdLimitFileCount_NamingMask_Codes = New System.Windows.Forms.Button()
        Me.ctxLimitFileCount_NamingMask_Codes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxLimitFileCount_NamingMask_Codes_Name = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxLimitFileCount_NamingMask_Codes_Index = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.numLimitFileCount_Number, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelProperties.SuspendLayout()
        Me.tbrMappings.SuspendLayout()
        Me.ctxLimitFileCount_NamingMask_Codes.SuspendLayout()
        Me.SuspendLayout()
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
        'numLimitFileCount_Number
        '
        Me.numLimitFileCount_Number.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.numLimitFileCount_Number.Location = New System.Drawing.Point(101, 296)
        Me.numLimitFileCount_Number.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.numLimitFileCount_Number.Name = "numLimitFileCount_Number"
        Me.numLimitFileCount_Number.Size = New System.Drawing.Size(61, 21)
        Me.numLimitFileCount_Number.TabIndex = 3
        Me.numLimitFileCount_Number.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTipEx.SetToolTip(Me.numLimitFileCount_Number, "Folder File Limit|How many files each created directory should be limited to; set " &
        "to 0 to disable the limit.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label1.Location = New System.Drawing.Point(98, 280)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "(0 to disable)"
        Me.ToolTipEx.SetToolTip(Me.Label1, "Folder File Limit|How many files each created directory should be limited to; set " &
        "to 0 to disable the limit.")
        '
        'labLimitFileCount_NamingMask_Preview
        '
        Me.labLimitFileCount_NamingMask_Preview.BackColor = System.Drawing.Color.Transparent
        Me.labLimitFileCount_NamingMask_Preview.ForeColor = System.Drawing.SystemColors.Highlight
        Me.labLimitFileCount_NamingMask_Preview.Location = New System.Drawing.Point(174, 280)
        Me.labLimitFileCount_NamingMask_Preview.Name = "labLimitFileCount_NamingMask_Preview"
        Me.labLimitFileCount_NamingMask_Preview.Size = New System.Drawing.Size(324, 14)
        Me.labLimitFileCount_NamingMask_Preview.TabIndex = 13
        Me.labLimitFileCount_NamingMask_Preview.Text = "- preview -"
        Me.labLimitFileCount_NamingMask_Preview.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTipEx.SetToolTip(Me.labLimitFileCount_NamingMask_Preview, "Naming Mask Preview|Preview of the naming mask.")
        '
        'panelProperties
        '
        Me.panelProperties.BackColor = System.Drawing.Color.Transparent
        Me.panelProperties.Controls.Add(Me.Label3)
        Me.panelProperties.Controls.Add(Me.Label2)
        Me.panelProperties.Controls.Add(Me.txtProperties_MappedPath)
        Me.panelProperties.Controls.Add(Me.labProperties_MappedPath)
        Me.panelProperties.Controls.Add(Me.labResult)
        Me.panelProperties.Controls.Add(Me.txtProperties_FirstCharacter)
        Me.panelProperties.Controls.Add(Me.labProperties_FirstCharacter)
        Me.panelProperties.Enabled = False
        Me.panelProperties.Location = New System.Drawing.Point(2, 177)
        Me.panelProperties.Name = "panelProperties"
        Me.panelProperties.Size = New System.Drawing.Size(497, 101)
        Me.panelProperties.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(236, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(221, 44)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Mappings are processed in a top-to-bottom ordering; typically the * (match all) c" &
    "haracter is placed last."
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label2.Location = New System.Drawing.Point(71, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(159, 46)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "      *    Match any character." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      ?    Only match a letter." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "      :    Only match" &
    " a number."
        '
        'txtProperties_MappedPath
        '
        Me.txtProperties_MappedPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProperties_MappedPath.CustomCharacters = CType(resources.GetObject("txtProperties_MappedPath.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtProperties_MappedPath.Location = New System.Drawing.Point(239, 5)
        Me.txtProperties_MappedPath.Name = "txtProperties_MappedPath"
        Me.txtProperties_MappedPath.Options = FW.Forms.Controls.TextBoxEx.InputOptions.None
        Me.txtProperties_MappedPath.Size = New System.Drawing.Size(256, 21)
        Me.txtProperties_MappedPath.TabIndex = 3
        '
        'labProperties_MappedPath
        '
        Me.labProperties_MappedPath.AutoSize = True
        Me.labProperties_MappedPath.Location = New System.Drawing.Point(158, 8)
        Me.labProperties_MappedPath.Name = "labProperties_MappedPath"
        Me.labProperties_MappedPath.Size = New System.Drawing.Size(70, 13)
        Me.labProperties_MappedPath.TabIndex = 2
        Me.labProperties_MappedPath.Text = "Maps to &Path"
        '
        'labResult
        '
        Me.labResult.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labResult.Location = New System.Drawing.Point(51, 81)
        Me.labResult.Name = "labResult"
        Me.labResult.Size = New System.Drawing.Size(443, 15)
        Me.labResult.TabIndex = 4
        Me.labResult.TabStop = True
        Me.labResult.Text = "..."
        '
        'txtProperties_FirstCharacter
        '
        Me.txtProperties_FirstCharacter.CustomCharacters = CType(resources.GetObject("txtProperties_FirstCharacter.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtProperties_FirstCharacter.Location = New System.Drawing.Point(97, 4)
        Me.txtProperties_FirstCharacter.MaxLength = 1
        Me.txtProperties_FirstCharacter.Name = "txtProperties_FirstCharacter"
        Me.txtProperties_FirstCharacter.Size = New System.Drawing.Size(44, 21)
        Me.txtProperties_FirstCharacter.TabIndex = 1
        Me.txtProperties_FirstCharacter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labProperties_FirstCharacter
        '
        Me.labProperties_FirstCharacter.AutoSize = True
        Me.labProperties_FirstCharacter.Location = New System.Drawing.Point(16, 7)
        Me.labProperties_FirstCharacter.Name = "labProperties_FirstCharacter"
        Me.labProperties_FirstCharacter.Size = New System.Drawing.Size(79, 13)
        Me.labProperties_FirstCharacter.TabIndex = 0
        Me.labProperties_FirstCharacter.Text = "&First Character"
        '
        'tbrMappings
        '
        Me.tbrMappings.AutoSize = False
        Me.tbrMappings.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrMappings.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMappings.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMappings_Add, Me.tbrMappings_Remove, Me.tbrMappings_Save, Me.tbrMappings_Load, Me.tbrMappings_Separator1, Me.tbrMappings_Clear, Me.tbrMappings_Separator2, Me.tbrMappings_MoveToBottom, Me.tbrMappings_MoveDown, Me.tbrMappings_MoveUp, Me.tbrMappings_MoveToTop, Me.ToolStripSeparator1, Me.tbrMappings_Presets})
        Me.tbrMappings.Location = New System.Drawing.Point(2, 3)
        Me.tbrMappings.Name = "tbrMappings"
        Me.tbrMappings.Size = New System.Drawing.Size(495, 25)
        Me.tbrMappings.TabIndex = 0
        Me.tbrMappings.Text = "ToolStrip1"
        '
        'tbrMappings_Add
        '
        Me.tbrMappings_Add.Image = My.Resources.Resources.logic_and_add
        Me.tbrMappings_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_Add.Name = "tbrMappings_Add"
        Me.tbrMappings_Add.Size = New System.Drawing.Size(49, 22)
        Me.tbrMappings_Add.Text = "&Add"
        Me.tbrMappings_Add.ToolTipText = "Add a new mapping to the list"
        '
        'tbrMappings_Remove
        '
        Me.tbrMappings_Remove.Enabled = False
        Me.tbrMappings_Remove.Image = My.Resources.Resources.logic_and_delete
        Me.tbrMappings_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_Remove.Name = "tbrMappings_Remove"
        Me.tbrMappings_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrMappings_Remove.Text = "&Remove"
        Me.tbrMappings_Remove.ToolTipText = "Remove the selected mapping(s) from the list"
        '
        'tbrMappings_Save
        '
        Me.tbrMappings_Save.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMappings_Save.Enabled = False
        Me.tbrMappings_Save.Image = My.Resources.Resources.floppy_disk_yellow
        Me.tbrMappings_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_Save.Name = "tbrMappings_Save"
        Me.tbrMappings_Save.Size = New System.Drawing.Size(61, 22)
        Me.tbrMappings_Save.Text = "&Export"
        Me.tbrMappings_Save.ToolTipText = "Save the listed mappings to an external file..."
        '
        'tbrMappings_Load
        '
        Me.tbrMappings_Load.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMappings_Load.Image = My.Resources.Resources.folder_up
        Me.tbrMappings_Load.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_Load.Name = "tbrMappings_Load"
        Me.tbrMappings_Load.Size = New System.Drawing.Size(63, 22)
        Me.tbrMappings_Load.Text = "&Import"
        Me.tbrMappings_Load.ToolTipText = "Load an existing mapping list from an external file..."
        '
        'tbrMappings_Separator1
        '
        Me.tbrMappings_Separator1.Name = "tbrMappings_Separator1"
        Me.tbrMappings_Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrMappings_Clear
        '
        Me.tbrMappings_Clear.Enabled = False
        Me.tbrMappings_Clear.Image = My.Resources.Resources.brush
        Me.tbrMappings_Clear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_Clear.Name = "tbrMappings_Clear"
        Me.tbrMappings_Clear.Size = New System.Drawing.Size(54, 22)
        Me.tbrMappings_Clear.Text = "&Clear"
        Me.tbrMappings_Clear.ToolTipText = "Removes all mappings from the list"
        '
        'tbrMappings_Separator2
        '
        Me.tbrMappings_Separator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMappings_Separator2.Name = "tbrMappings_Separator2"
        Me.tbrMappings_Separator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbrMappings_MoveToBottom
        '
        Me.tbrMappings_MoveToBottom.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMappings_MoveToBottom.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMappings_MoveToBottom.Enabled = False
        Me.tbrMappings_MoveToBottom.Image = My.Resources.Resources.navigate_down2
        Me.tbrMappings_MoveToBottom.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_MoveToBottom.Name = "tbrMappings_MoveToBottom"
        Me.tbrMappings_MoveToBottom.Size = New System.Drawing.Size(23, 22)
        Me.tbrMappings_MoveToBottom.Text = "ToolStripButton1"
        Me.tbrMappings_MoveToBottom.ToolTipText = "Move the selected mapping to the bottom of the list, giving it the lowest priorit" &
    "y"
        '
        'tbrMappings_MoveDown
        '
        Me.tbrMappings_MoveDown.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMappings_MoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMappings_MoveDown.Enabled = False
        Me.tbrMappings_MoveDown.Image = My.Resources.Resources.navigate_down
        Me.tbrMappings_MoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_MoveDown.Name = "tbrMappings_MoveDown"
        Me.tbrMappings_MoveDown.Size = New System.Drawing.Size(23, 22)
        Me.tbrMappings_MoveDown.Text = "ToolStripButton2"
        Me.tbrMappings_MoveDown.ToolTipText = "Move the selected mapping down the list one position, giving it a lower priority"
        '
        'tbrMappings_MoveUp
        '
        Me.tbrMappings_MoveUp.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMappings_MoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMappings_MoveUp.Enabled = False
        Me.tbrMappings_MoveUp.Image = My.Resources.Resources.navigate_up
        Me.tbrMappings_MoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_MoveUp.Name = "tbrMappings_MoveUp"
        Me.tbrMappings_MoveUp.Size = New System.Drawing.Size(23, 22)
        Me.tbrMappings_MoveUp.Text = "ToolStripButton3"
        Me.tbrMappings_MoveUp.ToolTipText = "Move the selected mapping up the list one position, giving it a higher priority"
        '
        'tbrMappings_MoveToTop
        '
        Me.tbrMappings_MoveToTop.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrMappings_MoveToTop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMappings_MoveToTop.Enabled = False
        Me.tbrMappings_MoveToTop.Image = My.Resources.Resources.navigate_up2
        Me.tbrMappings_MoveToTop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_MoveToTop.Name = "tbrMappings_MoveToTop"
        Me.tbrMappings_MoveToTop.Size = New System.Drawing.Size(23, 22)
        Me.tbrMappings_MoveToTop.Text = "Move to Top"
        Me.tbrMappings_MoveToTop.ToolTipText = "Move the selected mapping to the top of the list, giving it the highest priority"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrMappings_Presets
        '
        Me.tbrMappings_Presets.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrMappings_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMappings_Presets_BatchedRange})
        Me.tbrMappings_Presets.Image = My.Resources.Resources.logic_and_popup
        Me.tbrMappings_Presets.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMappings_Presets.Name = "tbrMappings_Presets"
        Me.tbrMappings_Presets.Size = New System.Drawing.Size(29, 22)
        Me.tbrMappings_Presets.Text = "&Presets"
        Me.tbrMappings_Presets.ToolTipText = "Preset mappings"
        '
        'tbrMappings_Presets_BatchedRange
        '
        Me.tbrMappings_Presets_BatchedRange.Image = My.Resources.Resources.logic_and_options
        Me.tbrMappings_Presets_BatchedRange.Name = "tbrMappings_Presets_BatchedRange"
        Me.tbrMappings_Presets_BatchedRange.Size = New System.Drawing.Size(153, 22)
        Me.tbrMappings_Presets_BatchedRange.Text = "Batched Range"
        '
        'lvwMappings
        '
        Me.lvwMappings.AllowItemReorder = True
        Me.lvwMappings.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwMappings.CheckBoxes = True
        Me.lvwMappings.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwMappings_FirstCharacter, Me.lvwMappings_DestinationPath})
        Me.lvwMappings.FullRowSelect = True
        Me.lvwMappings.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwMappings.HideSelection = False
        Me.lvwMappings.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwMappings.Location = New System.Drawing.Point(2, 28)
        Me.lvwMappings.MultiSelect = False
        Me.lvwMappings.Name = "lvwMappings"
        Me.lvwMappings.Size = New System.Drawing.Size(495, 148)
        Me.lvwMappings.TabIndex = 1
        Me.lvwMappings.UseCompatibleStateImageBehavior = False
        Me.lvwMappings.View = System.Windows.Forms.View.Details
        '
        'lvwMappings_FirstCharacter
        '
        Me.lvwMappings_FirstCharacter.Text = "If Filename Starts With..."
        Me.lvwMappings_FirstCharacter.Width = 235
        '
        'lvwMappings_DestinationPath
        '
        Me.lvwMappings_DestinationPath.Text = "...place into this Path"
        Me.lvwMappings_DestinationPath.Width = 236
        '
        'labLimitFileCount
        '
        Me.labLimitFileCount.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labLimitFileCount.AutoSize = True
        Me.labLimitFileCount.BackColor = System.Drawing.Color.Transparent
        Me.labLimitFileCount.Location = New System.Drawing.Point(10, 298)
        Me.labLimitFileCount.Name = "labLimitFileCount"
        Me.labLimitFileCount.Size = New System.Drawing.Size(360, 13)
        Me.labLimitFileCount.TabIndex = 2
        Me.labLimitFileCount.Text = "Limit file count to                         files; create additional folders using mask"
        '
        'txtLimitFileCount_NamingMask
        '
        Me.txtLimitFileCount_NamingMask.CustomCharacters = CType(resources.GetObject("txtLimitFileCount_NamingMask.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtLimitFileCount_NamingMask.Location = New System.Drawing.Point(374, 295)
        Me.txtLimitFileCount_NamingMask.Name = "txtLimitFileCount_NamingMask"
        Me.txtLimitFileCount_NamingMask.Size = New System.Drawing.Size(108, 21)
        Me.txtLimitFileCount_NamingMask.TabIndex = 11
        Me.txtLimitFileCount_NamingMask.Text = "{name} {index}"
        Me.txtLimitFileCount_NamingMask.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cmdLimitFileCount_NamingMask_Codes
        '
        Me.cmdLimitFileCount_NamingMask_Codes.Image = My.Resources.Resources._16_Popup
        Me.cmdLimitFileCount_NamingMask_Codes.Location = New System.Drawing.Point(482, 294)
        Me.cmdLimitFileCount_NamingMask_Codes.Name = "cmdLimitFileCount_NamingMask_Codes"
        Me.cmdLimitFileCount_NamingMask_Codes.Size = New System.Drawing.Size(17, 23)
        Me.cmdLimitFileCount_NamingMask_Codes.TabIndex = 41
        Me.cmdLimitFileCount_NamingMask_Codes.UseVisualStyleBackColor = True
        '
        'ctxLimitFileCount_NamingMask_Codes
        '
        Me.ctxLimitFileCount_NamingMask_Codes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxLimitFileCount_NamingMask_Codes_Name, Me.ctxLimitFileCount_NamingMask_Codes_Index})
        Me.ctxLimitFileCount_NamingMask_Codes.Name = "ctxLimitFileCount_NamingMask_Codes"
        Me.ctxLimitFileCount_NamingMask_Codes.Size = New System.Drawing.Size(495, 48)
        '
        'ctxLimitFileCount_NamingMask_Codes_Name
        '
        Me.ctxLimitFileCount_NamingMask_Codes_Name.Name = "ctxLimitFileCount_NamingMask_Codes_Name"
        Me.ctxLimitFileCount_NamingMask_Codes_Name.ShortcutKeyDisplayString = "The name of the mapped directory"
        Me.ctxLimitFileCount_NamingMask_Codes_Name.Size = New System.Drawing.Size(494, 22)
        Me.ctxLimitFileCount_NamingMask_Codes_Name.Text = "{name}"
        '
        'ctxLimitFileCount_NamingMask_Codes_Index
        '
        Me.ctxLimitFileCount_NamingMask_Codes_Index.Name = "ctxLimitFileCount_NamingMask_Codes_Index"
        Me.ctxLimitFileCount_NamingMask_Codes_Index.ShortcutKeyDisplayString = "The current duplicate iteration of the mapped directory (if Limit File >0)"
        Me.ctxLimitFileCount_NamingMask_Codes_Index.Size = New System.Drawing.Size(494, 22)
        Me.ctxLimitFileCount_NamingMask_Codes_Index.Text = "{index}"
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdLimitFileCount_NamingMask_Codes)
        Me.Controls.Add(Me.labLimitFileCount_NamingMask_Preview)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtLimitFileCount_NamingMask)
        Me.Controls.Add(Me.numLimitFileCount_Number)
        Me.Controls.Add(Me.tbrMappings)
        Me.Controls.Add(Me.lvwMappings)
        Me.Controls.Add(Me.labLimitFileCount)
        Me.Controls.Add(Me.panelProperties)
        Me.Name = "SettingsEditor"
        Me.Watermark = My.Resources.Resources.BatchedAtoZ_Watermark256
        Me.WatermarkOffset = New System.Drawing.Point(16, 12)
        CType(Me.numLimitFileCount_Number, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelProperties.ResumeLayout(False)
        Me.panelProperties.PerformLayout()
        Me.tbrMappings.ResumeLayout(False)
        Me.tbrMappings.PerformLayout()
        Me.ctxLimitFileCount_NamingMask_Codes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
    Friend WithEvents panelProperties As Panel
    Friend WithEvents labResult As Label
    Friend WithEvents txtProperties_FirstCharacter As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labProperties_FirstCharacter As Label
    Friend WithEvents tbrMappings As ToolStrip
    Friend WithEvents tbrMappings_Add As ToolStripButton
    Friend WithEvents tbrMappings_Remove As ToolStripButton
    Friend WithEvents tbrMappings_Save As ToolStripButton
    Friend WithEvents tbrMappings_Load As ToolStripButton
    Friend WithEvents tbrMappings_Separator1 As ToolStripSeparator
    Friend WithEvents tbrMappings_Clear As ToolStripButton
    Friend WithEvents lvwMappings As FW.Forms.Controls.ListView
    Friend WithEvents lvwMappings_FirstCharacter As ColumnHeader
    Friend WithEvents lvwMappings_DestinationPath As ColumnHeader
    Friend WithEvents txtProperties_MappedPath As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labProperties_MappedPath As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents tbrMappings_Separator2 As ToolStripSeparator
    Friend WithEvents tbrMappings_MoveToBottom As ToolStripButton
    Friend WithEvents tbrMappings_MoveDown As ToolStripButton
    Friend WithEvents tbrMappings_MoveUp As ToolStripButton
    Friend WithEvents tbrMappings_MoveToTop As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tbrMappings_Presets As ToolStripDropDownButton
    Friend WithEvents tbrMappings_Presets_BatchedRange As ToolStripMenuItem
    Friend WithEvents Label3 As Label
    Friend WithEvents numLimitFileCount_Number As NumericUpDown
    Friend WithEvents labLimitFileCount As Label
    Friend WithEvents txtLimitFileCount_NamingMask As FW.Forms.Controls.TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents labLimitFileCount_NamingMask_Preview As Label
    Friend WithEvents cmdLimitFileCount_NamingMask_Codes As Button
    Friend WithEvents ctxLimitFileCount_NamingMask_Codes As ContextMenuStrip
    Friend WithEvents ctxLimitFileCount_NamingMask_Codes_Name As ToolStripMenuItem
    Friend WithEvents ctxLimitFileCount_NamingMask_Codes_Index As ToolStripMenuItem
End Class
End Namespace
