' Lets clicks on a Tabber's tabs reach the control at design time while other clicks stay with the
' designer; Initialize caches the control that GetHitTest reads.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms.Design
Imports System.Xml.Serialization
Imports FW.Forms.Controls.Metro
Namespace Forms.Controls.Design
	''' <summary>
	''' A <see cref="ControlDesigner" /> for <see cref="Tabber" /> controls.
	''' </summary>
	<XmlType("VellaZa.Framework.Forms.Controls.Design.TabberDesigner")>
	Public Class TabberDesigner
		Inherits ControlDesigner

		Private _tabber As Tabber

		Public Overrides Sub Initialize(ByVal component As IComponent)
			MyBase.Initialize(component)

			_tabber = DirectCast(Control, Tabber)
		End Sub

		''' <summary>
		''' The point arrives in screen coordinates, so it is converted to client coordinates before
		''' the tab lookup; True hands the mouse to the control.
		''' </summary>
		Protected Overrides Function GetHitTest(ByVal point As Point) As Boolean
			Return _tabber.GetTabAtPoint(_tabber.PointToClient(point)) IsNot Nothing
		End Function
	End Class
End Namespace
