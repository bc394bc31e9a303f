Namespace AppFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComponentManager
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
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.lnkRestart = New System.Windows.Forms.LinkLabel()
        Me.graBackground = New FW.Forms.Controls.GradientPanel()
        Me.tbrComponents = New System.Windows.Forms.ToolStrip()
        Me.tbrComponents_Uninstall = New System.Windows.Forms.ToolStripButton()
        Me.tbrComponents_InstallPlugin = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbrComponents_Install_FromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvwComponents = New FW.Forms.Controls.ListView()
        Me.lvwComponents_Name = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwComponents_Version = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwComponents_Description = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.graFooter.SuspendLayout()
        Me.graBackground.SuspendLayout()
        Me.tbrComponents.SuspendLayout()
        Me.SuspendLayout()
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "Close"
        Me.graFooter.Controls.Add(Me.lnkRestart)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 403)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(610, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 1
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lnkRestart
        '
        Me.lnkRestart.BackColor = System.Drawing.Color.Transparent
        Me.lnkRestart.Image = Global.FW.My.Resources.Resources.sign_warning
        Me.lnkRestart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkRestart.Location = New System.Drawing.Point(9, 12)
        Me.lnkRestart.Name = "lnkRestart"
        Me.lnkRestart.Size = New System.Drawing.Size(214, 15)
        Me.lnkRestart.TabIndex = 4
        Me.lnkRestart.TabStop = True
        Me.lnkRestart.Text = "Restart to finish component installation"
        Me.lnkRestart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkRestart.Visible = False
        '
        'graBackground
        '
        Me.graBackground.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBackground.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBackground.Controls.Add(Me.tbrComponents)
        Me.graBackground.Controls.Add(Me.lvwComponents)
        Me.graBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.graBackground.EndColor = System.Drawing.Color.White
        Me.graBackground.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBackground.Location = New System.Drawing.Point(0, 54)
        Me.graBackground.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBackground.Name = "graBackground"
        Me.graBackground.Size = New System.Drawing.Size(610, 349)
        Me.graBackground.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graBackground.TabIndex = 2
        Me.graBackground.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBackground.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'tbrComponents
        '
        Me.tbrComponents.AutoSize = False
        Me.tbrComponents.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrComponents.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrComponents.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrComponents_Uninstall, Me.tbrComponents_InstallPlugin})
        Me.tbrComponents.Location = New System.Drawing.Point(7, 204)
        Me.tbrComponents.Name = "tbrComponents"
        Me.tbrComponents.Size = New System.Drawing.Size(597, 25)
        Me.tbrComponents.TabIndex = 5
        Me.tbrComponents.Text = "ToolStrip1"
        '
        'tbrComponents_Uninstall
        '
        Me.tbrComponents_Uninstall.Enabled = False
        Me.tbrComponents_Uninstall.Image = Global.FW.My.Resources.Resources.component_blue_delete
        Me.tbrComponents_Uninstall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrComponents_Uninstall.Name = "tbrComponents_Uninstall"
        Me.tbrComponents_Uninstall.Size = New System.Drawing.Size(120, 22)
        Me.tbrComponents_Uninstall.Text = "Uninstall Selected"
        Me.tbrComponents_Uninstall.ToolTipText = "Permanently uninstall the selected component(s)..."
        '
        'tbrComponents_InstallPlugin
        '
        Me.tbrComponents_InstallPlugin.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrComponents_InstallPlugin.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrComponents_Install_FromFile})
        Me.tbrComponents_InstallPlugin.Image = Global.FW.My.Resources.Resources.component_blue_add
        Me.tbrComponents_InstallPlugin.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrComponents_InstallPlugin.Name = "tbrComponents_InstallPlugin"
        Me.tbrComponents_InstallPlugin.Size = New System.Drawing.Size(108, 22)
        Me.tbrComponents_InstallPlugin.Text = "Install Update"
        '
        'tbrComponents_Install_FromFile
        '
        Me.tbrComponents_Install_FromFile.Image = Global.FW.My.Resources.Resources.folder
        Me.tbrComponents_Install_FromFile.Name = "tbrComponents_Install_FromFile"
        Me.tbrComponents_Install_FromFile.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tbrComponents_Install_FromFile.Size = New System.Drawing.Size(173, 22)
        Me.tbrComponents_Install_FromFile.Text = "From file..."
        '
        'lvwComponents
        '
        Me.lvwComponents.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwComponents.CheckBoxes = True
        Me.lvwComponents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwComponents_Name, Me.lvwComponents_Version, Me.lvwComponents_Description})
        Me.lvwComponents.FullRowSelect = True
        Me.lvwComponents.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwComponents.HideSelection = False
        Me.lvwComponents.Location = New System.Drawing.Point(7, 7)
        Me.lvwComponents.Name = "lvwComponents"
        Me.lvwComponents.Size = New System.Drawing.Size(596, 196)
        Me.lvwComponents.TabIndex = 4
        Me.lvwComponents.UseCompatibleStateImageBehavior = False
        Me.lvwComponents.View = System.Windows.Forms.View.Details
        '
        'lvwComponents_Name
        '
        Me.lvwComponents_Name.Text = "Component"
        Me.lvwComponents_Name.Width = 201
        '
        'lvwComponents_Version
        '
        Me.lvwComponents_Version.Text = "Version"
        Me.lvwComponents_Version.Width = 74
        '
        'lvwComponents_Description
        '
        Me.lvwComponents_Description.Text = "Description"
        Me.lvwComponents_Description.Width = 297
        '
        'dlgOpen
        '
        '
        'graHeader
        '
        Me.graHeader.Body = "Body text."
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Borders = FW.Forms.Common.Structures.Sides.Bottom
        Me.graHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.graHeader.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.HighlightBottom = 9
        Me.graHeader.Image = Global.FW.My.Resources.Resources.components
        Me.graHeader.ImageOffset = New System.Drawing.Point(14, 10)
        Me.graHeader.Location = New System.Drawing.Point(0, 0)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graHeader.Name = "graHeader"
        Me.graHeader.Size = New System.Drawing.Size(610, 54)
        Me.graHeader.TabIndex = 0
        Me.graHeader.Title = "Components"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(50, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'ComponentManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(610, 440)
        Me.Controls.Add(Me.graBackground)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ComponentManager"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Components"
        Me.graFooter.ResumeLayout(False)
        Me.graBackground.ResumeLayout(False)
        Me.tbrComponents.ResumeLayout(False)
        Me.tbrComponents.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents graBackground As FW.Forms.Controls.GradientPanel
    Friend WithEvents lvwComponents As FW.Forms.Controls.ListView
    Friend WithEvents lvwComponents_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwComponents_Version As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwComponents_Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbrComponents As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrComponents_Uninstall As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrComponents_InstallPlugin As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrComponents_Install_FromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lnkRestart As LinkLabel
End Class
End Namespace
