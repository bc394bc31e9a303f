' Styles the diskmag's article view: the header background, plus the color and font for the title,
' the author line and the body. A new instance starts with a dark gray header, a cyan title, a
' yellow author line and lime body text, all in 11.25-point Impact. The fields are plain
' references, so setting a property swaps in the given Color or Font with no validation.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag.DiskmagDesign

    Public Class ArticleDesign
        ''' <summary>
        ''' FromArgb with three arguments gives an opaque color with red, green and blue each at 50
        ''' out of 255.
        ''' </summary>
        Private _headerBackColor As Color = Color.FromArgb(50, 50, 50)
        Private _titleForeColor As Color = Color.Cyan
        ''' <summary>
        ''' Each field creates its own Font, so the three fonts of one instance are separate objects
        ''' even though they look the same. 11.25! is a Single literal measured in points, the
        ''' default unit of this Font constructor.
        ''' </summary>
        Private _titleFont As Font = New Font("Impact", 11.25!)

        Private _authorForeColor As Color = Color.Yellow
        Private _authorFont As Font = New Font("Impact", 11.25!)

        Private _bodyForeColor As Color = Color.Lime
        Private _bodyFont As Font = New Font("Impact", 11.25!)

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "50,50,50")>
        Public Property HeaderBackColor As Color
            Get
                Return _headerBackColor
            End Get
            Set(value As Color)
                _headerBackColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "Cyan")>
        Public Property TitleForeColor As Color
            Get
                Return _titleForeColor
            End Get
            Set(value As Color)
                _titleForeColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Font), Nothing)>
        Public Property TitleFont As Font
            Get
                Return _titleFont
            End Get
            Set(value As Font)
                ' A Font cannot be changed after it is created, so restyling means assigning a new
                ' Font here.
                _titleFont = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "Yellow")>
        Public Property AuthorForeColor As Color
            Get
                Return _authorForeColor
            End Get
            Set(value As Color)
                _authorForeColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Font), Nothing)>
        Public Property AuthorFont As Font
            Get
                Return _authorFont
            End Get
            Set(value As Font)
                _authorFont = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "Lime")>
        Public Property BodyForeColor As Color
            Get
                Return _bodyForeColor
            End Get
            Set(value As Color)
                _bodyForeColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Font), Nothing)>
        Public Property BodyFont As Font
            Get
                Return _bodyFont
            End Get
            Set(value As Font)
                _bodyFont = value
            End Set
        End Property

    End Class

End Namespace
