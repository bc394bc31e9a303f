' Holds one diskmag article as a plain mutable record: publication date, category, author, name,
' body text, an optional body color and a visibility flag. Every property reads or writes its
' backing field with no validation, so any value is accepted, including Nothing for the strings.
' The ComponentModel attributes only tell a property grid how to show each member and which value
' counts as its default.
Imports System.ComponentModel
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports VellaZa.Suite.FileSystem.IO

Namespace EasterEggs.Diskmag

    Public Class Article
        ''' <summary>
        ''' Not initialized, so a new article carries Date's default value until Published is set.
        ''' </summary>
        Private _published As Date
        ''' <summary>
        ''' The string fields start empty rather than Nothing, matching the "" DefaultValue on their
        ''' properties, so a fresh article's text can be used without null checks.
        ''' </summary>
        Private _category As String = ""
        Private _author As String = ""
        Private _name As String = ""
        Private _body As String = ""
        ''' <summary>
        ''' Color.Empty marks that no color has been chosen for this article; IsEmpty on the value
        ''' tells that case apart from any real color.
        ''' </summary>
        Private _BodyForeColor As Color = Color.Empty
        ''' <summary>
        ''' New articles are visible unless this flag is cleared.
        ''' </summary>
        Private _isVisible As Boolean = True

        <Category("")>
        <DefaultValue(GetType(Date), Nothing)>
        <Description("")>
        <Browsable(True)>
        Public Property Published As Date
            Get
                Return _published
            End Get
            Set(value As Date)
                _published = value
            End Set
        End Property

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        Public Property Category As String
            Get
                Return _category
            End Get
            Set(value As String)
                _category = value
            End Set
        End Property

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        Public Property Author As String
            Get
                Return _author
            End Get
            Set(value As String)
                _author = value
            End Set
        End Property

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        Public Property Name As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        <Category("")>
        <DefaultValue("")>
        <Description("")>
        <Browsable(True)>
        Public Property Body As String
            Get
                Return _body
            End Get
            Set(value As String)
                _body = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "0,0,0,0")>
        Public Property BodyForeColor As Color
            Get
                Return _BodyForeColor
            End Get
            Set(value As Color)
                _BodyForeColor = value
            End Set
        End Property

        ''' <summary>
        ''' A property grid shows the value as changed only when it differs from this default of
        ''' True.
        ''' </summary>
        <Category("")>
        <DefaultValue(True)>
        <Description("")>
        <Browsable(True)>
        Public Property IsVisible As Boolean
            Get
                Return _isVisible
            End Get
            Set(value As Boolean)
                _isVisible = value
            End Set
        End Property

    End Class

End Namespace
