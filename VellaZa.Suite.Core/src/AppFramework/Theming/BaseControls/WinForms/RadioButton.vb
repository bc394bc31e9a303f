Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms

	''' <summary>
	''' Represents the RadioButton control.
	''' </summary>
	<Serializable()> _
	<XmlType("AppFramework.Theming.BaseControls.WinForms.RadioButton")> _
	Public Class RadioButton
		Inherits BaseButtonControl

		Public Sub New()
			MyBase.New(GetType(System.Windows.Forms.RadioButton), My.Resources._16_VSToolBox2017_RadioButton)
			_origin = Origins.WinForms
			' Transparent, so the button shows its container's background.
			Me.BackColor = Color.Transparent
			Me.ForeColor = SystemColors.ControlText
		End Sub

		''' <summary>
		''' Applies this data to the specified control object.
		''' </summary>
		''' <param name="control">The control to apply values to.</param>
		Public Overrides Sub Apply(control As Object)
			MyBase.Apply(control)

			' The cast fails for anything but a WinForms RadioButton. No properties beyond the
			' base ones are applied.
			Dim typedControl = CType(control, System.Windows.Forms.RadioButton)
		End Sub

	End Class

End Namespace
