Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetroRadioButton
	Inherits System.Windows.Forms.RadioButton

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MetroBackend.RemoveSubscription(Subscription)
		Try
			If disposing Then
				If colorRamp IsNot Nothing Then
					colorRamp.Dispose()
				End If
				If components IsNot Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	' NOTE: The following procedure is required by the Component Designer
	' It can be modified using the Component Designer.  
	' Do not modify it using the code editor.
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
