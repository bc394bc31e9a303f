Namespace AppFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackupRestore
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
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.graBusy = New VellaZa.Suite.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New VellaZa.Suite.Controls.SimpleGradientPanel()
        Me.radRestore = New System.Windows.Forms.RadioButton()
        Me.radBackup = New System.Windows.Forms.RadioButton()
        Me.cmdFile = New System.Windows.Forms.Button()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.labFile = New System.Windows.Forms.Label()
        Me.lvwItems = New VellaZa.Suite.Controls.ListView()
        Me.lvwItems_Item = New System.Windows.Forms.ColumnHeader()
        Me.lvwItems_Description = New System.Windows.Forms.ColumnHeader()
        Me.graRestore = New VellaZa.Suite.Controls.GradientPanel()
        Me.graFooter = New VellaZa.Suite.Controls.GradientPanel()
        Me.graHeader = New VellaZa.Suite.Controls.GradientPanel()
        Me.SimpleGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'dlgOpen
        '
        '
        'dlgSave
        '
        '
        'graBusy
        '
        Me.graBusy.BackColor = System.Drawing.SystemColors.Window
        Me.graBusy.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graBusy.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBusy.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBusy.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graBusy.DisplayGradient = False
        Me.graBusy.EndColor = System.Drawing.SystemColors.Window
        Me.graBusy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBusy.HighlightAlpha = 0
        Me.graBusy.Image = Global.VellaZa.Suite.Core.My.Resources.Resources.clock
        Me.graBusy.ImageAlignment = VellaZa.Suite.Controls.GradientPanel.ImageAlignmentFlag.BottomRight
        Me.graBusy.ImageOffset = New System.Drawing.Point(200, 0)
        Me.graBusy.Location = New System.Drawing.Point(8, 112)
        Me.graBusy.MiddleColor = System.Drawing.SystemColors.Info
        Me.graBusy.Name = "graBusy"
        Me.graBusy.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Linear_Down
        Me.graBusy.Size = New System.Drawing.Size(599, 196)
        Me.graBusy.StartColor = System.Drawing.SystemColors.Window
        Me.graBusy.TabIndex = 7
        Me.graBusy.TextColor = System.Drawing.SystemColors.GrayText
        Me.graBusy.TextString = "Please wait..."
        Me.graBusy.TitleBodyOffset = New System.Drawing.Point(14, 10)
        Me.graBusy.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBusy.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graBusy.Visible = False
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.Controls.Add(Me.radRestore)
        Me.SimpleGradientPanel1.Controls.Add(Me.radBackup)
        Me.SimpleGradientPanel1.Controls.Add(Me.cmdFile)
        Me.SimpleGradientPanel1.Controls.Add(Me.txtFile)
        Me.SimpleGradientPanel1.Controls.Add(Me.labFile)
        Me.SimpleGradientPanel1.Controls.Add(Me.lvwItems)
        Me.SimpleGradientPanel1.Controls.Add(Me.graRestore)
        Me.SimpleGradientPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SimpleGradientPanel1.EndColor = System.Drawing.Color.White
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(0, 54)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(615, 299)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.Color.White
        Me.SimpleGradientPanel1.TabIndex = 2
        '
        'radRestore
        '
        Me.radRestore.AutoSize = True
        Me.radRestore.BackColor = System.Drawing.Color.Transparent
        Me.radRestore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radRestore.Location = New System.Drawing.Point(239, 9)
        Me.radRestore.Name = "radRestore"
        Me.radRestore.Size = New System.Drawing.Size(192, 18)
        Me.radRestore.TabIndex = 5
        Me.radRestore.Text = "Restore all items from within a file"
        Me.radRestore.UseVisualStyleBackColor = False
        '
        'radBackup
        '
        Me.radBackup.AutoSize = True
        Me.radBackup.BackColor = System.Drawing.Color.Transparent
        Me.radBackup.Checked = True
        Me.radBackup.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radBackup.Location = New System.Drawing.Point(41, 9)
        Me.radBackup.Name = "radBackup"
        Me.radBackup.Size = New System.Drawing.Size(175, 18)
        Me.radBackup.TabIndex = 4
        Me.radBackup.TabStop = True
        Me.radBackup.Text = "Backup selected items to a file"
        Me.radBackup.UseVisualStyleBackColor = False
        '
        'cmdFile
        '
        Me.cmdFile.Image = Global.VellaZa.Suite.Core.My.Resources.Resources.folder
        Me.cmdFile.Location = New System.Drawing.Point(580, 32)
        Me.cmdFile.Name = "cmdFile"
        Me.cmdFile.Size = New System.Drawing.Size(29, 23)
        Me.cmdFile.TabIndex = 3
        Me.cmdFile.UseVisualStyleBackColor = True
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(41, 33)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(537, 21)
        Me.txtFile.TabIndex = 2
        '
        'labFile
        '
        Me.labFile.AutoSize = True
        Me.labFile.BackColor = System.Drawing.Color.Transparent
        Me.labFile.Location = New System.Drawing.Point(12, 36)
        Me.labFile.Name = "labFile"
        Me.labFile.Size = New System.Drawing.Size(23, 13)
        Me.labFile.TabIndex = 1
        Me.labFile.Text = "File"
        '
        'lvwItems
        '
        Me.lvwItems.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwItems.CheckBoxes = True
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwItems_Item, Me.lvwItems_Description})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwItems.Location = New System.Drawing.Point(7, 57)
        Me.lvwItems.MultiSelect = False
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.Size = New System.Drawing.Size(601, 198)
        Me.lvwItems.SmallImageList = Me.imlImages
        Me.lvwItems.TabIndex = 0
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'lvwItems_Item
        '
        Me.lvwItems_Item.Text = "Items"
        Me.lvwItems_Item.Width = 170
        '
        'lvwItems_Description
        '
        Me.lvwItems_Description.Text = "Description"
        Me.lvwItems_Description.Width = 405
        '
        'graRestore
        '
        Me.graRestore.BackColor = System.Drawing.SystemColors.Window
        Me.graRestore.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graRestore.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graRestore.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graRestore.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graRestore.DisplayGradient = False
        Me.graRestore.EndColor = System.Drawing.SystemColors.Window
        Me.graRestore.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graRestore.HighlightAlpha = 0
        Me.graRestore.Location = New System.Drawing.Point(8, 58)
        Me.graRestore.MiddleColor = System.Drawing.SystemColors.Info
        Me.graRestore.Name = "graRestore"
        Me.graRestore.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Linear_Down
        Me.graRestore.Size = New System.Drawing.Size(599, 196)
        Me.graRestore.StartColor = System.Drawing.SystemColors.Window
        Me.graRestore.TabIndex = 6
        Me.graRestore.TextColor = System.Drawing.SystemColors.GrayText
        Me.graRestore.TextString = "All items contained within the selected backup file will be restored." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "An application restart will be required."
        Me.graRestore.TitleBodyOffset = New System.Drawing.Point(14, 10)
        Me.graRestore.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graRestore.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graRestore.Visible = False
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Button2Text = "&Backup"
        Me.graFooter.DisplayGradient = False
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 316)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(615, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 1
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'graHeader
        '
        Me.graHeader.Body = "Backup and restore application settings."
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.graHeader.EndColor = System.Drawing.Color.White
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.HighlightBottom = 9
        Me.graHeader.Image = Global.VellaZa.Suite.Core.My.Resources.Resources.floppy_disks
        Me.graHeader.ImageOffset = New System.Drawing.Point(14, 10)
        Me.graHeader.Location = New System.Drawing.Point(0, 0)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graHeader.Name = "graHeader"
        Me.graHeader.Size = New System.Drawing.Size(615, 54)
        Me.graHeader.TabIndex = 0
        Me.graHeader.Title = "Backup && Restore Settings"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(50, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'BackupRestore
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(615, 353)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graBusy)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.graHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BackupRestore"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Backup & Restore"
        Me.SimpleGradientPanel1.ResumeLayout(False)
        Me.SimpleGradientPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graHeader As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graFooter As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As VellaZa.Suite.Controls.SimpleGradientPanel
    Friend WithEvents lvwItems As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwItems_Item As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwItems_Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents labFile As System.Windows.Forms.Label
    Friend WithEvents cmdFile As System.Windows.Forms.Button
    Friend WithEvents txtFile As System.Windows.Forms.TextBox
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents radRestore As System.Windows.Forms.RadioButton
    Friend WithEvents radBackup As System.Windows.Forms.RadioButton
    Friend WithEvents graRestore As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graBusy As VellaZa.Suite.Controls.GradientPanel
End Class
End Namespace
