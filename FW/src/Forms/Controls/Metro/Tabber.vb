Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Forms.Controls.Metro

    ''' <summary>
    ''' A Metro tab header: the tabs' captions in a row, the selected one in the accent colour with
    ''' a bar beneath it. Selecting a tab shows its <see cref="TabberPanel"/> and hides the others'.
    ''' </summary>
    <DefaultEvent("SelectedTabChanged"), DefaultProperty("Tabs")>
    <Designer(GetType(Design.TabberDesigner))>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.Tabber")>
    Public Class Tabber
        Inherits Control

        ''' <summary>
        ''' Space between two captions, in pixels.
        ''' </summary>
        Private Const TabSpacing As Integer = 18

        ''' <summary>
        ''' Created only when DesignMode is false at construction; its PropertyChanged repaints the
        ''' control, and Dispose removes it from MetroBackend.
        ''' </summary>
        Friend WithEvents Subscription As MetroBackend.Subscription
        ''' <summary>
        ''' Built with Me as owner, so every insert, remove, replace or clear of a tab runs
        ''' TabsChanged.
        ''' </summary>
        Private ReadOnly _tabs As New TabCollection(Me)
        ''' <summary>
        ''' Kept in step with _tabs by TabsChanged, and Nothing while the collection is empty.
        ''' </summary>
        Private _selectedTab As Tab
        ''' <summary>
        ''' Set by OnMouseMove and cleared by OnMouseLeave; OnPaint draws this caption in
        ''' AccentLight unless it is also the selected one.
        ''' </summary>
        Private _hoverTab As Tab

        ''' <summary>
        ''' Raised only from the SelectedTab setter, so it fires for clicks, SelectedIndex and
        ''' TabsChanged picking the first tab, but not when emptying the collection clears the
        ''' selection.
        ''' </summary>
        Public Event SelectedTabChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Sub New()
            ' SupportsTransparentBackColor must be set before the next line, because WinForms
            ' rejects a transparent BackColor on a control without that style.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
            Font = New Font("Segoe UI", 11.25!, FontStyle.Regular, GraphicsUnit.Point)
            Size = New Size(300, 32)
            If Not DesignMode Then
                Subscription = New MetroBackend.Subscription(Me)
                MetroBackend.AddSubscription(Subscription)
            End If
        End Sub

        ''' <summary>
        ''' One caption of the tabber and the panel it shows.
        ''' </summary>
        <TypeConverter(GetType(ExpandableObjectConverter))>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.Tabber.Tab")>
        Public Class Tab
            ''' <summary>
            ''' Leaves Text as "" and Panel as Nothing.
            ''' </summary>
            Public Sub New()
            End Sub

            Public Sub New(text As String, panel As TabberPanel)
                Me.Text = text
                Me.Panel = panel
            End Sub

            Public Property Text As String = ""
            ''' <summary>
            ''' May be Nothing; the SelectedTab setter then leaves panels alone for this tab.
            ''' </summary>
            Public Property Panel As TabberPanel
            Public Property Tag As Object
            ''' <summary>
            ''' Where the caption was last drawn, in the tabber's coordinates.
            ''' </summary>
            <Browsable(False)>
            Public Property Bounds As Rectangle
        End Class

        ''' <summary>
        ''' Each change to the list runs through one of the four overrides below, so the owner's
        ''' layout and selection never go stale.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.Tabber.TabCollection")>
        Public Class TabCollection
            Inherits Collection(Of Tab)

            Private ReadOnly owner As Tabber

            Friend Sub New(owner As Tabber)
                Me.owner = owner
            End Sub

            ''' <summary>
            ''' Add and Insert both reach this method, so appending a tab also notifies the owner.
            ''' </summary>
            Protected Overrides Sub InsertItem(index As Integer, item As Tab)
                MyBase.InsertItem(index, item)
                owner.TabsChanged()
            End Sub

            Protected Overrides Sub RemoveItem(index As Integer)
                MyBase.RemoveItem(index)
                owner.TabsChanged()
            End Sub

            Protected Overrides Sub SetItem(index As Integer, item As Tab)
                MyBase.SetItem(index, item)
                owner.TabsChanged()
            End Sub

            Protected Overrides Sub ClearItems()
                MyBase.ClearItems()
                owner.TabsChanged()
            End Sub
        End Class

        ''' <summary>
        ''' Content visibility makes the designer serialize the tabs themselves, since the property
        ''' has no setter.
        ''' </summary>
        <Category("Behavior"), DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Tabs As TabCollection
            Get
                Return _tabs
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedTab As Tab
            Get
                Return _selectedTab
            End Get
            Set(value As Tab)
                ' Reassigning the current tab returns at once, with no repaint and no
                ' SelectedChanged event.
                If value Is _selectedTab Then Return
                _selectedTab = value
                ' Shows the selected tab's panel and hides the panels of all other tabs; tabs
                ' without a panel are skipped.
                For Each t As Tab In _tabs
                    If t.Panel IsNot Nothing Then t.Panel.Visible = (t Is _selectedTab)
                Next
                ' BringToFront puts the shown panel above any sibling panels that overlap it.
                If _selectedTab IsNot Nothing AndAlso _selectedTab.Panel IsNot Nothing Then _selectedTab.Panel.BringToFront()
                Invalidate()
                RaiseEvent SelectedTabChanged(Me, EventArgs.Empty)
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedIndex As Integer
            Get
                ' Gives -1 when _selectedTab is not found in _tabs.
                Return _tabs.IndexOf(_selectedTab)
            End Get
            Set(value As Integer)
                ' An index out of range, such as -1 or 3 with three tabs, clears the selection
                ' instead of throwing.
                SelectedTab = If(value >= 0 AndAlso value < _tabs.Count, _tabs(value), Nothing)
            End Set
        End Property

        Friend Sub TabsChanged()
            ' A selection removed from the collection is dropped without the setter, then the
            ' first tab is chosen through the setter; with A, B, C and B selected, removing B
            ' selects A and raises the event. The first tab added to an empty collection is
            ' selected the same way.
            If _selectedTab Is Nothing OrElse Not _tabs.Contains(_selectedTab) Then
                _selectedTab = Nothing
                If _tabs.Count > 0 Then SelectedTab = _tabs(0)
            End If
            LayoutTabs()
            Invalidate()
        End Sub

        ''' <summary>
        ''' The tab whose caption contains point (client coordinates), or Nothing.
        ''' </summary>
        Public Function GetTabAtPoint(ByVal point As Point) As Tab
            ' Layout is redone first so Bounds match the current texts and font even before a
            ' paint has run.
            LayoutTabs()
            For Each t As Tab In _tabs
                If t.Bounds.Contains(point) Then Return t
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Captions are placed left to right at full height, each box being the text width plus 4;
        ''' with text widths 40 and 60 the boxes are x=0 w=44 and x=62 w=64, leaving TabSpacing
        ''' between them.
        ''' </summary>
        Private Sub LayoutTabs()
            Dim x As Integer = 0
            For Each t As Tab In _tabs
                ' NoPrefix and NoPadding match the flags used when drawing, so the measured width
                ' fits the drawn text and an ampersand is not treated as a mnemonic.
                Dim size As Size = TextRenderer.MeasureText(t.Text, Font, Size.Empty, TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding)
                t.Bounds = New Rectangle(x, 0, size.Width + 4, Height)
                x += size.Width + 4 + TabSpacing
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            LayoutTabs()
            Dim theme = MetroBackend.ActiveTheme
            For Each t As Tab In _tabs
                Dim colour As Color
                ' A disabled tabber draws every caption grey, the selected one included; otherwise
                ' selection wins over hover.
                If Not Enabled Then
                    colour = theme.Colors.ControlGreyText
                ElseIf t Is _selectedTab Then
                    colour = theme.Colors.Accent
                ElseIf t Is _hoverTab Then
                    colour = theme.Colors.AccentLight
                Else
                    colour = theme.Colors.ControlGreyText
                End If
                ' Text is centred in the box minus its bottom 3 pixels, which are kept for the
                ' selection bar.
                TextRenderer.DrawText(e.Graphics, t.Text, Font, New Rectangle(t.Bounds.X, 0, t.Bounds.Width, Height - 3), colour, TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding Or TextFormatFlags.VerticalCenter)
                If t Is _selectedTab Then
                    Using b As New SolidBrush(colour)
                        ' The bar under the selected caption takes the caption's colour, so it
                        ' turns grey when the control is disabled.
                        e.Graphics.FillRectangle(b, New Rectangle(t.Bounds.X, Height - 3, t.Bounds.Width, 3))
                    End Using
                End If
            Next
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim t As Tab = GetTabAtPoint(e.Location)
            ' Repaints and cursor changes happen only when the pointer moves onto a different
            ' caption or off all captions.
            If t IsNot _hoverTab Then
                _hoverTab = t
                Cursor = If(t IsNot Nothing, Cursors.Hand, Cursors.Default)
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            ' Without this the last hovered caption would stay highlighted after the pointer
            ' leaves.
            _hoverTab = Nothing
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If e.Button = MouseButtons.Left Then
                Dim t As Tab = GetTabAtPoint(e.Location)
                ' Clicks between or after captions leave the selection as it is.
                If t IsNot Nothing Then SelectedTab = t
            End If
        End Sub

        Private Sub Subscription_PropertyChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
            Invalidate()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' Subscription is Nothing when it was never created, so nothing is removed then.
            If disposing AndAlso Subscription IsNot Nothing Then MetroBackend.RemoveSubscription(Subscription)
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
