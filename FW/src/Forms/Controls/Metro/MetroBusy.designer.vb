Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.DefaultProperty("Style")> _
<Global.System.ComponentModel.DefaultEvent("MouseUp")> _
<Global.System.ComponentModel.ToolboxItem(True)> _
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroBusy")> _
Partial Class MetroBusy
    Inherits MetroBaseControl

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the component designer
    'It can be modified using the component designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
		components = New System.ComponentModel.Container()
		tmrAnimate = New System.Windows.Forms.Timer(components)
		SuspendLayout()
		' 
		' MetroBusy
		' 
		AutoScaleDimensions = New SizeF(6F, 13F)
		AutoScaleMode = AutoScaleMode.Font
		Name = "MetroBusy"
		Size = New Size(40, 40)
		ResumeLayout(False)
	End Sub

	Friend WithEvents tmrAnimate As Timer

End Class
End Namespace
