' Holds per-script settings: the source language and a list of namespace imports. The language
' picks which file extension and comment marker a Script returns, and both lookups throw for any
' value outside the two enum members.
Imports System.ComponentModel

Namespace Scripting

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.Scripting.ScriptProperties")>
    Public Class ScriptProperties

        Public Sub New()
        End Sub

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(ScriptLanguages), "VisualBasic")>
        Public Property Language As ScriptLanguages = ScriptLanguages.VisualBasic

        <Category("")>
        <Description("")>
        <Browsable(True)>
        Public Property [Imports] As New List(Of ScriptImport)

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Xml.Serialization.XmlType("FS.Plugins.Scripting.ScriptProperties.ScriptLanguages")>
        Public Enum ScriptLanguages
            CSharp
            VisualBasic
        End Enum

    End Class

End Namespace
