' Implements a user control that lays out a list of state-bearing items as a wrapping grid of
' equal tiles, paints them from an off-screen bitmap and reports which tile was clicked. Each Item
' holds an enum State, which the control looks up in GridItemCache; each GridItem entry there
' pre-renders one tile bitmap with a flat or vertical-gradient fill. RecreateItemZones gives every
' item its rectangle from GridItemSize and the control width, RecreateBackBuffer composes all
' tiles onto the back buffer, and OnPaint only copies that buffer to the screen. A change that
' alters appearance must call RecreateBackBuffer before Invalidate, or the old picture is
' repainted. The MouseUp handler hit-tests the zones and raises ItemClicked.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Forms.Controls
''' <summary>
''' The control owns three pieces of shared state: the item list, the tile cache keyed by state
''' value, and the back buffer bitmap. Layout and drawing both walk the item list in order, so list
''' order is grid order, left to right and then top to bottom.
''' </summary>
<System.ComponentModel.DefaultEvent("ItemClicked")>
<System.ComponentModel.DefaultProperty("GridItemSize")>
<XmlType("VellaZa.Framework.Forms.Controls.ItemMap")>
Public Class ItemMap

#Region "Models"

    ''' <summary>
    ''' One grid cell. Its two rectangles are written by the owning map's layout pass, so they stay
    ''' empty until RecreateItemZones runs with the item in Items. An empty zone contains no point,
    ''' so such an item cannot be clicked.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.ItemMap.Item")>
    <Serializable>
    Public Class Item

        Private _ParentItemMap As ItemMap
        Private _State As System.Enum
        Private _ToolTip As String
        ''' <summary>
        ''' Filled cell area, one pixel smaller than GridItemSize in each direction; used both for
        ''' drawing the tile and for hit-testing.
        ''' </summary>
        Protected Friend _zoneRectangle As Rectangle
        ''' <summary>
        ''' Starts one pixel above and left of the zone and is one pixel wider and taller, so
        ''' DrawRectangle with it outlines the zone on all four sides; used only for the selection
        ''' frame.
        ''' </summary>
        Protected Friend _borderRectangle As Rectangle
        Private _isSelected As Boolean

        ''' <summary>
        ''' parent may be Nothing; then changing IsSelected only stores the flag.
        ''' </summary>
        Sub New(parent As ItemMap, state As System.Enum)
            _ParentItemMap = parent
            _State = state
        End Sub

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public ReadOnly Property ParentItemMap As ItemMap
            Get
                Return _ParentItemMap
            End Get
        End Property

        ''' <summary>
        ''' Setting State does not redraw; RecreateBackBuffer matches it against cache keys, and a
        ''' key matches only when both enum type and numeric value agree.
        ''' </summary>
        Public Property State() As System.Enum
            Get
                Return _State
            End Get
            Set(value As System.Enum)
                _State = value
            End Set
        End Property

        Public Property ToolTip() As String
            Get
                Return _ToolTip
            End Get
            Set(value As String)
                _ToolTip = value
            End Set
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public ReadOnly Property ZoneRectangle As Rectangle
            Get
                Return _zoneRectangle
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public ReadOnly Property BorderRectangle As Rectangle
            Get
                Return _borderRectangle
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(False)>
        Public Property IsSelected() As Boolean
            Get
                Return _isSelected
            End Get
            Set(value As Boolean)
                ' Selection rebuilds the parent's whole back buffer, not just this cell, because
                ' the frame is drawn only inside RecreateBackBuffer; selecting many items in a
                ' loop repeats that full rebuild each time.
                _isSelected = value
                If Me.ParentItemMap IsNot Nothing Then
                    Me.ParentItemMap.RecreateBackBuffer()
                    Me.ParentItemMap.Invalidate()
                End If
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Carries the clicked item and the item clicked before it, which is Nothing on the first
    ''' click; PreviousItem equals NewItem when the same cell is clicked twice in a row.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.ItemMap.ItemClickedEventArgs")>
    Public Class ItemClickedEventArgs : Inherits EventArgs

        Private _PreviousItem As Item
        Private _NewItem As Item
        Private _MouseEventArgs As MouseEventArgs

        Sub New(item As Item, previousItem As Item, mouseArgs As MouseEventArgs)
            Me._PreviousItem = previousItem
            Me._NewItem = item
            Me.MouseEventArgs = mouseArgs
        End Sub

        ''' <summary>
        ''' Leaves MouseEventArgs as Nothing; the control's own mouse handler uses the
        ''' three-argument form.
        ''' </summary>
        Sub New(item As Item, previousItem As Item)
            Me._PreviousItem = previousItem
            Me._NewItem = item
        End Sub

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public ReadOnly Property PreviousItem As Item
            Get
                Return _PreviousItem
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public ReadOnly Property NewItem As Item
            Get
                Return _NewItem
            End Get
        End Property

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        Public Property MouseEventArgs As MouseEventArgs
            Get
                Return Me._MouseEventArgs
            End Get
            Set(value As MouseEventArgs)
                Me._MouseEventArgs = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Pre-rendered look for one state value. The constructor and every appearance setter redraw
    ''' Bitmap at the map's current GridItemSize, and RecreateBackBuffer stamps that bitmap into
    ''' each matching item's zone.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.ItemMap.GridItem")>
    <Serializable>
    Public Class GridItem : Implements IDisposable

        Private _ItemMap As ItemMap
        Private _Name As String
        Private _Value As System.Enum
        Private _style As ItemStyleFlag = ItemStyleFlag.Inherit
        Private _startColor As Color = Color.Silver
        Private _endColor As Color = Color.White
        Private _Brush As System.Drawing.Brush
        Private _Bitmap As System.Drawing.Bitmap

        ''' <summary>
        ''' itemMap must not be Nothing, since RecreateBrush reads its GridItemSize and ItemStyle at
        ''' once; startColor is the top and endColor the bottom of a vertical gradient, and a flat
        ''' fill uses only startColor.
        ''' </summary>
        Public Sub New(itemMap As ItemMap, value As System.Enum, startColor As Color, endColor As Color)
            Me._ItemMap = itemMap
            Me._Value = value
            Me._startColor = startColor
            Me._endColor = endColor
            Me.RecreateBrush()
        End Sub

        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(GetType(ItemMap), Nothing)>
        Public Property ItemMap As ItemMap
            Get
                Return Me._ItemMap
            End Get
            Set(value As ItemMap)
                Me._ItemMap = value
            End Set
        End Property

        <System.ComponentModel.Category("Behavior")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue("")>
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(value As String)
                Me._Name = value
            End Set
        End Property

        <System.ComponentModel.Category("Behavior")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(GetType(System.Enum), Nothing)>
        Public Property Value() As System.Enum
            Get
                Return Me._Value
            End Get
            Set(valueX As System.Enum)
                Me._Value = valueX
            End Set
        End Property

        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(GetType(ItemStyleFlag), "Inherit")>
        Public Property Style As ItemStyleFlag
            Get
                Return Me._style
            End Get
            Set(value As ItemStyleFlag)
                Me._style = value
                ' The tile bitmap is redrawn before the map rebuilds its buffer, so the rebuild
                ' stamps the new look; the color setters below keep the same order.
                Me.RecreateBrush()
                If Me.ItemMap IsNot Nothing Then
                    Me.ItemMap.RecreateBackBuffer()
                    Me.ItemMap.Invalidate()
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(GetType(Color), "Silver")>
        Public Property StartColor() As Color
            Get
                Return _startColor
            End Get
            Set(value As Color)
                Me._startColor = value
                Me.RecreateBrush()
                If Me.ItemMap IsNot Nothing Then
                    Me.ItemMap.RecreateBackBuffer()
                    Me.ItemMap.Invalidate()
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <ComponentModel.DefaultValue(GetType(Color), "White")>
        Public Property EndColor() As Color
            Get
                Return Me._endColor
            End Get
            Set(value As Color)
                Me._endColor = value
                Me.RecreateBrush()
                If Me.ItemMap IsNot Nothing Then
                    Me.ItemMap.RecreateBackBuffer()
                    Me.ItemMap.Invalidate()
                End If
            End Set
        End Property

        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(False)>
        <ComponentModel.DefaultValue(GetType(Brush), Nothing)>
        Public Property Brush As Brush
            Get
                Return _Brush
            End Get
            Set(value As Brush)
                _Brush = value
            End Set
        End Property

        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(False)>
        <XmlIgnore()>
        Public ReadOnly Property Bitmap As Bitmap
            Get
                Return Me._Bitmap
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds Bitmap as one tile filled by the effective style: Inherit follows the map's
        ''' ItemStyle and picks a gradient only when that is Gradient, otherwise a solid startColor
        ''' fill. The fill area is one pixel larger than the bitmap so no edge row or column stays
        ''' transparent; with 16x16 tiles the fill spans 17x17 from the origin and is clipped to
        ''' 16x16.
        ''' </summary>
        Friend Sub RecreateBrush()

            If Me.Bitmap IsNot Nothing Then
                Me._Bitmap = Nothing
            End If
            Me._Bitmap = New Bitmap(Me.ItemMap.GridItemSize.Width, Me.ItemMap.GridItemSize.Height, Imaging.PixelFormat.Format32bppPArgb)

            Using g As Graphics = Graphics.FromImage(Me.Bitmap)

                g.Clear(Color.Transparent)

                Dim brush As System.Drawing.Brush = Nothing
                Select Case Me.Style

                    Case ItemStyleFlag.Inherit
                        If Me.ItemMap.ItemStyle = ItemStyleFlag.Gradient Then
                            ' The gradient band starts one pixel down and right and runs from
                            ' startColor at the top to endColor at the bottom.
                            brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(1, 1, Me.ItemMap.GridItemSize.Width + 1, Me.ItemMap.GridItemSize.Height + 1), Me._startColor, Me._endColor, Drawing2D.LinearGradientMode.Vertical)
                        Else
                            brush = New System.Drawing.SolidBrush(Me._startColor)
                        End If

                    Case ItemStyleFlag.Gradient
                        brush = New System.Drawing.Drawing2D.LinearGradientBrush(New Rectangle(1, 1, Me.ItemMap.GridItemSize.Width + 1, Me.ItemMap.GridItemSize.Height + 1), Me._startColor, Me._endColor, Drawing2D.LinearGradientMode.Vertical)

                    Case ItemStyleFlag.Flat
                        brush = New System.Drawing.SolidBrush(Me._startColor)

                End Select

                ' The local brush is disposed right after filling; the Brush property plays no
                ' part in drawing the tile.
                g.FillRectangle(brush, 0, 0, Me.ItemMap.GridItemSize.Width + 1, Me.ItemMap.GridItemSize.Height + 1)
                brush.Dispose()

            End Using

        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Pour détecter les appels redondants

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' disposedValue keeps a second Dispose call from releasing the brush and bitmap again.
            If Not Me.disposedValue Then
                If disposing Then
                    If Brush IsNot Nothing Then
                        Brush.Dispose()
                    End If
                    If Me._Bitmap IsNot Nothing Then
                        Me._Bitmap.Dispose()
                    End If
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' Ce code est ajouté par Visual Basic pour implémenter Idisposable.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Ne modifiez pas ce code. Positionnez le code de nettoyage ci-dessus, dans Dispose (disposing As Boolean).
            Dispose(True)
        End Sub
#End Region

    End Class


#End Region

#Region "Events"

    ''' <summary>
    ''' Raised from the MouseUp handler for any mouse button; the button and location arrive in
    ''' MouseEventArgs.
    ''' </summary>
    Public Event ItemClicked(sender As Object, e As ItemClickedEventArgs)

#End Region

#Region "Collections"

    ''' <summary>
    ''' Built-in states with fixed numbers; PopulateGridItemCache creates one tile per member, and
    ''' Empty is drawn with a WhiteSmoke to Transparent tile rather than left blank.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.ItemMap.ItemState")>
    Public Enum ItemState
        Empty = 0
        Normal = 1
        Good = 2
        Intermediate = 3
        Bad = 4
    End Enum

    ''' <summary>
    ''' Chosen through GridItemGloss; changing it triggers a full back buffer rebuild.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.ItemMap.ItemGloss")>
    Public Enum ItemGloss
        None
        Glass
        GlassTopEdge
        GlassTopLeftEdge
        GlassTopLeftRightEdge
    End Enum

    ''' <summary>
    ''' Inherit is meant for GridItem.Style, deferring to the map's ItemStyle; on the map itself any
    ''' value other than Gradient yields flat tiles for inheriting items.
    ''' </summary>
    <EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Forms.Controls.ItemMap.ItemStyleFlag")>
    Public Enum ItemStyleFlag
        Inherit
        Flat
        Gradient
    End Enum

#End Region

#Region "Members"

    ''' <summary>
    ''' Stays True until the constructor ends, so OnResize skips layout while InitializeComponent
    ''' sets the size, before the item list and tile cache exist; walking a Nothing list would
    ''' throw.
    ''' </summary>
    Private isStarting As Boolean = True

#End Region

    ''' <summary>
    ''' The order here is required: the collections exist before PopulateGridItemCache adds tiles,
    ''' those tiles read GridItemSize and ItemStyle from their field initializers, and the back
    ''' buffer is built last. In design mode 150 placeholder items of state Normal are added so the
    ''' grid is visible.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.SetStyle(ControlStyles.ResizeRedraw Or
                    ControlStyles.UserPaint Or
                    ControlStyles.AllPaintingInWmPaint Or
                    ControlStyles.SupportsTransparentBackColor Or
                    ControlStyles.OptimizedDoubleBuffer Or
                    ControlStyles.Selectable _
                    , True)

        ' prepare grid item cache
        Me._GridItemCache = New System.Collections.Generic.Dictionary(Of System.Enum, GridItem)
        Me._items = New System.Collections.Generic.List(Of Item)
        PopulateGridItemCache()

        ' populate items in design mode
        If Me.DesignMode Then
            For i As Integer = 1 To 10 * 15
                Me._items.Add(New Item(Me, ItemState.Normal))
            Next
        End If

        Me.RecreateBackBuffer()

        Me.isStarting = False
    End Sub

#Region "UserControl Specific"

#Region "NEW"

    ''' <summary>
    ''' Off-screen image of the whole control, reallocated only when its recorded size no longer
    ''' matches the control, and copied to the screen by OnPaint.
    ''' </summary>
    Private backBuffer As Bitmap
    Private backBufferWidth As Integer
    Private backBufferHeight As Integer

    Private _gridItemSize As System.Drawing.Size = New System.Drawing.Size(16, 16)
    <System.ComponentModel.Category("Appearance")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(System.Drawing.Size), "16,16")>
    Public Property GridItemSize() As System.Drawing.Size
        Get
            Return _gridItemSize
        End Get
        Set(value As System.Drawing.Size)
            ' Width must stay above zero because RecreateItemZones divides the control width by
            ' it; cached tiles keep their earlier bitmap size and are scaled into the new zones
            ' when drawn.
            _gridItemSize = value
            RecreateBackBuffer()
            Invalidate()
        End Set
    End Property

    Private _gridBorderColor As System.Drawing.Color = System.Drawing.Color.Black
    <System.ComponentModel.Category("Appearance")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(System.Drawing.Color), "Black")>
    Public Property GridBorderColor() As System.Drawing.Color
        Get
            Return _gridBorderColor
        End Get
        Set(value As System.Drawing.Color)
            ' RecreateBackBuffer clears the buffer with this color, so it shows in the one-pixel
            ' gaps between zones, in cells whose state has no tile and below the last item.
            _gridBorderColor = value
            _gridBorderPen = New Pen(_gridBorderColor, 1F)
            RecreateBackBuffer()
            Invalidate()
        End Set
    End Property

    ' custom grid items cache
    ' -sorted as a dictionary
    Private _gridBorderPen As Pen = Pens.Black
    ''' <summary>
    ''' Keyed by boxed enum values; PopulateGridItemCache fills it with one entry per ItemState
    ''' member.
    ''' </summary>
    Private _GridItemCache As Dictionary(Of System.Enum, GridItem)
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(Dictionary(Of System.Enum, ItemMap.GridItem)), Nothing)>
    <DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden)>
    <XmlIgnore()>
    Public Property GridItemCache() As Dictionary(Of System.Enum, GridItem)
        Get
            Return _GridItemCache
        End Get
        Set(value As Dictionary(Of System.Enum, GridItem))
            _GridItemCache = value
        End Set
    End Property

    ' map items
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden)>
    <XmlIgnore()>
    Private _items As List(Of Item)
    <System.ComponentModel.DesignerSerializationVisibilityAttribute(ComponentModel.DesignerSerializationVisibility.Hidden)>
    <XmlIgnore()>
    Public Property Items As List(Of Item)
        Get
            ' Adding or removing entries does not redraw; call UpdateItems afterwards so zones are
            ' recomputed and the buffer rebuilt.
            Return _items
        End Get
        Set(value As List(Of Item))
            _items = value
        End Set
    End Property

    ' item style
    Private _itemStyle As ItemStyleFlag = ItemStyleFlag.Gradient
    <System.ComponentModel.Category("Appearance")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(ItemStyleFlag), "Gradient")>
    Public Property ItemStyle() As ItemStyleFlag
        Get
            Return Me._itemStyle
        End Get
        Set(value As ItemStyleFlag)
            Me._itemStyle = value
            ' Every cached tile is redrawn first, since tiles with Style Inherit bake the map
            ' style into their bitmaps.
            For Each g As KeyValuePair(Of System.Enum, GridItem) In Me.GridItemCache
                g.Value.RecreateBrush()
            Next
            RecreateBackBuffer()
            Me.Invalidate()
        End Set
    End Property

    ' item gloss
    Private _gridItemGloss As ItemGloss = ItemGloss.Glass
    <System.ComponentModel.Category("Appearance")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(ItemGloss), "Glass")>
    Public Property GridItemGloss As ItemGloss
        Get
            Return _gridItemGloss
        End Get
        Set(value As ItemGloss)
            _gridItemGloss = value
            Me.RecreateBackBuffer()
            Me.Invalidate()
        End Set
    End Property

    ' item empty color
    Private _gridItemEmptyColor As Drawing.Color = Color.White
    <System.ComponentModel.Category("Appearance")>
    <System.ComponentModel.Description("")>
    <System.ComponentModel.Browsable(True)>
    <ComponentModel.DefaultValue(GetType(Drawing.Color), "White")>
    Public Property GridItemEmptyColor() As Drawing.Color
        Get
            Return _gridItemEmptyColor
        End Get
        Set(value As Drawing.Color)
            _gridItemEmptyColor = value
            Me.RecreateBackBuffer()
            Me.Invalidate()
        End Set
    End Property

#End Region

    ' size of the control changes so we need to redraw the contents
    Protected Overrides Sub OnResize(e As System.EventArgs)
        MyBase.OnResize(e)

        ' A resize reallocates the buffer at the new size and reflows the grid, so a wider control
        ' fits more tiles per row.
        If Not isStarting Then

            RecreateBackBuffer()
            RecreateItemZones()
            Invalidate()

        End If

    End Sub

    ' this event is raised every time the contents of the control needs to be repainted
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' The buffer matches the control size whenever it was rebuilt after the last resize, so
        ' this is normally a one-to-one copy; all composition happens in RecreateBackBuffer.
        e.Graphics.DrawImage(backBuffer, 0, 0, Width, Height)

        MyBase.OnPaint(e)
    End Sub

    ''' <summary>
    ''' Last item reported by ItemClicked, passed as PreviousItem on the next click; it does not
    ''' touch any item's IsSelected.
    ''' </summary>
    Private previouslySelectedItem As Item

    Private Sub ItemMap_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp

        For Each item As Item In Me.Items

            ' Zones leave a one-pixel gap, so a release on a gap or past the last item raises
            ' nothing; zones from RecreateItemZones never overlap, so at most one item matches.
            If item.ZoneRectangle.Contains(e.Location) Then
                RaiseEvent ItemClicked(Me, New ItemClickedEventArgs(item, Me.previouslySelectedItem, e))
                Me.previouslySelectedItem = item
            End If

        Next

    End Sub

    ' desc
    ' when adding an item to a control drawing surface, back buffer needs to be recreated

    Public Sub UpdateItems()
        ' RecreateBackBuffer also recomputes every zone, so this single call covers changes to
        ' Items and to item states.
        RecreateBackBuffer()
        Invalidate()
    End Sub

    ' add standard/default grid items to local list and eventually remove all previous items
    Public Sub PopulateGridItemCache(Optional keepExisting As Boolean = False)

        ' With keepExisting True none of the five ItemState keys may already be present, because
        ' Dictionary.Add throws on a duplicate key.
        If Not keepExisting Then
            Me._GridItemCache.Clear()
        End If

        Me._GridItemCache.Add(ItemState.Empty, New GridItem(Me, ItemState.Empty, Color.WhiteSmoke, Color.Transparent))
        Me._GridItemCache.Add(ItemState.Normal, New GridItem(Me, ItemState.Normal, Color.DarkGray, Color.WhiteSmoke))
        Me._GridItemCache.Add(ItemState.Good, New GridItem(Me, ItemState.Good, Color.LimeGreen, Color.LightGreen))
        Me._GridItemCache.Add(ItemState.Intermediate, New GridItem(Me, ItemState.Intermediate, Color.Orange, Color.LemonChiffon))
        Me._GridItemCache.Add(ItemState.Bad, New GridItem(Me, ItemState.Bad, Color.Tomato, Color.MistyRose))

    End Sub

    ' recreate back buffer and redraw the graphics
    Private Sub RecreateBackBuffer()

        ' A zero width or height keeps the previous buffer and recorded size, so no zero-sized
        ' Bitmap is requested.
        If backBuffer Is Nothing OrElse backBufferWidth <> Width OrElse backBufferHeight <> Height Then
            ' create a new backbuffer at the requested size
            If Width <> 0 AndAlso Height <> 0 Then
                backBufferWidth = Width
                backBufferHeight = Height
                backBuffer = New Bitmap(backBufferWidth, backBufferHeight, Imaging.PixelFormat.Format32bppPArgb)
            End If
        End If

        ' Zones are recomputed on every rebuild so positions match the current size and item list
        ' before anything is drawn.
        RecreateItemZones()

        ' create the grid item gloss brush
        Dim glossPen As Pen = New Pen(Color.FromArgb(220, Color.White))
        Dim glossRectangle As Rectangle = New Rectangle(1, 0, Me._gridItemSize.Width - 1, Me._gridItemSize.Height \ 2)
        Dim glossBrush As Drawing2D.LinearGradientBrush

        Select Case Me._gridItemGloss
            Case ItemGloss.Glass
                glossBrush = New Drawing2D.LinearGradientBrush(glossRectangle, Color.Transparent, Color.FromArgb(4, Color.White), Drawing2D.LinearGradientMode.Vertical)
        End Select

        ' create a graphics instance to draw to the backbuffer
        Using g As Graphics = Graphics.FromImage(backBuffer)

            ' Clearing with the border color first makes every pixel not covered by a tile show
            ' that color.
            g.Clear(Me._gridBorderColor)

            ' for each item in collection
            Dim gridItem As GridItem
            For Each item As Item In Me._items

                '
                ' draw item
                If Me._GridItemCache.ContainsKey(item.State) Then

                    gridItem = Me._GridItemCache(item.State)

                    ' The tile is scaled into the zone, which is one pixel smaller each way, e.g.
                    ' a 16x16 tile drawn into a 15x15 area.
                    g.DrawImage(gridItem.Bitmap, item._zoneRectangle)

                    ' draw selection if necessary
                    If item.IsSelected Then
                        ' The frame lies on the gap pixels around the zone and is black whatever
                        ' GridBorderColor is.
                        g.DrawRectangle(Pens.Black, item.BorderRectangle)
                    End If

                End If

            Next

        End Using

    End Sub

    ''' <summary>
    ''' Flows items left to right in list order and wraps when the next tile would pass the right
    ''' edge. Example with 16-pixel tiles and a width of 50: items go at x 0, 16 and 32; the fourth
    ''' would end at 64, so it wraps to x 0, y 16, and the fifth follows at x 16.
    ''' </summary>
    Private Sub RecreateItemZones()

        Dim w As Integer = Me.Width
        Dim h As Integer = Me.Height
        Dim wItems As Integer = w \ Me._gridItemSize.Width

        Dim cx As Integer
        Dim cy As Integer
        Dim countX As Integer

        ' calculate zones and draw grid items
        For Each item As Item In Me._items

            cx = countX * Me._gridItemSize.Width
            ' If the control is narrower than one tile this holds for every item, so each item
            ' gets its own row, the first at y equal to the tile height.
            If cx + Me._gridItemSize.Width > w Then
                cx = 0
                cy += Me._gridItemSize.Height
                countX = 0
            End If

            ' Zone width and height are one less than the tile pitch, leaving the gap where the
            ' border color shows.
            item._zoneRectangle = New Rectangle(cx, cy, Me._gridItemSize.Width - 1, Me._gridItemSize.Height - 1)
            item._borderRectangle = New Rectangle(cx - 1, cy - 1, Me._gridItemSize.Width, Me._gridItemSize.Height)

            countX += 1

        Next

    End Sub

#End Region

End Class
End Namespace
