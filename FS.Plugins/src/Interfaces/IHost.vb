' Declares the callbacks a host offers plugins and triggers: showing a Windows Forms message box
' and writing a typed log entry.
#Region " Imports "

Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Xml.Serialization

#End Region

Namespace Interfaces

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("FS.Plugins.Interfaces.IHost")>
  Public Interface IHost

    Sub MessageBox(ByVal text As String, ByVal caption As String, ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon)

    Sub Log(ByVal type As LogItem.LogType, ByVal text As String)

  End Interface

End Namespace
