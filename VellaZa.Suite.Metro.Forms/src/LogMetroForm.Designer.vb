<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LogMetroForm
    Inherits MetroForm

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
        Me.lvwCategories = New VellaZa.Suite.Metro.Forms.Controls.Internal.ListView()
        Me.lvwCategories_Category = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.SplitContainer = New System.Windows.Forms.SplitContainer()
        Me.lvwLog = New VellaZa.Suite.Metro.Forms.Controls.Internal.ListView()
        Me.lvwLog_Time = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwLog_Event = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ctxSaveLog = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxSaveLog_Clipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveLog_Clipboard_CurrentCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveLog_Clipboard_AllCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveLog_Disk = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveLog_Disk_CurrentCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveLog_Disk_AllCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveLog_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxSaveLog_SendToDeveloper = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveLog_SendToDeveloper_CurrentCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxSaveLog_SendToDeveloper_AllCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer.Panel1.SuspendLayout()
        Me.SplitContainer.Panel2.SuspendLayout()
        Me.SplitContainer.SuspendLayout()
        Me.ctxSaveLog.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwCategories
        '
        Me.lvwCategories.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwCategories.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwCategories_Category})
        Me.lvwCategories.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCategories.FullRowSelect = True
        Me.lvwCategories.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwCategories.Location = New System.Drawing.Point(0, 0)
        Me.lvwCategories.MultiSelect = False
        Me.lvwCategories.Name = "lvwCategories"
        Me.lvwCategories.ShowItemToolTips = True
        Me.lvwCategories.Size = New System.Drawing.Size(175, 271)
        Me.lvwCategories.TabIndex = 11
        Me.lvwCategories.UseCompatibleStateImageBehavior = False
        Me.lvwCategories.View = System.Windows.Forms.View.Details
        '
        'lvwCategories_Category
        '
        Me.lvwCategories_Category.Text = "Categories"
        Me.lvwCategories_Category.Width = 152
        '
        'SplitContainer
        '
        Me.SplitContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer.Location = New System.Drawing.Point(12, 31)
        Me.SplitContainer.Name = "SplitContainer"
        '
        'SplitContainer.Panel1
        '
        Me.SplitContainer.Panel1.Controls.Add(Me.lvwCategories)
        '
        'SplitContainer.Panel2
        '
        Me.SplitContainer.Panel2.Controls.Add(Me.lvwLog)
        Me.SplitContainer.Size = New System.Drawing.Size(675, 271)
        Me.SplitContainer.SplitterDistance = 175
        Me.SplitContainer.TabIndex = 12
        '
        'lvwLog
        '
        Me.lvwLog.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwLog.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwLog_Time, Me.lvwLog_Event})
        Me.lvwLog.FullRowSelect = True
        Me.lvwLog.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwLog.Location = New System.Drawing.Point(0, 0)
        Me.lvwLog.MultiSelect = False
        Me.lvwLog.Name = "lvwLog"
        Me.lvwLog.Size = New System.Drawing.Size(496, 271)
        Me.lvwLog.TabIndex = 12
        Me.lvwLog.UseCompatibleStateImageBehavior = False
        Me.lvwLog.View = System.Windows.Forms.View.Details
        '
        'lvwLog_Time
        '
        Me.lvwLog_Time.Text = "Time"
        Me.lvwLog_Time.Width = 99
        '
        'lvwLog_Event
        '
        Me.lvwLog_Event.Text = "Event"
        Me.lvwLog_Event.Width = 375
        '
        'ctxSaveLog
        '
        Me.ctxSaveLog.BackColor = System.Drawing.Color.White
        Me.ctxSaveLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxSaveLog_Clipboard, Me.ctxSaveLog_Disk, Me.ctxSaveLog_Separator1, Me.ctxSaveLog_SendToDeveloper})
        Me.ctxSaveLog.Name = "ctxSave"
        Me.ctxSaveLog.Size = New System.Drawing.Size(171, 76)
        '
        'ctxSaveLog_Clipboard
        '
        Me.ctxSaveLog_Clipboard.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxSaveLog_Clipboard_CurrentCategory, Me.ctxSaveLog_Clipboard_AllCategories})
        Me.ctxSaveLog_Clipboard.Name = "ctxSaveLog_Clipboard"
        Me.ctxSaveLog_Clipboard.Size = New System.Drawing.Size(170, 22)
        Me.ctxSaveLog_Clipboard.Text = "Save to Clipboard"
        '
        'ctxSaveLog_Clipboard_CurrentCategory
        '
        Me.ctxSaveLog_Clipboard_CurrentCategory.Name = "ctxSaveLog_Clipboard_CurrentCategory"
        Me.ctxSaveLog_Clipboard_CurrentCategory.Size = New System.Drawing.Size(174, 22)
        Me.ctxSaveLog_Clipboard_CurrentCategory.Text = "Current Category..."
        '
        'ctxSaveLog_Clipboard_AllCategories
        '
        Me.ctxSaveLog_Clipboard_AllCategories.Name = "ctxSaveLog_Clipboard_AllCategories"
        Me.ctxSaveLog_Clipboard_AllCategories.Size = New System.Drawing.Size(174, 22)
        Me.ctxSaveLog_Clipboard_AllCategories.Text = "All Categories..."
        '
        'ctxSaveLog_Disk
        '
        Me.ctxSaveLog_Disk.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxSaveLog_Disk_CurrentCategory, Me.ctxSaveLog_Disk_AllCategories})
        Me.ctxSaveLog_Disk.Name = "ctxSaveLog_Disk"
        Me.ctxSaveLog_Disk.Size = New System.Drawing.Size(170, 22)
        Me.ctxSaveLog_Disk.Text = "Save to Disk"
        '
        'ctxSaveLog_Disk_CurrentCategory
        '
        Me.ctxSaveLog_Disk_CurrentCategory.Name = "ctxSaveLog_Disk_CurrentCategory"
        Me.ctxSaveLog_Disk_CurrentCategory.Size = New System.Drawing.Size(174, 22)
        Me.ctxSaveLog_Disk_CurrentCategory.Text = "Current Category..."
        '
        'ctxSaveLog_Disk_AllCategories
        '
        Me.ctxSaveLog_Disk_AllCategories.Name = "ctxSaveLog_Disk_AllCategories"
        Me.ctxSaveLog_Disk_AllCategories.Size = New System.Drawing.Size(174, 22)
        Me.ctxSaveLog_Disk_AllCategories.Text = "All Categories..."
        '
        'ctxSaveLog_Separator1
        '
        Me.ctxSaveLog_Separator1.Name = "ctxSaveLog_Separator1"
        Me.ctxSaveLog_Separator1.Size = New System.Drawing.Size(167, 6)
        '
        'ctxSaveLog_SendToDeveloper
        '
        Me.ctxSaveLog_SendToDeveloper.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxSaveLog_SendToDeveloper_CurrentCategory, Me.ctxSaveLog_SendToDeveloper_AllCategories})
        Me.ctxSaveLog_SendToDeveloper.Enabled = False
        Me.ctxSaveLog_SendToDeveloper.Name = "ctxSaveLog_SendToDeveloper"
        Me.ctxSaveLog_SendToDeveloper.Size = New System.Drawing.Size(170, 22)
        Me.ctxSaveLog_SendToDeveloper.Text = "Send to Developer"
        '
        'ctxSaveLog_SendToDeveloper_CurrentCategory
        '
        Me.ctxSaveLog_SendToDeveloper_CurrentCategory.Name = "ctxSaveLog_SendToDeveloper_CurrentCategory"
        Me.ctxSaveLog_SendToDeveloper_CurrentCategory.Size = New System.Drawing.Size(174, 22)
        Me.ctxSaveLog_SendToDeveloper_CurrentCategory.Text = "Current Category..."
        '
        'ctxSaveLog_SendToDeveloper_AllCategories
        '
        Me.ctxSaveLog_SendToDeveloper_AllCategories.Name = "ctxSaveLog_SendToDeveloper_AllCategories"
        Me.ctxSaveLog_SendToDeveloper_AllCategories.Size = New System.Drawing.Size(174, 22)
        Me.ctxSaveLog_SendToDeveloper_AllCategories.Text = "All Categories..."
        '
        'LogMetroForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(699, 314)
        Me.Controls.Add(Me.SplitContainer)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(225, 67)
        Me.Name = "LogMetroForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Log"
        Me.TextLeftEdge = 5
        Me.TextTopEdge = -3
        Me.WindowButtonsVisible = True
        Me.Controls.SetChildIndex(Me.SplitContainer, 0)
        Me.SplitContainer.Panel1.ResumeLayout(False)
        Me.SplitContainer.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer.ResumeLayout(False)
        Me.ctxSaveLog.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwCategories As Controls.Internal.ListView
    Friend WithEvents lvwCategories_Category As System.Windows.Forms.ColumnHeader
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents lvwLog As Controls.Internal.ListView
    Friend WithEvents lvwLog_Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwLog_Event As System.Windows.Forms.ColumnHeader
    Friend WithEvents ctxSaveLog As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxSaveLog_Clipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSaveLog_Disk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSaveLog_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxSaveLog_SendToDeveloper As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSaveLog_Clipboard_CurrentCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSaveLog_Clipboard_AllCategories As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSaveLog_Disk_CurrentCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSaveLog_Disk_AllCategories As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSaveLog_SendToDeveloper_CurrentCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSaveLog_SendToDeveloper_AllCategories As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgSave As SaveFileDialog
End Class
