Namespace Controls.Internal

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class ListView
        Inherits System.Windows.Forms.ListView

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            Me.components = New System.ComponentModel.Container()
            Me.tmrItemHover = New System.Windows.Forms.Timer(Me.components)
            Me.SuspendLayout()
            '
            'tmrItemHover
            '
            Me.tmrItemHover.Interval = 400
            Me.ResumeLayout(False)
        End Sub

        Friend WithEvents tmrItemHover As System.Windows.Forms.Timer

    End Class

End Namespace
