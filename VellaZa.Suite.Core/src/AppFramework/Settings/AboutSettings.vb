Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Runtime.Serialization
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty

Namespace AppFramework.Settings
    ''' <summary>
    ''' Opt-in serialization means Json.NET writes only members marked with JsonProperty. Parent and
    ''' its field are excluded explicitly.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
    Public Class AboutSettings

        ''' <summary>
        ''' The owning App is stored as passed, with no check, so Parent later returns exactly this
        ''' reference, including Nothing if Nothing was given.
        ''' </summary>
        Public Sub New(app As App)
            _parent = app

            ' Links is never Nothing after construction.
            _links = New Collections.ObjectModel.Collection(Of AboutLink)

            Me.Version = If(Windows.Forms.Application.ProductVersion.Contains(".0.0"), String.Join(".", Windows.Forms.Application.ProductVersion.Split("."c), 0, 2), Windows.Forms.Application.ProductVersion)
        End Sub

        ''' <summary>
        ''' The back-reference is ignored by the XML, data-contract and Json.NET serializers, so
        ''' writing these settings never walks into the owning App. Being Friend, it can still be
        ''' reassigned from inside this assembly.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()>
        <IgnoreDataMember()>
        <JsonIgnore()>
        Friend _parent As App

        ''' <summary>
        ''' This is a read-only view of _parent with the same three ignore attributes, so the
        ''' serializers skip it as well.
        ''' </summary>
        <Xml.Serialization.XmlIgnore()>
        <IgnoreDataMember()>
        <JsonIgnore()>
        Public ReadOnly Property Parent As App
            Get
                Return _parent
            End Get
        End Property

        ''' <summary>
        ''' Each DefaultValue attribute below must equal its field initializer. Otherwise the
        ''' property grid shows an untouched value as changed.
        ''' </summary>
        Private _title As String = ""

        ''' <summary>
        ''' Browsable(True) lists Title in a property grid. DefaultValue("") matches the field
        ''' initializer, so an unchanged title is shown as default.
        ''' </summary>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Title As String
            Get
                Return _title
            End Get
            Set(ByVal value As String)
                _title = value
            End Set
        End Property

        ''' <summary>
        ''' This must stay identical to the DefaultValue attribute on TitleBody.
        ''' </summary>
        Private _titleBody As String = "Application information and links..."

        ''' <summary>
        ''' This attribute string is the same text as the _titleBody initializer.
        ''' </summary>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("Application information and links...")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property TitleBody As String
            Get
                Return _titleBody
            End Get
            Set(ByVal value As String)
                _titleBody = value
            End Set
        End Property

        ''' <summary>
        ''' This field has no initializer, so it starts as Nothing, which matches the Nothing
        ''' default declared on Logo48.
        ''' </summary>
        Private _logo48 As System.Drawing.Image

        ''' <summary>
        ''' The default is declared through the Type overload with Nothing, which lines up with the
        ''' uninitialised field.
        ''' </summary>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(GetType(Drawing.Image), Nothing)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Logo48 As System.Drawing.Image
            Get
                Return _logo48
            End Get
            Set(ByVal value As System.Drawing.Image)
                _logo48 = value
            End Set
        End Property

        ''' <summary>
        ''' Like _logo48, this starts as Nothing, in line with the default declared on Logo256.
        ''' </summary>
        Private _logo256 As System.Drawing.Image

        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(GetType(Drawing.Image), Nothing)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Logo256 As System.Drawing.Image
            Get
                Return _logo256
            End Get
            Set(ByVal value As System.Drawing.Image)
                _logo256 = value
            End Set
        End Property

        ''' <summary>
        ''' The "" initializer is replaced in the constructor by the value derived from
        ''' ProductVersion.
        ''' </summary>
        Private _version As String = ""

        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Version As String
            Get
                Return _version
            End Get
            Set(ByVal value As String)
                _version = value
            End Set
        End Property

        ''' <summary>
        ''' Until it is set, this is DateTime.MinValue.
        ''' </summary>
        Private _releaseDate As DateTime

        ''' <summary>
        ''' DateTime is a value type, so ReleaseDate never returns Nothing. An unset value reads as
        ''' DateTime.MinValue.
        ''' </summary>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue(GetType(DateTime), Nothing)>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property ReleaseDate As DateTime
            Get
                Return _releaseDate
            End Get
            Set(ByVal value As DateTime)
                _releaseDate = value
            End Set
        End Property

        Private _scrollText As String = ""

        ''' <summary>
        ''' Only this property carries a non-empty Description, so it is the only one here with help
        ''' text in a property grid.
        ''' </summary>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("The text to display within the scroller part of the About form.")>
        <System.ComponentModel.Browsable(True)>
        Public Property ScrollText As String
            Get
                Return _scrollText
            End Get
            Set(ByVal value As String)
                _scrollText = value
            End Set
        End Property

        ''' <summary>
        ''' This starts as "" and is stored as given, with no trimming or check.
        ''' </summary>
        Private _message As String = ""

        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Message As String
            Get
                Return _message
            End Get
            Set(ByVal value As String)
                _message = value
            End Set
        End Property

        ''' <summary>
        ''' This text must stay character-for-character identical to the DefaultValue attribute on
        ''' Disclaimer.
        ''' </summary>
        Private _disclaimer As String = "The software provided is provided 'as is' without any express or implied warranty of any kind. Under no circumstances will Jordan Sample be held liable for any direct, indirect, incidental, special, exemplary or consequential damages."

        ''' <summary>
        ''' The attribute repeats the _disclaimer initializer. Editing one of the two strings
        ''' without the other changes how an untouched disclaimer is reported.
        ''' </summary>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.DefaultValue("The software provided is provided 'as is' without any express or implied warranty of any kind. Under no circumstances will Jordan Sample be held liable for any direct, indirect, incidental, special, exemplary or consequential damages.")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Disclaimer As String
            Get
                Return _disclaimer
            End Get
            Set(ByVal value As String)
                _disclaimer = value
            End Set
        End Property

        ''' <summary>
        ''' This field is assigned only in the constructor and has no setter, so the collection
        ''' object stays the same for the lifetime of the settings.
        ''' </summary>
        Private _links As Collections.ObjectModel.Collection(Of AboutLink)

        ''' <summary>
        ''' There is no setter, so callers cannot replace the collection, but they can change its
        ''' contents.
        ''' </summary>
        Public ReadOnly Property Links As Collections.ObjectModel.Collection(Of AboutLink)
            Get
                ' This returns the live collection, so callers can add or remove links directly
                ' without going through AddLink.
                Return _links
            End Get
        End Property

        ''' <summary>
        ''' Each call appends one link at the end, with no duplicate check, so calling twice with
        ''' the same text and url stores two links. Text and url are passed on unchanged.
        ''' </summary>
        Public Sub AddLink(ByVal text As String, ByVal url As String, Optional ByVal toolTip As String = "")
            ' An empty tooltip goes to the two-argument constructor, so ToolTip keeps its ""
            ' initializer.
            If toolTip.IsNotEmpty() Then
                _links.Add(New AboutLink(text, url, toolTip))
            Else
                _links.Add(New AboutLink(text, url))
            End If
        End Sub

        <ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
        Public Class AboutLink

            ''' <summary>
            ''' This stores toolTip exactly as given, so passing Nothing replaces the "" initializer
            ''' with Nothing.
            ''' </summary>
            Public Sub New(ByVal text As String, ByVal url As String, ByVal toolTip As String)
                _text = text
                _url = url
                _toolTip = toolTip
            End Sub

            ''' <summary>
            ''' ToolTip keeps its "" initializer here.
            ''' </summary>
            Public Sub New(ByVal text As String, ByVal url As String)
                ' This sets only the text and URL fields.
                _text = text
                _url = url
            End Sub

            ''' <summary>
            ''' All three fields stay "". The properties are read-only, so this instance cannot be
            ''' filled in afterwards.
            ''' </summary>
            Public Sub New()

            End Sub

            ''' <summary>
            ''' Field initializers run before any constructor body, so values set in a constructor
            ''' overwrite these "" defaults.
            ''' </summary>
            Private _text As String = ""
            Private _url As String = ""
            Private _toolTip As String = ""

            ''' <summary>
            ''' The text, URL and tooltip can be set only through the constructors.
            ''' </summary>
            Public ReadOnly Property Text As String
                Get
                    Return _text
                End Get
            End Property

            ''' <summary>
            ''' The URL is returned as stored. Nothing here parses or checks it.
            ''' </summary>
            Public ReadOnly Property Url As String
                Get
                    Return _url
                End Get
            End Property

            Public ReadOnly Property ToolTip As String
                Get
                    Return _toolTip
                End Get
            End Property

            ''' <summary>
            ''' Code that displays the object through ToString, such as a list control, shows the
            ''' link's Text.
            ''' </summary>
            Public Overrides Function ToString() As String
                ' The Nothing check comes first, so a link built with a Nothing text reaches the
                ' fallback instead of failing on Length. For example, a link with text "" also
                ' falls through and returns the type's full name, as Object.ToString does.
                If _text IsNot Nothing AndAlso _text.Length > 0 Then
                    Return _text
                Else
                    ' A link without text falls back to the type name.
                    Return MyBase.ToString()
                End If
            End Function

        End Class

    End Class
End Namespace
