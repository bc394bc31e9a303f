Namespace Forms.Controls

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class ListView
        Inherits System.Windows.Forms.ListView

        'Control overrides dispose to clean up the component list.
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

        'Required by the Windows Form Designer
        Private components As System.ComponentModel.IContainer

        'NOTE: The following procedure is required by the Windows Form Designer
        'It can be modified using the Windows Form Designer.
        'Do not modify it using the code editor.
        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()

            Me.components = New System.ComponentModel.Container()

            Me.tmrItemHover = New System.Windows.Forms.Timer(Me.components)

            Me.SuspendLayout()
            '
            'tmrItemHover
            '
            Me.tmrItemHover.Interval = 400
            '
            'ListView
            '
            Me.ResumeLayout(False)

        End Sub

        Friend WithEvents tmrItemHover As System.Windows.Forms.Timer

    End Class

End Namespace
