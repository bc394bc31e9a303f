' Empty base type for the settings objects that ProfileTriggerData stores.
Imports System.ComponentModel
Imports System.Xml.Serialization

<XmlType("FS.Plugins.TriggerSettings")>
<EditorBrowsable(EditorBrowsableState.Advanced)>
Public Class TriggerSettings


End Class
