Namespace Forms.Controls

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class ManagedMagnifier
        Inherits System.Windows.Forms.UserControl

        'UserControl overrides dispose to clean up the component list.
        <DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(disposing As Boolean)
            Try

                If disposing Then

                    If Not components Is Nothing Then

                        If Not _crosshairPen Is Nothing Then

                            _crosshairPen.Dispose()

                        End If

                        If Not _gridColorPen Is Nothing Then

                            _gridColorPen.Dispose()

                        End If

                        If Not _buffer Is Nothing Then

                            _buffer.Dispose()

                        End If

                        If Not tmrUpdateMagnifier Is Nothing Then

                            tmrUpdateMagnifier.Enabled = False

                        End If

                        components.Dispose()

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
            Me.tmrUpdateMagnifier = New System.Windows.Forms.Timer(Me.components)
            Me.SuspendLayout()
            '
            'tmrUpdateMagnifier
            '
            Me.tmrUpdateMagnifier.Interval = 16
            '
            'ManagedMagnifier
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Name = "ManagedMagnifier"
            Me.Size = New System.Drawing.Size(259, 175)
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents tmrUpdateMagnifier As System.Windows.Forms.Timer

    End Class

End Namespace
