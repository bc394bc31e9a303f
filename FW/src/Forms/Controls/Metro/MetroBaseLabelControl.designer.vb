Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(False)> _
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroBaseLabelControl")> _
Partial Class MetroBaseLabelControl
	Inherits System.Windows.Forms.Label

	'UserControl overrides dispose to clean up the component list.
	' Unregister from central subscription list
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MetroBackend.RemoveSubscription(Me.Subscription)
		Try
			If disposing Then
				If Not (components Is Nothing) Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Control Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the component designer
	'It can be modified using the component designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		SuspendLayout()
		' 
		' MetroBaseLabelControl
		' 
		Name = "MetroBaseLabelControl"
		Size = New Size(154, 26)
		ResumeLayout(False)
	End Sub

End Class
End Namespace
