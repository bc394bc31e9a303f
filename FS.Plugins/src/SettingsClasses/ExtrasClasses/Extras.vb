' Groups settings for two tools: a regex editor's match and replace test text, and a
' file-attributes tool's list of files. Both tool objects and the file list are created on
' construction, so they start non-null.
Imports System.ComponentModel

Namespace SettingsClasses.ExtrasClasses

    ''' <summary>
    ''' Represents the "extras" tools in File Sieve.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.ExtrasClasses.Extras")>
    Public Class Extras

        Public Sub New()
        End Sub


        ''' <summary>
        ''' RegexEditor tool.
        ''' </summary>
        <Category("Behavior")>
        <Description("")>
        <Browsable(True)>
        Public Property RegexEditor As New RegexEditor

        ''' <summary>
        ''' File Attributes tool.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        Public Property FileAttributes As New FileAttributes

    End Class

    ''' <summary>
    ''' Represents the file attributes tool of File Sieve.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.ExtrasClasses.FileAttributes")>
    Public Class FileAttributes

        Public Sub New()
        End Sub


        <Category("Behavior")>
        <Description("")>
        <Browsable(True)>
        Public Property Files As New List(Of String)

        ''' <summary>
        ''' XmlSerializer and designers follow the ShouldSerialize naming pattern. This method means
        ''' Files is written only when it holds at least one path. A null or empty list is left out.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced), Browsable(False)>
        Public Function ShouldSerializeFiles() As Boolean
            Return (Me.Files IsNot Nothing AndAlso Me.Files.Count > 0)
        End Function

    End Class

    ''' <summary>
    ''' Represents the File Sieve Regex Editor.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.ExtrasClasses.RegexEditor")>
    Public Class RegexEditor

        Public Sub New()
        End Sub

        <Category("Behavior")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(String), Nothing)>
        Public Property MatchTestData As String

        <Category("Behavior")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(String), Nothing)>
        Public Property ReplaceTestData As String

    End Class

End Namespace
