Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetroRadioButton
    Inherits RadioButton

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MetroBackend.RemoveSubscription(Me.Subscription)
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
        Me.SuspendLayout()
        '
        'MetroRadioButton
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Name = "MetroRadioButton"
        Me.Size = New System.Drawing.Size(191, 23)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
