Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsEditor
  Inherits FS.Plugins.Forms.Editors.SettingsEditor

  'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.cmdEditor = New System.Windows.Forms.Button()
        Me.labIntroduction = New System.Windows.Forms.Label()
        Me.labPresetsUpdated = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'cmdEditor
        '
        Me.cmdEditor.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdEditor.Location = New System.Drawing.Point(143, 145)
        Me.cmdEditor.Name = "cmdEditor"
        Me.cmdEditor.Size = New System.Drawing.Size(214, 27)
        Me.cmdEditor.TabIndex = 0
        Me.cmdEditor.Text = "Open the Classification &Editor..."
        Me.cmdEditor.UseVisualStyleBackColor = True
        '
        'labIntroduction
        '
        Me.labIntroduction.BackColor = System.Drawing.Color.Transparent
        Me.labIntroduction.ForeColor = System.Drawing.SystemColors.ControlText
        Me.labIntroduction.Location = New System.Drawing.Point(12, 12)
        Me.labIntroduction.Name = "labIntroduction"
        Me.labIntroduction.Size = New System.Drawing.Size(476, 115)
        Me.labIntroduction.TabIndex = 14
        Me.labIntroduction.Text = resources.GetString("labIntroduction.Text")
        Me.labIntroduction.UseMnemonic = False
        '
        'labPresetsUpdated
        '
        Me.labPresetsUpdated.BackColor = System.Drawing.Color.Transparent
        Me.labPresetsUpdated.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labPresetsUpdated.Location = New System.Drawing.Point(12, 231)
        Me.labPresetsUpdated.Name = "labPresetsUpdated"
        Me.labPresetsUpdated.Size = New System.Drawing.Size(476, 81)
        Me.labPresetsUpdated.TabIndex = 15
        Me.labPresetsUpdated.Text = resources.GetString("labPresetsUpdated.Text")
        Me.labPresetsUpdated.UseMnemonic = False
        Me.labPresetsUpdated.Visible = False
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.labPresetsUpdated)
        Me.Controls.Add(Me.cmdEditor)
        Me.Controls.Add(Me.labIntroduction)
        Me.Name = "SettingsEditor"
        Me.Watermark = My.Resources.text_tree_faded
        Me.WatermarkOffset = New System.Drawing.Point(-9, 0)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdEditor As System.Windows.Forms.Button
  Friend WithEvents labIntroduction As System.Windows.Forms.Label
  Friend WithEvents labPresetsUpdated As System.Windows.Forms.Label
End Class
End Namespace
