Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Modifiers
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Modifiers))
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.lvwModifiers_Name = New System.Windows.Forms.ColumnHeader()
        Me.lvwModifiers = New FW.Forms.Controls.ListView()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.labVerificationIsOk = New System.Windows.Forms.Label()
        Me.lnkVerify = New System.Windows.Forms.LinkLabel()
        Me.picPluginDetails = New System.Windows.Forms.PictureBox()
        Me.lnkPluginDetails = New System.Windows.Forms.LinkLabel()
        Me.graNoMethodSelected = New FW.Forms.Controls.GradientPanel()
        Me.cmdNoModifiersInstalled = New System.Windows.Forms.Button()
        Me.labNoModifiersInstalled = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panelEditors = New FW.Forms.Controls.GradientPanel()
        Me.graNoSettings = New FW.Forms.Controls.GradientPanel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.graFooter.SuspendLayout()
        CType(Me.picPluginDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.graNoMethodSelected.SuspendLayout()
        Me.graNoSettings.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "It appears no Modifier plugins are installed."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Borders = FW.Forms.Common.Structures.Sides.Bottom
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Location = New System.Drawing.Point(203, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.FullHorizontal
        Me.graHeader.Size = New System.Drawing.Size(501, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 10
        Me.graHeader.Title = "No Modifiers Available"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(10, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(203, 55)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(501, 6)
        Me.SimpleGradientPanel1.TabIndex = 13
        '
        'lvwModifiers_Name
        '
        Me.lvwModifiers_Name.Text = "Modifiers"
        Me.lvwModifiers_Name.Width = 173
        '
        'lvwModifiers
        '
        Me.lvwModifiers.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwModifiers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lvwModifiers.CheckBoxes = True
        Me.lvwModifiers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwModifiers_Name})
        Me.lvwModifiers.FullRowSelect = True
        Me.lvwModifiers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwModifiers.HideSelection = False
        Me.lvwModifiers.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwModifiers.Location = New System.Drawing.Point(3, 3)
        Me.lvwModifiers.MultiSelect = False
        Me.lvwModifiers.Name = "lvwModifiers"
        Me.lvwModifiers.ShowItemToolTips = True
        Me.lvwModifiers.Size = New System.Drawing.Size(197, 382)
        Me.lvwModifiers.SmallImageList = Me.imlImages
        Me.lvwModifiers.TabIndex = 0
        Me.lvwModifiers.UseCompatibleStateImageBehavior = False
        Me.lvwModifiers.View = System.Windows.Forms.View.Details
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Okay"
        Me.graFooter.Controls.Add(Me.labVerificationIsOk)
        Me.graFooter.Controls.Add(Me.lnkVerify)
        Me.graFooter.Controls.Add(Me.picPluginDetails)
        Me.graFooter.Controls.Add(Me.lnkPluginDetails)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 388)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(707, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 1
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'labVerificationIsOk
        '
        Me.labVerificationIsOk.BackColor = System.Drawing.Color.Transparent
        Me.labVerificationIsOk.ForeColor = System.Drawing.Color.Green
        Me.labVerificationIsOk.Image = My.Resources.Resources.check16
        Me.labVerificationIsOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.labVerificationIsOk.Location = New System.Drawing.Point(413, 10)
        Me.labVerificationIsOk.Name = "labVerificationIsOk"
        Me.labVerificationIsOk.Size = New System.Drawing.Size(113, 17)
        Me.labVerificationIsOk.TabIndex = 7
        Me.labVerificationIsOk.Text = "Settings are OK!  "
        Me.labVerificationIsOk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.labVerificationIsOk.Visible = False
        '
        'lnkVerify
        '
        Me.lnkVerify.BackColor = System.Drawing.Color.Transparent
        Me.lnkVerify.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkVerify.Location = New System.Drawing.Point(525, 12)
        Me.lnkVerify.Name = "lnkVerify"
        Me.lnkVerify.Size = New System.Drawing.Size(90, 13)
        Me.lnkVerify.TabIndex = 1
        Me.lnkVerify.TabStop = True
        Me.lnkVerify.Text = "&Verify Settings"
        Me.lnkVerify.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.lnkVerify, "Verify the settings for the currently active Modifier to ensure they are correct.")
        Me.lnkVerify.Visible = False
        '
        'picPluginDetails
        '
        Me.picPluginDetails.BackColor = System.Drawing.Color.Transparent
        Me.picPluginDetails.Image = My.Resources.Resources.information2
        Me.picPluginDetails.Location = New System.Drawing.Point(9, 10)
        Me.picPluginDetails.Name = "picPluginDetails"
        Me.picPluginDetails.Size = New System.Drawing.Size(16, 16)
        Me.picPluginDetails.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.picPluginDetails.TabIndex = 6
        Me.picPluginDetails.TabStop = False
        Me.ToolTip.SetToolTip(Me.picPluginDetails, "|Display technical and feedback details on the selected Modifier...||F2")
        Me.picPluginDetails.Visible = False
        '
        'lnkPluginDetails
        '
        Me.lnkPluginDetails.AutoSize = True
        Me.lnkPluginDetails.BackColor = System.Drawing.Color.Transparent
        Me.lnkPluginDetails.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkPluginDetails.Location = New System.Drawing.Point(28, 12)
        Me.lnkPluginDetails.Name = "lnkPluginDetails"
        Me.lnkPluginDetails.Size = New System.Drawing.Size(163, 13)
        Me.lnkPluginDetails.TabIndex = 0
        Me.lnkPluginDetails.TabStop = True
        Me.lnkPluginDetails.Text = "&Modifier Information && Feedback"
        Me.ToolTip.SetToolTip(Me.lnkPluginDetails, "|Display technical and feedback details on the selected Modifier...||F2")
        Me.lnkPluginDetails.Visible = False
        '
        'graNoMethodSelected
        '
        Me.graNoMethodSelected.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graNoMethodSelected.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graNoMethodSelected.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graNoMethodSelected.Controls.Add(Me.cmdNoModifiersInstalled)
        Me.graNoMethodSelected.Controls.Add(Me.labNoModifiersInstalled)
        Me.graNoMethodSelected.Controls.Add(Me.Label2)
        Me.graNoMethodSelected.Controls.Add(Me.Label1)
        Me.graNoMethodSelected.DisplayGradient = False
        Me.graNoMethodSelected.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graNoMethodSelected.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoMethodSelected.Image = My.Resources.Resources.component_blue_faded
        Me.graNoMethodSelected.ImageAlignment = FW.Forms.Common.Structures.ContentAlignment.MiddleCenter
        Me.graNoMethodSelected.ImageOffset = New System.Drawing.Point(14, 6)
        Me.graNoMethodSelected.Location = New System.Drawing.Point(203, 63)
        Me.graNoMethodSelected.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graNoMethodSelected.Name = "graNoMethodSelected"
        Me.graNoMethodSelected.Size = New System.Drawing.Size(502, 322)
        Me.graNoMethodSelected.TabIndex = 15
        Me.graNoMethodSelected.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graNoMethodSelected.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'cmdNoModifiersInstalled
        '
        Me.cmdNoModifiersInstalled.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNoModifiersInstalled.Location = New System.Drawing.Point(136, 234)
        Me.cmdNoModifiersInstalled.Name = "cmdNoModifiersInstalled"
        Me.cmdNoModifiersInstalled.Size = New System.Drawing.Size(230, 23)
        Me.cmdNoModifiersInstalled.TabIndex = 8
        Me.cmdNoModifiersInstalled.Text = "&Click here to show further information"
        Me.ToolTip.SetToolTip(Me.cmdNoModifiersInstalled, "Missing Modifiers|Display information on how to fix this issue.")
        Me.cmdNoModifiersInstalled.UseVisualStyleBackColor = True
        '
        'labNoModifiersInstalled
        '
        Me.labNoModifiersInstalled.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labNoModifiersInstalled.BackColor = System.Drawing.Color.Transparent
        Me.labNoModifiersInstalled.ForeColor = System.Drawing.Color.Red
        Me.labNoModifiersInstalled.Location = New System.Drawing.Point(12, 187)
        Me.labNoModifiersInstalled.Name = "labNoModifiersInstalled"
        Me.labNoModifiersInstalled.Size = New System.Drawing.Size(478, 41)
        Me.labNoModifiersInstalled.TabIndex = 7
        Me.labNoModifiersInstalled.Text = "There does not appear to be any Modifier plugins installed." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You could try reinstalling the" & _
            " software as Admin as it'll install the plugins to the relevant location."
        Me.labNoModifiersInstalled.Visible = False
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(14, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(478, 160)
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
        Me.Label1.Size = New System.Drawing.Size(114, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "What is a Modifier?"
        '
        'panelEditors
        '
        Me.panelEditors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelEditors.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.panelEditors.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.panelEditors.DisplayGradient = False
        Me.panelEditors.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.panelEditors.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.panelEditors.ImageAlignment = FW.Forms.Common.Structures.ContentAlignment.MiddleCenter
        Me.panelEditors.ImageOffset = New System.Drawing.Point(14, 6)
        Me.panelEditors.Location = New System.Drawing.Point(203, 63)
        Me.panelEditors.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.panelEditors.Name = "panelEditors"
        Me.panelEditors.Size = New System.Drawing.Size(501, 322)
        Me.panelEditors.TabIndex = 16
        Me.panelEditors.TitleColor = System.Drawing.SystemColors.ControlText
        Me.panelEditors.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'graNoSettings
        '
        Me.graNoSettings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graNoSettings.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graNoSettings.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graNoSettings.Controls.Add(Me.Label3)
        Me.graNoSettings.Controls.Add(Me.Label4)
        Me.graNoSettings.DisplayGradient = False
        Me.graNoSettings.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graNoSettings.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoSettings.Image = My.Resources.Resources.component_blue_faded
        Me.graNoSettings.ImageAlignment = FW.Forms.Common.Structures.ContentAlignment.MiddleCenter
        Me.graNoSettings.ImageOffset = New System.Drawing.Point(14, 6)
        Me.graNoSettings.Location = New System.Drawing.Point(203, 63)
        Me.graNoSettings.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graNoSettings.Name = "graNoSettings"
        Me.graNoSettings.Size = New System.Drawing.Size(502, 322)
        Me.graNoSettings.TabIndex = 17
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
        Me.Label3.Size = New System.Drawing.Size(462, 46)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "The selected Modifier does not have any configurable settings."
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
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'Modifiers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(707, 425)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.lvwModifiers)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graNoMethodSelected)
        Me.Controls.Add(Me.panelEditors)
        Me.Controls.Add(Me.graNoSettings)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Modifiers"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Modifiers"
        Me.graFooter.ResumeLayout(False)
        Me.graFooter.PerformLayout()
        CType(Me.picPluginDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.graNoMethodSelected.ResumeLayout(False)
        Me.graNoMethodSelected.PerformLayout()
        Me.graNoSettings.ResumeLayout(False)
        Me.graNoSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents lvwModifiers_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwModifiers As FW.Forms.Controls.ListView
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents graNoMethodSelected As FW.Forms.Controls.GradientPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents panelEditors As FW.Forms.Controls.GradientPanel
    Friend WithEvents graNoSettings As FW.Forms.Controls.GradientPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents picPluginDetails As System.Windows.Forms.PictureBox
    Friend WithEvents lnkPluginDetails As System.Windows.Forms.LinkLabel
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents labNoModifiersInstalled As System.Windows.Forms.Label
    Friend WithEvents lnkVerify As System.Windows.Forms.LinkLabel
    Friend WithEvents cmdNoModifiersInstalled As System.Windows.Forms.Button
    Friend WithEvents labVerificationIsOk As System.Windows.Forms.Label
End Class
End Namespace
