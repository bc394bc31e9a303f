Namespace Forms.Controls

Partial Class TextBoxEx
    Inherits System.Windows.Forms.TextBox

    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'TextBoxEx
        '
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ResumeLayout(False)

    End Sub

End Class

End Namespace
