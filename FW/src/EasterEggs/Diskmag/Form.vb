Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag

''' <summary>
''' The diskmag window: a menu (Index, Update, Quit) over the index of the database's visible
''' articles, grouped by category; clicking an article shows it. Colours and fonts come from the
''' database's <see cref="DiskmagDesign.Design"/>.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.Form")>
Partial Public Class Form

#Region " Fields "

    Private ReadOnly _database As Database
    ''' <summary>The article on show; Nothing while the index is shown.</summary>
    Private currentArticle As Article

#End Region

#Region " Constructors "

    Public Sub New(database As Database)
        InitializeComponent()
        _database = If(database, New Database())
        SetStyle(ControlStyles.ResizeRedraw, True)
        ApplyMenuDesign()
        If Not String.IsNullOrEmpty(_database.Name) Then Text = $"Diskmag - {_database.Name}"
    End Sub

#End Region

#Region " Methods "

    Private Sub ApplyMenuDesign()
        Dim menu As DiskmagDesign.MenuDesign = _database.Design.Menu
        labIndex.ForeColor = menu.IndexButtonForeColor
        labIndex.Font = menu.IndexButtonFont
        labUpdate.ForeColor = menu.UpdateButtonForeColor
        labUpdate.Font = menu.UpdateButtonFont
        labQuit.ForeColor = menu.QuitButtonForeColor
        labQuit.Font = menu.QuitButtonFont
    End Sub

    ''' <summary>
    ''' Lists the visible articles under their categories, in the order the database holds them.
    ''' </summary>
    Private Sub ShowIndex()
        currentArticle = Nothing
        Dim design As DiskmagDesign.IndexDesign = _database.Design.Index
        panelContent.SuspendLayout()
        ClearContent()

        Dim articles As List(Of Article) = If(_database.Articles, New List(Of Article)).Where(Function(a) a IsNot Nothing AndAlso a.IsVisible).ToList()
        Dim top As Integer = panelContent.Padding.Top
        For Each category As String In articles.Select(Function(a) a.Category).Distinct()
            top = AddText(category, design.CategoryFont, design.CategoryForeColor, top, Nothing) + 4
            For Each article As Article In articles.Where(Function(a) a.Category = category)
                top = AddText(article.Name, design.ArticleFont, design.ArticleForeColor, top, article)
                top = AddText(article.Author, design.AuthorFont, design.AuthorForeColor, top, Nothing) + 8
            Next
            top += 12
        Next

        panelContent.ResumeLayout()
        panelContent.AutoScrollPosition = Point.Empty
    End Sub

    ''' <summary>
    ''' Shows one article: a header with its title and author, then the body.
    ''' </summary>
    Private Sub ShowArticle(article As Article)
        currentArticle = article
        Dim design As DiskmagDesign.ArticleDesign = _database.Design.Article
        panelContent.SuspendLayout()
        ClearContent()

        Dim header As New Panel With {
            .BackColor = design.HeaderBackColor,
            .Location = New Point(panelContent.Padding.Left, panelContent.Padding.Top),
            .Width = ContentWidth(),
            .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right,
            .Padding = New Padding(8)
        }
        Dim title As New Label With {.Text = article.Name, .Font = design.TitleFont, .ForeColor = design.TitleForeColor, .AutoSize = True, .Location = New Point(8, 8)}
        Dim author As New Label With {.Text = article.Author, .Font = design.AuthorFont, .ForeColor = design.AuthorForeColor, .AutoSize = True}
        header.Controls.Add(title)
        header.Controls.Add(author)
        author.Location = New Point(8, title.Bottom + 2)
        header.Height = author.Bottom + 8
        panelContent.Controls.Add(header)

        ' An article's own body colour wins over the design's.
        Dim bodyColor As Color = If(article.BodyForeColor.IsEmpty, design.BodyForeColor, article.BodyForeColor)
        AddText(article.Body, design.BodyFont, bodyColor, header.Bottom + 12, Nothing)

        panelContent.ResumeLayout()
        panelContent.AutoScrollPosition = Point.Empty
    End Sub

    ''' <summary>
    ''' Adds a wrapping label at <paramref name="top"/> and returns its bottom. A label with an
    ''' article opens it when clicked.
    ''' </summary>
    Private Function AddText(text As String, font As Font, foreColor As Color, top As Integer, article As Article) As Integer
        Dim label As New Label With {
            .Text = If(text, ""),
            .Font = font,
            .ForeColor = foreColor,
            .BackColor = Color.Transparent,
            .AutoSize = True,
            .MaximumSize = New Size(ContentWidth(), 0),
            .Location = New Point(panelContent.Padding.Left, top),
            .UseMnemonic = False,
            .Tag = article
        }
        ' Mono's AutoSize ignores MaximumSize and never wraps, so the wrapped size is measured here.
        label.AutoSize = False
        label.Size = TextRenderer.MeasureText(label.Text, font, New Size(label.MaximumSize.Width, 0), TextFormatFlags.WordBreak)
        If article IsNot Nothing Then
            label.Cursor = Cursors.Hand
            AddHandler label.Click, AddressOf ArticleLabel_Click
        End If
        panelContent.Controls.Add(label)
        Return label.Bottom
    End Function

    Private Function ContentWidth() As Integer
        Return System.Math.Max(panelContent.ClientSize.Width - panelContent.Padding.Horizontal - SystemInformation.VerticalScrollBarWidth, 100)
    End Function

    Private Sub ClearContent()
        For i As Integer = panelContent.Controls.Count - 1 To 0 Step -1
            Dim c As Control = panelContent.Controls(i)
            panelContent.Controls.RemoveAt(i)
            c.Dispose()
        Next
    End Sub

#End Region

#Region " Event handlers "

    Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
        Dim background As DiskmagDesign.BackgroundDesign = _database.Design.Background
        If ClientRectangle.Width <= 0 OrElse ClientRectangle.Height <= 0 Then Return
        Using brush As New LinearGradientBrush(ClientRectangle, background.BackgroundStartColor, background.BackgroundEndColor, background.BackgroundGradientDirection)
            e.Graphics.FillRectangle(brush, ClientRectangle)
        End Using
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ShowIndex()
    End Sub

    Private Sub ArticleLabel_Click(sender As Object, e As EventArgs)
        ShowArticle(DirectCast(DirectCast(sender, Label).Tag, Article))
    End Sub

    Private Sub labIndex_Click(sender As Object, e As EventArgs) Handles labIndex.Click
        ShowIndex()
    End Sub

    ''' <summary>
    ''' Lays the current page out again from the database, so changes made to it show.
    ''' </summary>
    Private Sub labUpdate_Click(sender As Object, e As EventArgs) Handles labUpdate.Click
        ApplyMenuDesign()
        If currentArticle IsNot Nothing AndAlso _database.Articles IsNot Nothing AndAlso _database.Articles.Contains(currentArticle) Then
            ShowArticle(currentArticle)
        Else
            ShowIndex()
        End If
        Invalidate(True)
    End Sub

    Private Sub labQuit_Click(sender As Object, e As EventArgs) Handles labQuit.Click
        Close()
    End Sub

    Private Sub Form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            If currentArticle IsNot Nothing Then ShowIndex() Else Close()
        End If
    End Sub

    Private Sub Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Lets the Controller open the diskmag again.
        If Controller._diskmagForm Is Me Then Controller._diskmagForm = Nothing
    End Sub

#End Region

End Class

End Namespace
