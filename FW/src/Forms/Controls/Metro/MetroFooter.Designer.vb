Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetroFooter
    Inherits Panel

    'Panel overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MetroBackend.RemoveSubscription(Me.Subscription)
        Try
            If disposing AndAlso Me.components IsNot Nothing Then
                Me.components.Dispose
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
        Me.SuspendLayout
        '
        'MetroFooter
        '
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Size = New System.Drawing.Size(355, 33)
        Me.ResumeLayout(false)

    End Sub
End Class
End Namespace
