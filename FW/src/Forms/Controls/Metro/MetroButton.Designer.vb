Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MetroButton
    Inherits System.Windows.Forms.Button

#Region "Disposing"

    Protected Overrides Sub Dispose(disposing As Boolean)
        MetroBackend.RemoveSubscription(Subscription)
        If _metroForm IsNot Nothing AndAlso _addedAsFormDragger Then RemoveHandler _metroForm.WindowActivityChanged, AddressOf MetroForm_WindowActivityChanged
        Try
            If disposing AndAlso (components IsNot Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'MetroButton
        '
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UseVisualStyleBackColor = False
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
End Namespace
