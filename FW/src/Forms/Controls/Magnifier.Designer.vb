Namespace Forms.Controls

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class Magnifier
        Inherits System.Windows.Forms.UserControl

        'UserControl overrides dispose to clean up the component list.
        <DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(disposing As Boolean)

            Try

                If disposing Then

                    If Not components Is Nothing Then

                        components.Dispose()
                        Uninitialize()

                    End If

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
        <DebuggerStepThrough()>
        Private Sub InitializeComponent()

            Me.components = New System.ComponentModel.Container
            Me.tmrUpdate = New System.Windows.Forms.Timer(components)
            Me.SuspendLayout()
            '
            'tmrUpdate
            '
            Me.tmrUpdate.Interval = 16
            '
            'Magnifier
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Name = "Magnifier"
            Me.Size = New System.Drawing.Size(250, 141)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents tmrUpdate As System.Windows.Forms.Timer

    End Class

End Namespace
