Imports System.ComponentModel
Imports FW.ExtensionMethods

Namespace Scripting

    ''' <summary>
    ''' Holds one script's name, text, identifier and language settings. It is saved as indented
    ''' JSON, and the file extension depends on the language.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.Scripting.Script")>
    Public Class Script

        ''' <summary>
        ''' GetScriptExtension returns these values, so changing one changes the extension used for
        ''' every later save in that language.
        ''' </summary>
        Public Const FILE_CS_EXTENSION As String = "fcx"
        Public Const FILE_VB_EXTENSION As String = "fvx"
        Public Const CS_COMMENT As String = "//"
        Public Const VB_COMMENT As String = "'"

        ''' <summary>
        ''' Each new instance gets a fresh GUID. XmlSerializer builds objects through this
        ''' constructor and then assigns stored values, so a stored Guid replaces the fresh one.
        ''' </summary>
        Public Sub New()
            'assign guid
            _Guid = System.Guid.NewGuid.ToString
        End Sub

        <Category("")>
        <Description("")>
        <Browsable(True), DefaultValue("")>
        Public Property Name As String = ""

        <Category("")>
        <Description("")>
        <Browsable(True), DefaultValue("")>
        Public Property Text As String = ""

        <Category("")>
        <Description("")>
        <Browsable(True), DefaultValue("")>
        Public Property Guid As String = ""

        <Category("")>
        <Description("")>
        <Browsable(True)>
        Public Property Properties As New ScriptProperties

        ''' <summary>
        ''' Returns the Xml serialization option of this class.
        ''' </summary>
        Public Function ShouldSerializeProperties() As Boolean
            ' Properties is created on construction, so this is False only after it has been set
            ' to Nothing. The element is then left out of the XML.
            Return Me.Properties IsNot Nothing
        End Function

        ''' <summary>
        ''' Returns the file extension of the current <see cref="ScriptProperties.Language"/> (after <see cref="Properties"/> are resolved).
        ''' </summary>
        Public Function GetScriptExtension() As String
            ' A Language value that is not a defined member, such as an integer cast to 2, throws
            ' here instead of falling back to a default.
            Select Case Me.Properties.Language
                Case ScriptProperties.ScriptLanguages.CSharp : Return Script.FILE_CS_EXTENSION
                Case ScriptProperties.ScriptLanguages.VisualBasic : Return Script.FILE_VB_EXTENSION
                Case Else : Throw New InvalidOperationException($"Unknown language specified: {Me.Properties.Language.ToString}")
            End Select
        End Function

        ''' <summary>
        ''' Returns the line comment Start marker that begins a comment.
        ''' </summary>
        Public Function GetCommentStart() As String
            Select Case Me.Properties.Language
                Case ScriptProperties.ScriptLanguages.CSharp : Return CS_COMMENT
                Case ScriptProperties.ScriptLanguages.VisualBasic : Return VB_COMMENT
                Case Else : Throw New InvalidOperationException($"Unknown language specified: {Me.Properties.Language.ToString}")
            End Select
        End Function

        ''' <summary>
        ''' Saves the current <see cref="Script"/> to a file using either <see cref="Script.FILE_CS_EXTENSION"/> or <see cref="Script.FILE_VB_EXTENSION"/>, depending on <see cref="Properties"/>.<see cref="ScriptProperties.Language"/> <see cref="ScriptProperties.ScriptLanguages"/>.
        ''' </summary>
        ''' <param name="fileName">Full path of the file.</param>
        ''' <returns><see cref="ValueTuple"/> of Boolean and String, representing Success and Exception message.</returns>
        Public Function Save(ByVal fileName As String) As (Boolean, String)
            ' Writes indented JSON. ScriptItem.Load reads it back with options None.
            Return Me.SaveAsJson(fileName, FW.IO.File.Serializer.SerializerOptions.Indented)
        End Function

    End Class

    ''' <summary>
    ''' Contains import information.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.Scripting.ScriptImport")>
    Public Class ScriptImport

        <Category("")>
        <Description("")>
        <Browsable(True), DefaultValue("")>
        Public Property [Namespace] As String = ""

    End Class

End Namespace
