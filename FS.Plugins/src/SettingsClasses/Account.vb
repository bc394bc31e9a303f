' Stores an account's API key, email and Guid string. Each new instance gets a freshly generated
' Guid in its constructor.
Imports System.ComponentModel

Namespace SettingsClasses

    ''' <summary>
    ''' Represents the user account usage in File Sieve.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Account")>
    Public Class Account

        Public Sub New()
            'assign guid
            _Guid = System.Guid.NewGuid.ToString
        End Sub

        <Category("")>
        <Description("")>
        <Browsable(True), DefaultValue("")>
        Public Property ApiKey As String = ""

        <Category("")>
        <Description("")>
        <Browsable(True), DefaultValue("")>
        Public Property Guid As String = ""

        <Category("")>
        <Description("")>
        <Browsable(True), DefaultValue("")>
        Public Property Email As String = ""

    End Class

End Namespace
