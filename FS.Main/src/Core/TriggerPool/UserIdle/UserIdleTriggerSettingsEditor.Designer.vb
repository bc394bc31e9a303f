Namespace Core.TriggerPool.UserIdle
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserIdleTriggerSettingsEditor
    Inherits FS.Plugins.Forms.Editors.TriggerSettingsEditor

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
        Me.panelTimeSpan = New System.Windows.Forms.Panel()
        Me.cmdTimeSpan_Presets = New System.Windows.Forms.Button()
        Me.numTimeSpan_Seconds = New System.Windows.Forms.NumericUpDown()
        Me.numTimeSpan_Minutes = New System.Windows.Forms.NumericUpDown()
        Me.numTimeSpan_Hours = New System.Windows.Forms.NumericUpDown()
        Me.labTimeSpan_Hours = New System.Windows.Forms.Label()
        Me.labTimeSpan_Seconds = New System.Windows.Forms.Label()
        Me.labTimeSpan_Minutes = New System.Windows.Forms.Label()
        Me.ctxTimeSpan_Presets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxTimeSpan_Presets_01 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_02 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_03 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_04 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_05 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_06 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_07 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxTimeSpan_Presets_08 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelTimeSpan.SuspendLayout()
        CType(Me.numTimeSpan_Seconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTimeSpan_Minutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTimeSpan_Hours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ctxTimeSpan_Presets.SuspendLayout()
        Me.SuspendLayout()
        '
        'panelTimeSpan
        '
        Me.panelTimeSpan.Controls.Add(Me.cmdTimeSpan_Presets)
        Me.panelTimeSpan.Controls.Add(Me.numTimeSpan_Seconds)
        Me.panelTimeSpan.Controls.Add(Me.numTimeSpan_Minutes)
        Me.panelTimeSpan.Controls.Add(Me.numTimeSpan_Hours)
        Me.panelTimeSpan.Controls.Add(Me.labTimeSpan_Hours)
        Me.panelTimeSpan.Controls.Add(Me.labTimeSpan_Seconds)
        Me.panelTimeSpan.Controls.Add(Me.labTimeSpan_Minutes)
        Me.panelTimeSpan.Location = New System.Drawing.Point(8, 25)
        Me.panelTimeSpan.Name = "panelTimeSpan"
        Me.panelTimeSpan.Size = New System.Drawing.Size(384, 25)
        Me.panelTimeSpan.TabIndex = 0
        '
        'cmdTimeSpan_Presets
        '
        Me.cmdTimeSpan_Presets.Image = My.Resources.Resources._16_Popup
        Me.cmdTimeSpan_Presets.Location = New System.Drawing.Point(360, 1)
        Me.cmdTimeSpan_Presets.Name = "cmdTimeSpan_Presets"
        Me.cmdTimeSpan_Presets.Size = New System.Drawing.Size(23, 23)
        Me.cmdTimeSpan_Presets.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.cmdTimeSpan_Presets, "Time presets")
        Me.cmdTimeSpan_Presets.UseVisualStyleBackColor = True
        '
        'numTimeSpan_Seconds
        '
        Me.numTimeSpan_Seconds.Location = New System.Drawing.Point(292, 2)
        Me.numTimeSpan_Seconds.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numTimeSpan_Seconds.Name = "numTimeSpan_Seconds"
        Me.numTimeSpan_Seconds.Size = New System.Drawing.Size(64, 21)
        Me.numTimeSpan_Seconds.TabIndex = 5
        Me.numTimeSpan_Seconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.numTimeSpan_Seconds, "The number of seconds to wait")
        '
        'numTimeSpan_Minutes
        '
        Me.numTimeSpan_Minutes.Location = New System.Drawing.Point(168, 2)
        Me.numTimeSpan_Minutes.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numTimeSpan_Minutes.Name = "numTimeSpan_Minutes"
        Me.numTimeSpan_Minutes.Size = New System.Drawing.Size(64, 21)
        Me.numTimeSpan_Minutes.TabIndex = 4
        Me.numTimeSpan_Minutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.numTimeSpan_Minutes, "The number of minutes to wait")
        '
        'numTimeSpan_Hours
        '
        Me.numTimeSpan_Hours.Location = New System.Drawing.Point(43, 2)
        Me.numTimeSpan_Hours.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numTimeSpan_Hours.Name = "numTimeSpan_Hours"
        Me.numTimeSpan_Hours.Size = New System.Drawing.Size(64, 21)
        Me.numTimeSpan_Hours.TabIndex = 1
        Me.numTimeSpan_Hours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.numTimeSpan_Hours, "The number of hours to wait")
        '
        'labTimeSpan_Hours
        '
        Me.labTimeSpan_Hours.AutoSize = True
        Me.labTimeSpan_Hours.Location = New System.Drawing.Point(6, 4)
        Me.labTimeSpan_Hours.Name = "labTimeSpan_Hours"
        Me.labTimeSpan_Hours.Size = New System.Drawing.Size(35, 13)
        Me.labTimeSpan_Hours.TabIndex = 3
        Me.labTimeSpan_Hours.Text = "Hours"
        Me.ToolTip.SetToolTip(Me.labTimeSpan_Hours, "The number of hours to wait")
        '
        'labTimeSpan_Seconds
        '
        Me.labTimeSpan_Seconds.AutoSize = True
        Me.labTimeSpan_Seconds.Location = New System.Drawing.Point(242, 5)
        Me.labTimeSpan_Seconds.Name = "labTimeSpan_Seconds"
        Me.labTimeSpan_Seconds.Size = New System.Drawing.Size(47, 13)
        Me.labTimeSpan_Seconds.TabIndex = 1
        Me.labTimeSpan_Seconds.Text = "Seconds"
        Me.ToolTip.SetToolTip(Me.labTimeSpan_Seconds, "The number of seconds to wait")
        '
        'labTimeSpan_Minutes
        '
        Me.labTimeSpan_Minutes.AutoSize = True
        Me.labTimeSpan_Minutes.Location = New System.Drawing.Point(122, 5)
        Me.labTimeSpan_Minutes.Name = "labTimeSpan_Minutes"
        Me.labTimeSpan_Minutes.Size = New System.Drawing.Size(44, 13)
        Me.labTimeSpan_Minutes.TabIndex = 0
        Me.labTimeSpan_Minutes.Text = "Minutes"
        Me.ToolTip.SetToolTip(Me.labTimeSpan_Minutes, "The number of minutes to wait")
        '
        'ctxTimeSpan_Presets
        '
        Me.ctxTimeSpan_Presets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxTimeSpan_Presets_01, Me.ctxTimeSpan_Presets_02, Me.ctxTimeSpan_Presets_03, Me.ctxTimeSpan_Presets_04, Me.ctxTimeSpan_Presets_05, Me.ctxTimeSpan_Presets_06, Me.ctxTimeSpan_Presets_07, Me.ctxTimeSpan_Presets_08})
        Me.ctxTimeSpan_Presets.Name = "ctxTimeSpan_Presets"
        Me.ctxTimeSpan_Presets.Size = New System.Drawing.Size(134, 180)
        '
        'ctxTimeSpan_Presets_01
        '
        Me.ctxTimeSpan_Presets_01.Name = "ctxTimeSpan_Presets_01"
        Me.ctxTimeSpan_Presets_01.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_01.Tag = "00:00:30"
        Me.ctxTimeSpan_Presets_01.Text = "30 Seconds"
        '
        'ctxTimeSpan_Presets_02
        '
        Me.ctxTimeSpan_Presets_02.Name = "ctxTimeSpan_Presets_02"
        Me.ctxTimeSpan_Presets_02.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_02.Tag = "00:01:00"
        Me.ctxTimeSpan_Presets_02.Text = "1 Minute"
        '
        'ctxTimeSpan_Presets_03
        '
        Me.ctxTimeSpan_Presets_03.Name = "ctxTimeSpan_Presets_03"
        Me.ctxTimeSpan_Presets_03.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_03.Tag = "00:05:00"
        Me.ctxTimeSpan_Presets_03.Text = "5 Minutes"
        '
        'ctxTimeSpan_Presets_04
        '
        Me.ctxTimeSpan_Presets_04.Name = "ctxTimeSpan_Presets_04"
        Me.ctxTimeSpan_Presets_04.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_04.Tag = "00:10:00"
        Me.ctxTimeSpan_Presets_04.Text = "10 Minutes"
        '
        'ctxTimeSpan_Presets_05
        '
        Me.ctxTimeSpan_Presets_05.Name = "ctxTimeSpan_Presets_05"
        Me.ctxTimeSpan_Presets_05.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_05.Tag = "00:30:00"
        Me.ctxTimeSpan_Presets_05.Text = "30 Minutes"
        '
        'ctxTimeSpan_Presets_06
        '
        Me.ctxTimeSpan_Presets_06.Name = "ctxTimeSpan_Presets_06"
        Me.ctxTimeSpan_Presets_06.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_06.Tag = "01:00:00"
        Me.ctxTimeSpan_Presets_06.Text = "1 Hour"
        '
        'ctxTimeSpan_Presets_07
        '
        Me.ctxTimeSpan_Presets_07.Name = "ctxTimeSpan_Presets_07"
        Me.ctxTimeSpan_Presets_07.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_07.Tag = "02:00:00"
        Me.ctxTimeSpan_Presets_07.Text = "2 Hours"
        '
        'ctxTimeSpan_Presets_08
        '
        Me.ctxTimeSpan_Presets_08.Name = "ctxTimeSpan_Presets_08"
        Me.ctxTimeSpan_Presets_08.Size = New System.Drawing.Size(133, 22)
        Me.ctxTimeSpan_Presets_08.Tag = "05:00:00"
        Me.ctxTimeSpan_Presets_08.Text = "5 Hours"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.Label1.Location = New System.Drawing.Point(13, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(334, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "The amount of time there has been no user-input until triggering"
        '
        'UserIdleTriggerSettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.panelTimeSpan)
        Me.Name = "UserIdleTriggerSettingsEditor"
        Me.Watermark = My.Resources.Resources.user_time_faded_35_
        Me.WatermarkOffset = New System.Drawing.Point(10, 10)
        Me.panelTimeSpan.ResumeLayout(False)
        Me.panelTimeSpan.PerformLayout()
        CType(Me.numTimeSpan_Seconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTimeSpan_Minutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTimeSpan_Hours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ctxTimeSpan_Presets.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panelTimeSpan As System.Windows.Forms.Panel
    Friend WithEvents numTimeSpan_Seconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTimeSpan_Minutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTimeSpan_Hours As System.Windows.Forms.NumericUpDown
    Friend WithEvents labTimeSpan_Hours As System.Windows.Forms.Label
    Friend WithEvents labTimeSpan_Seconds As System.Windows.Forms.Label
    Friend WithEvents labTimeSpan_Minutes As System.Windows.Forms.Label
    Friend WithEvents cmdTimeSpan_Presets As System.Windows.Forms.Button
    Friend WithEvents ctxTimeSpan_Presets As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxTimeSpan_Presets_01 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_02 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_03 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_04 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_05 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_06 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_07 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxTimeSpan_Presets_08 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

End Class
End Namespace
