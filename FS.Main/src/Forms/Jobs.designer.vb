Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Xml.Serialization.XmlType("FS.Main.Forms.Jobs")> _
Partial Class Jobs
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Jobs))
		Me.lvwJobs = New FW.Forms.Controls.ListView()
		Me.lvwJobs_Name = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
		Me.lvwJobs_Status = CType(New System.Windows.Forms.ColumnHeader(),System.Windows.Forms.ColumnHeader)
		Me.graHeader = New FW.Forms.Controls.GradientPanel()
		Me.graHeaderShadow = New FW.Forms.Controls.SimpleGradientPanel()
		Me.tbrJobs = New System.Windows.Forms.ToolStrip()
		Me.tbrJobs_Add = New System.Windows.Forms.ToolStripDropDownButton()
		Me.tbrJobs_Remove = New System.Windows.Forms.ToolStripButton()
		Me.tbrJobs_Run = New System.Windows.Forms.ToolStripSplitButton()
		Me.tbrJobs_Run_VerifyCheckmarkedProfiles = New System.Windows.Forms.ToolStripMenuItem()
		Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
		Me.tbrJobs.SuspendLayout
		Me.SuspendLayout
		'
		'lvwJobs
		'
		Me.lvwJobs.AllowItemReorder = true
		Me.lvwJobs.AlternateLineColor = System.Drawing.Color.Empty
		Me.lvwJobs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top  _
			Or System.Windows.Forms.AnchorStyles.Bottom)  _
			Or System.Windows.Forms.AnchorStyles.Left)  _
			Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.lvwJobs.CheckBoxes = true
		Me.lvwJobs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwJobs_Name, Me.lvwJobs_Status})
		Me.lvwJobs.FullRowSelect = true
		Me.lvwJobs.HideSelection = false
		Me.lvwJobs.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
		Me.lvwJobs.Location = New System.Drawing.Point(3, 58)
		Me.lvwJobs.MultiSelect = false
		Me.lvwJobs.Name = "lvwJobs"
		Me.lvwJobs.Size = New System.Drawing.Size(302, 199)
		Me.lvwJobs.SmallImageList = Me.imlImages
		Me.lvwJobs.TabIndex = 0
		Me.lvwJobs.UseCompatibleStateImageBehavior = false
		Me.lvwJobs.View = System.Windows.Forms.View.Details
		'
		'lvwJobs_Name
		'
		Me.lvwJobs_Name.Tag = "lvwJobs_Name"
		Me.lvwJobs_Name.Text = "Profile"
		Me.lvwJobs_Name.Width = 145
		'
		'lvwJobs_Status
		'
		Me.lvwJobs_Status.Tag = "lvwJobs_Status"
		Me.lvwJobs_Status.Text = "Status"
		Me.lvwJobs_Status.Width = 134
		'
		'graHeader
		'
		Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
			Or System.Windows.Forms.AnchorStyles.Left)  _
			Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.graHeader.Body = "Automate the batch running of profiles."
		Me.graHeader.BorderColor = System.Drawing.Color.Gray
		Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
		Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
		Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.Single3D
		Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
		Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
		Me.graHeader.HighlightBottom = 7
		Me.graHeader.Image = CType(resources.GetObject("graHeader.Image"),System.Drawing.Image)
		Me.graHeader.ImageOffset = New System.Drawing.Point(10, 11)
		Me.graHeader.Location = New System.Drawing.Point(3, 3)
		Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
		Me.graHeader.Name = "graHeader"
		Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Vertical
		Me.graHeader.Size = New System.Drawing.Size(302, 52)
		Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
		Me.graHeader.TabIndex = 32
		Me.graHeader.Title = "Jobs"
		Me.graHeader.TitleBodyOffset = New System.Drawing.Point(46, 10)
		Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
		Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12!, System.Drawing.FontStyle.Bold)
		'
		'graHeaderShadow
		'
		Me.graHeaderShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top  _
			Or System.Windows.Forms.AnchorStyles.Left)  _
			Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.graHeaderShadow.BorderColor = System.Drawing.SystemColors.ButtonShadow
		Me.graHeaderShadow.EndColor = System.Drawing.SystemColors.Control
		Me.graHeaderShadow.Location = New System.Drawing.Point(3, 54)
		Me.graHeaderShadow.Name = "graHeaderShadow"
		Me.graHeaderShadow.Size = New System.Drawing.Size(302, 4)
		Me.graHeaderShadow.TabIndex = 33
		'
		'tbrJobs
		'
		Me.tbrJobs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom  _
			Or System.Windows.Forms.AnchorStyles.Left)  _
			Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
		Me.tbrJobs.AutoSize = false
		Me.tbrJobs.Dock = System.Windows.Forms.DockStyle.None
		Me.tbrJobs.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tbrJobs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrJobs_Add, Me.tbrJobs_Remove, Me.tbrJobs_Run})
		Me.tbrJobs.Location = New System.Drawing.Point(3, 258)
		Me.tbrJobs.Name = "tbrJobs"
		Me.tbrJobs.Size = New System.Drawing.Size(302, 25)
		Me.tbrJobs.Stretch = true
		Me.tbrJobs.TabIndex = 1
		Me.tbrJobs.Text = "ToolStrip1"
		'
		'tbrJobs_Add
		'
		Me.tbrJobs_Add.AutoToolTip = false
		Me.tbrJobs_Add.Image = My.Resources.Resources.data_add
		Me.tbrJobs_Add.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrJobs_Add.Name = "tbrJobs_Add"
		Me.tbrJobs_Add.Size = New System.Drawing.Size(95, 22)
		Me.tbrJobs_Add.Text = "&Add Profile"
		'
		'tbrJobs_Remove
		'
		Me.tbrJobs_Remove.Enabled = false
		Me.tbrJobs_Remove.Image = My.Resources.Resources.data_delete
		Me.tbrJobs_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrJobs_Remove.Name = "tbrJobs_Remove"
		Me.tbrJobs_Remove.Size = New System.Drawing.Size(70, 22)
		Me.tbrJobs_Remove.Text = "Re&move"
		Me.tbrJobs_Remove.ToolTipText = "Remove the selected Profile from the Jobs list"
		'
		'tbrJobs_Run
		'
		Me.tbrJobs_Run.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.tbrJobs_Run.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrJobs_Run_VerifyCheckmarkedProfiles})
		Me.tbrJobs_Run.Image = My.Resources.Resources.data_play
		Me.tbrJobs_Run.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrJobs_Run.Name = "tbrJobs_Run"
		Me.tbrJobs_Run.Size = New System.Drawing.Size(60, 22)
		Me.tbrJobs_Run.Text = "&Run"
		Me.tbrJobs_Run.ToolTipText = "[F5] Runs all of the checkmarked jobs in the specified sequence..."
		'
		'tbrJobs_Run_VerifyCheckmarkedProfiles
		'
		Me.tbrJobs_Run_VerifyCheckmarkedProfiles.Image = My.Resources.Resources.data_preferences1
		Me.tbrJobs_Run_VerifyCheckmarkedProfiles.Name = "tbrJobs_Run_VerifyCheckmarkedProfiles"
		Me.tbrJobs_Run_VerifyCheckmarkedProfiles.Size = New System.Drawing.Size(221, 22)
		Me.tbrJobs_Run_VerifyCheckmarkedProfiles.Text = "&Verify Checkmarked Profiles"
		'
		'imlImages
		'
		Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
		Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
		Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
		'
		'Jobs
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(308, 284)
		Me.Controls.Add(Me.tbrJobs)
		Me.Controls.Add(Me.graHeader)
		Me.Controls.Add(Me.graHeaderShadow)
		Me.Controls.Add(Me.lvwJobs)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
		Me.HelpButton = true
		Me.KeyPreview = true
		Me.MaximizeBox = false
		Me.MinimizeBox = false
		Me.MinimumSize = New System.Drawing.Size(322, 169)
		Me.Name = "Jobs"
		Me.ShowIcon = false
		Me.ShowInTaskbar = false
		Me.Text = "Jobs"
		Me.tbrJobs.ResumeLayout(false)
		Me.tbrJobs.PerformLayout
		Me.ResumeLayout(false)

End Sub

	Friend WithEvents lvwJobs As FW.Forms.Controls.ListView
	Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
	Friend WithEvents graHeaderShadow As FW.Forms.Controls.SimpleGradientPanel
	Friend WithEvents lvwJobs_Name As ColumnHeader
	Friend WithEvents tbrJobs As ToolStrip
	Friend WithEvents tbrJobs_Add As ToolStripDropDownButton
	Friend WithEvents tbrJobs_Remove As ToolStripButton
	Friend WithEvents lvwJobs_Status As ColumnHeader
	Friend WithEvents tbrJobs_Run As ToolStripSplitButton
	Friend WithEvents tbrJobs_Run_VerifyCheckmarkedProfiles As ToolStripMenuItem
	Friend WithEvents imlImages As ImageList
End Class
End Namespace
