Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Xml.Serialization.XmlTypeAttribute("FS.Main.Forms.ProfileTriggers")> _
Partial Class ProfileTriggers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileTriggers))
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.picPluginDetails = New System.Windows.Forms.PictureBox()
        Me.lnkPluginDetails = New System.Windows.Forms.LinkLabel()
        Me.lnkVerify = New System.Windows.Forms.LinkLabel()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.lvwTriggers = New FW.Forms.Controls.ListView()
        Me.lvwTriggers_Name = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.tbrTriggers = New System.Windows.Forms.ToolStrip()
        Me.tbrTriggers_List = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbrTriggers_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrTriggers_Remove = New System.Windows.Forms.ToolStripButton()
        Me.panelEditors = New FW.Forms.Controls.GradientPanel()
        Me.graNoTriggerSelected = New FW.Forms.Controls.GradientPanel()
        Me.labNoTriggersInstalled = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.graNoSettings = New FW.Forms.Controls.GradientPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.graFooter.SuspendLayout()
        CType(Me.picPluginDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbrTriggers.SuspendLayout()
        Me.graNoTriggerSelected.SuspendLayout()
        Me.graNoSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = CType(1, FW.Forms.Common.Structures.Sides)
        Me.graFooter.Button1Text = "&Okay"
        Me.graFooter.Controls.Add(Me.picPluginDetails)
        Me.graFooter.Controls.Add(Me.lnkPluginDetails)
        Me.graFooter.Controls.Add(Me.lnkVerify)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 371)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(693, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 2
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'picPluginDetails
        '
        Me.picPluginDetails.BackColor = System.Drawing.Color.Transparent
        Me.picPluginDetails.Image = My.Resources.Resources.information2
        Me.picPluginDetails.Location = New System.Drawing.Point(9, 10)
        Me.picPluginDetails.Name = "picPluginDetails"
        Me.picPluginDetails.Size = New System.Drawing.Size(16, 16)
        Me.picPluginDetails.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPluginDetails.TabIndex = 10
        Me.picPluginDetails.TabStop = False
        Me.ToolTipEx.SetToolTip(Me.picPluginDetails, "|Display information on the selected Trigger and optionally provide feedback to t" & _
                "he author...||F2")
        Me.picPluginDetails.Visible = False
        '
        'lnkPluginDetails
        '
        Me.lnkPluginDetails.AutoSize = True
        Me.lnkPluginDetails.BackColor = System.Drawing.Color.Transparent
        Me.lnkPluginDetails.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkPluginDetails.Location = New System.Drawing.Point(28, 12)
        Me.lnkPluginDetails.Name = "lnkPluginDetails"
        Me.lnkPluginDetails.Size = New System.Drawing.Size(159, 13)
        Me.lnkPluginDetails.TabIndex = 0
        Me.lnkPluginDetails.TabStop = True
        Me.lnkPluginDetails.Text = "&Trigger Information && Feedback"
        Me.ToolTipEx.SetToolTip(Me.lnkPluginDetails, "|Display information on the selected Trigger and optionally provide feedback to t" & _
                "he author...||F2")
        Me.lnkPluginDetails.Visible = False
        '
        'lnkVerify
        '
        Me.lnkVerify.BackColor = System.Drawing.Color.Transparent
        Me.lnkVerify.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkVerify.Location = New System.Drawing.Point(432, 12)
        Me.lnkVerify.Name = "lnkVerify"
        Me.lnkVerify.Size = New System.Drawing.Size(170, 13)
        Me.lnkVerify.TabIndex = 1
        Me.lnkVerify.TabStop = True
        Me.lnkVerify.Text = "&Verify Settings"
        Me.lnkVerify.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTipEx.SetToolTip(Me.lnkVerify, "Verify Settings|Verify that the settings for the selected Trigger are valid.")
        Me.lnkVerify.Visible = False
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Automatically process Profiles based on certain events that occur."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = CType(1, FW.Forms.Common.Structures.Borders)
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.data_flash_yellow
        Me.graHeader.ImageOffset = New System.Drawing.Point(10, 9)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = CType(1, FW.Forms.Controls.GradientPanel.GradientStyleFlag)
        Me.graHeader.Size = New System.Drawing.Size(687, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 12
        Me.graHeader.Title = "Triggers"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(49, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(3, 53)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(687, 7)
        Me.SimpleGradientPanel1.TabIndex = 13
        '
        'lvwTriggers
        '
        Me.lvwTriggers.AllowItemReorder = True
        Me.lvwTriggers.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwTriggers.CheckBoxes = True
        Me.lvwTriggers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwTriggers_Name})
        Me.lvwTriggers.FullRowSelect = True
        Me.lvwTriggers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTriggers.HideSelection = False
        Me.lvwTriggers.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwTriggers.Location = New System.Drawing.Point(3, 62)
        Me.lvwTriggers.MultiSelect = False
        Me.lvwTriggers.Name = "lvwTriggers"
        Me.lvwTriggers.ShowItemToolTips = True
        Me.lvwTriggers.Size = New System.Drawing.Size(174, 281)
        Me.lvwTriggers.SmallImageList = Me.imlImages
        Me.lvwTriggers.TabIndex = 0
        Me.lvwTriggers.UseCompatibleStateImageBehavior = False
        Me.lvwTriggers.View = System.Windows.Forms.View.Details
        '
        'lvwTriggers_Name
        '
        Me.lvwTriggers_Name.Text = "Triggers"
        Me.lvwTriggers_Name.Width = 150
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'tbrTriggers
        '
        Me.tbrTriggers.AutoSize = False
        Me.tbrTriggers.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrTriggers.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrTriggers.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrTriggers_List, Me.tbrTriggers_Separator1, Me.tbrTriggers_Remove})
        Me.tbrTriggers.Location = New System.Drawing.Point(3, 344)
        Me.tbrTriggers.Name = "tbrTriggers"
        Me.tbrTriggers.Size = New System.Drawing.Size(174, 25)
        Me.tbrTriggers.TabIndex = 1
        Me.tbrTriggers.Text = "ToolStrip1"
        '
        'tbrTriggers_List
        '
        Me.tbrTriggers_List.AutoToolTip = False
        Me.tbrTriggers_List.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrTriggers_List.Image = My.Resources.Resources.data_add
        Me.tbrTriggers_List.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrTriggers_List.Name = "tbrTriggers_List"
        Me.tbrTriggers_List.Size = New System.Drawing.Size(29, 22)
        Me.tbrTriggers_List.Text = "Available Triggers"
        Me.tbrTriggers_List.ToolTipText = "The available Triggers"
        '
        'tbrTriggers_Separator1
        '
        Me.tbrTriggers_Separator1.Name = "tbrTriggers_Separator1"
        Me.tbrTriggers_Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrTriggers_Remove
        '
        Me.tbrTriggers_Remove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrTriggers_Remove.Enabled = False
        Me.tbrTriggers_Remove.Image = My.Resources.Resources.data_delete
        Me.tbrTriggers_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrTriggers_Remove.Name = "tbrTriggers_Remove"
        Me.tbrTriggers_Remove.Size = New System.Drawing.Size(23, 22)
        Me.tbrTriggers_Remove.Text = "Remove Trigger"
        Me.tbrTriggers_Remove.ToolTipText = "Remove the selected Trigger"
        '
        'panelEditors
        '
        Me.panelEditors.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelEditors.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.panelEditors.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.panelEditors.DisplayGradient = False
        Me.panelEditors.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.panelEditors.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelEditors.ImageAlignment = CType(9, FW.Forms.Common.Structures.ContentAlignment)
        Me.panelEditors.ImageOffset = New System.Drawing.Point(14, 6)
        Me.panelEditors.Location = New System.Drawing.Point(181, 67)
        Me.panelEditors.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.panelEditors.Name = "panelEditors"
        Me.panelEditors.Size = New System.Drawing.Size(508, 299)
        Me.panelEditors.TabIndex = 17
        Me.panelEditors.TitleColor = System.Drawing.SystemColors.ControlText
        Me.panelEditors.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'graNoTriggerSelected
        '
        Me.graNoTriggerSelected.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graNoTriggerSelected.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graNoTriggerSelected.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graNoTriggerSelected.Controls.Add(Me.labNoTriggersInstalled)
        Me.graNoTriggerSelected.Controls.Add(Me.Label2)
        Me.graNoTriggerSelected.Controls.Add(Me.Label1)
        Me.graNoTriggerSelected.DisplayGradient = False
        Me.graNoTriggerSelected.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graNoTriggerSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoTriggerSelected.Image = My.Resources.Resources.data_flash_yellow_faded_35_
        Me.graNoTriggerSelected.ImageAlignment = CType(9, FW.Forms.Common.Structures.ContentAlignment)
        Me.graNoTriggerSelected.ImageOffset = New System.Drawing.Point(8, 12)
        Me.graNoTriggerSelected.Location = New System.Drawing.Point(181, 61)
        Me.graNoTriggerSelected.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graNoTriggerSelected.Name = "graNoTriggerSelected"
        Me.graNoTriggerSelected.Size = New System.Drawing.Size(508, 306)
        Me.graNoTriggerSelected.TabIndex = 18
        Me.graNoTriggerSelected.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graNoTriggerSelected.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'labNoTriggersInstalled
        '
        Me.labNoTriggersInstalled.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labNoTriggersInstalled.BackColor = System.Drawing.Color.Transparent
        Me.labNoTriggersInstalled.ForeColor = System.Drawing.Color.Red
        Me.labNoTriggersInstalled.Location = New System.Drawing.Point(12, 203)
        Me.labNoTriggersInstalled.Name = "labNoTriggersInstalled"
        Me.labNoTriggersInstalled.Size = New System.Drawing.Size(484, 54)
        Me.labNoTriggersInstalled.TabIndex = 7
        Me.labNoTriggersInstalled.Text = "There does not appear to be any Triggers installed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You could try reinstalling the software as it wi" & _
            "ll install the Triggers to the relevant location."
        Me.labNoTriggersInstalled.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(14, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(484, 168)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "What is a Trigger?"
        '
        'graNoSettings
        '
        Me.graNoSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graNoSettings.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graNoSettings.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graNoSettings.Controls.Add(Me.Label3)
        Me.graNoSettings.Controls.Add(Me.Label4)
        Me.graNoSettings.DisplayGradient = False
        Me.graNoSettings.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graNoSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoSettings.Image = My.Resources.Resources.data_flash_yellow_faded_35_
        Me.graNoSettings.ImageAlignment = CType(9, FW.Forms.Common.Structures.ContentAlignment)
        Me.graNoSettings.ImageOffset = New System.Drawing.Point(8, 12)
        Me.graNoSettings.Location = New System.Drawing.Point(181, 61)
        Me.graNoSettings.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graNoSettings.Name = "graNoSettings"
        Me.graNoSettings.Size = New System.Drawing.Size(508, 306)
        Me.graNoSettings.TabIndex = 19
        Me.graNoSettings.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graNoSettings.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(14, 27)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(468, 46)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "The selected Trigger does not have any configurable settings."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 12)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "No Settings Available"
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
        'ProfileTriggers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(693, 408)
        Me.Controls.Add(Me.tbrTriggers)
        Me.Controls.Add(Me.lvwTriggers)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.graNoTriggerSelected)
        Me.Controls.Add(Me.panelEditors)
        Me.Controls.Add(Me.graNoSettings)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProfileTriggers"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Profile Triggers"
        Me.graFooter.ResumeLayout(False)
        Me.graFooter.PerformLayout()
        CType(Me.picPluginDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbrTriggers.ResumeLayout(False)
        Me.tbrTriggers.PerformLayout()
        Me.graNoTriggerSelected.ResumeLayout(False)
        Me.graNoTriggerSelected.PerformLayout()
        Me.graNoSettings.ResumeLayout(False)
        Me.graNoSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents lvwTriggers As FW.Forms.Controls.ListView
    Friend WithEvents lvwTriggers_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbrTriggers As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrTriggers_List As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrTriggers_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrTriggers_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents panelEditors As FW.Forms.Controls.GradientPanel
    Friend WithEvents lnkVerify As System.Windows.Forms.LinkLabel
    Friend WithEvents graNoTriggerSelected As FW.Forms.Controls.GradientPanel
    Friend WithEvents labNoTriggersInstalled As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents picPluginDetails As System.Windows.Forms.PictureBox
    Friend WithEvents lnkPluginDetails As System.Windows.Forms.LinkLabel
    Friend WithEvents graNoSettings As FW.Forms.Controls.GradientPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
End Class
End Namespace
