Namespace AppFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<Global.System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.AppFramework.Forms.Logging")> _
Partial Public Class Logging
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
        Me.lvwCategories = New FW.Forms.Controls.ListView()
        Me.lvwCategories_Category = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.lvwEntries = New FW.Forms.Controls.ListView()
        Me.lvwEntries_Time = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwEntries_Text = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cboDates = New FW.Forms.Controls.ComboBoxEx()
        Me.ctxMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxMenu_SaveToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenu_SaveToClipboard_CurrentCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenu_SaveToClipboard_AllCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenu_SaveToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenu_SaveToFile_CurrentCategory = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenu_SaveToFile_AllCategories = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenu_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxMenu_ClearLog = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.ctxMenu.SuspendLayout
        Me.SuspendLayout
        '
        'WindowSizerBottom
        '
        Me.WindowSizerBottom.Location = New System.Drawing.Point(2, 388)
        Me.WindowSizerBottom.Size = New System.Drawing.Size(845, 10)
        '
        'WindowSizerBottomRight
        '
        Me.WindowSizerBottomRight.Location = New System.Drawing.Point(848, 380)
        '
        'WindowSizerRight
        '
        Me.WindowSizerRight.Location = New System.Drawing.Point(858, 30)
        Me.WindowSizerRight.Size = New System.Drawing.Size(9, 358)
        '
        'WindowSizerLeft
        '
        Me.WindowSizerLeft.Size = New System.Drawing.Size(9, 358)
        '
        'WindowButtons
        '
        Me.WindowButtons.Location = New System.Drawing.Point(797, 1)
        Me.WindowButtons.Size = New System.Drawing.Size(70, 23)
        '
        'lvwCategories
        '
        Me.lvwCategories.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwCategories.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.lvwCategories.CheckBoxes = true
        Me.lvwCategories.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwCategories_Category})
        Me.lvwCategories.FullRowSelect = true
        Me.lvwCategories.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwCategories.HideSelection = false
        Me.lvwCategories.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwCategories.Location = New System.Drawing.Point(8, 91)
        Me.lvwCategories.MultiSelect = false
        Me.lvwCategories.Name = "lvwCategories"
        Me.lvwCategories.Size = New System.Drawing.Size(200, 300)
        Me.lvwCategories.SmallImageList = Me.imlImages
        Me.lvwCategories.TabIndex = 12
        Me.lvwCategories.UseCompatibleStateImageBehavior = false
        Me.lvwCategories.View = System.Windows.Forms.View.Details
        '
        'lvwCategories_Category
        '
        Me.lvwCategories_Category.Text = "Categories"
        Me.lvwCategories_Category.Width = 177
        '
        'imlImages
        '
        Me.imlImages.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imlImages.ImageSize = New System.Drawing.Size(16, 16)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        '
        'lvwEntries
        '
        Me.lvwEntries.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwEntries.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lvwEntries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwEntries_Time, Me.lvwEntries_Text})
        Me.lvwEntries.FullRowSelect = true
        Me.lvwEntries.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwEntries.HideSelection = false
        Me.lvwEntries.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwEntries.Location = New System.Drawing.Point(212, 63)
        Me.lvwEntries.MultiSelect = false
        Me.lvwEntries.Name = "lvwEntries"
        Me.lvwEntries.Size = New System.Drawing.Size(647, 328)
        Me.lvwEntries.SmallImageList = Me.imlImages
        Me.lvwEntries.TabIndex = 13
        Me.lvwEntries.UseCompatibleStateImageBehavior = false
        Me.lvwEntries.View = System.Windows.Forms.View.Details
        '
        'lvwEntries_Time
        '
        Me.lvwEntries_Time.Text = "Time"
        Me.lvwEntries_Time.Width = 151
        '
        'lvwEntries_Text
        '
        Me.lvwEntries_Text.Text = "Event"
        Me.lvwEntries_Text.Width = 474
        '
        'cboDates
        '
        Me.cboDates.BackColor = System.Drawing.Color.White
        Me.cboDates.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Metro
        Me.cboDates.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboDates.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboDates.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboDates.DropDownHeight = 300
        Me.cboDates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDates.FormattingEnabled = true
        Me.cboDates.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboDates.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Translucent
        Me.cboDates.IntegralHeight = false
        Me.cboDates.Location = New System.Drawing.Point(8, 63)
        Me.cboDates.Name = "cboDates"
        Me.cboDates.Size = New System.Drawing.Size(200, 24)
        Me.cboDates.TabIndex = 14
        '
        'ctxMenu
        '
        Me.ctxMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxMenu_SaveToClipboard, Me.ctxMenu_SaveToFile, Me.ctxMenu_Separator1, Me.ctxMenu_ClearLog})
        Me.ctxMenu.Name = "ctxMenu"
        Me.ctxMenu.Size = New System.Drawing.Size(177, 76)
        '
        'ctxMenu_SaveToClipboard
        '
        Me.ctxMenu_SaveToClipboard.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxMenu_SaveToClipboard_CurrentCategory, Me.ctxMenu_SaveToClipboard_AllCategories})
        Me.ctxMenu_SaveToClipboard.Name = "ctxMenu_SaveToClipboard"
        Me.ctxMenu_SaveToClipboard.Size = New System.Drawing.Size(176, 22)
        Me.ctxMenu_SaveToClipboard.Text = "Save to &Clipboard..."
        '
        'ctxMenu_SaveToClipboard_CurrentCategory
        '
        Me.ctxMenu_SaveToClipboard_CurrentCategory.Name = "ctxMenu_SaveToClipboard_CurrentCategory"
        Me.ctxMenu_SaveToClipboard_CurrentCategory.Size = New System.Drawing.Size(165, 22)
        Me.ctxMenu_SaveToClipboard_CurrentCategory.Text = "&Current Category"
        '
        'ctxMenu_SaveToClipboard_AllCategories
        '
        Me.ctxMenu_SaveToClipboard_AllCategories.Name = "ctxMenu_SaveToClipboard_AllCategories"
        Me.ctxMenu_SaveToClipboard_AllCategories.Size = New System.Drawing.Size(165, 22)
        Me.ctxMenu_SaveToClipboard_AllCategories.Text = "&All Categories"
        '
        'ctxMenu_SaveToFile
        '
        Me.ctxMenu_SaveToFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxMenu_SaveToFile_CurrentCategory, Me.ctxMenu_SaveToFile_AllCategories})
        Me.ctxMenu_SaveToFile.Name = "ctxMenu_SaveToFile"
        Me.ctxMenu_SaveToFile.Size = New System.Drawing.Size(176, 22)
        Me.ctxMenu_SaveToFile.Text = "Save to &File..."
        '
        'ctxMenu_SaveToFile_CurrentCategory
        '
        Me.ctxMenu_SaveToFile_CurrentCategory.Name = "ctxMenu_SaveToFile_CurrentCategory"
        Me.ctxMenu_SaveToFile_CurrentCategory.Size = New System.Drawing.Size(165, 22)
        Me.ctxMenu_SaveToFile_CurrentCategory.Text = "&Current Category"
        '
        'ctxMenu_SaveToFile_AllCategories
        '
        Me.ctxMenu_SaveToFile_AllCategories.Name = "ctxMenu_SaveToFile_AllCategories"
        Me.ctxMenu_SaveToFile_AllCategories.Size = New System.Drawing.Size(165, 22)
        Me.ctxMenu_SaveToFile_AllCategories.Text = "&All Categories"
        '
        'ctxMenu_Separator1
        '
        Me.ctxMenu_Separator1.Name = "ctxMenu_Separator1"
        Me.ctxMenu_Separator1.Size = New System.Drawing.Size(173, 6)
        '
        'ctxMenu_ClearLog
        '
        Me.ctxMenu_ClearLog.Name = "ctxMenu_ClearLog"
        Me.ctxMenu_ClearLog.Size = New System.Drawing.Size(176, 22)
        Me.ctxMenu_ClearLog.Text = "Cl&ear Log"
        '
        'Logging
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7!, 15!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(867, 399)
        Me.Controls.Add(Me.cboDates)
        Me.Controls.Add(Me.lvwEntries)
        Me.Controls.Add(Me.lvwCategories)
        Me.FormStyle = FW.Forms.MetroForm.FormStyles.Dialog
        Me.MaximizeBox = false
        Me.MenuButton = true
        Me.MenuButtonContextMenuStrip = Me.ctxMenu
        Me.MinimizeBox = false
        Me.MinimumSize = New System.Drawing.Size(437, 184)
        Me.Name = "Logging"
        Me.ShowIcon = false
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Logging"
        Me.TextLeftEdge = 16
        Me.TextTopEdge = 5
        Me.WindowButtonsVisible = true
        Me.Controls.SetChildIndex(Me.WindowSizerBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerRight, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerLeft, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottomRight, 0)
        Me.Controls.SetChildIndex(Me.lvwCategories, 0)
        Me.Controls.SetChildIndex(Me.lvwEntries, 0)
        Me.Controls.SetChildIndex(Me.cboDates, 0)
        Me.Controls.SetChildIndex(Me.WindowButtons, 0)
        Me.ctxMenu.ResumeLayout(false)
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub
    Friend WithEvents lvwCategories As FW.Forms.Controls.ListView
    Friend WithEvents lvwEntries As FW.Forms.Controls.ListView
    Friend WithEvents cboDates As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents lvwCategories_Category As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents lvwEntries_Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwEntries_Text As System.Windows.Forms.ColumnHeader
    Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxMenu_SaveToClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxMenu_ClearLog As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_SaveToClipboard_CurrentCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_SaveToClipboard_AllCategories As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_SaveToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_SaveToFile_CurrentCategory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_SaveToFile_AllCategories As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
End Class
End Namespace
