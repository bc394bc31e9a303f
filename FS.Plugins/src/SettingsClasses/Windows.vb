' An empty XML-serializable settings type with a fixed XML type name.
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace SettingsClasses
<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
<XmlType("FS.Plugins.SettingsClasses.Windows")> _
Public Class Windows

End Class
End Namespace
