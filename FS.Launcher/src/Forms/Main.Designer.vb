Namespace Forms

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Friend Class Main
        Inherits FW.Forms.MetroForm

        'Form overrides dispose to clean up the component list.
        <DebuggerNonUserCode>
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
        <DebuggerStepThrough>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
            Me.lvwProfiles = New FW.Forms.Controls.ListView()
            Me.lvwProfiles_Name = New System.Windows.Forms.ColumnHeader()
            Me.ctxProfiles = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.ctxProfiles_CopyCommandlineParameters = New System.Windows.Forms.ToolStripMenuItem()
            Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
            Me.ctxMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
            Me.ctxMenu_Settings = New System.Windows.Forms.ToolStripMenuItem()
            Me.ctxMenu_Separator1 = New System.Windows.Forms.ToolStripSeparator()
            Me.ctxMenu_About = New System.Windows.Forms.ToolStripMenuItem()
            Me.ctxMenu_Separator2 = New System.Windows.Forms.ToolStripSeparator()
            Me.ctxMenu_Exit = New System.Windows.Forms.ToolStripMenuItem()
            Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
            Me.graNoProfiles = New FW.Forms.Controls.GradientPanel()
            Me.radProperties_CopyMode_Simulate = New FW.Forms.Controls.Metro.MetroRadioButton()
            Me.radProperties_CopyMode_Copy = New FW.Forms.Controls.Metro.MetroRadioButton()
            Me.radProperties_CopyMode_Move = New FW.Forms.Controls.Metro.MetroRadioButton()
            Me.radProperties_CopyMode_Delete = New FW.Forms.Controls.Metro.MetroRadioButton()
            Me.lvwSources = New FW.Forms.Controls.ListView()
            Me.lvwSources_Path = New System.Windows.Forms.ColumnHeader()
            Me.cmdSources_Remove = New FW.Forms.Controls.Metro.MetroButton()
            Me.cmdSources_Add = New FW.Forms.Controls.Metro.MetroButton()
            Me.cmdSources_Edit = New FW.Forms.Controls.Metro.MetroButton()
            Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
            Me.lnkProfileSettings = New FW.Forms.Controls.Metro.MetroLinkLabel()
            Me.labProperties_CopyMode = New FW.Forms.Controls.Metro.MetroLabel()
            Me.panelProperties = New System.Windows.Forms.Panel()
            Me.ctxProfiles.SuspendLayout()
            Me.ctxMenu.SuspendLayout()
            Me.panelProperties.SuspendLayout()
            Me.SuspendLayout()
            '
            'WindowSizerBottom
            '
            Me.WindowSizerBottom.Location = New System.Drawing.Point(2, 279)
            Me.WindowSizerBottom.Size = New System.Drawing.Size(573, 10)
            '
            'WindowSizerBottomRight
            '
            Me.WindowSizerBottomRight.Location = New System.Drawing.Point(576, 271)
            '
            'WindowSizerRight
            '
            Me.WindowSizerRight.Location = New System.Drawing.Point(586, 36)
            Me.WindowSizerRight.Size = New System.Drawing.Size(9, 249)
            '
            'WindowSizerLeft
            '
            Me.WindowSizerLeft.Size = New System.Drawing.Size(9, 249)
            '
            'WindowButtons
            '
            Me.WindowButtons.Location = New System.Drawing.Point(489, 1)
            Me.WindowButtons.Size = New System.Drawing.Size(106, 23)
            Me.WindowButtons.TabIndex = 6
            '
            'lvwProfiles
            '
            Me.lvwProfiles.AlternateLineColor = System.Drawing.Color.Empty
            Me.lvwProfiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwProfiles_Name})
            Me.lvwProfiles.ContextMenuStrip = Me.ctxProfiles
            Me.lvwProfiles.FullRowSelect = True
            Me.lvwProfiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
            Me.lvwProfiles.HideSelection = False
            Me.lvwProfiles.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
            Me.lvwProfiles.Location = New System.Drawing.Point(6, 62)
            Me.lvwProfiles.MultiSelect = False
            Me.lvwProfiles.Name = "lvwProfiles"
            Me.lvwProfiles.Size = New System.Drawing.Size(167, 199)
            Me.lvwProfiles.SmallImageList = Me.imlImages
            Me.lvwProfiles.TabIndex = 0
            Me.lvwProfiles.UseCompatibleStateImageBehavior = False
            Me.lvwProfiles.View = System.Windows.Forms.View.Details
            '
            'lvwProfiles_Name
            '
            Me.lvwProfiles_Name.Text = "Profile"
            Me.lvwProfiles_Name.Width = 143
            '
            'ctxProfiles
            '
            Me.ctxProfiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxProfiles_CopyCommandlineParameters})
            Me.ctxProfiles.Name = "ctxProfiles"
            Me.ctxProfiles.Size = New System.Drawing.Size(244, 26)
            '
            'ctxProfiles_CopyCommandlineParameters
            '
            Me.ctxProfiles_CopyCommandlineParameters.Name = "ctxProfiles_CopyCommandlineParameters"
            Me.ctxProfiles_CopyCommandlineParameters.Size = New System.Drawing.Size(243, 22)
            Me.ctxProfiles_CopyCommandlineParameters.Text = "Copy Commandline &Parameters"
            Me.ctxProfiles_CopyCommandlineParameters.ToolTipText = "Copies the commandline parameters for the selected Profile and its settings to the" &
    " clipboard"
            '
            'imlImages
            '
            Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
            Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
            Me.imlImages.Images.SetKeyName(0, "profile")
            Me.imlImages.Images.SetKeyName(1, "folder")
            '
            'ctxMenu
            '
            Me.ctxMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxMenu_Settings, Me.ctxMenu_Separator1, Me.ctxMenu_About, Me.ctxMenu_Separator2, Me.ctxMenu_Exit})
            Me.ctxMenu.Name = "ctxMenu"
            Me.ctxMenu.Size = New System.Drawing.Size(169, 82)
            '
            'ctxMenu_Settings
            '
            Me.ctxMenu_Settings.Image = Global.FS.Launcher.My.Resources.Resources.preferences
            Me.ctxMenu_Settings.Name = "ctxMenu_Settings"
            Me.ctxMenu_Settings.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
            Me.ctxMenu_Settings.Size = New System.Drawing.Size(168, 22)
            Me.ctxMenu_Settings.Text = "&Settings..."
            Me.ctxMenu_Settings.Visible = False
            '
            'ctxMenu_Separator1
            '
            Me.ctxMenu_Separator1.Name = "ctxMenu_Separator1"
            Me.ctxMenu_Separator1.Size = New System.Drawing.Size(165, 6)
            Me.ctxMenu_Separator1.Visible = False
            '
            'ctxMenu_About
            '
            Me.ctxMenu_About.Image = Global.FS.Launcher.My.Resources.Resources.about
            Me.ctxMenu_About.Name = "ctxMenu_About"
            Me.ctxMenu_About.Size = New System.Drawing.Size(168, 22)
            Me.ctxMenu_About.Text = "&About..."
            '
            'ctxMenu_Separator2
            '
            Me.ctxMenu_Separator2.Name = "ctxMenu_Separator2"
            Me.ctxMenu_Separator2.Size = New System.Drawing.Size(165, 6)
            '
            'ctxMenu_Exit
            '
            Me.ctxMenu_Exit.Name = "ctxMenu_Exit"
            Me.ctxMenu_Exit.ShortcutKeyDisplayString = "Alt+F4"
            Me.ctxMenu_Exit.Size = New System.Drawing.Size(168, 22)
            Me.ctxMenu_Exit.Text = "E&xit"
            '
            'graNoProfiles
            '
            Me.graNoProfiles.Body = "While there are Profiles created in FileSieve, none of them have their Show in Win" &
    "dows Explorer option enabled."
            Me.graNoProfiles.BodyOffset = New System.Drawing.Point(2, -2)
            Me.graNoProfiles.BorderColor = System.Drawing.SystemColors.ScrollBar
            Me.graNoProfiles.BorderHighlight = System.Drawing.SystemColors.ControlDark
            Me.graNoProfiles.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
            Me.graNoProfiles.Borders = FW.Forms.Common.Structures.Sides.Top
            Me.graNoProfiles.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
            Me.graNoProfiles.EndColor = System.Drawing.SystemColors.Window
            Me.graNoProfiles.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.graNoProfiles.HighlightAlpha = 0
            Me.graNoProfiles.Location = New System.Drawing.Point(7, 88)
            Me.graNoProfiles.MiddleColor = System.Drawing.SystemColors.Info
            Me.graNoProfiles.Name = "graNoProfiles"
            Me.graNoProfiles.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Solid
            Me.graNoProfiles.Size = New System.Drawing.Size(165, 173)
            Me.graNoProfiles.StartColor = System.Drawing.SystemColors.Window
            Me.graNoProfiles.TabIndex = 15
            Me.graNoProfiles.TextColor = System.Drawing.SystemColors.GrayText
            Me.graNoProfiles.Title = "No Profiles"
            Me.graNoProfiles.TitleBodyOffset = New System.Drawing.Point(10, 10)
            Me.graNoProfiles.TitleColor = System.Drawing.SystemColors.ControlText
            Me.graNoProfiles.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
            Me.graNoProfiles.Visible = False
            '
            'radProperties_CopyMode_Simulate
            '
            Me.radProperties_CopyMode_Simulate.AutoSize = True
            Me.radProperties_CopyMode_Simulate.BackColor = System.Drawing.Color.Transparent
            Me.radProperties_CopyMode_Simulate.Font = New System.Drawing.Font("Segoe UI", 9.0!)
            Me.radProperties_CopyMode_Simulate.ForeColor = System.Drawing.Color.DarkGreen
            Me.radProperties_CopyMode_Simulate.Location = New System.Drawing.Point(77, 2)
            Me.radProperties_CopyMode_Simulate.Name = "radProperties_CopyMode_Simulate"
            Me.radProperties_CopyMode_Simulate.Size = New System.Drawing.Size(71, 19)
            Me.radProperties_CopyMode_Simulate.TabIndex = 0
            Me.radProperties_CopyMode_Simulate.TabStop = True
            Me.radProperties_CopyMode_Simulate.Text = "Simulate"
            Me.ToolTipEx.SetToolTip(Me.radProperties_CopyMode_Simulate, "Simulation|Do not copy, move, or delete; instead, simulate the entire process and " &
        "show the results.")
            Me.radProperties_CopyMode_Simulate.UseVisualStyleBackColor = False
            '
            'radProperties_CopyMode_Copy
            '
            Me.radProperties_CopyMode_Copy.AutoSize = True
            Me.radProperties_CopyMode_Copy.BackColor = System.Drawing.Color.Transparent
            Me.radProperties_CopyMode_Copy.Font = New System.Drawing.Font("Segoe UI", 9.0!)
            Me.radProperties_CopyMode_Copy.Location = New System.Drawing.Point(154, 2)
            Me.radProperties_CopyMode_Copy.Name = "radProperties_CopyMode_Copy"
            Me.radProperties_CopyMode_Copy.Size = New System.Drawing.Size(53, 19)
            Me.radProperties_CopyMode_Copy.TabIndex = 1
            Me.radProperties_CopyMode_Copy.TabStop = True
            Me.radProperties_CopyMode_Copy.Text = "Copy"
            Me.ToolTipEx.SetToolTip(Me.radProperties_CopyMode_Copy, "Copy|Copy items. The original files will be copied to the destination but will sti" &
        "ll be left intact.")
            Me.radProperties_CopyMode_Copy.UseVisualStyleBackColor = False
            '
            'radProperties_CopyMode_Move
            '
            Me.radProperties_CopyMode_Move.AutoSize = True
            Me.radProperties_CopyMode_Move.BackColor = System.Drawing.Color.Transparent
            Me.radProperties_CopyMode_Move.Font = New System.Drawing.Font("Segoe UI", 9.0!)
            Me.radProperties_CopyMode_Move.ForeColor = System.Drawing.Color.DarkOrange
            Me.radProperties_CopyMode_Move.Location = New System.Drawing.Point(213, 2)
            Me.radProperties_CopyMode_Move.Name = "radProperties_CopyMode_Move"
            Me.radProperties_CopyMode_Move.Size = New System.Drawing.Size(55, 19)
            Me.radProperties_CopyMode_Move.TabIndex = 2
            Me.radProperties_CopyMode_Move.TabStop = True
            Me.radProperties_CopyMode_Move.Text = "Move"
            Me.ToolTipEx.SetToolTip(Me.radProperties_CopyMode_Move, "Move|Move items. The files will be moved from their original locations and into th" &
        "e destination.|WARNING")
            Me.radProperties_CopyMode_Move.UseVisualStyleBackColor = False
            '
            'radProperties_CopyMode_Delete
            '
            Me.radProperties_CopyMode_Delete.AutoSize = True
            Me.radProperties_CopyMode_Delete.BackColor = System.Drawing.Color.Transparent
            Me.radProperties_CopyMode_Delete.Font = New System.Drawing.Font("Segoe UI", 9.0!)
            Me.radProperties_CopyMode_Delete.ForeColor = System.Drawing.Color.Red
            Me.radProperties_CopyMode_Delete.Location = New System.Drawing.Point(274, 2)
            Me.radProperties_CopyMode_Delete.Name = "radProperties_CopyMode_Delete"
            Me.radProperties_CopyMode_Delete.Size = New System.Drawing.Size(58, 19)
            Me.radProperties_CopyMode_Delete.TabIndex = 3
            Me.radProperties_CopyMode_Delete.TabStop = True
            Me.radProperties_CopyMode_Delete.Text = "Delete"
            Me.ToolTipEx.SetToolTip(Me.radProperties_CopyMode_Delete, resources.GetString("radProperties_CopyMode_Delete.ToolTip"))
            Me.radProperties_CopyMode_Delete.UseVisualStyleBackColor = False
            '
            'lvwSources
            '
            Me.lvwSources.AllowDrop = True
            Me.lvwSources.AllowItemReorder = True
            Me.lvwSources.AlternateLineColor = System.Drawing.Color.Empty
            Me.lvwSources.CheckBoxes = True
            Me.lvwSources.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwSources_Path})
            Me.lvwSources.DoubleClickAction = FW.Forms.Controls.ListView.DoubleClickActionFlag.None
            Me.lvwSources.FullRowSelect = True
            Me.lvwSources.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
            Me.lvwSources.HideSelection = False
            Me.lvwSources.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
            Me.lvwSources.Location = New System.Drawing.Point(179, 62)
            Me.lvwSources.Name = "lvwSources"
            Me.lvwSources.Size = New System.Drawing.Size(410, 199)
            Me.lvwSources.SmallImageList = Me.imlImages
            Me.lvwSources.TabIndex = 1
            Me.lvwSources.UseCompatibleStateImageBehavior = False
            Me.lvwSources.View = System.Windows.Forms.View.Details
            '
            'lvwSources_Path
            '
            Me.lvwSources_Path.Text = "Source Paths"
            Me.lvwSources_Path.Width = 373
            '
            'cmdSources_Remove
            '
            Me.cmdSources_Remove.BackColor = System.Drawing.Color.Transparent
            Me.cmdSources_Remove.Enabled = False
            Me.cmdSources_Remove.Font = New System.Drawing.Font("Segoe UI", 9.0!)
            Me.cmdSources_Remove.Image = Global.FS.Launcher.My.Resources.Resources.folder_delete
            Me.cmdSources_Remove.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.cmdSources_Remove.Location = New System.Drawing.Point(526, 260)
            Me.cmdSources_Remove.Name = "cmdSources_Remove"
            Me.cmdSources_Remove.Size = New System.Drawing.Size(29, 23)
            Me.cmdSources_Remove.TabIndex = 4
            Me.ToolTipEx.SetToolTip(Me.cmdSources_Remove, "Remove Selected Paths|Removes the selected path(s).")
            Me.cmdSources_Remove.UseVisualStyleBackColor = False
            '
            'cmdSources_Add
            '
            Me.cmdSources_Add.BackColor = System.Drawing.Color.Transparent
            Me.cmdSources_Add.Font = New System.Drawing.Font("Segoe UI", 9.0!)
            Me.cmdSources_Add.Image = Global.FS.Launcher.My.Resources.Resources.folder_add
            Me.cmdSources_Add.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.cmdSources_Add.Location = New System.Drawing.Point(495, 260)
            Me.cmdSources_Add.Name = "cmdSources_Add"
            Me.cmdSources_Add.Size = New System.Drawing.Size(29, 23)
            Me.cmdSources_Add.TabIndex = 3
            Me.ToolTipEx.SetToolTip(Me.cmdSources_Add, "Add Source Path|Adds a new location that should be processed.")
            Me.cmdSources_Add.UseVisualStyleBackColor = False
            '
            'cmdSources_Edit
            '
            Me.cmdSources_Edit.BackColor = System.Drawing.Color.Transparent
            Me.cmdSources_Edit.Enabled = False
            Me.cmdSources_Edit.Font = New System.Drawing.Font("Segoe UI", 9.0!)
            Me.cmdSources_Edit.Image = Global.FS.Launcher.My.Resources.Resources.folder_edit
            Me.cmdSources_Edit.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
            Me.cmdSources_Edit.Location = New System.Drawing.Point(557, 260)
            Me.cmdSources_Edit.Name = "cmdSources_Edit"
            Me.cmdSources_Edit.Size = New System.Drawing.Size(29, 23)
            Me.cmdSources_Edit.TabIndex = 5
            Me.ToolTipEx.SetToolTip(Me.cmdSources_Edit, "Edit Source Path|Changes the path of the selected item." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Double-c" &
        "licking an item will also change the path.")
            Me.cmdSources_Edit.UseVisualStyleBackColor = False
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
            'lnkProfileSettings
            '
            Me.lnkProfileSettings.BackColor = System.Drawing.Color.Transparent
            Me.lnkProfileSettings.Cursor = System.Windows.Forms.Cursors.Hand
            Me.lnkProfileSettings.Font = New System.Drawing.Font("Segoe UI", 9.0!)
            Me.lnkProfileSettings.Location = New System.Drawing.Point(393, 1)
            Me.lnkProfileSettings.Name = "lnkProfileSettings"
            Me.lnkProfileSettings.Size = New System.Drawing.Size(89, 17)
            Me.lnkProfileSettings.TabIndex = 6
            Me.lnkProfileSettings.Text = "Profile Settings"
            Me.lnkProfileSettings.ThemeColor = FW.Themes.AccentedColor.Accent
            Me.ToolTipEx.SetToolTip(Me.lnkProfileSettings, "Modify any specific settings for the currently selected Profile.")
            '
            'labProperties_CopyMode
            '
            Me.labProperties_CopyMode.BackColor = System.Drawing.Color.Transparent
            Me.labProperties_CopyMode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.labProperties_CopyMode.Location = New System.Drawing.Point(2, 3)
            Me.labProperties_CopyMode.Name = "labProperties_CopyMode"
            Me.labProperties_CopyMode.Size = New System.Drawing.Size(75, 16)
            Me.labProperties_CopyMode.TabIndex = 5
            Me.labProperties_CopyMode.Text = "Copy Mode"
            Me.ToolTipEx.SetToolTip(Me.labProperties_CopyMode, "Specify how FileSieve should copy items to the destination.")
            '
            'panelProperties
            '
            Me.panelProperties.Controls.Add(Me.lnkProfileSettings)
            Me.panelProperties.Controls.Add(Me.radProperties_CopyMode_Simulate)
            Me.panelProperties.Controls.Add(Me.radProperties_CopyMode_Copy)
            Me.panelProperties.Controls.Add(Me.radProperties_CopyMode_Move)
            Me.panelProperties.Controls.Add(Me.radProperties_CopyMode_Delete)
            Me.panelProperties.Controls.Add(Me.labProperties_CopyMode)
            Me.panelProperties.Location = New System.Drawing.Point(6, 263)
            Me.panelProperties.Name = "panelProperties"
            Me.panelProperties.Size = New System.Drawing.Size(484, 23)
            Me.panelProperties.TabIndex = 2
            '
            'Main
            '
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
            Me.ClientSize = New System.Drawing.Size(595, 290)
            Me.Controls.Add(Me.panelProperties)
            Me.Controls.Add(Me.graNoProfiles)
            Me.Controls.Add(Me.lvwProfiles)
            Me.Controls.Add(Me.lvwSources)
            Me.Controls.Add(Me.cmdSources_Remove)
            Me.Controls.Add(Me.cmdSources_Add)
            Me.Controls.Add(Me.cmdSources_Edit)
            Me.FormStyle = FW.Forms.MetroForm.FormStyles.Normal
            Me.MaximizeBox = False
            Me.MenuButton = True
            Me.MenuButtonContextMenuStrip = Me.ctxMenu
            Me.MinimumSize = New System.Drawing.Size(279, 226)
            Me.Name = "Main"
            Me.ResizeFix = True
            Me.Sizable = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
            Me.Text = "FileSieve Launcher"
            Me.TextDescription = "Double-click on the Profile that should be used to process the following Source P" &
    "aths..."
            Me.TextLeftEdge = 16
            Me.TextTopEdge = 5
            Me.WindowButtonsVisible = True
            Me.Controls.SetChildIndex(Me.cmdSources_Edit, 0)
            Me.Controls.SetChildIndex(Me.cmdSources_Add, 0)
            Me.Controls.SetChildIndex(Me.cmdSources_Remove, 0)
            Me.Controls.SetChildIndex(Me.lvwSources, 0)
            Me.Controls.SetChildIndex(Me.WindowSizerBottom, 0)
            Me.Controls.SetChildIndex(Me.WindowSizerRight, 0)
            Me.Controls.SetChildIndex(Me.WindowSizerLeft, 0)
            Me.Controls.SetChildIndex(Me.WindowSizerBottomRight, 0)
            Me.Controls.SetChildIndex(Me.lvwProfiles, 0)
            Me.Controls.SetChildIndex(Me.graNoProfiles, 0)
            Me.Controls.SetChildIndex(Me.panelProperties, 0)
            Me.Controls.SetChildIndex(Me.WindowButtons, 0)
            Me.ctxProfiles.ResumeLayout(False)
            Me.ctxMenu.ResumeLayout(False)
            Me.panelProperties.ResumeLayout(False)
            Me.panelProperties.PerformLayout()
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents lvwProfiles As FW.Forms.Controls.ListView
        Friend WithEvents lvwProfiles_Name As System.Windows.Forms.ColumnHeader
        Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents ctxMenu_Exit As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ctxMenu_Settings As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents cmdSources_Edit As FW.Forms.Controls.Metro.MetroButton
        Friend WithEvents dlgFolder As System.Windows.Forms.FolderBrowserDialog
        Friend WithEvents graNoProfiles As FW.Forms.Controls.GradientPanel
        Friend WithEvents imlImages As System.Windows.Forms.ImageList
        Friend WithEvents radProperties_CopyMode_Simulate As FW.Forms.Controls.Metro.MetroRadioButton
        Friend WithEvents radProperties_CopyMode_Copy As FW.Forms.Controls.Metro.MetroRadioButton
        Friend WithEvents radProperties_CopyMode_Move As FW.Forms.Controls.Metro.MetroRadioButton
        Friend WithEvents radProperties_CopyMode_Delete As FW.Forms.Controls.Metro.MetroRadioButton
        Friend WithEvents lvwSources As FW.Forms.Controls.ListView
        Friend WithEvents lvwSources_Path As System.Windows.Forms.ColumnHeader
        Friend WithEvents cmdSources_Add As FW.Forms.Controls.Metro.MetroButton
        Friend WithEvents cmdSources_Remove As FW.Forms.Controls.Metro.MetroButton
        Friend WithEvents ctxMenu_Separator1 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ctxMenu_About As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
        Friend WithEvents panelProperties As System.Windows.Forms.Panel
        Friend WithEvents labProperties_CopyMode As FW.Forms.Controls.Metro.MetroLabel
        Friend WithEvents lnkProfileSettings As FW.Forms.Controls.Metro.MetroLinkLabel
        Friend WithEvents ctxProfiles As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents ctxProfiles_CopyCommandlineParameters As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ctxMenu_Separator2 As System.Windows.Forms.ToolStripSeparator

    End Class

End Namespace
