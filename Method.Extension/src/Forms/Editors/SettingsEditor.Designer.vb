Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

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
        Me.chkIncludeFullStop = New System.Windows.Forms.CheckBox()
        Me.chkRemoveExtension = New System.Windows.Forms.CheckBox()
        Me.chkIgnoreExtensionless = New System.Windows.Forms.CheckBox()
        Me.labCatchAllDirectory = New System.Windows.Forms.Label()
        Me.txtCatchAllDirectory = New System.Windows.Forms.TextBox()
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.SuspendLayout()
        '
        'chkIncludeFullStop
        '
        Me.chkIncludeFullStop.AutoSize = True
        Me.chkIncludeFullStop.BackColor = System.Drawing.Color.Transparent
        Me.chkIncludeFullStop.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIncludeFullStop.Location = New System.Drawing.Point(15, 15)
        Me.chkIncludeFullStop.Name = "chkIncludeFullStop"
        Me.chkIncludeFullStop.Size = New System.Drawing.Size(300, 18)
        Me.chkIncludeFullStop.TabIndex = 0
        Me.chkIncludeFullStop.Text = "&Include the full-stop in the directory name (.txt rather than txt)"
        Me.ToolTip.SetToolTip(Me.chkIncludeFullStop, "&Include Full-stop|If enabled, the directory is named with the leading full-stop of the extension.")
        Me.chkIncludeFullStop.UseVisualStyleBackColor = False
        '
        'chkRemoveExtension
        '
        Me.chkRemoveExtension.AutoSize = True
        Me.chkRemoveExtension.BackColor = System.Drawing.Color.Transparent
        Me.chkRemoveExtension.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRemoveExtension.Location = New System.Drawing.Point(15, 39)
        Me.chkRemoveExtension.Name = "chkRemoveExtension"
        Me.chkRemoveExtension.Size = New System.Drawing.Size(300, 18)
        Me.chkRemoveExtension.TabIndex = 1
        Me.chkRemoveExtension.Text = "&Remove the extension from processed items"
        Me.ToolTip.SetToolTip(Me.chkRemoveExtension, "&Remove Extension|If enabled, the extension is removed from the name of each processed item.")
        Me.chkRemoveExtension.UseVisualStyleBackColor = False
        '
        'chkIgnoreExtensionless
        '
        Me.chkIgnoreExtensionless.AutoSize = True
        Me.chkIgnoreExtensionless.BackColor = System.Drawing.Color.Transparent
        Me.chkIgnoreExtensionless.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIgnoreExtensionless.Location = New System.Drawing.Point(15, 63)
        Me.chkIgnoreExtensionless.Name = "chkIgnoreExtensionless"
        Me.chkIgnoreExtensionless.Size = New System.Drawing.Size(300, 18)
        Me.chkIgnoreExtensionless.TabIndex = 2
        Me.chkIgnoreExtensionless.Text = "I&gnore items without an extension"
        Me.ToolTip.SetToolTip(Me.chkIgnoreExtensionless, "I&gnore Extensionless|If enabled, items without an extension are left unprocessed; otherwise they are placed in the catch-all directory.")
        Me.chkIgnoreExtensionless.UseVisualStyleBackColor = False
        '
        'labCatchAllDirectory
        '
        Me.labCatchAllDirectory.AutoSize = True
        Me.labCatchAllDirectory.BackColor = System.Drawing.Color.Transparent
        Me.labCatchAllDirectory.Location = New System.Drawing.Point(12, 94)
        Me.labCatchAllDirectory.Name = "labCatchAllDirectory"
        Me.labCatchAllDirectory.Size = New System.Drawing.Size(96, 13)
        Me.labCatchAllDirectory.TabIndex = 3
        Me.labCatchAllDirectory.Text = "&Catch-all Directory"
        '
        'txtCatchAllDirectory
        '
        Me.txtCatchAllDirectory.Location = New System.Drawing.Point(130, 91)
        Me.txtCatchAllDirectory.Name = "txtCatchAllDirectory"
        Me.txtCatchAllDirectory.Size = New System.Drawing.Size(200, 20)
        Me.txtCatchAllDirectory.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.txtCatchAllDirectory, "&Catch-all Directory|The directory that items without an extension are placed in.")
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtCatchAllDirectory)
        Me.Controls.Add(Me.labCatchAllDirectory)
        Me.Controls.Add(Me.chkIgnoreExtensionless)
        Me.Controls.Add(Me.chkRemoveExtension)
        Me.Controls.Add(Me.chkIncludeFullStop)
        Me.Name = "SettingsEditor"
        Me.Size = New System.Drawing.Size(500, 300)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkIncludeFullStop As System.Windows.Forms.CheckBox
    Friend WithEvents chkRemoveExtension As System.Windows.Forms.CheckBox
    Friend WithEvents chkIgnoreExtensionless As System.Windows.Forms.CheckBox
    Friend WithEvents labCatchAllDirectory As System.Windows.Forms.Label
    Friend WithEvents txtCatchAllDirectory As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx

End Class
End Namespace
