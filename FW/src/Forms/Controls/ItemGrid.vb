Namespace Forms.Controls
''' <summary>
''' Item Grid
''' </summary>
<System.ComponentModel.DefaultProperty("RowCount")>
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ItemGrid")>
Public Class ItemGrid

#Region "Constructor"

    '''<summary>
    ''' Creates a new ItemGrid. We do what we need to do to obtain a smooth, quality control
    ''' that resizes nicely and doesn't need any custom background logic at all.
    '''</summary>
    Public Sub New()
        'Initialize our designer variables
        InitializeComponent()

        'Initialize our double buffer
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        'Recreate our buffer
        RecreateBuffer()
    End Sub

#End Region

#Region "Properties"
    Private _gridColor As Color = SystemColors.ScrollBar

    <System.ComponentModel.Category("")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(Color), "ScrollBar")>
    Public Property GridColor As Color
        Get
            Return Me._gridColor
        End Get
        Set(ByVal Value As Color)
            Me._gridColor = Value
            If Me._gridColorPen IsNot Nothing AndAlso Me._gridColorPen IsNot SystemPens.ScrollBar Then
                Me._gridColorPen.Dispose()
            End If
            Me._gridColorPen = New Pen(Me._gridColor)
            ' Lines and highlights are baked into the bitmap, so every setter rebuilds the buffer.
            ' Invalidate alone would only repaint the old image.
            RecreateBuffer()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' This pen is used until GridColor is set, and the setter then replaces it with a new pen.
    ''' </summary>
    Private _gridColorPen As Pen = SystemPens.ScrollBar

    Private _highlightColor As Color = Color.Goldenrod

    <System.ComponentModel.Category("")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(GetType(Color), "Goldenrod")>
    Public Property HighlightColor As Color
        Get
            Return Me._highlightColor
        End Get
        Set(ByVal Value As Color)
            Me._highlightColor = Value
            If Me._highlightBrush IsNot Nothing Then
                ' The old brush is released before it is replaced.
                Me._highlightBrush.Dispose()
            End If
            Me._highlightBrush = New SolidBrush(Me._highlightColor)
            RecreateBuffer()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Field initializers run in declaration order, so _highlightColor is already Goldenrod here.
    ''' </summary>
    Private _highlightBrush As Brush = New SolidBrush(Me._highlightColor)

    Private _columnCount As Integer = 4


    <System.ComponentModel.Category("")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(4)>
    Public Property ColumnCount As Integer
        Get
            Return Me._columnCount
        End Get
        Set(ByVal Value As Integer)
            ' The count is not validated here, and RecreateBuffer divides by it.
            Me._columnCount = Value
            RecreateBuffer()
            Invalidate()
        End Set
    End Property

    Private _rowCount As Integer = 4

    <System.ComponentModel.Category("")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue(4)>
    Public Property RowCount As Integer
        Get
            Return Me._rowCount
        End Get
        Set(ByVal Value As Integer)
            Me._rowCount = Value
            RecreateBuffer()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Nothing means no column is shaded.
    ''' </summary>
    Private _highlightColumn As Integer?
    <System.ComponentModel.Category("")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    Public Property HighlightColumn As Integer?
        Get
            Return Me._highlightColumn
        End Get
        Set(ByVal Value As Integer?)
            Me._highlightColumn = Value
            RecreateBuffer()
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Nothing means no row is shaded.
    ''' </summary>
    Private _highlightRow As Integer?
    <System.ComponentModel.Category("")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    Public Property HighlightRow As Integer?
        Get
            Return Me._highlightRow
        End Get
        Set(ByVal Value As Integer?)
            Me._highlightRow = Value
            RecreateBuffer()
            Invalidate()
        End Set
    End Property

#End Region

#Region "Overrides"

    '''<summary>
    ''' Re-create the back buffer whenever we're laid out, taking into consideration
    ''' our definitions so we know what we need to do.
    '''</summary>
    Protected Overrides Sub OnLayout(ByVal levent As LayoutEventArgs)
        'Perform the base event
        MyBase.OnLayout(levent)

        'Recreate our buffer
        RecreateBuffer()
    End Sub

    '''<summary>
    ''' Re-create the back buffer whenever we're resized.
    '''</summary>
    Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
        'Perform the base event
        MyBase.OnResize(eventargs)

        'Recreate our buffer
        RecreateBuffer()
    End Sub

    '''<summary>
    ''' Draws the back buffer.
    '''</summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        'Draw the back buffer
        e.Graphics.DrawImage(backBuffer, 0, 0, backBufferWidth, backBufferHeight)
    End Sub


#End Region

#Region "Private methods"

    '''<summary>
    ''' The image used to cache our background.
    '''</summary>
    Private backBuffer As Bitmap

    '''<summary>
    ''' Keep track of the back buffer's width & height.
    '''</summary>
    Private backBufferWidth As Integer, backBufferHeight As Integer

    '''<summary>
    ''' Figures out if the current back buffer is invalid, and if so, recreates it.
    '''</summary>
    Private Sub RecreateBuffer()
        'Create our back buffer if it doesn't exist or anything's changed
        If (backBuffer Is Nothing OrElse backBufferWidth <> Me.Width OrElse backBufferHeight <> Me.Height) Then
            ' The size is stored so later calls can tell whether it changed.
            backBufferWidth = Me.Width
            backBufferHeight = Me.Height
            ' The bitmap is reallocated only when the size changes, but every call redraws all of
            ' it. A width or height of 0 still gets a bitmap of at least 1 by 1.
            If backBuffer IsNot Nothing Then backBuffer.Dispose()
            backBuffer = New Bitmap(System.Math.Max(1, backBufferWidth), System.Math.Max(1, backBufferHeight), Drawing.Imaging.PixelFormat.Format32bppPArgb)
        End If

        ' Integer division drops the remainder. A 289 by 335 control with 4 columns and 4 rows
        ' gets cells of 72 by 83, so the last lines fall at x 288 and y 332. A count of zero
        ' throws DivideByZeroException here.
        Dim columnWidth = backBufferWidth \ _columnCount
        Dim rowHeight = backBufferHeight \ _rowCount

        'Fill the buffer
        Using graphics As Graphics = Graphics.FromImage(backBuffer)
            'Start simple and clear the background
            graphics.Clear(Me.BackColor)

            'Highlights
            If (_highlightColumn.HasValue AndAlso _highlightColumn < _columnCount) Then _
                graphics.FillRectangle(_highlightBrush, (_highlightColumn.Value * columnWidth), 0,
                                       columnWidth, backBufferHeight)

            ' As with the column fill above, an index at or beyond the count draws nothing. Both
            ' fills come before the lines, so the grid stays visible over shaded cells.
            If (_highlightRow.HasValue AndAlso _highlightRow < _rowCount) Then _
                graphics.FillRectangle(_highlightBrush, 0, _highlightRow.Value * rowHeight, backBufferWidth, rowHeight)

            'Horizontal lines
            For rowIndex As Integer = 0 To _rowCount
                ' The loop runs 0 To count inclusive, so it draws count + 1 lines and closes the
                ' outer border. With 4 rows and a height of 335, the lines fall at y 0, 83, 166,
                ' 249 and 332.
                graphics.DrawLine(_gridColorPen, 0, rowIndex * rowHeight, backBufferWidth, rowIndex * rowHeight)
            Next

            'Vertical lines
            For columnIndex As Integer = 0 To _columnCount
                ' This uses the same inclusive range as the rows, giving count + 1 vertical lines.
                graphics.DrawLine(_gridColorPen, columnIndex * columnWidth, 0, columnIndex * columnWidth,
                                  backBufferHeight)
            Next
        End Using
    End Sub

#End Region

End Class
End Namespace
