Namespace Forms.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemMap
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    ' cleanup used resources
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)

        Try

            If disposing Then

                If Me._gridBorderPen IsNot Nothing AndAlso Me._gridBorderPen IsNot Pens.Black Then
                    Me._gridBorderPen.Dispose()
                End If

                If Me.backBuffer IsNot Nothing Then
                    Me.backBuffer.Dispose()
                End If

                ' dispose of components created at design time
                If components IsNot Nothing Then components.Dispose()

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
        'ItemMap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "ItemMap"
        Me.Size = New System.Drawing.Size(284, 130)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
