Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace AppFramework.Theming.BaseControls.WinForms

	''' <summary>
	''' Represents the RichTextBox control.
	''' </summary>
	<Serializable()> _
	<XmlType("AppFramework.Theming.BaseControls.WinForms.RichTextBox")> _
	Public Class RichTextBox
		Inherits BaseControl

		Public Sub New()
			MyBase.New(GetType(System.Windows.Forms.RichTextBox), My.Resources._16_VSToolBox2017_RichTextBox)
			_origin = Origins.WinForms
			' RichTextBox does not accept a transparent BackColor, so transparency is turned off
			' for it.
			Me.SupportsTransparency = False
			Me.BackColor = SystemColors.Window
			Me.ForeColor = SystemColors.WindowText
		End Sub

		''' <summary>
		''' Applies this data to the specified control object.
		''' </summary>
		''' <param name="control">The control to apply values to.</param>
		Public Overrides Sub Apply(control As Object)
			MyBase.Apply(control)

			Dim typedControl = CType(control, System.Windows.Forms.RichTextBox)
		End Sub

		Public Overrides Function CreateEditorInstance(editorSize As System.Drawing.Size) As System.Windows.Forms.Control
			MyBase.CreateEditorInstance(editorSize)
			' The base call creates the editor instance, and its size is then set to the requested
			' size.
			_editorControlInstance.Size = editorSize
			Return Me.EditorControlInstance
		End Function

	End Class

End Namespace
