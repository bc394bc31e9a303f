' Declares an empty class with a fixed XML serialization type name.
Imports System.Xml.Serialization

Namespace Security.Cryptography
''' <summary>
''' XmlSerializer uses this name instead of the class's own type name.
''' </summary>
<XmlType("VellaZa.Framework.Security.Cryptography.xxHash")> _
Public Class xxHash
End Class
End Namespace
