Namespace Forms.Controls.PopupContainers

    Partial Class BaseContainer
        Inherits System.Windows.Forms.UserControl

        'UserControl overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing Then
                    If Me.linearGradientBrush IsNot Nothing Then
                        Me.linearGradientBrush.Dispose()
                    End If
                    If components IsNot Nothing Then
                        components.Dispose()
                    End If
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Windows.Forms Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows.Forms Form Designer
        'It can be modified using the Windows.Forms Form Designer.  
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.SuspendLayout()
            '
            'BaseContainer
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.DoubleBuffered = True
            Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.Name = "BaseContainer"
            Me.Size = New System.Drawing.Size(249, 171)
            Me.ResumeLayout(False)

        End Sub

    End Class

End Namespace
