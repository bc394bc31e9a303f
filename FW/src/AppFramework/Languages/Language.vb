' Represents one translation set: descriptive data (name, native name, code, version, author) plus
' two lists of TranslatedString entries. Messages are looked up by category and key, and dialog
' texts are keyed by a control's full path. Instances are read from and written to JSON through
' FW.IO.File.Serializer. Load attaches the source FileItem after deserializing because that
' property is excluded from JSON, and Save falls back to that file's path when no filename is
' given. AddMessage and AddDialog append entries, while GetMessage searches case-insensitively and
' falls back to a default text.
Imports FW.ExtensionMethods
Imports FW.IO
Imports FW.IO.Directory.FileItems
Imports FW.IO.File
Imports FW.Serialization
Imports Newtonsoft.Json

Namespace AppFramework.Languages
''' <summary>
''' Gives the XML serializer a fixed type name for this class, whatever its CLR namespace.
''' </summary>
<System.Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Languages.Language")>
Public NotInheritable Class Language

#Region "Constructors"
    ''' <summary>
    ''' A file-based constructor
    ''' </summary>
    Public Sub New(item As FileItem)
        ' _FileItem is the implicit backing field of the read-only FileItem property, so only code
        ' inside this class can assign it.
        _FileItem = item
        ' Both lists are created here because AddMessage, AddDialog and GetMessage use them
        ' without a null check.
        _Messages = New List(Of TranslatedString)
        _Dialogs = New List(Of TranslatedString)
    End Sub

    ''' <summary>
    ''' A no-file constructor
    ''' </summary>
    Public Sub New()
        ' FileItem stays Nothing here, so Save on such an instance needs an explicit filename,
        ' since its fallback reads _FileItem.
        _Messages = New List(Of TranslatedString)
        _Dialogs = New List(Of TranslatedString)
    End Sub
#End Region


    ''' <summary>
    ''' The base file that was used to initialize this object, if file-based.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    <JsonIgnore()>
    Public ReadOnly Property FileItem As FileItem

#Region "Definition Properties"

    Private _Name As String = ""
    ''' <summary>
    ''' The name of this language.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property Name As String
        Get
            Return _Name
        End Get
        Set(value As String)
            _Name = value
        End Set
    End Property

    Private _NameNative As String = ""
    ''' <summary>
    ''' The native name of this language.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property NameNative As String
        Get
            Return _NameNative
        End Get
        Set(value As String)
            _NameNative = value
        End Set
    End Property

    Private _NameCode As String = ""
    ''' <summary>
    ''' The code of this language.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property NameCode As String
        Get
            Return _NameCode
        End Get
        Set(value As String)
            _NameCode = value
        End Set
    End Property

    Private _Version As New Version(1, 0, 0, 0)
    ''' <summary>
    ''' The version of this language file.
    ''' </summary>
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("The version of the language file. This should be updated whenever a " &
                                "change is made to the language's translation so the host application " &
                                "knows if it is the latest version.")>
    <ComponentModel.Browsable(True)>
    Public Property Version As Version
        Get
            Return _Version
        End Get
        Set(value As Version)
            _Version = value
        End Set
    End Property

    Private _Author As String = ""
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property Author As String
        Get
            Return _Author
        End Get
        Set(value As String)
            _Author = value
        End Set
    End Property

    Private _AuthorWebsite As String = ""
    <ComponentModel.Category("Behavior")>
    <ComponentModel.DefaultValue("")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property AuthorWebsite As String
        Get
            Return _AuthorWebsite
        End Get
        Set(value As String)
            _AuthorWebsite = value
        End Set
    End Property
#End Region

#Region "Dialogs"

    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <ComponentModel.Browsable(False)>
    Public Function ShouldSerializeDialogs() As Boolean
        ' Json.NET finds this method by its name pattern; returning False for Nothing or an empty
        ' list leaves Dialogs out of the saved file.
        Return _Dialogs IsNot Nothing AndAlso _Dialogs.Count > 0
    End Function
    Private _Dialogs As List(Of TranslatedString)
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property Dialogs As List(Of TranslatedString)
        Get
            Return _Dialogs
        End Get
        Set(value As List(Of TranslatedString))
            _Dialogs = value
        End Set
    End Property
#End Region

#Region "Messages"
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <ComponentModel.Browsable(False)>
    Public Function ShouldSerializeMessages() As Boolean
        ' Same rule as ShouldSerializeDialogs: an empty or missing Messages list is not written.
        Return _Messages IsNot Nothing AndAlso _Messages.Count > 0
    End Function
    Private _Messages As List(Of TranslatedString)
    <ComponentModel.Category("Behavior")>
    <ComponentModel.Description("")>
    <ComponentModel.Browsable(True)>
    Public Property Messages As List(Of TranslatedString)
        Get
            Return _Messages
        End Get
        Set(value As List(Of TranslatedString))
            _Messages = value
        End Set
    End Property



#End Region

    Public Sub AddMessage(category As String, key As String, text As String)
        ' Duplicates are not checked, and GetMessage returns the first match, so a later entry
        ' with the same category and key is never returned. Because a category is passed, the
        ' constructor stores the empty control path, so ControlPath becomes "" rather than
        ' Nothing.
        _Messages.Add(New TranslatedString("", key, text, category))
    End Sub


    Public Sub AddDialog(ctrl As Control, Optional text As String = "")
        ' The same path serves as the first constructor argument and as ControlPath.
        Dim path As String = ctrl.GetFullPath

        ' Both checks throw before anything is added, so a failed call leaves _Dialogs unchanged.
        If path.IsEmpty(True) Then Throw New InvalidOperationException("Unable to determine the control's full path.")
        If ctrl.Text.IsEmpty(True) Then Throw New InvalidOperationException("The control has an empty (null or zero-length) .Text property.")

        ' With no category, the constructor never stores the control path, so the With block sets
        ' ControlPath explicitly. Name is "". For example, text "" and ctrl.Text "OK" give
        ' Translated "OK"; text "Okay" overrides it.
        _Dialogs.Add(New TranslatedString(path, "", If(text.IsEmpty(True), ctrl.Text, text)) With {.ControlPath = path})
    End Sub

    Public Function GetMessage(category As String, key As String, Optional [default] As String = "") As TranslatedString
        ' This is a linear scan, and the first matching entry is returned.
        For Each t As TranslatedString In _Messages
            ' Both sides are upper-cased with the current UI culture, so "errors"/"notFound"
            ' matches a stored "Errors"/"NOTFOUND". category, key and each stored Category and
            ' Name must not be Nothing.
            If t.Category.ToUpper(Globalization.CultureInfo.CurrentUICulture) = category.ToUpper(Globalization.CultureInfo.CurrentUICulture) AndAlso t.Name.ToUpper(Globalization.CultureInfo.CurrentUICulture) = key.ToUpper(Globalization.CultureInfo.CurrentUICulture) Then
                Return t
            End If
        Next
        ' On a miss, a new entry is built but not added to _Messages, so repeated misses do not
        ' grow the list. Its Translated is the default, which is "" when omitted.
        Return New TranslatedString("", key, [default], category)
    End Function


    ''' <summary>
    ''' Loads a static instance of a <see cref="Language"/>
    ''' </summary>
    ''' <param name="fileItem">The fileItem containing the path directing to the language file.</param>
    Public Shared Function Load(fileItem As FileItem) As Language
        ' The result comes straight from the JSON file. FileItem is JsonIgnore'd, so it is not
        ' read from the file and is set here instead.
        Dim obj As Language = FW.IO.File.Serializer.LoadJson(Of Language)(fileItem.PathAndFilename, FW.IO.File.Serializer.SerializerOptions.None)
        ' A Nothing result is passed to the caller unchanged; Languages.Setup skips such results.
        If obj IsNot Nothing Then obj._FileItem = fileItem
        Return obj
    End Function

    Public Shared Function Load(fileName As String) As Language
        ' The FileItem is built from the raw filename up front but is attached only if loading
        ' produced an object.
        Dim fi As New FileItem(fileName)
        Dim obj As Language = FW.IO.File.Serializer.LoadJson(Of Language)(fileName, FW.IO.File.Serializer.SerializerOptions.None)
        If obj IsNot Nothing Then obj._FileItem = fi
        Return obj
    End Function


    Public Sub Save(Optional fileName As String = Nothing)
        ' With no filename, the language is written back over the file it was loaded from.
        If fileName.IsEmpty(True) Then fileName = _FileItem.PathAndFilename
        ' Saving uses indented JSON, while loading passes no options; both go through the same
        ' serializer.
        FW.IO.File.Serializer.SaveJson(Me, fileName, FW.IO.File.Serializer.SerializerOptions.Indented)
    End Sub

    Public Overrides Function ToString() As String
        ' Lists show the language by Name; with an empty name this falls back to Object.ToString,
        ' which gives the type name.
        If _Name.IsNotEmpty Then Return Me._Name
        Return MyBase.ToString()
    End Function


    ''' <summary>
    ''' Contains information about a translated UI element (control).
    ''' </summary>
    <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Languages.Language.TranslatedString")>
    Public Class TranslatedString

#Region "Constructors"

        ''' <summary>
        ''' ControlPath is kept only when a category is given. ("", "Save", "Save file", "Menu")
        ''' stores ControlPath "", while ("Form1.btnOk", "", "OK") with no category leaves it
        ''' Nothing. That is why AddDialog sets it afterwards.
        ''' </summary>
        Public Sub New(controlPath As String, name As String, translated As String, Optional category As String = Nothing)
            _Category = category
            _Name = name
            _Translated = translated
            If category.IsNotEmpty Then _ControlPath = controlPath
        End Sub

        ''' <summary>
        ''' Deserializers use this constructor and then fill the properties through their setters.
        ''' </summary>
        Public Sub New()
        End Sub
#End Region


#Region "Properties"


        Private _Name As String = ""
        <ComponentModel.Category("Behavior")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue("")>
        Public Property Name As String
            Get
                Return _Name
            End Get
            Set(value As String)
                _Name = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike _Name, this starts as Nothing when the parameterless constructor is used.
        ''' </summary>
        Private _Category As String
        <ComponentModel.Category("Behavior")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue("")>
        Public Property Category As String
            Get
                Return _Category
            End Get
            Set(value As String)
                _Category = value
            End Set
        End Property

        Private _ControlPath As String
        <ComponentModel.Category("Behavior")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue("")>
        Public Property ControlPath As String
            Get
                Return _ControlPath
            End Get
            Set(value As String)
                _ControlPath = value
            End Set
        End Property

        Private _Translated As String
        <ComponentModel.Category("Behavior")>
        <ComponentModel.Description("")>
        <ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue("")>
        Public Property Translated As String
            Get
                Return _Translated
            End Get
            Set(value As String)
                _Translated = value
            End Set
        End Property
#End Region

        Public Overrides Function ToString() As String
            ' A message named "Save" translated as "Speichern" shows "Save: Speichern". Dialog
            ' entries have an empty Name, so they show the type name.
            If _Name.IsNotEmpty Then Return $"{_Name}: {_Translated}"
            Return MyBase.ToString()
        End Function
    End Class

End Class
End Namespace
