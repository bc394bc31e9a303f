' Styles the diskmag's index page in three tiers: category headings, article entries and author
' names, each with its own color and font. Category headings default to lime 26.25-point Comic
' Sans MS. Article and author entries use 11.25-point Impact in cyan and yellow, so headings stand
' out by size. The properties only hold references; nothing here draws them or checks them.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag.DiskmagDesign

    Public Class IndexDesign
        Private _categoryForeColor As Color = Color.Lime
        ''' <summary>
        ''' Drawing.Font is the same System.Drawing.Font type as Font. 26.25! is a Single size in
        ''' points, about 2.3 times the 11.25 used below.
        ''' </summary>
        Private _categoryFont As Font = New Drawing.Font("Comic Sans MS", 26.25!)

        Private _articleForeColor As Color = Color.Cyan
        ''' <summary>
        ''' The article and author fonts are separate instances, so replacing one leaves the other
        ''' unchanged.
        ''' </summary>
        Private _articleFont As Font = New Drawing.Font("Impact", 11.25!)

        Private _authorForeColor As Color = Color.Yellow
        Private _authorFont As Font = New Drawing.Font("Impact", 11.25!)

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "Lime")>
        Public Property CategoryForeColor As Color
            Get
                Return _categoryForeColor
            End Get
            Set(value As Color)
                _categoryForeColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Font), Nothing)>
        Public Property CategoryFont As Font
            Get
                Return _categoryFont
            End Get
            Set(value As Font)
                _categoryFont = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "Cyan")>
        Public Property ArticleForeColor As Color
            Get
                Return _articleForeColor
            End Get
            Set(value As Color)
                _articleForeColor = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(Font), Nothing)>
        Public Property ArticleFont As Font
            Get
                Return _articleFont
            End Get
            Set(value As Font)
                _articleFont = value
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

    End Class

End Namespace
