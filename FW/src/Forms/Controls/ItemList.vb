' Draws a list of text rows that the control owns. Items holds the rows, each row holds TextItem
' cells, and Columns holds the horizontal step widths. CalculateBounds is the only place that
' assigns row and cell rectangles, and OnPaint only reads them. So after changing Items, Columns,
' the font or the width, a caller has to run CalculateBounds and then Invalidate for the change to
' show. Highlighted rows get a translucent fill with lines on their top and bottom edges before
' their text is drawn.
Namespace Forms.Controls
<System.ComponentModel.DefaultProperty("Items")>
<System.ComponentModel.DefaultEvent("ItemClick")>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ItemList")>
Public Class ItemList

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()
        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        ' Both lists exist from construction, so CalculateBounds and OnPaint can iterate them
        ' until a caller assigns Nothing through the Items or Columns property.
        _Items = New List(Of Item)
        _Columns = New List(Of Column)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The background goes down first so that the translucent highlight fill and the text are
        ' drawn over it.
        Me.InvokePaintBackground(Me, e)

        For Each Item As Item In _Items
            If Item.IsHighlighted Then
                e.Graphics.FillRectangle(_highlightBrush, Item.Bounds)
                ' The edge lines run from Left to Width, and CalculateBounds always sets Left to
                ' 0, so they span the whole row. Bottom - 1 keeps the lower line inside the
                ' rectangle, because Bottom is the first pixel below it.
                e.Graphics.DrawLine(_highlightPen, Item.Bounds.Left, Item.Bounds.Top, Item.Bounds.Width, Item.Bounds.Top)
                e.Graphics.DrawLine(_highlightPen, Item.Bounds.Left, Item.Bounds.Bottom - 1, Item.Bounds.Width, Item.Bounds.Bottom - 1)

            End If


            For Each textItem In Item.Text
                ' Each cell is drawn with the control's Font, in its own ForeColor, at the Bounds
                ' last assigned by CalculateBounds.
                TextRenderer.DrawText(e.Graphics,
                                      textItem.Text,
                                      Me.Font, textItem.Bounds,
                                      textItem.ForeColor,
                                      System.Windows.Forms.TextFormatFlags.Default)
            Next
        Next

        ' The base call raises the Paint event after the rows are drawn, so handlers of that event
        ' draw on top of the list.
        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' An alpha of 80 out of 255 makes the highlight translucent, so the background shows through
    ''' highlighted rows.
    ''' </summary>
    Dim _highlightColor As Color = Color.FromArgb(80, 128, 128, 200)

    Private Sub ItemList_MouseMove(sender As Object, e As MouseEventArgs) Handles MyBase.MouseMove

    End Sub

    Public Event ItemClick(sender As Object, e As EventArgs)

    <System.ComponentModel.Category("Appearance")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(Color), "80,128,128,200")>
    Public Property HighlightColor As Color
        Get
            Return Me._highlightColor
        End Get
        Set(ByVal Value As Color)
            Me._highlightColor = Value
            ' The old GDI objects are disposed before they are replaced, so changing the color
            ' does not leave handles behind. The pen is built from the new brush, so the fill and
            ' the edge lines share one color. Invalidate only repaints, and row bounds stay as
            ' they were.
            Me._highlightBrush.Dispose()
            Me._highlightPen.Dispose()
            Me._highlightOutlinePen.Dispose()
            Me._highlightBrush = New SolidBrush(Me._highlightColor)
            Me._highlightPen = New Pen(Me._highlightBrush)
            Me._highlightOutlinePen = New Pen(Utility.Color.ChangeColorBrightness(Me._highlightColor, 30))
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Field initializers run in declaration order, and _highlightColor is declared above. So this
    ''' brush and the pen below start with the default highlight color. The outline pen starts from
    ''' its own fixed ARGB value until HighlightColor is set.
    ''' </summary>
    Private _highlightBrush As SolidBrush = New SolidBrush(Me._highlightColor)
    Private _highlightPen As Pen = New Pen(Me._highlightColor)
    Private _highlightOutlinePen As Pen = New Pen(Color.FromArgb(180, 128, 128, 200))

#Region "Item List"

    Private _Items As List(Of Item)

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Items As List(Of Item)
        Get
            Return Me._Items
        End Get
        Set(ByVal Value As List(Of Item))
            ' Assigning a new list neither recalculates bounds nor repaints, so call
            ' CalculateBounds and Invalidate afterward.
            Me._Items = Value
        End Set
    End Property

    Private _Columns As List(Of Column)

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Columns As List(Of Column)
        Get
            Return Me._Columns
        End Get
        Set(ByVal Value As List(Of Column))
            Me._Columns = Value
        End Set
    End Property

    ''' <summary>
    ''' Rows are stacked from the top, each Font.Height + 2 pixels tall and as wide as the control.
    ''' For each cell, the width of the column at its index is added to LeftPoint before the cell is
    ''' placed, and every cell is 80 pixels wide. Example: with column widths 100 and 120 and a font
    ''' height of 13, the first row is (0,0,Width,15) and its cells sit at x=100 and x=220. The
    ''' second row starts at top 15. A cell beyond the last column keeps the previous LeftPoint, so
    ''' it lands where the cell before it is.
    ''' </summary>
    Public Sub CalculateBounds()
        Dim LeftPoint As Integer
        Dim TopPoint As Integer
        Dim Column As Integer
        For Each Item As Item In _Items
            Item.Bounds = New Rectangle(0, TopPoint, Me.Width, Me.Font.Height + 2)

            For Each TextItem In Item.Text
                If Column <= Me._Columns.Count - 1 Then LeftPoint += Me._Columns(Column).Width
                TextItem.Bounds = New Rectangle(LeftPoint, TopPoint, 80, Me.Font.Height + 2)
                Column += 1
            Next

            ' The column index and left edge restart for each row, while TopPoint keeps growing.
            Column = 0
            LeftPoint = 0

            TopPoint += Me.Font.Height + 2

        Next
    End Sub

    <System.Serializable()>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ItemList.Item")>
    Public Class Item

        ''' <summary>
        ''' The parameterless constructor is the one XML serialization and the designer use to
        ''' create an instance.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(ParamArray texts As String())
            For Each item As String In texts
                ' _text here is the backing field of the auto-implemented Text property, since
                ' Visual Basic names ignore case. The property initializer has already created
                ' that list before this constructor body runs.
                Me._text.Add(New TextItem(item))
            Next
        End Sub

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Bounds As Rectangle

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Columns As List(Of Column)

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Text As List(Of TextItem) = New List(Of TextItem)

        Private _toolTip As String = ""

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue("")>
        Public Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = value
            End Set
        End Property


        ''' <summary>
        ''' Highlighting is view state. It is left out of JSON and XML, so a reloaded item starts
        ''' unhighlighted.
        ''' </summary>
        <Newtonsoft.Json.JsonIgnore()>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property IsHighlighted As Boolean

    End Class

    <System.Serializable()>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ItemList.TextItem")>
    Public Class TextItem

        Public Sub New()

        End Sub

        Public Sub New(text As String)
            Me._text = text
        End Sub

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property Bounds As Rectangle

        Private _foreColor As Color = SystemColors.ControlText

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(GetType(Color), "ControlText")>
        Public Property ForeColor As Color
            Get
                Return _foreColor
            End Get
            Set(value As Color)
                _foreColor = value
            End Set
        End Property

        Private _text As String = ""

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue("")>
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property

        Private _toolTip As String = ""

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue("")>
        Public Property ToolTip As String
            Get
                Return _toolTip
            End Get
            Set(value As String)
                _toolTip = value
            End Set
        End Property

    End Class

    <System.Serializable()>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ItemList.Column")>
    Public Class Column

        ''' <summary>
        ''' The parameterless overload keeps the default of 100, which matches the DefaultValue
        ''' attribute.
        ''' </summary>
        Public Sub New(width As Integer)
            _width = width
        End Sub

        Public Sub New()

        End Sub

        Private _width As Integer = 100

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(100)>
        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
            End Set
        End Property

    End Class

#End Region

End Class
End Namespace
