Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetroTrackBar
    Inherits MetroBaseLabelControl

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

    'NOTE: The following procedure is required by the Control Designer
    'It can be modified using the Control Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ctxMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxMenu_SetToMinimum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenu_SetToMaximum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxMenu.SuspendLayout
        Me.SuspendLayout
        '
        'ctxMenu
        '
        Me.ctxMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxMenu_SetToMinimum, Me.ctxMenu_SetToMaximum})
        Me.ctxMenu.Name = "ctxMenu"
        Me.ctxMenu.Size = New System.Drawing.Size(162, 48)
        '
        'ctxMenu_SetToMinimum
        '
        Me.ctxMenu_SetToMinimum.Name = "ctxMenu_SetToMinimum"
        Me.ctxMenu_SetToMinimum.Size = New System.Drawing.Size(161, 22)
        Me.ctxMenu_SetToMinimum.Text = "Set to Minimum"
        '
        'ctxMenu_SetToMaximum
        '
        Me.ctxMenu_SetToMaximum.Name = "ctxMenu_SetToMaximum"
        Me.ctxMenu_SetToMaximum.Size = New System.Drawing.Size(161, 22)
        Me.ctxMenu_SetToMaximum.Text = "Set to Maximum"
        '
        'MetroTrackBar
        '
        Me.AllowFormDrag = false
        Me.ContextMenuStrip = Me.ctxMenu
        Me.Font = New System.Drawing.Font("Segoe UI", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Name = "MetroTrackBar"
        Me.Size = New System.Drawing.Size(273, 24)
        Me.ctxMenu.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents ctxMenu As ContextMenuStrip
    Friend WithEvents ctxMenu_SetToMinimum As ToolStripMenuItem
    Friend WithEvents ctxMenu_SetToMaximum As ToolStripMenuItem
End Class
End Namespace
