Imports System.ComponentModel

Namespace SettingsClasses

    ''' <summary>
    ''' Represents the startup form in File Sieve.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Startup")>
    Public Class Startup

        ''' <summary>
        ''' Declares no members, so it serializes as an empty element.
        ''' </summary>
        Public Sub New()
        End Sub

    End Class

End Namespace
