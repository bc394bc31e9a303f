Namespace AppFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpdateManager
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
        Me.GradientPanel1 = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.graBackground = New FW.Forms.Controls.GradientPanel()
        Me.lvwItems = New FW.Forms.Controls.ListView()
        Me.lvwItems_Item = New System.Windows.Forms.ColumnHeader()
        Me.graBackground.SuspendLayout()
        Me.SuspendLayout()
        '
        'GradientPanel1
        '
        Me.GradientPanel1.BorderColor = System.Drawing.Color.Gray
        Me.GradientPanel1.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.GradientPanel1.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.GradientPanel1.Borders = FW.Forms.Common.Structures.Sides.Bottom
        Me.GradientPanel1.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.GradientPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.GradientPanel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GradientPanel1.HighlightAlpha = 0
        Me.GradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.GradientPanel1.MiddleColor = System.Drawing.SystemColors.Info
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Normal
        Me.GradientPanel1.Size = New System.Drawing.Size(584, 44)
        Me.GradientPanel1.StartColor = System.Drawing.SystemColors.Control
        Me.GradientPanel1.TabIndex = 0
        Me.GradientPanel1.TextColor = System.Drawing.SystemColors.GrayText
        Me.GradientPanel1.TextString = "banner notice caption"
        Me.GradientPanel1.TitleColor = System.Drawing.SystemColors.ControlText
        Me.GradientPanel1.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SimpleGradientPanel1.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(0, 44)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(584, 5)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.Color.Silver
        Me.SimpleGradientPanel1.TabIndex = 1
        '
        'graBackground
        '
        Me.graBackground.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBackground.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBackground.Controls.Add(Me.lvwItems)
        Me.graBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.graBackground.EndColor = System.Drawing.Color.White
        Me.graBackground.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBackground.Location = New System.Drawing.Point(0, 49)
        Me.graBackground.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBackground.Name = "graBackground"
        Me.graBackground.Size = New System.Drawing.Size(584, 386)
        Me.graBackground.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graBackground.TabIndex = 2
        Me.graBackground.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBackground.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lvwItems
        '
        Me.lvwItems.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwItems_Item})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwItems.Location = New System.Drawing.Point(9, 4)
        Me.lvwItems.MultiSelect = False
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(567, 280)
        Me.lvwItems.TabIndex = 4
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'lvwItems_Item
        '
        Me.lvwItems_Item.Text = "Items"
        Me.lvwItems_Item.Width = 156
        '
        'UpdateManager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 435)
        Me.Controls.Add(Me.graBackground)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.GradientPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "UpdateManager"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Updates"
        Me.graBackground.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GradientPanel1 As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graBackground As FW.Forms.Controls.GradientPanel
    Friend WithEvents lvwItems As FW.Forms.Controls.ListView
    Friend WithEvents lvwItems_Item As System.Windows.Forms.ColumnHeader
End Class
End Namespace
