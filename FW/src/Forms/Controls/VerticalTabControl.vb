Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Forms.Controls

    ''' <summary>
    ''' A tab control with its tabs listed down the left side. Each tab shows its page's image and
    ''' text; the selected tab gets a gradient background and a bar in SelectedTabColor.
    ''' </summary>
    <DefaultEvent("ActiveVerticalTabPageChanged"), DefaultProperty("TabPages")>
    <Designer(GetType(VerticalTabControlDesigner))>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.VerticalTabControl")>
    Public Class VerticalTabControl
        Inherits Panel

        ''' <summary>
        ''' The tab strip along the left edge (the designer hit-tests against it).
        ''' </summary>
        Friend WithEvents tabs As TabStrip

        ''' <summary>
        ''' Every change to the collection calls back PagesChanged, which keeps the child controls,
        ''' the active page and the layout in step.
        ''' </summary>
        Private ReadOnly _tabPages As VerticalTabPageCollection
        Private _activePage As VerticalTabPage
        ''' <summary>
        ''' This can hold an index that is out of range, for example one set before any pages exist.
        ''' PagesChanged clamps it when it picks a page.
        ''' </summary>
        Private _pageIndex As Integer = 0
        ''' <summary>
        ''' A value of -1 means the mouse is over no tab row.
        ''' </summary>
        Private _hoverIndex As Integer = -1

        Private _tabStripBackColor As Color = SystemColors.Control
        Private _panelBackColor As Color = SystemColors.Control
        Private _tabHoverBackColor As Color = Color.WhiteSmoke
        Private _tabHeight As Integer = 32
        Private _selectedTabColor As Color = SystemColors.Highlight
        Private _selectedTabStartBackColor As Color = SystemColors.Window
        Private _selectedTabEndBackColor As Color = SystemColors.Window
        Private _borderColor As Color = SystemColors.ControlDark
        Private _minimumTabWidth As Integer = 118

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            ' The collection is created before the strip. OnLayout checks both for Nothing because
            ' layout can run before this constructor has finished.
            _tabPages = New VerticalTabPageCollection(Me)
            ' Docking to the left makes the strip fill the control's height. Its width of 118 is
            ' only a starting value, which OnLayout replaces with TabStripWidth.
            tabs = New TabStrip(Me) With {.Dock = DockStyle.Left, .Width = 118}
            Controls.Add(tabs)
        End Sub

#Region " Events "

        Public Event ActiveVerticalTabPageChanged(ByVal sender As Object, ByVal e As ActiveVerticalTabPageChangedEventArgs)

        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.VerticalTabControl.ActiveVerticalTabPageChangedEventArgs")>
        Public Class ActiveVerticalTabPageChangedEventArgs
            Inherits EventArgs

            Public Sub New(oldTab As VerticalTabPage, newTab As VerticalTabPage)
                Me.OldTab = oldTab
                Me.NewTab = newTab
            End Sub

            Public ReadOnly Property OldTab As VerticalTabPage
            Public ReadOnly Property NewTab As VerticalTabPage
        End Class

#End Region

#Region " Properties "

        <Category("Behavior"), Description("The pages, in tab order."), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property TabPages As VerticalTabPageCollection
            Get
                Return _tabPages
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ActiveVerticalTabPage As VerticalTabPage
            Get
                Return _activePage
            End Get
            Set(value As VerticalTabPage)
                ' Setting the page that is already active does nothing and raises no event.
                If value Is _activePage Then Return
                Dim old As VerticalTabPage = _activePage
                _activePage = value
                If _activePage IsNot Nothing Then
                    ' This keeps PageIndex in step with the active page. Assigning Nothing leaves
                    ' the index unchanged and, through the loop below, hides every page.
                    _pageIndex = _tabPages.IndexOf(_activePage)
                    _activePage.Visible = True
                    ' BringToFront puts the page above its sibling pages, which all share the same
                    ' bounds.
                    _activePage.BringToFront()
                End If
                For Each p As VerticalTabPage In _tabPages
                    If p IsNot _activePage Then p.Visible = False
                Next
                tabs.Invalidate()
                ' The event is raised after visibility and repainting are settled. OldTab is
                ' Nothing when no page was active before.
                RaiseEvent ActiveVerticalTabPageChanged(Me, New ActiveVerticalTabPageChangedEventArgs(old, _activePage))
            End Set
        End Property

        ''' <summary>
        ''' The index of the active page. Set before the pages are added, it applies once they are.
        ''' </summary>
        <Category("Behavior"), DefaultValue(0), Description("")>
        Public Property PageIndex As Integer
            Get
                Return _pageIndex
            End Get
            Set(value As Integer)
                ' The value is stored even when it is out of range, so PagesChanged can use it
                ' once pages arrive. For example, PageIndex 2 set on an empty control makes the
                ' third page active when three are added.
                _pageIndex = value
                ' A negative or too-large index only stores the value and does not change the
                ' active page.
                If value >= 0 AndAlso value < _tabPages.Count Then ActiveVerticalTabPage = _tabPages(value)
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Color), "Control"), Description("")>
        Public Property TabStripBackColor As Color
            Get
                Return _tabStripBackColor
            End Get
            Set(value As Color)
                _tabStripBackColor = value
                tabs.Invalidate()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Color), "Control"), Description("The background around the pages.")>
        Public Property PanelBackColor As Color
            Get
                Return _panelBackColor
            End Get
            Set(value As Color)
                _panelBackColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Empty leaves a hovered tab unshaded.
        ''' </summary>
        <Category("Appearance"), DefaultValue(GetType(Color), "WhiteSmoke"), Description("")>
        Public Property TabHoverBackColor As Color
            Get
                Return _tabHoverBackColor
            End Get
            Set(value As Color)
                _tabHoverBackColor = value
                tabs.Invalidate()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(32), Description("")>
        Public Property TabHeight As Integer
            Get
                Return _tabHeight
            End Get
            Set(value As Integer)
                ' Rows are never shorter than 16 pixels; for example, a value of 10 becomes 16.
                _tabHeight = System.Math.Max(16, value)
                tabs.Invalidate()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Color), "Highlight"), Description("The bar beside the selected tab.")>
        Public Property SelectedTabColor As Color
            Get
                Return _selectedTabColor
            End Get
            Set(value As Color)
                _selectedTabColor = value
                tabs.Invalidate()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Color), "Window"), Description("")>
        Public Property SelectedTabStartBackColor As Color
            Get
                Return _selectedTabStartBackColor
            End Get
            Set(value As Color)
                _selectedTabStartBackColor = value
                tabs.Invalidate()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Color), "Window"), Description("")>
        Public Property SelectedTabEndBackColor As Color
            Get
                Return _selectedTabEndBackColor
            End Get
            Set(value As Color)
                _selectedTabEndBackColor = value
                tabs.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The line between the tab strip and the pages; Empty draws none.
        ''' </summary>
        <Category("Appearance"), DefaultValue(GetType(Color), "ControlDark"), Description("")>
        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                tabs.Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The narrowest the tab strip gets; it widens to fit the longest tab.
        ''' </summary>
        <Category("Layout"), DefaultValue(118), Description("")>
        Public Property MinimumTabWidth As Integer
            Get
                Return _minimumTabWidth
            End Get
            Set(value As Integer)
                _minimumTabWidth = System.Math.Max(0, value)
                ' The layout pass recomputes the strip width from this new minimum.
                PerformLayout()
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' Activates the first page whose Text equals text (ignoring case). Returns False when none does.
        ''' </summary>
        Public Function SelectTabByText(text As String) As Boolean
            For Each p As VerticalTabPage In _tabPages
                If String.Equals(p.Text, text, StringComparison.OrdinalIgnoreCase) Then
                    ActiveVerticalTabPage = p
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' The area the pages fill, right of the tab strip.
        ''' </summary>
        Private Function PageBounds() As Rectangle
            ' The pages start 5 pixels right of the strip and keep a 9-pixel margin at the top,
            ' right and bottom. For example, at 500x300 with a 118-pixel strip the bounds are
            ' (123, 9, 368, 282).
            Dim left As Integer = tabs.Width + 5
            Return New Rectangle(left, 9, System.Math.Max(0, Width - left - 9), System.Math.Max(0, Height - 18))
        End Function

        Friend Sub PagesChanged()
            Dim bounds As Rectangle = PageBounds()
            For Each p As VerticalTabPage In _tabPages
                ' This is where a page added to the collection becomes a child control. The
                ' Contains check keeps a page from being added twice.
                If Not Controls.Contains(p) Then Controls.Add(p)
                p.Bounds = bounds
                ' Anchoring on all sides keeps each page sized with the control between layout
                ' passes; OnLayout also resets the bounds directly.
                p.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            Next
            ' A new page is chosen when no page has been active yet or when the active page has
            ' been removed from the collection.
            If _activePage Is Nothing OrElse Not _tabPages.Contains(_activePage) Then
                If _tabPages.Count > 0 Then
                    ' The field is cleared first, so the event raised by the setter reports OldTab
                    ' as Nothing rather than the removed page.
                    _activePage = Nothing
                    ' The stored index is clamped into range. For example, _pageIndex 5 with three
                    ' pages selects index 2, and -1 selects index 0.
                    ActiveVerticalTabPage = _tabPages(System.Math.Max(0, System.Math.Min(_pageIndex, _tabPages.Count - 1)))
                Else
                    ' When the last page is gone, the active page is cleared without raising
                    ' ActiveVerticalTabPageChanged.
                    _activePage = Nothing
                End If
            ElseIf _activePage IsNot Nothing Then
                ' Even when the active page is still present, visibility is applied again so newly
                ' added pages start hidden.
                _activePage.Visible = True
                For Each p As VerticalTabPage In _tabPages
                    If p IsNot _activePage Then p.Visible = False
                Next
            End If
            ' The layout pass widens the strip if new tab texts or images need more room.
            PerformLayout()
            tabs.Invalidate()
        End Sub

        ''' <summary>
        ''' The strip is MinimumTabWidth wide, or wider when a tab's image and text need more.
        ''' </summary>
        Private Function TabStripWidth() As Integer
            Dim width As Integer = _minimumTabWidth
            Using f As New Font(Font, FontStyle.Bold)
                For Each p As VerticalTabPage In _tabPages
                    ' The text is measured in bold, the font used for the selected tab, so every
                    ' tab fits whether or not it is selected. The 10-pixel left margin matches
                    ' PaintTabs, and 4 pixels are added on the right. For example, 80-pixel text
                    ' with a 16-pixel image at TabHeight 32 needs 10 + 80 + 4 + 16 + 4 = 114, so
                    ' the strip stays at 118.
                    Dim needed As Integer = 10 + TextRenderer.MeasureText(p.Text, f, Size.Empty, TextFormatFlags.NoPrefix).Width + 4
                    If p.Image IsNot Nothing Then needed += System.Math.Min(p.Image.Width, _tabHeight - 8) + 4
                    width = System.Math.Max(width, needed)
                Next
            End Using
            Return width
        End Function

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            If tabs IsNot Nothing AndAlso _tabPages IsNot Nothing Then
                Dim stripWidth As Integer = TabStripWidth()
                ' The width is assigned only when it changes, because resizing the docked strip
                ' lays the control out again and would otherwise repeat.
                If tabs.Width <> stripWidth Then tabs.Width = stripWidth
            End If
            ' The base layout docks the strip first, so PageBounds reads the strip's final width.
            MyBase.OnLayout(levent)
            If _tabPages Is Nothing Then Return
            Dim bounds As Rectangle = PageBounds()
            For Each p As VerticalTabPage In _tabPages
                If p.Bounds <> bounds Then p.Bounds = bounds
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ' With UserPaint and AllPaintingInWmPaint set, this fill supplies the whole
            ' background; the transparent pages let it show through.
            Using b As New SolidBrush(_panelBackColor)
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnControlRemoved(e As ControlEventArgs)
            MyBase.OnControlRemoved(e)
            Dim page As VerticalTabPage = TryCast(e.Control, VerticalTabPage)
            ' This keeps the collection in step when a page is removed from Controls directly. The
            ' Contains check stops the call from running again when the removal already came from
            ' the collection, and it is skipped while the control is being disposed.
            If page IsNot Nothing AndAlso _tabPages.Contains(page) AndAlso Not Disposing Then _tabPages.Remove(page)
        End Sub

        Private Function TabAt(y As Integer) As Integer
            ' Rows begin at y = 1, matching the 1-pixel top offset in PaintTabs. With a TabHeight
            ' of 32, y from 1 to 32 gives 0 and y = 33 gives 1. Integer division also maps y = 0
            ' to 0, which is why the y >= 1 test is needed.
            Dim index As Integer = (y - 1) \ _tabHeight
            Return If(y >= 1 AndAlso index < _tabPages.Count, index, -1)
        End Function

        Private Sub tabs_MouseMove(sender As Object, e As MouseEventArgs) Handles tabs.MouseMove
            Dim index As Integer = TabAt(e.Y)
            ' Repainting only when the row under the mouse changes avoids a redraw on every mouse
            ' move.
            If index <> _hoverIndex Then
                _hoverIndex = index
                tabs.Cursor = If(index >= 0, Cursors.Hand, Cursors.Default)
                tabs.Invalidate()
            End If
        End Sub

        Private Sub tabs_MouseLeave(sender As Object, e As EventArgs) Handles tabs.MouseLeave
            _hoverIndex = -1
            tabs.Invalidate()
        End Sub

        Private Sub tabs_MouseDown(sender As Object, e As MouseEventArgs) Handles tabs.MouseDown
            If e.Button <> MouseButtons.Left Then Return
            Dim index As Integer = TabAt(e.Y)
            ' A page's Enabled state only greys its text in PaintTabs; it does not stop the tab
            ' from being selected here.
            If index >= 0 Then ActiveVerticalTabPage = _tabPages(index)
        End Sub

        Friend Sub PaintTabs(g As Graphics)
            g.Clear(_tabStripBackColor)
            Dim width As Integer = tabs.Width
            For i As Integer = 0 To _tabPages.Count - 1
                Dim page As VerticalTabPage = _tabPages(i)
                ' Row i starts at 1 + i * TabHeight, the same formula that TabAt reverses.
                Dim r As New Rectangle(0, 1 + i * _tabHeight, width, _tabHeight)
                If page Is _activePage Then
                    ' The gradient runs left to right, from the start colour to the end colour,
                    ' across the selected row.
                    Using lb As New LinearGradientBrush(r, _selectedTabStartBackColor, _selectedTabEndBackColor, LinearGradientMode.Horizontal)
                        g.FillRectangle(lb, r)
                    End Using
                    Using bar As New SolidBrush(_selectedTabColor)
                        ' The selection bar is 3 pixels wide, drawn at the row's left edge over
                        ' the gradient.
                        g.FillRectangle(bar, New Rectangle(0, r.Top, 3, r.Height))
                    End Using
                ElseIf i = _hoverIndex AndAlso Not _tabHoverBackColor.IsEmpty Then
                    ' Hover shading applies only to rows that are not active.
                    Using hb As New SolidBrush(_tabHoverBackColor)
                        g.FillRectangle(hb, r)
                    End Using
                End If
                Dim textLeft As Integer = 10
                If page.Image IsNot Nothing Then
                    ' The image is scaled so its height is at most TabHeight - 8, keeping its
                    ' proportions. For example, a 64x32 image at TabHeight 32 is drawn 48x24,
                    ' centred vertically 4 pixels below the row top.
                    Dim size As Integer = System.Math.Min(page.Image.Height, _tabHeight - 8)
                    ' The zero-height check avoids dividing by zero; in that case the image is
                    ' drawn square.
                    Dim imgW As Integer = If(page.Image.Height > 0, page.Image.Width * size \ page.Image.Height, size)
                    g.DrawImage(page.Image, New Rectangle(8, r.Top + (r.Height - size) \ 2, imgW, size))
                    ' The text starts 6 pixels after the image instead of at the plain 10-pixel
                    ' margin.
                    textLeft = 8 + imgW + 6
                End If
                Dim textColor As Color = If(page.Enabled, ForeColor, SystemColors.GrayText)
                Using f As New Font(Font, If(page Is _activePage, FontStyle.Bold, FontStyle.Regular))
                    ' Text that does not fit ends in an ellipsis. NoPrefix shows an ampersand as
                    ' written instead of turning it into a mnemonic.
                    TextRenderer.DrawText(g, page.Text, f, New Rectangle(textLeft, r.Top, width - textLeft - 4, r.Height), textColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
                End Using
            Next
            ' Both Empty and fully transparent colours skip the dividing line.
            If Not _borderColor.IsEmpty AndAlso _borderColor.A > 0 Then
                Using p As New Pen(_borderColor)
                    ' The line runs down the strip's rightmost pixel column.
                    g.DrawLine(p, width - 1, 0, width - 1, tabs.Height)
                End Using
            End If
        End Sub

#End Region

#Region " Nested types "

        ''' <summary>
        ''' The strip of tabs; it only forwards painting to its owner.
        ''' </summary>
        <ToolboxItem(False)>
        Friend Class TabStrip
            Inherits Control

            ''' <summary>
            ''' The strip keeps no state of its own; hover, selection and colours all live in the
            ''' owner.
            ''' </summary>
            Private ReadOnly owner As VerticalTabControl

            Public Sub New(owner As VerticalTabControl)
                Me.owner = owner
                SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            End Sub

            Protected Overrides Sub OnPaint(e As PaintEventArgs)
                owner.PaintTabs(e.Graphics)
            End Sub
        End Class

        ''' <summary>
        ''' The pages of a <see cref="VerticalTabControl"/>, in tab order. Adding a page also places
        ''' it on the control.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.VerticalTabControl.VerticalTabPageCollection")>
        Public Class VerticalTabPageCollection
            Inherits Collection(Of VerticalTabPage)

            Private ReadOnly owner As VerticalTabControl

            Friend Sub New(owner As VerticalTabControl)
                Me.owner = owner
            End Sub

            Public Sub AddRange(pages As VerticalTabPage())
                For Each p As VerticalTabPage In pages
                    ' Calling the base InsertItem skips the override, so PagesChanged runs once
                    ' after the whole batch instead of once per page. Pages already in the
                    ' collection are skipped.
                    If Not Contains(p) Then MyBase.InsertItem(Count, p)
                Next
                owner.PagesChanged()
            End Sub

            Protected Overrides Sub InsertItem(index As Integer, item As VerticalTabPage)
                ' Adding a page that is already present does nothing.
                If Contains(item) Then Return
                MyBase.InsertItem(index, item)
                owner.PagesChanged()
            End Sub

            Protected Overrides Sub RemoveItem(index As Integer)
                ' If the removed page was active, PagesChanged then picks another page using the
                ' clamped stored index.
                MyBase.RemoveItem(index)
                owner.PagesChanged()
            End Sub

            Protected Overrides Sub SetItem(index As Integer, item As VerticalTabPage)
                ' PagesChanged adds the replacing page to Controls and gives it the page bounds.
                MyBase.SetItem(index, item)
                owner.PagesChanged()
            End Sub

            Protected Overrides Sub ClearItems()
                MyBase.ClearItems()
                ' After clearing, PagesChanged sets the active page to Nothing and raises no
                ' event.
                owner.PagesChanged()
            End Sub
        End Class

#End Region

    End Class

    ''' <summary>
    ''' A page of a <see cref="VerticalTabControl"/>: a panel with the tab's text and image and an
    ''' optional faded watermark image in its bottom-right corner.
    ''' </summary>
    <ToolboxItem(False), DefaultProperty("Text")>
    <Designer(GetType(VerticalTabPageDesigner))>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.VerticalTabPage")>
    Public Class VerticalTabPage
        Inherits Panel

        Private _image As Image
        Private _watermarkImage As Image
        Private _watermarkProcessed As Image
        Private _watermarkImageOffset As Point = Point.Empty
        Private _watermarkImageOpacity As Single = 1.0F
        Private _watermarkImageSaturation As Single = 1.0F

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            ' The transparent background lets the control's PanelBackColor show through the page.
            BackColor = Color.Transparent
        End Sub

        ''' <summary>
        ''' The tab's caption.
        ''' </summary>
        <Browsable(True), EditorBrowsable(EditorBrowsableState.Always), DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                MyBase.Text = value
                ' Invalidating the parent together with its children repaints the tab strip, which
                ' draws this text.
                If Parent IsNot Nothing Then Parent.Invalidate(True)
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Image), Nothing), Description("The image shown on the tab.")>
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                If Parent IsNot Nothing Then Parent.Invalidate(True)
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Image), Nothing), Description("")>
        Public Property WatermarkImage As Image
            Get
                Return _watermarkImage
            End Get
            Set(value As Image)
                _watermarkImage = value
                ' Each of the three watermark settings rebuilds the faded copy, so the cost is
                ' paid when a setting changes, not on every paint.
                RecreateWatermark()
            End Set
        End Property

        ''' <summary>
        ''' The distance of the watermark from the bottom-right corner.
        ''' </summary>
        <Category("Appearance"), DefaultValue(GetType(Point), "0, 0"), Description("")>
        Public Property WatermarkImageOffset As Point
            Get
                Return _watermarkImageOffset
            End Get
            Set(value As Point)
                _watermarkImageOffset = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(1.0F), Description("")>
        Public Property WatermarkImageOpacity As Single
            Get
                Return _watermarkImageOpacity
            End Get
            Set(value As Single)
                _watermarkImageOpacity = value
                RecreateWatermark()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(1.0F), Description("")>
        Public Property WatermarkImageSaturation As Single
            Get
                Return _watermarkImageSaturation
            End Get
            Set(value As Single)
                _watermarkImageSaturation = value
                RecreateWatermark()
            End Set
        End Property

        Private Sub RecreateWatermark()
            ' Only the derived copy is disposed here; the image assigned through WatermarkImage is
            ' left alone.
            If _watermarkProcessed IsNot Nothing Then _watermarkProcessed.Dispose()
            ' The result becomes the cached image that OnPaint draws; with no source image,
            ' nothing is drawn.
            _watermarkProcessed = If(_watermarkImage Is Nothing, Nothing, FW.Utility.Image.SetOpacitySaturationBrightness(_watermarkImage, _watermarkImageOpacity, _watermarkImageSaturation))
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            If _watermarkProcessed IsNot Nothing Then
                ' The watermark is measured from the bottom-right corner and drawn before the base
                ' paint. For example, a 64x64 watermark on a 400x300 page with offset (10, 5)
                ' lands at (326, 231).
                e.Graphics.DrawImage(_watermarkProcessed, Width - _watermarkProcessed.Width - _watermarkImageOffset.X, Height - _watermarkProcessed.Height - _watermarkImageOffset.Y, _watermarkProcessed.Width, _watermarkProcessed.Height)
            End If
            MyBase.OnPaint(e)
        End Sub

    End Class

End Namespace
