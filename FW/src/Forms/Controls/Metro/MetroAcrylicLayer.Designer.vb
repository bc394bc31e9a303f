Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetroAcrylicLayer
    Inherits System.Windows.Forms.Panel

    'Control overrides dispose to clean up the component list.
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

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.labAntiFlicker = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'labAntiFlicker
        '
        Me.labAntiFlicker.AutoSize = True
        Me.labAntiFlicker.Dock = System.Windows.Forms.DockStyle.Fill
        Me.labAntiFlicker.Location = New System.Drawing.Point(0, 0)
        Me.labAntiFlicker.Name = "labAntiFlicker"
        Me.labAntiFlicker.Size = New System.Drawing.Size(100, 23)
        Me.labAntiFlicker.TabIndex = 0
        Me.labAntiFlicker.Text = "Label1"
        '
        'MetroAcrylicLayer
        '
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents labAntiFlicker As Label
End Class
End Namespace
