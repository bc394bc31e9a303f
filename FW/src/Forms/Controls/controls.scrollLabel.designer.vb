Namespace Forms.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScrollLabel
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                If brushFadeStart IsNot Nothing Then brushFadeStart.Dispose()
                If brushFadeEnd IsNot Nothing Then brushFadeEnd.Dispose()
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tmrScroll = New System.Windows.Forms.Timer(Me.components)
        Me.txtViewer = New System.Windows.Forms.TextBox()
        Me.ctxScrollLabel = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxScrollLabel_CopyToClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxScrollLabel.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrScroll
        '
        Me.tmrScroll.Interval = 60
        '
        'txtViewer
        '
        Me.txtViewer.BackColor = System.Drawing.SystemColors.Window
        Me.txtViewer.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtViewer.Location = New System.Drawing.Point(3, 3)
        Me.txtViewer.Multiline = True
        Me.txtViewer.Name = "txtViewer"
        Me.txtViewer.ReadOnly = True
        Me.txtViewer.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtViewer.Size = New System.Drawing.Size(100, 47)
        Me.txtViewer.TabIndex = 1
        Me.txtViewer.Visible = False
        '
        'ctxScrollLabel
        '
        Me.ctxScrollLabel.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxScrollLabel_CopyToClipboard})
        Me.ctxScrollLabel.Name = "ctxScrollLabel"
        Me.ctxScrollLabel.Size = New System.Drawing.Size(172, 26)
        '
        'ctxScrollLabel_CopyToClipboard
        '
        Me.ctxScrollLabel_CopyToClipboard.Image = My.Resources.Resources.copy
        Me.ctxScrollLabel_CopyToClipboard.Name = "ctxScrollLabel_CopyToClipboard"
        Me.ctxScrollLabel_CopyToClipboard.Size = New System.Drawing.Size(171, 22)
        Me.ctxScrollLabel_CopyToClipboard.Text = "Copy to Clipboard"
        '
        'ScrollLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ContextMenuStrip = Me.ctxScrollLabel
        Me.Controls.Add(Me.txtViewer)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "ScrollLabel"
        Me.Size = New System.Drawing.Size(352, 195)
        Me.ctxScrollLabel.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tmrScroll As System.Windows.Forms.Timer
    Friend WithEvents txtViewer As System.Windows.Forms.TextBox
    Friend WithEvents ctxScrollLabel As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxScrollLabel_CopyToClipboard As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
