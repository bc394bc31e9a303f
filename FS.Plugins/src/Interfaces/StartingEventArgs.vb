Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Interfaces
''' <summary>
''' Provides properties and methods for Control.IStarting instances.
''' </summary>
''' <remarks>Used for internal plugin purposes. For third-party development, use the analogous properties/methods found in Control.IStarting.</remarks>
<XmlType("FS.Plugins.Interfaces.StartingEventArgs")>
<EditorBrowsable(EditorBrowsableState.Advanced)>
Public Class StartingEventArgs : Inherits EventArgs
	''' <summary>
	''' Holds the cancel request; the constructor supplies only its starting value, which handlers
	''' may change.
	''' </summary>
	Public Property Cancel As Boolean

	Public Sub New(ByVal cancel As Boolean)
		Me.Cancel = cancel
	End Sub

End Class
End Namespace
