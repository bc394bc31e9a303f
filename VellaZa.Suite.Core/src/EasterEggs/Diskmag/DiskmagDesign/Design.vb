' Groups the four style sections of a diskmag (background, menu, index and article) into the
' single object a Database stores. The constructor builds each section with its own defaults, so
' after New every section exists and holds the values set by its own field initializers.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag.DiskmagDesign

    Public Class Design
        ''' <summary>
        ''' The setters replace a whole section reference and accept Nothing, which leaves that
        ''' section absent for any code that reads it.
        ''' </summary>
        Private _background As BackgroundDesign
        Private _menu As MenuDesign
        Private _index As IndexDesign
        Private _article As ArticleDesign

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(BackgroundDesign), Nothing)>
        Public Property Background As BackgroundDesign
            Get
                Return _background
            End Get
            Set(value As BackgroundDesign)
                _background = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(MenuDesign), Nothing)>
        Public Property Menu As MenuDesign
            Get
                Return _menu
            End Get
            Set(value As MenuDesign)
                _menu = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(IndexDesign), Nothing)>
        Public Property Index As IndexDesign
            Get
                Return _index
            End Get
            Set(value As IndexDesign)
                _index = value
            End Set
        End Property

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(ArticleDesign), Nothing)>
        Public Property Article As ArticleDesign
            Get
                Return _article
            End Get
            Set(value As ArticleDesign)
                _article = value
            End Set
        End Property

        ''' <summary>
        ''' The four fields have no initializers, so without this constructor they would start as
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            Me._background = New BackgroundDesign
            Me._menu = New MenuDesign
            Me._index = New IndexDesign
            Me._article = New ArticleDesign
        End Sub

    End Class

End Namespace
