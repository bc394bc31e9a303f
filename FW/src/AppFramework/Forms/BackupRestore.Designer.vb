Namespace AppFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BackupRestore
    Inherits FW.Forms.MetroForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BackupRestore))
        Me.lvwItems = New FW.Forms.Controls.ListView()
        Me.lvwItems_Item = New System.Windows.Forms.ColumnHeader()
        Me.lvwItems_Description = New System.Windows.Forms.ColumnHeader()
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.graBottom = New System.Windows.Forms.Panel()
        Me.busyIndicator = New FW.Forms.Controls.Metro.MetroBusy()
        Me.cmdOkay = New FW.Forms.Controls.Metro.MetroButton()
        Me.cmdCancel = New FW.Forms.Controls.Metro.MetroButton()
        Me.txtFile = New System.Windows.Forms.TextBox()
        Me.labFile = New System.Windows.Forms.Label()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.graRestore = New System.Windows.Forms.Panel()
        Me.MetroHeader1 = New FW.Forms.Controls.Metro.MetroHeader()
        Me.MetroLabel1 = New FW.Forms.Controls.Metro.MetroLabel()
        Me.radBackup = New FW.Forms.Controls.Metro.MetroRadioButton()
        Me.radRestore = New FW.Forms.Controls.Metro.MetroRadioButton()
        Me.cmdFile = New FW.Forms.Controls.Metro.MetroButton()
        Me.graNoItemsToBackup = New FW.Forms.Controls.GradientPanel()
        Me.graBottom.SuspendLayout()
        Me.graRestore.SuspendLayout()
        Me.SuspendLayout()
        '
        'WindowSizerBottom
        '
        Me.WindowSizerBottom.Location = New System.Drawing.Point(2, 440)
        Me.WindowSizerBottom.Size = New System.Drawing.Size(559, 10)
        '
        'WindowSizerBottomRight
        '
        Me.WindowSizerBottomRight.Location = New System.Drawing.Point(561, 432)
        '
        'WindowSizerRight
        '
        Me.WindowSizerRight.Location = New System.Drawing.Point(572, 30)
        Me.WindowSizerRight.Size = New System.Drawing.Size(9, 410)
        '
        'WindowSizerLeft
        '
        Me.WindowSizerLeft.Size = New System.Drawing.Size(9, 410)
        '
        'WindowButtons
        '
        Me.WindowButtons.Location = New System.Drawing.Point(557, 1)
        Me.WindowButtons.Size = New System.Drawing.Size(24, 23)
        '
        'lvwItems
        '
        Me.lvwItems.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwItems.CheckBoxes = True
        Me.lvwItems.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwItems_Item, Me.lvwItems_Description})
        Me.lvwItems.FullRowSelect = True
        Me.lvwItems.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwItems.Location = New System.Drawing.Point(6, 91)
        Me.lvwItems.Name = "lvwItems"
        Me.lvwItems.ShowItemToolTips = True
        Me.lvwItems.Size = New System.Drawing.Size(569, 314)
        Me.lvwItems.SmallImageList = Me.imlImages
        Me.lvwItems.TabIndex = 11
        Me.lvwItems.UseCompatibleStateImageBehavior = False
        Me.lvwItems.View = System.Windows.Forms.View.Details
        '
        'lvwItems_Item
        '
        Me.lvwItems_Item.Text = "Item"
        Me.lvwItems_Item.Width = 206
        '
        'lvwItems_Description
        '
        Me.lvwItems_Description.Text = "Description"
        Me.lvwItems_Description.Width = 338
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'graBottom
        '
        Me.graBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graBottom.Controls.Add(Me.busyIndicator)
        Me.graBottom.Controls.Add(Me.cmdOkay)
        Me.graBottom.Controls.Add(Me.cmdCancel)
        Me.graBottom.Location = New System.Drawing.Point(1, 412)
        Me.graBottom.Name = "graBottom"
        Me.graBottom.Size = New System.Drawing.Size(579, 38)
        Me.graBottom.TabIndex = 12
        '
        'busyIndicator
        '
        Me.busyIndicator.BackColor = System.Drawing.Color.Transparent
        Me.busyIndicator.Direction = FW.Forms.Controls.Metro.MetroBusy.DirectionFlag.ForwardBounce
        Me.busyIndicator.ForeColor = System.Drawing.Color.White
        Me.busyIndicator.ForeTheme = FW.Themes.AccentedColor.Accent
        Me.busyIndicator.Location = New System.Drawing.Point(12, 13)
        Me.busyIndicator.Name = "busyIndicator"
        Me.busyIndicator.Size = New System.Drawing.Size(64, 13)
        Me.busyIndicator.IndicatorStyle = FW.Forms.Controls.Metro.MetroBusy.StyleFlag.Horizontal
        Me.busyIndicator.TabIndex = 18
        Me.busyIndicator.Visible = False
        '
        'cmdOkay
        '
        Me.cmdOkay.BackColor = System.Drawing.Color.Transparent
        Me.cmdOkay.Enabled = False
        Me.cmdOkay.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cmdOkay.Location = New System.Drawing.Point(395, 8)
        Me.cmdOkay.Name = "cmdOkay"
        Me.cmdOkay.Size = New System.Drawing.Size(86, 23)
        Me.cmdOkay.TabIndex = 1
        Me.cmdOkay.Text = "&OK"
        Me.cmdOkay.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.Transparent
        Me.cmdCancel.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cmdCancel.Location = New System.Drawing.Point(485, 8)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(86, 23)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Text = "&Close"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtFile
        '
        Me.txtFile.Location = New System.Drawing.Point(46, 65)
        Me.txtFile.Name = "txtFile"
        Me.txtFile.Size = New System.Drawing.Size(488, 23)
        Me.txtFile.TabIndex = 13
        '
        'labFile
        '
        Me.labFile.AutoSize = True
        Me.labFile.BackColor = System.Drawing.Color.Transparent
        Me.labFile.Location = New System.Drawing.Point(15, 68)
        Me.labFile.Name = "labFile"
        Me.labFile.Size = New System.Drawing.Size(25, 15)
        Me.labFile.TabIndex = 14
        Me.labFile.Text = "File"
        '
        'graRestore
        '
        Me.graRestore.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graRestore.Controls.Add(Me.MetroHeader1)
        Me.graRestore.Controls.Add(Me.MetroLabel1)
        Me.graRestore.Location = New System.Drawing.Point(7, 92)
        Me.graRestore.Name = "graRestore"
        Me.graRestore.Size = New System.Drawing.Size(567, 312)
        Me.graRestore.TabIndex = 18
        Me.graRestore.Visible = False
        '
        'MetroHeader1
        '
        Me.MetroHeader1.AutoSize = True
        Me.MetroHeader1.BackColor = System.Drawing.Color.Transparent
        Me.MetroHeader1.Font = New System.Drawing.Font("Segoe UI", 14.0!)
        Me.MetroHeader1.Location = New System.Drawing.Point(138, 110)
        Me.MetroHeader1.Name = "MetroHeader1"
        Me.MetroHeader1.Size = New System.Drawing.Size(74, 25)
        Me.MetroHeader1.TabIndex = 1
        Me.MetroHeader1.Text = "Restore"
        Me.MetroHeader1.ThemeColor = FW.Themes.AccentedColor.Accent
        '
        'MetroLabel1
        '
        Me.MetroLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel1.Location = New System.Drawing.Point(140, 135)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(296, 94)
        Me.MetroLabel1.TabIndex = 0
        Me.MetroLabel1.Text = "All items within the selected backup will be restored."
        '
        'radBackup
        '
        Me.radBackup.AutoSize = True
        Me.radBackup.BackColor = System.Drawing.Color.Transparent
        Me.radBackup.Checked = True
        Me.radBackup.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.radBackup.Location = New System.Drawing.Point(398, 40)
        Me.radBackup.Name = "radBackup"
        Me.radBackup.Size = New System.Drawing.Size(63, 17)
        Me.radBackup.TabIndex = 19
        Me.radBackup.TabStop = True
        Me.radBackup.Text = "Backup"
        Me.radBackup.UseVisualStyleBackColor = False
        '
        'radRestore
        '
        Me.radRestore.AutoSize = True
        Me.radRestore.BackColor = System.Drawing.Color.Transparent
        Me.radRestore.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.radRestore.Location = New System.Drawing.Point(475, 40)
        Me.radRestore.Name = "radRestore"
        Me.radRestore.Size = New System.Drawing.Size(64, 17)
        Me.radRestore.TabIndex = 20
        Me.radRestore.Text = "Restore"
        Me.radRestore.UseVisualStyleBackColor = False
        '
        'cmdFile
        '
        Me.cmdFile.BackColor = System.Drawing.Color.Transparent
        Me.cmdFile.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cmdFile.Image = Global.FW.My.Resources.Resources.folder
        Me.cmdFile.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdFile.Location = New System.Drawing.Point(537, 65)
        Me.cmdFile.Name = "cmdFile"
        Me.cmdFile.Size = New System.Drawing.Size(38, 23)
        Me.cmdFile.TabIndex = 15
        Me.cmdFile.UseVisualStyleBackColor = False
        '
        'graNoItemsToBackup
        '
        Me.graNoItemsToBackup.Body = resources.GetString("graNoItemsToBackup.Body")
        Me.graNoItemsToBackup.BodyOffset = New System.Drawing.Point(-60, -12)
        Me.graNoItemsToBackup.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graNoItemsToBackup.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graNoItemsToBackup.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graNoItemsToBackup.Borders = CType((FW.Forms.Common.Structures.Sides.Top Or FW.Forms.Common.Structures.Sides.Bottom), FW.Forms.Common.Structures.Sides)
        Me.graNoItemsToBackup.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graNoItemsToBackup.EndColor = System.Drawing.SystemColors.Window
        Me.graNoItemsToBackup.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graNoItemsToBackup.HighlightAlpha = 0
        Me.graNoItemsToBackup.Location = New System.Drawing.Point(123, 182)
        Me.graNoItemsToBackup.MiddleColor = System.Drawing.SystemColors.Info
        Me.graNoItemsToBackup.Name = "graNoItemsToBackup"
        Me.graNoItemsToBackup.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Vista
        Me.graNoItemsToBackup.Size = New System.Drawing.Size(335, 135)
        Me.graNoItemsToBackup.StartColor = System.Drawing.SystemColors.Window
        Me.graNoItemsToBackup.TabIndex = 2
        Me.graNoItemsToBackup.TextColor = System.Drawing.SystemColors.GrayText
        Me.graNoItemsToBackup.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graNoItemsToBackup.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        Me.graNoItemsToBackup.Visible = False
        '
        'BackupRestoreMetroForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(581, 451)
        Me.Controls.Add(Me.graNoItemsToBackup)
        Me.Controls.Add(Me.radRestore)
        Me.Controls.Add(Me.radBackup)
        Me.Controls.Add(Me.cmdFile)
        Me.Controls.Add(Me.labFile)
        Me.Controls.Add(Me.txtFile)
        Me.Controls.Add(Me.graBottom)
        Me.Controls.Add(Me.lvwItems)
        Me.Controls.Add(Me.graRestore)
        Me.FormStyle = FW.Forms.MetroForm.FormStyles.Dialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(225, 67)
        Me.Name = "BackupRestoreMetroForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Sizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Backup && Restore"
        Me.TextLeftEdge = 16
        Me.TextTopEdge = 5
        Me.WindowButtonsVisible = True
        Me.Controls.SetChildIndex(Me.graRestore, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerRight, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerLeft, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottomRight, 0)
        Me.Controls.SetChildIndex(Me.WindowButtons, 0)
        Me.Controls.SetChildIndex(Me.lvwItems, 0)
        Me.Controls.SetChildIndex(Me.graBottom, 0)
        Me.Controls.SetChildIndex(Me.txtFile, 0)
        Me.Controls.SetChildIndex(Me.labFile, 0)
        Me.Controls.SetChildIndex(Me.cmdFile, 0)
        Me.Controls.SetChildIndex(Me.radBackup, 0)
        Me.Controls.SetChildIndex(Me.radRestore, 0)
        Me.Controls.SetChildIndex(Me.graNoItemsToBackup, 0)
        Me.graBottom.ResumeLayout(False)
        Me.graRestore.ResumeLayout(False)
        Me.graRestore.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwItems As FW.Forms.Controls.ListView
    Friend WithEvents lvwItems_Item As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwItems_Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents graBottom As System.Windows.Forms.Panel
    Friend WithEvents cmdOkay As FW.Forms.Controls.Metro.MetroButton
    Friend WithEvents cmdCancel As FW.Forms.Controls.Metro.MetroButton
    Friend WithEvents txtFile As TextBox
    Friend WithEvents labFile As Label
    Friend WithEvents cmdFile As FW.Forms.Controls.Metro.MetroButton
    Friend WithEvents busyIndicator As FW.Forms.Controls.Metro.MetroBusy
    Friend WithEvents dlgOpen As OpenFileDialog
    Friend WithEvents dlgSave As SaveFileDialog
    Friend WithEvents graRestore As Panel
    Friend WithEvents MetroHeader1 As FW.Forms.Controls.Metro.MetroHeader
    Friend WithEvents MetroLabel1 As FW.Forms.Controls.Metro.MetroLabel
    Friend WithEvents radBackup As FW.Forms.Controls.Metro.MetroRadioButton
    Friend WithEvents radRestore As FW.Forms.Controls.Metro.MetroRadioButton
    Friend WithEvents graNoItemsToBackup As FW.Forms.Controls.GradientPanel
End Class
End Namespace
