Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Xml.Serialization.XmlType("FS.Main.Forms.InvalidFilenameEditor")> _
Partial Class InvalidFilenameEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InvalidFilenameEditor))
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.lvwItems = New FW.Forms.Controls.ListView()
        Me.lvwItems_Find = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwItems_Replace = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.labProperties_Find = New System.Windows.Forms.Label()
        Me.txtProperties_Find = New System.Windows.Forms.TextBox()
        Me.panelItemProperties = New System.Windows.Forms.Panel()
        Me.txtProperties_Replace = New FW.Forms.Controls.TextBoxEx()
        Me.labProperties_Replace = New System.Windows.Forms.Label()
        Me.tbrItems = New System.Windows.Forms.ToolStrip()
        Me.tbrItems_Add = New System.Windows.Forms.ToolStripButton()
        Me.tbrItems_Remove = New System.Windows.Forms.ToolStripButton()
        Me.tbrItems_ResetToDefaults = New System.Windows.Forms.ToolStripButton()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.panelItemProperties.SuspendLayout()
        Me.tbrItems.SuspendLayout()
        Me.SuspendLayout()
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Substitute invalid characters in filenames with legal alternatives."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Borders = FW.Forms.Common.Structures.Sides.Top Or FW.Forms.Common.Structures.Sides.Bottom
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.replace
        Me.graHeader.ImageOffset = New System.Drawing.Point(12, 10)
        Me.graHeader.Location = New System.Drawing.Point(2, 2)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Diagonal
        Me.graHeader.Size = New System.Drawing.Size(392, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 18
        Me.graHeader.Title = "Invalid Filenames Editor"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(50, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(2, 54)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(392, 5)
        Me.SimpleGradientPanel1.TabIndex = 19
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 342)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(396, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 2
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lvwItems
        '
        Me.lvwItems.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwItems.CheckBoxes = True
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwItems_Find, Me.lvwItems_Replace})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwItems.HideSelection = False
        Me.lvwItems.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwItems.Location = New System.Drawing.Point(2, 61)
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(392, 204)
        Me.lvwItems.TabIndex = 1
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'lvwItems_Find
        '
        Me.lvwItems_Find.Text = "Find..."
        Me.lvwItems_Find.Width = 189
        '
        'lvwItems_Replace
        '
        Me.lvwItems_Replace.Text = "... and Replace With"
        Me.lvwItems_Replace.Width = 181
        '
        'labProperties_Find
        '
        Me.labProperties_Find.AutoSize = True
        Me.labProperties_Find.Location = New System.Drawing.Point(21, 12)
        Me.labProperties_Find.Name = "labProperties_Find"
        Me.labProperties_Find.Size = New System.Drawing.Size(30, 15)
        Me.labProperties_Find.TabIndex = 0
        Me.labProperties_Find.Text = "&Find"
        Me.ToolTipEx.SetToolTip(Me.labProperties_Find, "&Find|The character or string to find that should be replaced.||Alt+F")
        '
        'txtProperties_Find
        '
        Me.txtProperties_Find.Location = New System.Drawing.Point(57, 9)
        Me.txtProperties_Find.Name = "txtProperties_Find"
        Me.txtProperties_Find.Size = New System.Drawing.Size(120, 23)
        Me.txtProperties_Find.TabIndex = 1
        Me.ToolTipEx.SetToolTip(Me.txtProperties_Find, "&Find|The character or string to find that should be replaced.")
        '
        'panelItemProperties
        '
        Me.panelItemProperties.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelItemProperties.Controls.Add(Me.txtProperties_Replace)
        Me.panelItemProperties.Controls.Add(Me.labProperties_Replace)
        Me.panelItemProperties.Controls.Add(Me.txtProperties_Find)
        Me.panelItemProperties.Controls.Add(Me.labProperties_Find)
        Me.panelItemProperties.Enabled = False
        Me.panelItemProperties.Location = New System.Drawing.Point(2, 297)
        Me.panelItemProperties.Name = "panelItemProperties"
        Me.panelItemProperties.Size = New System.Drawing.Size(392, 39)
        Me.panelItemProperties.TabIndex = 24
        '
        'txtProperties_Replace
        '
        Me.txtProperties_Replace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtProperties_Replace.CustomCharacters = CType(resources.GetObject("txtProperties_Replace.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtProperties_Replace.Location = New System.Drawing.Point(250, 9)
        Me.txtProperties_Replace.Name = "txtProperties_Replace"
        Me.txtProperties_Replace.Options = FW.Forms.Controls.TextBoxEx.InputOptions.FileSystemSafe
        Me.txtProperties_Replace.Size = New System.Drawing.Size(120, 23)
        Me.txtProperties_Replace.TabIndex = 3
        Me.ToolTipEx.SetToolTip(Me.txtProperties_Replace, "&Replace|The character, string, or blank value that should replace the Find value." &
        "")
        '
        'labProperties_Replace
        '
        Me.labProperties_Replace.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labProperties_Replace.AutoSize = True
        Me.labProperties_Replace.Location = New System.Drawing.Point(196, 12)
        Me.labProperties_Replace.Name = "labProperties_Replace"
        Me.labProperties_Replace.Size = New System.Drawing.Size(48, 15)
        Me.labProperties_Replace.TabIndex = 2
        Me.labProperties_Replace.Text = "&Replace"
        Me.ToolTipEx.SetToolTip(Me.labProperties_Replace, "&Replace|The character, string, or blank value that should replace the Find value." &
        "|Alt+R")
        '
        'tbrItems
        '
        Me.tbrItems.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrItems.AutoSize = False
        Me.tbrItems.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrItems.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrItems.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrItems_Add, Me.tbrItems_Remove, Me.tbrItems_ResetToDefaults})
        Me.tbrItems.Location = New System.Drawing.Point(2, 267)
        Me.tbrItems.Name = "tbrItems"
        Me.tbrItems.Size = New System.Drawing.Size(392, 25)
        Me.tbrItems.Stretch = True
        Me.tbrItems.TabIndex = 0
        Me.tbrItems.Text = "ToolStrip1"
        '
        'tbrItems_Add
        '
        Me.tbrItems_Add.Image = My.Resources.Resources.find_add
        Me.tbrItems_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrItems_Add.Name = "tbrItems_Add"
        Me.tbrItems_Add.Size = New System.Drawing.Size(49, 22)
        Me.tbrItems_Add.Text = "Add"
        Me.tbrItems_Add.ToolTipText = "Add a new character to find and replace"
        '
        'tbrItems_Remove
        '
        Me.tbrItems_Remove.Enabled = False
        Me.tbrItems_Remove.Image = My.Resources.Resources.find_delete
        Me.tbrItems_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrItems_Remove.Name = "tbrItems_Remove"
        Me.tbrItems_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrItems_Remove.Text = "Remove"
        Me.tbrItems_Remove.ToolTipText = "Remove the selected items from the list"
        '
        'tbrItems_ResetToDefaults
        '
        Me.tbrItems_ResetToDefaults.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrItems_ResetToDefaults.Image = My.Resources.Resources.find_checkbox_checked
        Me.tbrItems_ResetToDefaults.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrItems_ResetToDefaults.Name = "tbrItems_ResetToDefaults"
        Me.tbrItems_ResetToDefaults.Size = New System.Drawing.Size(115, 22)
        Me.tbrItems_ResetToDefaults.Text = "Reset to Defaults"
        Me.tbrItems_ResetToDefaults.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.tbrItems_ResetToDefaults.ToolTipText = "Clear the list and populate it with the defaults"
        '
        'ToolTipEx
        '
        Me.ToolTipEx.AutoPopDelay = 32766
        Me.ToolTipEx.FieldSeparator = New Char() {"|"c}
        Me.ToolTipEx.InitialDelay = 500
        Me.ToolTipEx.OwnerDraw = True
        Me.ToolTipEx.ReshowDelay = 100
        Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'InvalidFilenameEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(396, 379)
        Me.Controls.Add(Me.tbrItems)
        Me.Controls.Add(Me.panelItemProperties)
        Me.Controls.Add(Me.lvwItems)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(412, 261)
        Me.Name = "InvalidFilenameEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Invalid Filenames Editor"
        Me.panelItemProperties.ResumeLayout(False)
        Me.panelItemProperties.PerformLayout()
        Me.tbrItems.ResumeLayout(False)
        Me.tbrItems.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents lvwItems As FW.Forms.Controls.ListView
    Friend WithEvents lvwItems_Find As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwItems_Replace As System.Windows.Forms.ColumnHeader
    Friend WithEvents labProperties_Find As System.Windows.Forms.Label
    Friend WithEvents txtProperties_Find As System.Windows.Forms.TextBox
    Friend WithEvents panelItemProperties As System.Windows.Forms.Panel
    Friend WithEvents txtProperties_Replace As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labProperties_Replace As System.Windows.Forms.Label
    Friend WithEvents tbrItems As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrItems_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrItems_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrItems_ResetToDefaults As ToolStripButton
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
End Class
End Namespace
