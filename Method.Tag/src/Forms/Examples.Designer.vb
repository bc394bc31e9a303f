Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Examples
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtAudio = New System.Windows.Forms.TextBox()
        Me.cmdAudio = New System.Windows.Forms.Button()
        Me.labAudio = New System.Windows.Forms.Label()
        Me.lvwTags = New FW.Forms.Controls.ListView()
        Me.lvwTags_Tag = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lvwTags_Value = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.SimpleGradientPanel2 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.SimpleGradientPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtAudio
        '
        Me.txtAudio.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAudio.Location = New System.Drawing.Point(50, 5)
        Me.txtAudio.Name = "txtAudio"
        Me.txtAudio.ReadOnly = True
        Me.txtAudio.Size = New System.Drawing.Size(408, 21)
        Me.txtAudio.TabIndex = 0
        Me.ToolTipEx.SetToolTip(Me.txtAudio, "Audio File|The audio file to display the tags of.")
        '
        'cmdAudio
        '
        Me.cmdAudio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAudio.Image = My.Resources.Resources.folder
        Me.cmdAudio.Location = New System.Drawing.Point(461, 3)
        Me.cmdAudio.Name = "cmdAudio"
        Me.cmdAudio.Size = New System.Drawing.Size(37, 25)
        Me.cmdAudio.TabIndex = 1
        Me.ToolTipEx.SetToolTip(Me.cmdAudio, "Audio File|Browse for an audio file...")
        Me.cmdAudio.UseVisualStyleBackColor = True
        '
        'labAudio
        '
        Me.labAudio.AutoSize = True
        Me.labAudio.BackColor = System.Drawing.Color.Transparent
        Me.labAudio.Location = New System.Drawing.Point(9, 8)
        Me.labAudio.Name = "labAudio"
        Me.labAudio.Size = New System.Drawing.Size(34, 13)
        Me.labAudio.TabIndex = 2
        Me.labAudio.Text = "Audio"
        Me.ToolTipEx.SetToolTip(Me.labAudio, "Audio File|The audio file to display the tags of.")
        '
        'lvwTags
        '
        Me.lvwTags.AllowDrop = True
        Me.lvwTags.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwTags.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwTags.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwTags_Tag, Me.lvwTags_Value})
        Me.lvwTags.FullRowSelect = True
        Me.lvwTags.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwTags.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwTags.Location = New System.Drawing.Point(6, 40)
        Me.lvwTags.Name = "lvwTags"
        Me.lvwTags.Size = New System.Drawing.Size(489, 473)
        Me.lvwTags.TabIndex = 3
        Me.lvwTags.UseCompatibleStateImageBehavior = False
        Me.lvwTags.View = System.Windows.Forms.View.Details
        '
        'lvwTags_Tag
        '
        Me.lvwTags_Tag.Text = "Tag (Double-click to Insert)"
        Me.lvwTags_Tag.Width = 229
        '
        'lvwTags_Value
        '
        Me.lvwTags_Value.Text = "Value"
        Me.lvwTags_Value.Width = 236
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Controls.Add(Me.txtAudio)
        Me.SimpleGradientPanel1.Controls.Add(Me.cmdAudio)
        Me.SimpleGradientPanel1.Controls.Add(Me.labAudio)
        Me.SimpleGradientPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(501, 31)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.Color.White
        Me.SimpleGradientPanel1.TabIndex = 4
        '
        'SimpleGradientPanel2
        '
        Me.SimpleGradientPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.SimpleGradientPanel2.EndColor = System.Drawing.Color.Transparent
        Me.SimpleGradientPanel2.Location = New System.Drawing.Point(0, 31)
        Me.SimpleGradientPanel2.Name = "SimpleGradientPanel2"
        Me.SimpleGradientPanel2.Size = New System.Drawing.Size(501, 4)
        Me.SimpleGradientPanel2.StartColor = System.Drawing.Color.Silver
        Me.SimpleGradientPanel2.TabIndex = 5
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
        'Examples
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(501, 519)
        Me.Controls.Add(Me.lvwTags)
        Me.Controls.Add(Me.SimpleGradientPanel2)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(514, 130)
        Me.Name = "Examples"
        Me.ShowIcon = False
        Me.Text = "Tag Viewer"
        Me.SimpleGradientPanel1.ResumeLayout(False)
        Me.SimpleGradientPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtAudio As System.Windows.Forms.TextBox
    Friend WithEvents cmdAudio As System.Windows.Forms.Button
    Friend WithEvents labAudio As System.Windows.Forms.Label
    Friend WithEvents lvwTags As FW.Forms.Controls.ListView
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lvwTags_Tag As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwTags_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents SimpleGradientPanel2 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
End Class
End Namespace
