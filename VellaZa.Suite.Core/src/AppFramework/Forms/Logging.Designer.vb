Namespace AppFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Logging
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
        Me.cmdCopyToClipboard = New System.Windows.Forms.Button()
        Me.cmdSaveToFile = New System.Windows.Forms.Button()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.cboLevel = New VellaZa.Suite.Controls.ComboBoxEx()
        Me.lvwLog = New VellaZa.Suite.Controls.ListView()
        Me.lvwLog_Time = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwLog_System = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwLog_Description = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.GradientPanel1 = New VellaZa.Suite.Controls.GradientPanel()
        Me.SuspendLayout()
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdCopyToClipboard
        '
        Me.cmdCopyToClipboard.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdCopyToClipboard.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCopyToClipboard.Location = New System.Drawing.Point(4, 240)
        Me.cmdCopyToClipboard.Name = "cmdCopyToClipboard"
        Me.cmdCopyToClipboard.Size = New System.Drawing.Size(111, 23)
        Me.cmdCopyToClipboard.TabIndex = 5
        Me.cmdCopyToClipboard.Text = "Copy to Clipboard"
        Me.cmdCopyToClipboard.UseVisualStyleBackColor = True
        '
        'cmdSaveToFile
        '
        Me.cmdSaveToFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveToFile.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdSaveToFile.Location = New System.Drawing.Point(116, 240)
        Me.cmdSaveToFile.Name = "cmdSaveToFile"
        Me.cmdSaveToFile.Size = New System.Drawing.Size(111, 23)
        Me.cmdSaveToFile.TabIndex = 6
        Me.cmdSaveToFile.Text = "Save to File"
        Me.cmdSaveToFile.UseVisualStyleBackColor = True
        '
        'dlgSave
        '
        '
        'cboLevel
        '
        Me.cboLevel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLevel.BackColor = System.Drawing.SystemColors.Control
        Me.cboLevel.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboLevel.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboLevel.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboLevel.DropDownHeight = 200
        Me.cboLevel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLevel.FormattingEnabled = True
        Me.cboLevel.HighlightEndColor = System.Drawing.SystemColors.MenuHighlight
        Me.cboLevel.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboLevel.HighlightStartColor = System.Drawing.SystemColors.MenuHighlight
        Me.cboLevel.IntegralHeight = False
        Me.cboLevel.Location = New System.Drawing.Point(596, 241)
        Me.cboLevel.Name = "cboLevel"
        Me.cboLevel.Size = New System.Drawing.Size(145, 22)
        Me.cboLevel.TabIndex = 4
        '
        'lvwLog
        '
        Me.lvwLog.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwLog_Time, Me.lvwLog_System, Me.lvwLog_Description})
        Me.lvwLog.FullRowSelect = True
        Me.lvwLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwLog.Location = New System.Drawing.Point(5, 5)
        Me.lvwLog.MultiSelect = False
        Me.lvwLog.Name = "lvwLog"
        Me.lvwLog.Size = New System.Drawing.Size(736, 232)
        Me.lvwLog.SmallImageList = Me.imlImages
        Me.lvwLog.TabIndex = 3
        Me.lvwLog.UseCompatibleStateImageBehavior = False
        Me.lvwLog.View = System.Windows.Forms.View.Details
        '
        'lvwLog_Time
        '
        Me.lvwLog_Time.Text = "Time"
        Me.lvwLog_Time.Width = 81
        '
        'lvwLog_System
        '
        Me.lvwLog_System.Text = "System"
        Me.lvwLog_System.Width = 170
        '
        'lvwLog_Description
        '
        Me.lvwLog_Description.Text = "Description"
        Me.lvwLog_Description.Width = 462
        '
        'GradientPanel1
        '
        Me.GradientPanel1.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.GradientPanel1.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.GradientPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.GradientPanel1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.GradientPanel1.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.GradientPanel1.Name = "GradientPanel1"
        Me.GradientPanel1.Size = New System.Drawing.Size(746, 5)
        Me.GradientPanel1.StartColor = System.Drawing.Color.LightGray
        Me.GradientPanel1.TabIndex = 2
        Me.GradientPanel1.TitleColor = System.Drawing.SystemColors.ControlText
        Me.GradientPanel1.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'Logging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(746, 268)
        Me.Controls.Add(Me.cmdSaveToFile)
        Me.Controls.Add(Me.cmdCopyToClipboard)
        Me.Controls.Add(Me.cboLevel)
        Me.Controls.Add(Me.lvwLog)
        Me.Controls.Add(Me.GradientPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.MaximizeBox = False
        Me.Name = "Logging"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Logging"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GradientPanel1 As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents lvwLog As VellaZa.Suite.Controls.ListView
    Friend WithEvents lvwLog_Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwLog_System As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwLog_Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents cboLevel As VellaZa.Suite.Controls.ComboBoxEx
    Friend WithEvents cmdCopyToClipboard As System.Windows.Forms.Button
    Friend WithEvents cmdSaveToFile As System.Windows.Forms.Button
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
End Class
End Namespace
