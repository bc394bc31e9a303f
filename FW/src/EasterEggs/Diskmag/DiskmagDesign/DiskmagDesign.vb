' Holds the diskmag's appearance settings: colors, fonts and the background gradient, grouped by
' screen area. Design is the root, and it creates one each of BackgroundDesign, MenuDesign,
' IndexDesign and ArticleDesign. Database in turn creates a Design. Each class carries XmlType
' names and DefaultValue attributes for serializers and property grids. The classes that hold
' fonts create their own Font objects and free them in Dispose, and Design.Dispose passes the call
' on to its menu, index and article parts.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag.DiskmagDesign

''' <summary>
''' Colors and fonts for the article view: header background, title, author and body. Each instance
''' builds three separate Font objects and releases them in Dispose.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.DiskmagDesign.ArticleDesign")>
Public Class ArticleDesign : Implements IDisposable

#Region " Properties "

    ''' <summary>
    ''' FromArgb with three arguments gives an opaque color (alpha 255). The DefaultValue string
    ''' uses the same three components, 50,50,50.
    ''' </summary>
    Private _HeaderBackColor As Color = Color.FromArgb(50, 50, 50)
    ''' <summary>
    ''' Gets/sets the background color of the header.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "50,50,50")>
    Public Property HeaderBackColor As Color
        Get
            Return _HeaderBackColor
        End Get
        Set
            _HeaderBackColor = value
        End Set
    End Property

    Private _TitleForeColor As Color = Color.Cyan
    ''' <summary>
    ''' Gets/sets the foreground color of the title.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "Cyan")>
    Public Property TitleForeColor As Color
        Get
            Return _TitleForeColor
        End Get
        Set
            _TitleForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Dispose frees whatever font this field holds when it runs. A Font assigned through the
    ''' setter therefore becomes owned by this object and must not be shared with something that
    ''' outlives it.
    ''' </summary>
    Private _TitleFont As New Font("Impact", 11.25)
    ''' <summary>
    ''' Gets/sets the font of the title.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property TitleFont As Font
        Get
            ' Returns the live Font reference, not a copy. If a caller disposes it, this design
            ' keeps a font that can no longer be drawn with.
            Return _TitleFont
        End Get
        Set
            _TitleFont = value
        End Set
    End Property

    Private _AuthorForeColor As Color = Color.Yellow
    ''' <summary>
    ''' Gets/sets the foreground color of the author.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "Yellow")>
    Public Property AuthorForeColor As Color
        Get
            Return _AuthorForeColor
        End Get
        Set
            _AuthorForeColor = value
        End Set
    End Property

    Private _AuthorFont As New Font("Impact", 11.25)
    ''' <summary>
    ''' Gets/sets the font of the author.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property AuthorFont As Font
        Get
            Return _AuthorFont
        End Get
        Set
            _AuthorFont = value
        End Set
    End Property

    Private _BodyForeColor As Color = Color.Lime
    ''' <summary>
    ''' Gets/sets the foreground color of the body.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "Lime")>
    Public Property BodyForeColor As Color
        Get
            Return _BodyForeColor
        End Get
        Set
            _BodyForeColor = value
        End Set
    End Property

    Private _BodyFont As New Font("Impact", 11.25)
    ''' <summary>
    ''' Gets/sets the font of the body.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property BodyFont As Font
        Get
            Return _BodyFont
        End Get
        Set
            _BodyFont = value
        End Set
    End Property

#End Region

#Region "IDisposable Support"

    ''' <summary>
    ''' Set at the end of Dispose(Boolean), so a second call skips the font cleanup.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' This guard stops the fonts from being disposed twice. The flag below is set whether
        ' disposing is True or False.
        If Not Me.disposedValue Then
            ' No finalizer is declared, so in the shown code this is reached only through the
            ' public Dispose, with True.
            If disposing Then
                ' The setters accept Nothing, so each font is checked before it is disposed.
                If _TitleFont IsNot Nothing Then
                    _TitleFont.Dispose()
                End If
                If _AuthorFont IsNot Nothing Then
                    _AuthorFont.Dispose()
                End If
                If _BodyFont IsNot Nothing Then
                    _BodyFont.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Releases all resources that are currently used.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Has no effect without a finalizer. It keeps a finalizer added by a derived class from
        ' running after an explicit Dispose.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

''' <summary>
''' Gradient settings for the background: start color, end color and LinearGradientMode direction.
''' It holds only value types, so it is not disposable, and Design.Dispose leaves it alone.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.DiskmagDesign.BackgroundDesign")>
Public Class BackgroundDesign

#Region " Properties "

    Private _backgroundStartColor As Color = Color.Black
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "Black")>
    Public Property BackgroundStartColor As Color
        Get
            Return _backgroundStartColor
        End Get
        Set
            _backgroundStartColor = Value
        End Set
    End Property

    Private _backgroundEndColor As Color = Color.Navy
    ''' <summary>
    ''' This property has no DefaultValue attribute, so tools that compare against a default treat
    ''' Navy as a changed value and write it out.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property backgroundEndColor As Color
        Get
            Return _backgroundEndColor
        End Get
        Set
            _backgroundEndColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Vertical is the default here and matches the DefaultValue string, so an untouched instance
    ''' reports the gradient direction as unchanged.
    ''' </summary>
    Private _backgroundGradientDirection As LinearGradientMode = LinearGradientMode.Vertical
    ''' <summary>
    ''' Gets/sets the background gradient mode.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(LinearGradientMode), "Vertical")>
    Public Property BackgroundGradientDirection As LinearGradientMode
        Get
            Return _backgroundGradientDirection
        End Get
        Set
            _backgroundGradientDirection = Value
        End Set
    End Property

#End Region

End Class

''' <summary>
''' Root of the design tree. It creates each part eagerly, so no part is Nothing unless a caller
''' assigns Nothing.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.DiskmagDesign.Design")>
Public Class Design : Implements IDisposable

#Region " Properties "

    ''' <summary>
    ''' Design.Dispose does not touch this part. It needs no cleanup because it holds only colors
    ''' and an enum.
    ''' </summary>
    Private _Background As New BackgroundDesign
    ''' <summary>
    ''' Gets/sets the background design.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(BackgroundDesign), Nothing)>
    Public Property Background As BackgroundDesign
        Get
            Return _Background
        End Get
        Set
            _Background = Value
        End Set
    End Property

    ''' <summary>
    ''' Replacing a part through a setter does not dispose the old one. Only the part held at
    ''' Dispose time is released.
    ''' </summary>
    Private _Menu As New MenuDesign
    ''' <summary>
    ''' Gets/sets the menu design.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(MenuDesign), Nothing)>
    Public Property Menu As MenuDesign
        Get
            Return _Menu
        End Get
        Set
            _Menu = Value
        End Set
    End Property

    Private _Index As New IndexDesign
    ''' <summary>
    ''' Gets/sets the index design.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(IndexDesign), Nothing)>
    Public Property Index As IndexDesign
        Get
            Return _Index
        End Get
        Set
            _Index = Value
        End Set
    End Property

    Private _Article As New ArticleDesign
    ''' <summary>
    ''' Gets/sets the article design.
    ''' </summary>
    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(ArticleDesign), Nothing)>
    Public Property Article As ArticleDesign
        Get
            Return _Article
        End Get
        Set
            _Article = Value
        End Set
    End Property

#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Same pattern as ArticleDesign: the flag makes repeated calls harmless.
        If Not Me.disposedValue Then
            If disposing Then
                ' The parts are reached through their properties, so Dispose releases whatever
                ' objects are assigned at that moment. If a part is shared with another Design,
                ' its fonts are released for both.
                If Menu IsNot Nothing Then
                    Menu.Dispose()
                End If
                If Index IsNot Nothing Then
                    Index.Dispose()
                End If
                If Article IsNot Nothing Then
                    Article.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Suppresses finalization in case a derived class adds a finalizer.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

''' <summary>
''' Colors and fonts for the index screen: category headings, article names and authors. Each
''' instance owns three Font objects.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.DiskmagDesign.IndexDesign")>
Public Class IndexDesign : Implements IDisposable

#Region " Properties "

    ''' <summary>
    ''' This is the only design class that gives its properties a category name, so property grids
    ''' group these settings under Appearance.
    ''' </summary>
    Private _CategoryForeColor As Color = Color.Lime
    ''' <summary>
    ''' Gets/sets the foreground color of the category.
    ''' </summary>
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "Lime")>
    Public Property CategoryForeColor As Color
        Get
            Return _CategoryForeColor
        End Get
        Set
            _CategoryForeColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Font(String, Single) measures size in points. At 26.25 points, category headings are drawn
    ''' larger than the 11.25-point Impact fonts used for articles and authors.
    ''' </summary>
    Private _CategoryFont As New Font("Comic Sans MS", 26.25)
    ''' <summary>
    ''' Gets/sets the font of the category.
    ''' </summary>
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property CategoryFont As Font
        Get
            Return _CategoryFont
        End Get
        Set
            _CategoryFont = Value
        End Set
    End Property

    Private _ArticleForeColor As Color = Color.Cyan
    ''' <summary>
    ''' Gets/sets the foreground color of the article.
    ''' </summary>
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "Cyan")>
    Public Property ArticleForeColor As Color
        Get
            Return _ArticleForeColor
        End Get
        Set
            _ArticleForeColor = Value
        End Set
    End Property

    Private _ArticleFont As New Font("Impact", 11.25)
    ''' <summary>
    ''' Gets/sets the font of the article.
    ''' </summary>
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property ArticleFont As Font
        Get
            Return _ArticleFont
        End Get
        Set
            _ArticleFont = Value
        End Set
    End Property

    Private _AuthorForeColor As Color = Color.Yellow
    ''' <summary>
    ''' Gets/sets the foreground color of the author.
    ''' </summary>
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "Yellow")>
    Public Property AuthorForeColor As Color
        Get
            Return _AuthorForeColor
        End Get
        Set
            _AuthorForeColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Each design class builds its own author font. IndexDesign and ArticleDesign never share a
    ''' Font instance, so disposing one leaves the other usable.
    ''' </summary>
    Private _AuthorFont As New Font("Impact", 11.25)
    ''' <summary>
    ''' Gets/sets the font of the author.
    ''' </summary>
    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property AuthorFont As Font
        Get
            Return _AuthorFont
        End Get
        Set
            _AuthorFont = Value
        End Set
    End Property

#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The flag is checked before any font is freed and set afterwards, so a second Dispose
        ' does nothing.
        If Not Me.disposedValue Then
            If disposing Then
                ' Any of the three fonts may have been set to Nothing through its property, so
                ' each one is checked on its own.
                If _CategoryFont IsNot Nothing Then
                    _CategoryFont.Dispose()
                End If
                If _ArticleFont IsNot Nothing Then
                    _ArticleFont.Dispose()
                End If
                If _AuthorFont IsNot Nothing Then
                    _AuthorFont.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

''' <summary>
''' Colors and fonts for the three menu buttons: index, update and quit. The fonts are created in
''' the constructor rather than in field initializers.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.DiskmagDesign.MenuDesign")>
Public Class MenuDesign : Implements IDisposable

#Region " Fields "

    Private _indexButtonForeColor As Color = Color.SteelBlue
    ''' <summary>
    ''' Holds Nothing until the constructor runs. Field initializers run before the constructor
    ''' body, so every constructed instance has all three fonts.
    ''' </summary>
    Private _indexButtonFont As Font
    Private _updateButtonForeColor As Color = Color.SteelBlue
    Private _updateButtonFont As Font
    Private _quitButtonForeColor As Color = Color.RoyalBlue
    Private _quitButtonFont As Font

#End Region

#Region " Properties "

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "SteelBlue")>
    Public Property IndexButtonForeColor As Color
        Get
            Return _indexButtonForeColor
        End Get
        Set
            _indexButtonForeColor = Value
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property IndexButtonFont As Font
        Get
            Return _indexButtonFont
        End Get
        Set
            _indexButtonFont = Value
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "SteelBlue")>
    Public Property UpdateButtonForeColor As Color
        Get
            Return _updateButtonForeColor
        End Get
        Set
            _updateButtonForeColor = Value
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property UpdateButtonFont As Font
        Get
            Return _updateButtonFont
        End Get
        Set
            _updateButtonFont = Value
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Color), "RoyalBlue")>
    Public Property QuitButtonForeColor As Color
        Get
            Return _quitButtonForeColor
        End Get
        Set
            _quitButtonForeColor = Value
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(Font), Nothing)>
    Public Property QuitButtonFont As Font
        Get
            Return _quitButtonFont
        End Get
        Set
            _quitButtonFont = Value
        End Set
    End Property

#End Region

#Region " Constructors "

    ''' <summary>
    ''' The color assignments repeat the field initializer values. Changing a default color means
    ''' editing the initializer, this constructor and the DefaultValue attribute together, or grids
    ''' and serializers will treat the new color as non-default.
    ''' </summary>
    Public Sub New()
        ' Each button gets its own 24-point Segoe UI Font instance, so Dispose can free each one
        ' without affecting the others.
        _indexButtonFont = New Font("Segoe UI", 24)
        _indexButtonForeColor = Color.SteelBlue
        _updateButtonFont = New Font("Segoe UI", 24)
        _updateButtonForeColor = Color.SteelBlue
        _quitButtonFont = New Font("Segoe UI", 24)
        _quitButtonForeColor = Color.RoyalBlue
    End Sub

#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean ' To detect redundant calls

    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Here too the flag makes only the first call release the fonts.
        If Not Me.disposedValue Then
            If disposing Then
                ' The fonts are freed in index, quit, update order. Nothing depends on this order,
                ' because each font is independent.
                If _indexButtonFont IsNot Nothing Then
                    _indexButtonFont.Dispose()
                End If
                If _quitButtonFont IsNot Nothing Then
                    _quitButtonFont.Dispose()
                End If
                If _updateButtonFont IsNot Nothing Then
                    _updateButtonFont.Dispose()
                End If
            End If
        End If
        ' Set even when disposing is False, so a later Dispose(True) would skip the fonts.
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Releases all resources that are currently used.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Suppresses finalization for any finalizer a derived class might add.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

End Namespace
