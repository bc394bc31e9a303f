Namespace Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OverwriteRulesOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OverwriteRulesOptions))
        Me.radCompareMetadata = New System.Windows.Forms.RadioButton()
        Me.radCompareContent = New System.Windows.Forms.RadioButton()
        Me.labCompareMetadata = New System.Windows.Forms.Label()
        Me.chkCompareMetadata_FileSize = New System.Windows.Forms.CheckBox()
        Me.chkCompareMetadata_DateCreated = New System.Windows.Forms.CheckBox()
        Me.chkCompareMetadata_DateModified = New System.Windows.Forms.CheckBox()
        Me.chkCompareMetadata_DateAccessed = New System.Windows.Forms.CheckBox()
        Me.panelCompareMetadata = New System.Windows.Forms.Panel()
        Me.chkCompareMetadata_FileName = New System.Windows.Forms.CheckBox()
        Me.panelCompareHashes = New System.Windows.Forms.Panel()
        Me.cboCompareHashes_Hash = New FW.Forms.Controls.ComboBoxEx()
        Me.labCompareHashes = New System.Windows.Forms.Label()
        Me.Separator2 = New FW.Forms.Controls.Separator()
        Me.Separator1 = New FW.Forms.Controls.Separator()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.panelCompareMetadata.SuspendLayout()
        Me.panelCompareHashes.SuspendLayout()
        Me.SuspendLayout()
        '
        'radCompareMetadata
        '
        Me.radCompareMetadata.AutoSize = True
        Me.radCompareMetadata.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radCompareMetadata.Location = New System.Drawing.Point(22, 75)
        Me.radCompareMetadata.Name = "radCompareMetadata"
        Me.radCompareMetadata.Size = New System.Drawing.Size(140, 18)
        Me.radCompareMetadata.TabIndex = 0
        Me.radCompareMetadata.TabStop = True
        Me.radCompareMetadata.Text = "Compare file metadata"
        Me.radCompareMetadata.UseVisualStyleBackColor = True
        '
        'radCompareContent
        '
        Me.radCompareContent.AutoSize = True
        Me.radCompareContent.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radCompareContent.Location = New System.Drawing.Point(22, 209)
        Me.radCompareContent.Name = "radCompareContent"
        Me.radCompareContent.Size = New System.Drawing.Size(136, 18)
        Me.radCompareContent.TabIndex = 1
        Me.radCompareContent.TabStop = True
        Me.radCompareContent.Text = "Compare file contents"
        Me.radCompareContent.UseVisualStyleBackColor = True
        '
        'labCompareMetadata
        '
        Me.labCompareMetadata.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labCompareMetadata.Location = New System.Drawing.Point(3, 1)
        Me.labCompareMetadata.Name = "labCompareMetadata"
        Me.labCompareMetadata.Size = New System.Drawing.Size(528, 68)
        Me.labCompareMetadata.TabIndex = 21
        Me.labCompareMetadata.Text = resources.GetString("labCompareMetadata.Text")
        '
        'chkCompareMetadata_FileSize
        '
        Me.chkCompareMetadata_FileSize.AutoSize = True
        Me.chkCompareMetadata_FileSize.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompareMetadata_FileSize.Location = New System.Drawing.Point(132, 79)
        Me.chkCompareMetadata_FileSize.Name = "chkCompareMetadata_FileSize"
        Me.chkCompareMetadata_FileSize.Size = New System.Drawing.Size(70, 18)
        Me.chkCompareMetadata_FileSize.TabIndex = 1
        Me.chkCompareMetadata_FileSize.Text = "File &Size"
        Me.ToolTip.SetToolTip(Me.chkCompareMetadata_FileSize, "The file size.")
        Me.chkCompareMetadata_FileSize.UseVisualStyleBackColor = True
        '
        'chkCompareMetadata_DateCreated
        '
        Me.chkCompareMetadata_DateCreated.AutoSize = True
        Me.chkCompareMetadata_DateCreated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompareMetadata_DateCreated.Location = New System.Drawing.Point(209, 79)
        Me.chkCompareMetadata_DateCreated.Name = "chkCompareMetadata_DateCreated"
        Me.chkCompareMetadata_DateCreated.Size = New System.Drawing.Size(97, 18)
        Me.chkCompareMetadata_DateCreated.TabIndex = 2
        Me.chkCompareMetadata_DateCreated.Text = "Date &Created"
        Me.ToolTip.SetToolTip(Me.chkCompareMetadata_DateCreated, "The file's original creation date and time.")
        Me.chkCompareMetadata_DateCreated.UseVisualStyleBackColor = True
        '
        'chkCompareMetadata_DateModified
        '
        Me.chkCompareMetadata_DateModified.AutoSize = True
        Me.chkCompareMetadata_DateModified.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompareMetadata_DateModified.Location = New System.Drawing.Point(313, 79)
        Me.chkCompareMetadata_DateModified.Name = "chkCompareMetadata_DateModified"
        Me.chkCompareMetadata_DateModified.Size = New System.Drawing.Size(98, 18)
        Me.chkCompareMetadata_DateModified.TabIndex = 3
        Me.chkCompareMetadata_DateModified.Text = "Date &Modified"
        Me.ToolTip.SetToolTip(Me.chkCompareMetadata_DateModified, "The date and time the file was last modified.")
        Me.chkCompareMetadata_DateModified.UseVisualStyleBackColor = True
        '
        'chkCompareMetadata_DateAccessed
        '
        Me.chkCompareMetadata_DateAccessed.AutoSize = True
        Me.chkCompareMetadata_DateAccessed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompareMetadata_DateAccessed.Location = New System.Drawing.Point(418, 79)
        Me.chkCompareMetadata_DateAccessed.Name = "chkCompareMetadata_DateAccessed"
        Me.chkCompareMetadata_DateAccessed.Size = New System.Drawing.Size(103, 18)
        Me.chkCompareMetadata_DateAccessed.TabIndex = 4
        Me.chkCompareMetadata_DateAccessed.Text = "Date &Accessed"
        Me.ToolTip.SetToolTip(Me.chkCompareMetadata_DateAccessed, "The date and time the file was last accessed; not always available.")
        Me.chkCompareMetadata_DateAccessed.UseVisualStyleBackColor = True
        '
        'panelCompareMetadata
        '
        Me.panelCompareMetadata.Controls.Add(Me.chkCompareMetadata_FileSize)
        Me.panelCompareMetadata.Controls.Add(Me.chkCompareMetadata_FileName)
        Me.panelCompareMetadata.Controls.Add(Me.labCompareMetadata)
        Me.panelCompareMetadata.Controls.Add(Me.chkCompareMetadata_DateAccessed)
        Me.panelCompareMetadata.Controls.Add(Me.chkCompareMetadata_DateModified)
        Me.panelCompareMetadata.Controls.Add(Me.chkCompareMetadata_DateCreated)
        Me.panelCompareMetadata.Enabled = False
        Me.panelCompareMetadata.Location = New System.Drawing.Point(33, 93)
        Me.panelCompareMetadata.Name = "panelCompareMetadata"
        Me.panelCompareMetadata.Size = New System.Drawing.Size(569, 101)
        Me.panelCompareMetadata.TabIndex = 26
        '
        'chkCompareMetadata_FileName
        '
        Me.chkCompareMetadata_FileName.AutoSize = True
        Me.chkCompareMetadata_FileName.Checked = True
        Me.chkCompareMetadata_FileName.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCompareMetadata_FileName.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompareMetadata_FileName.Location = New System.Drawing.Point(47, 79)
        Me.chkCompareMetadata_FileName.Name = "chkCompareMetadata_FileName"
        Me.chkCompareMetadata_FileName.Size = New System.Drawing.Size(78, 18)
        Me.chkCompareMetadata_FileName.TabIndex = 0
        Me.chkCompareMetadata_FileName.Text = "File &Name"
        Me.ToolTip.SetToolTip(Me.chkCompareMetadata_FileName, "The file name, excluding path.")
        Me.chkCompareMetadata_FileName.UseVisualStyleBackColor = True
        '
        'panelCompareHashes
        '
        Me.panelCompareHashes.Controls.Add(Me.cboCompareHashes_Hash)
        Me.panelCompareHashes.Controls.Add(Me.labCompareHashes)
        Me.panelCompareHashes.Enabled = False
        Me.panelCompareHashes.Location = New System.Drawing.Point(33, 227)
        Me.panelCompareHashes.Name = "panelCompareHashes"
        Me.panelCompareHashes.Size = New System.Drawing.Size(569, 104)
        Me.panelCompareHashes.TabIndex = 27
        '
        'cboCompareHashes_Hash
        '
        Me.cboCompareHashes_Hash.BackColor = System.Drawing.Color.White
        Me.cboCompareHashes_Hash.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Normal
        Me.cboCompareHashes_Hash.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboCompareHashes_Hash.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboCompareHashes_Hash.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboCompareHashes_Hash.DropDownHeight = 200
        Me.cboCompareHashes_Hash.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCompareHashes_Hash.FormattingEnabled = True
        Me.cboCompareHashes_Hash.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboCompareHashes_Hash.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Translucent
        Me.cboCompareHashes_Hash.IntegralHeight = False
        Me.cboCompareHashes_Hash.Location = New System.Drawing.Point(139, 73)
        Me.cboCompareHashes_Hash.Name = "cboCompareHashes_Hash"
        Me.cboCompareHashes_Hash.Size = New System.Drawing.Size(291, 22)
        Me.cboCompareHashes_Hash.TabIndex = 0
        '
        'labCompareHashes
        '
        Me.labCompareHashes.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labCompareHashes.Location = New System.Drawing.Point(3, 1)
        Me.labCompareHashes.Name = "labCompareHashes"
        Me.labCompareHashes.Size = New System.Drawing.Size(539, 68)
        Me.labCompareHashes.TabIndex = 22
        Me.labCompareHashes.Text = resources.GetString("labCompareHashes.Text")
        '
        'Separator2
        '
        Me.Separator2.BackColor = System.Drawing.Color.Transparent
        Me.Separator2.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator2.ForeColor = System.Drawing.Color.Red
        Me.Separator2.Location = New System.Drawing.Point(150, 218)
        Me.Separator2.Name = "Separator2"
        Me.Separator2.SeparatorCustomColor = System.Drawing.SystemColors.ScrollBar
        Me.Separator2.SeparatorStyle = FW.Forms.Controls.Separator.StyleFlag.Etched
        Me.Separator2.Size = New System.Drawing.Size(432, 5)
        Me.Separator2.TabIndex = 29
        Me.Separator2.TextAlign = FW.Forms.Controls.Separator.TextAlignmentFlag.Right
        '
        'Separator1
        '
        Me.Separator1.BackColor = System.Drawing.Color.Transparent
        Me.Separator1.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator1.Location = New System.Drawing.Point(152, 84)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.SeparatorCustomColor = System.Drawing.SystemColors.ScrollBar
        Me.Separator1.SeparatorStyle = FW.Forms.Controls.Separator.StyleFlag.Etched
        Me.Separator1.Size = New System.Drawing.Size(430, 4)
        Me.Separator1.TabIndex = 28
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Cancel"
        Me.graFooter.Button2Text = "&Save"
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 351)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(612, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 2
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Modify how FileSieve should determine that files are identical."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Borders = FW.Forms.Common.Structures.Sides.Bottom
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightAlpha = 255
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.documents_exchange
        Me.graHeader.ImageOffset = New System.Drawing.Point(12, 10)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Normal
        Me.graHeader.Size = New System.Drawing.Size(606, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 17
        Me.graHeader.Title = "Overwrite Options"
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
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(3, 55)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(606, 5)
        Me.SimpleGradientPanel1.TabIndex = 18
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTip.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'OverwriteRulesOptions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 388)
        Me.Controls.Add(Me.Separator2)
        Me.Controls.Add(Me.Separator1)
        Me.Controls.Add(Me.panelCompareHashes)
        Me.Controls.Add(Me.radCompareContent)
        Me.Controls.Add(Me.radCompareMetadata)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.panelCompareMetadata)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OverwriteRulesOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Overwrite Options"
        Me.panelCompareMetadata.ResumeLayout(False)
        Me.panelCompareMetadata.PerformLayout()
        Me.panelCompareHashes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents radCompareMetadata As System.Windows.Forms.RadioButton
    Friend WithEvents radCompareContent As System.Windows.Forms.RadioButton
    Friend WithEvents labCompareMetadata As System.Windows.Forms.Label
    Friend WithEvents chkCompareMetadata_FileSize As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompareMetadata_DateCreated As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompareMetadata_DateModified As System.Windows.Forms.CheckBox
    Friend WithEvents chkCompareMetadata_DateAccessed As System.Windows.Forms.CheckBox
    Friend WithEvents panelCompareMetadata As System.Windows.Forms.Panel
    Friend WithEvents panelCompareHashes As System.Windows.Forms.Panel
    Friend WithEvents cboCompareHashes_Hash As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labCompareHashes As System.Windows.Forms.Label
    Friend WithEvents chkCompareMetadata_FileName As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents Separator1 As FW.Forms.Controls.Separator
    Friend WithEvents Separator2 As FW.Forms.Controls.Separator
End Class

End Namespace
