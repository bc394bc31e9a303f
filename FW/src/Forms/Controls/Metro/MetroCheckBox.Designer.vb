Namespace Forms.Controls.Metro
	<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
	Partial Class MetroCheckBox

		Protected Overrides Sub Dispose(disposing As Boolean)
			MetroBackend.RemoveSubscription(Me.Subscription)
			Try
				If disposing Then
					If Me.colorRamp IsNot Nothing Then Me.colorRamp.Dispose()
					If (Me.components IsNot Nothing) Then Me.components.Dispose()
				End If
			Finally
				MyBase.Dispose(disposing)
			End Try
		End Sub

		Private components As System.ComponentModel.IContainer

		<DebuggerStepThrough>
		Private Sub InitializeComponent()
			Me.SuspendLayout()
			' 
			' MetroCheckBox
			' 
			Me.BackColor = Color.Transparent
			Me.Font = New Font("Segoe UI", 8.25F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
			Me.Size = New Size(138, 22)
			Me.UseVisualStyleBackColor = False
			Me.ResumeLayout(False)

		End Sub

	End Class
End Namespace
