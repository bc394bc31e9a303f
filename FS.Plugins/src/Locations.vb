' Groups constant locations into nested classes; Paths and Files are empty, and Web holds a single
' documentation address constant.
Imports System.Xml.Serialization

<XmlType("FS.Plugins.Locations")> _
Public Class Locations
    <XmlType("FS.Plugins.Locations.Paths")> _
    Public Class Paths

    End Class

    <XmlType("FS.Plugins.Locations.Files")> _
    Public Class Files

    End Class

    <XmlType("FS.Plugins.Locations.Web")> _
    Public Class Web
        Public Const DOCUMENTATION_REGEX_TESTER As String = "https://docs.example/documentation/usage/regex-tester"

    End Class

End Class
