Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports System.Runtime.Serialization
Imports VellaZa.Suite.FileSystem.IO.File.Serializer
Imports VellaZa.Suite.Controls.ExtensionMethods
Imports VellaZa.Suite.Controls.ExtensionMethodsStringEmpty

Namespace AppFramework.Languages
''' <summary>
''' A language pack: name and author details plus two string maps. Messages are keyed "Category.Key"
''' and dialogs are keyed by a control's full path. Stored as JSON.
''' </summary>
Public NotInheritable Class Language

    Public Sub New(item As FileSystem.IO.Directory.FileItems.FileItem)
        _fileItem = item
        _messages = New Dictionary(Of String, String)
        _dialogs = New Dictionary(Of String, String)
    End Sub
    ''' <summary>
    ''' Like the other constructor, this starts with empty maps so the Add methods have somewhere to
    ''' write. FileItem stays unset until Load assigns it.
    ''' </summary>
    Public Sub New()
        _messages = New Dictionary(Of String, String)
        _dialogs = New Dictionary(Of String, String)
    End Sub

#Region " Properties "

    ''' <summary>
    ''' Not written to the file; Load sets it from where the pack was read.
    ''' </summary>
    <XmlIgnore, JsonIgnore, IgnoreDataMember>
    Public ReadOnly Property FileItem As FileSystem.IO.Directory.FileItems.FileItem
        Get
            Return _fileItem
        End Get
    End Property
    Dim _fileItem As FileSystem.IO.Directory.FileItems.FileItem

    <Category(""),
     DefaultValue(""),
     Description(""),
     Browsable(True)>
    Public Property Name As String = ""

    <Category(""),
     DefaultValue(""),
     Description(""),
     Browsable(True)>
    Public Property NameNative As String = ""

    <Category(""),
     DefaultValue(""),
     Description(""),
     Browsable(True)>
    Public Property NameCode As String = ""

    <Category(""),
     DefaultValue(""),
     Description(""),
     Browsable(True)>
    Public Property Author As String = ""

    <Category(""),
     DefaultValue(""),
     Description(""),
     Browsable(True)>
    Public Property AuthorWebsite As String = ""

    <Category(""),
     DefaultValue(GetType(Dictionary(Of String, String)), Nothing),
     Description(""),
     Browsable(True)>
    Public Property Dialogs As Dictionary(Of String, String)
        Get
            Return _dialogs
        End Get
        Set(value As Dictionary(Of String, String))
            _dialogs = value
        End Set
    End Property
    Dim _dialogs As Dictionary(Of String, String)


    <Category(""),
     DefaultValue(GetType(Dictionary(Of String, String)), Nothing),
     Description(""),
     Browsable(True)>
    Public Property Messages As Dictionary(Of String, String)
        Get
            Return _messages
        End Get
        Set(value As Dictionary(Of String, String))
            _messages = value
        End Set
    End Property
    Dim _messages As Dictionary(Of String, String)

#End Region

#Region " Functions "

    ''' <summary>
    ''' Adds a translated message text to the message dictionary. A <paramref name="category"/> and <paramref name="key"/> can be used of grouping the messages to better identify them.
    ''' A tipical translation key with category would look something as formwhat like this: "Error.S0123"
    ''' </summary>
    ''' <param name="category"></param>
    ''' <param name="key"></param>
    ''' <param name="text"></param>
    Public Sub AddMessage(category As String, key As String, text As String)
        ' Dictionary.Add throws on a duplicate key. Category "Error" with key "S0123" gives
        ' "Error.S0123", and "A.B" with "C" collides with "A" with "B.C".
        _messages.Add($"{category}.{key}", text)
    End Sub
    ''' <summary>
    ''' Adds a control translation text to the dialogs dictionary. The <paramref name="text"/> value is a speciall case, when passed as empty (by defualt) the Control's .Text property will be used for the translation text.
    ''' When specified, this parameter will be used as the translated string. In some cases, this might be usefull.
    ''' </summary>
    ''' <param name="ctrl"></param>
    ''' <param name="text"></param>
    Public Sub AddDialog(ctrl As Windows.Forms.Control, Optional text As String = "")
        Dim fullPath As String = ctrl.GetFullPath()
        ' An empty control Text is only rejected when no text is supplied.
        If fullPath.IsEmpty Then Throw New InvalidOperationException("Unable to determine the control's full path.")
        If text.IsEmpty() AndAlso ctrl.Text.IsEmpty Then Throw New InvalidOperationException("The control has an empty .Text property.")

        ' A second entry for the same control path throws.
        _dialogs.Add(fullPath, If(text.IsEmpty(), ctrl.Text, text))
    End Sub
    Public Sub AddDialog(form As Windows.Forms.Form)
    End Sub
    Public Function GetMessage(category As String, key As String, Optional [default] As String = "") As String
        ' A missing key returns the caller's default, an empty string unless one is given.
        If Not _messages.ContainsKey($"{category}.{key}") Then Return [default]
        Return _messages.Item($"{category}.{key}")
    End Function
    Public Function GetDialog(ctrl As Windows.Forms.Control, Optional [default] As String = "") As String
        Return ""
    End Function

#End Region
#Region " Serialization "
    Public Shared Function Load(fileItem As FileSystem.IO.Directory.FileItems.FileItem) As Language
        ' When LoadJson returns Nothing, no FileItem is attached and Nothing is returned.
        Dim result As Language = LoadJson(Of Language)(fileItem.PathAndFilename, SerializerOptions.None)
        If result IsNot Nothing Then result._fileItem = fileItem
        Return result
    End Function
    Public Shared Function Load(fileName As String) As Language
        ' Built before reading so it can be attached to the loaded result.
        Dim item As New FileSystem.IO.Directory.FileItems.FileItem(fileName)

        Dim result As Language = LoadJson(Of Language)(fileName, SerializerOptions.None)
        If result IsNot Nothing Then result._fileItem = item
        Return result
    End Function
    Public Sub Save(Optional fileName As String = Nothing)
        ' Without a file name, the pack is saved back to the file it was loaded from.
        If fileName.IsEmpty() Then fileName = _fileItem.PathAndFilename
        SaveJson(Me, fileName, SerializerOptions.Indented)
    End Sub

#End Region

    Public Overrides Function ToString() As String
        If Not _name.IsNotEmpty() Then Return MyBase.ToString()
        Return _name
    End Function

End Class
End Namespace
