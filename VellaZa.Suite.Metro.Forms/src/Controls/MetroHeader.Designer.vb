Namespace Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetroHeader

	Protected Overrides Sub Dispose(disposing As Boolean)
		Try
			If disposing Then
				If components IsNot Nothing Then
					MetroBackend.RemoveSubscription(Subscription)
					components.Dispose()
					stringFormat.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
	End Sub

End Class
End Namespace
