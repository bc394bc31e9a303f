Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.Forms.Controls.Custom
Imports FW.Win32
Imports FW.ExtensionMethods
Imports System.Globalization
Imports System.Security

Namespace Forms.Controls

    ''' <summary>
    ''' A heavily enhanced upgrade over the standard ListView object, with extra features such as setting colors of items based on if they are checked, easy item insertion/selection, sorting (including natural sort) and more.
    ''' </summary>
    <XmlType("VellaZa.Framework.Forms.Controls.ListView")>
    <DefaultProperty("Columns")>
    <DefaultEvent("SelectedIndexChanged")>
    Public Class ListView

#Region "Delegates"
#Region "Enums"

        ''' <summary>
        ''' None must stay 0. LastColumnSizingMode, HandleCreated and SetLastColumnSize all treat 0
        ''' as "off".
        ''' </summary>
        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ColumnSizeFlag")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ColumnSizeFlag As Integer
            None
            Full
        End Enum

        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ItemDirection")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ItemDirection As Integer
            Back
        End Enum

        <XmlType("VellaZa.Framework.Forms.Controls.ListView.DoubleClickActionFlag")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum DoubleClickActionFlag As Integer
            None
            ToggleCheckbox
            LabelEdit
        End Enum

        <XmlType("VellaZa.Framework.Forms.Controls.ListView.HeaderFooterAlign")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum HeaderFooterAlign As UInteger
            Left = &H8
            Center = &H10
            Right = &H20
        End Enum

        <XmlType("VellaZa.Framework.Forms.Controls.ListView.SingleClickActionFlag")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum SingleClickActionFlag As Integer
            None
            ToggleCheckbox
            LabelEdit
        End Enum

        ''' <summary>
        ''' The numbering differs from ItemSelectionModeFlag (All is 2 here, 1 there), so values
        ''' must not be cast between the two enums.
        ''' </summary>
        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ItemSelectionFlag")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ItemSelectionFlag As Integer
            None
            Inverse
            All
        End Enum

        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ItemSelectionModeFlag")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ItemSelectionModeFlag As Integer
            None
            All
            Inverse
        End Enum

        ''' <summary>
        ''' The numeric values are passed as the bar argument of GetScrollInfo and SetScrollInfo, so
        ''' Horizontal must stay 0 and Vertical 1.
        ''' </summary>
        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ScrollBar")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ScrollBar As Integer
            Horizontal
            Vertical
        End Enum

#End Region ' Enums

        ''' <summary>
        ''' These delegate signatures must match the methods they wrap, so Invoke and BeginInvoke
        ''' can call them again on the UI thread.
        ''' </summary>
        Private Delegate Sub SelectNextItemCallback()

        Private Delegate Sub SelectPreviousItemCallback()

        Private Delegate Sub SetGroupHeaderOrFooterCallBack(listviewGroup As ListViewGroup, mask As Win32.Constants.ListViewGroupMask, text As String, align As HeaderFooterAlign)

        Private Delegate Sub SetGroupStateCallBack(group As ListViewGroup, state As Win32.Constants.ListViewGroupState)

        Private Delegate Sub SetGroupStringCallBack(group As ListViewGroup, mask As Win32.Constants.ListViewGroupMask, value As String)

#End Region ' Delegates

#Region "Events"

        ''' <summary>
        ''' Handles what happens when the ListView is double-clicked.
        ''' </summary>
        ''' <param name="sender">The object that was double-clicked.</param>
        ''' <param name="e">The information pertaining to the event.</param>
        ''' <remarks>Use <seealso cref="SingleClickActionFlag"/> to determine what to do when the ListView is clicked, not DoubleClicked.</remarks>
        Public Shadows Event DoubleClick(sender As Object,
                         e As System.Windows.Forms.MouseEventArgs)

        ''' <summary>
        ''' Handles what happens when the ListView is single-clicked.
        ''' </summary>
        ''' <param name="sender">The object that was single-clicked.</param>
        ''' <param name="e">The information pertaining to the event.</param>
        ''' <remarks>Use <seealso cref="DoubleClickActionFlag"/> to determine what to do when the ListView is DoubleClicked.</remarks>
        Public Event SingleClick(sender As Object,
                            e As System.Windows.Forms.MouseEventArgs)

        Public Event ItemHover(sender As Object,
                               e As ItemHoverEventArgs)

        ''' <summary>
        ''' An event to handle what happens when a <see cref="ListViewItem"/> is dragging within the list.
        ''' </summary>
        ''' <param name="sender">The object that is being dragged.</param>
        ''' <param name="e">The items associated with the event. Set <c>Cancel</c> to <c>True</c> to refuse the drop.</param>
        ''' <remarks>
        ''' This event is only raised if <see cref="AllowItemReorder" /> is <c>True</c>.</remarks>
        Public Event ItemDragging(sender As Object, e As ListViewItemDraggingEventArgs)

        ''' <summary>
        ''' An event to handle what occurs when an item is dragged within the ListView and dropped elsewhere.
        ''' </summary>
        ''' <param name="sender">The object that dragged the item, in this case, will always be the current <see cref="ListView"/>.</param>
        ''' <param name="e">The event arguments pertaining to the item dragging.</param>
        Public Event ItemDragged(sender As Object, e As ListViewItemDraggedEventArgs)

#End Region ' Events

#Region "Fields"

        ''' <summary>
        ''' A 75 ms window decides whether an empty selection is held back or raised. See
        ''' OnSelectedIndexChanged.
        ''' </summary>
        Private WithEvents tmrSelectedIndexChanged As System.Windows.Forms.Timer = New System.Windows.Forms.Timer() With {.Interval = 75, .Enabled = False}
        Private hasSelectedIndexChanged As Boolean
        Private isMouseEntered As Boolean
        Private _isEditingLabel, _isItemBeingReordered As Boolean
        Private _autoEnhance As Boolean = True
        Private _lastColumnSizingMode As ColumnSizeFlag = ColumnSizeFlag.None
        Private _allowItemReorder As Boolean
        Private _AllowItemReorderAcrossGroups As Boolean
        Private _CheckedTotal As Integer
        Private _doubleBuffered As Boolean = True
        Private _DoubleClickAction As DoubleClickActionFlag = DoubleClickActionFlag.ToggleCheckbox
        Private _SingleClickAction As SingleClickActionFlag = SingleClickActionFlag.None
        Private _selectedIndexFix As Boolean = True
        Private _ProcessKeyPresses As Boolean = True
        Private _itemHoverInterval As Integer
        Private _ItemCheckColoring As Boolean = True
        Private _insertionMarkColor As Color = SystemColors.HotTrack
        Private _alternateLineColor As Color = Color.Empty
        Private lastMousePos As Point = New Point(-1, -1)

#End Region ' Fields

#Region "Properties"
#Region "XML-Serializable"

        <Category("Behavior")>
        <DefaultValue(0)>
        <Description("The total number of allowable checkmarked items, if CheckBoxes is True. 0 (zero) is unlimited).")>
        <Browsable(False)>
        Public Property CheckedTotal As Integer
            Get
                Return _CheckedTotal
            End Get
            Set(value As Integer)
                _CheckedTotal = value
            End Set
        End Property

#Region "Behaviour"

        <Category("Behavior")>
        <Description("The action to perform when an item is double-clicked within the ListView.")>
        <DefaultValue(GetType(DoubleClickActionFlag), "ToggleCheckbox")>
        <Browsable(True)>
        Public Property DoubleClickAction As DoubleClickActionFlag
            Get
                Return _DoubleClickAction
            End Get
            Set(value As DoubleClickActionFlag)
                _DoubleClickAction = value
            End Set
        End Property

        <Category("Behavior")>
        <Description("The action to perform when an item is clicked within the ListView.")>
        <DefaultValue(GetType(SingleClickActionFlag), "None")>
        <Browsable(True)>
        Public Property SingleClickAction As SingleClickActionFlag
            Get
                Return _SingleClickAction
            End Get
            Set(value As SingleClickActionFlag)
                _SingleClickAction = value
            End Set
        End Property

        <Category("Behavior")>
        <Description("Suppress the generation of spurious SelectedIndexChanged events. Default: True")>
        <DefaultValue(True)>
        <Browsable(True)>
        Public Property SelectedIndexFix As Boolean
            Get
                Return _selectedIndexFix
            End Get
            Set(value As Boolean)
                _selectedIndexFix = value
                tmrSelectedIndexChanged.Enabled = If(Not DesignMode, False, value)
            End Set
        End Property

        <Category("Behavior")>
        <Description("Determines if the ListView should auto-respond to key-presses (eg. F2 will label-edit the active item if LabelEdit is True, F5 refreshes the control, etc).")>
        <DefaultValue(True)>
        <Browsable(True)>
        Public Property ProcessKeyPresses As Boolean
            Get
                Return _ProcessKeyPresses
            End Get
            Set(value As Boolean)
                _ProcessKeyPresses = value
            End Set
        End Property

        <Category("Behavior")>
        <DefaultValue(0)>
        <Description("Set to 1 for instant hover events. Set to 0 to disable. Default is 0.")>
        <Browsable(True)>
        Public Property ItemHoverInterval As Integer
            Get
                Return _itemHoverInterval
            End Get
            Set(value As Integer)
                _itemHoverInterval = value
                ' Only positive values are written to the timer. With 0, hover is off anyway. A
                ' negative value leaves the timer at its previous interval (400 ms from the
                ' designer), which MouseMove then uses because the value is neither 0 nor 1.
                If _itemHoverInterval > 0 Then tmrItemHover.Interval = _itemHoverInterval
            End Set
        End Property

        Private Sub tmrItemHover_Tick(sender As Object, e As EventArgs) Handles tmrItemHover.Tick

            ' Each MouseMove re-arms the timer, so it behaves as a one-shot.
            If tmrItemHover.Enabled Then tmrItemHover.Enabled = False

            ' Hover is reported only if the cursor is still exactly where the last MouseMove left
            ' it. Any movement since then would have restarted the timer.
            If MyBase.PointToClient(Control.MousePosition).Equals(lastMousePos) Then

                Dim hoverItem As ListViewItem = MyBase.GetItemAt(lastMousePos.X, lastMousePos.Y)

                If hoverItem IsNot Nothing Then

                    ' ItemHover is raised only when the hovered item changes. Resting on the same
                    ' item again does not repeat it, while empty space or MouseLeave clears
                    ' lastItemHovered so the next item raises afresh.
                    If lastItemHovered IsNot hoverItem Then
                        lastItemHovered = hoverItem
                        RaiseEvent ItemHover(Me, New ItemHoverEventArgs(lastItemHovered))
                    End If

                Else
                    lastItemHovered = Nothing
                End If

            End If

        End Sub

        <Category("Behavior")>
        <DefaultValue(False)>
        <Description("")>
        <Browsable(True)>
        Public Property AllowItemReorderAcrossGroups As Boolean
            Get
                Return _AllowItemReorderAcrossGroups
            End Get
            Set(value As Boolean)
                _AllowItemReorderAcrossGroups = value
            End Set
        End Property

#End Region ' Behaviour

#Region "Appearance"

        <Category("Behavior")>
        <Description("Determines whether double-buffering should be used to reduce flicker at the expensive of extra memory usage.")>
        <DefaultValue(True)>
        <Browsable(True)>
        Public Overloads Property DoubleBuffered As Boolean
            Get
                Return _doubleBuffered
            End Get
            Set(value As Boolean)

                _doubleBuffered = value

                If DesignMode Then Exit Property

                ' The style is set and the handle recreated so the native control is rebuilt with
                ' it. HandleCreated then reapplies the enhancements. In design mode the value is
                ' only stored.
                SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, _doubleBuffered)
                RecreateHandle()

            End Set
        End Property

        <Category("Appearance")>
        <Browsable(True)>
        <DefaultValue(True)>
        <Description("Change the ForeColor of a ListViewItem based on its Checked property.")>
        Public Property ItemCheckColoring As Boolean
            Get
                Return _ItemCheckColoring
            End Get
            Set(value As Boolean)
                _ItemCheckColoring = value
            End Set
        End Property

        <Category("Appearance")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "HotTrack")>
        <Description("The colour to use for indicating where reordering will occur.")>
        Public Property InsertionMarkColor As Color
            Get
                Return _insertionMarkColor
            End Get
            Set(value As Color)
                _insertionMarkColor = value
                ' The colour is applied to the insertion mark immediately, not only at the next
                ' drag.
                InsertionMark.Color = _insertionMarkColor
            End Set
        End Property

        <Category("Appearance")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "0,0,0,0")>
        <Description("The colour to use for alternating ListViewItem to help with at-a-glance viewing.")>
        Public Property AlternateLineColor As Color
            Get
                Return _alternateLineColor
            End Get
            Set(value As Color)
                _alternateLineColor = value

                ' In virtual mode items are not held in Items, so only the value is stored.
                If VirtualMode Then Exit Property

                Dim i As Integer = 1

                Dim clearing As Boolean = _alternateLineColor.Equals(Color.Empty)

                For Each Item As ListViewItem In Items

                    If Not clearing Then

                        ' Counting starts at 1, so the second, fourth and later even positions
                        ' (indices 1, 3, …) get the colour. Other rows keep their current
                        ' BackColor.
                        Item.BackColor = If(i Mod 2 = 0, _alternateLineColor, Item.BackColor)
                        i += 1
                        Continue For

                    End If

                    Item.BackColor = If(i Mod 2 = 0, BackColor, Item.BackColor)
                    i += 1

                Next

            End Set
        End Property

#End Region ' Appearance

#End Region ' XML-Serializable

#Region "Not XML-Serializable"

        ''' <summary>
        ''' Indicates whether the user is actively editing the label of an item.
        ''' </summary>
        <Browsable(False)>
        Public ReadOnly Property IsEditingLabel As Boolean
            Get
                Return _isEditingLabel
            End Get
        End Property

        <Category("Behavior")>
        <DefaultValue(False)>
        <Description("")>
        <Browsable(False)>
        Public ReadOnly Property IsItemSelected As Boolean
            Get
                Return SelectedItems.Count > 0
            End Get
        End Property

        <Category("Behavior")>
        <DefaultValue(False)>
        <Description("")>
        <Browsable(False)>
        Public ReadOnly Property IsItemNotSelected As Boolean
            Get
                Return SelectedItems.Count = 0
            End Get
        End Property

        <Category("Behavior")>
        <DefaultValue(False)>
        <Description("")>
        <Browsable(False)>
        Public ReadOnly Property IsItemBeingReordered As Boolean
            Get
                Return _isItemBeingReordered
            End Get
        End Property

#End Region ' Not XML-Serializable

#Region "Not Xml-Serializable; Behaviour"

        <Category("Behavior")>
        <DefaultValue(True)>
        <Description("Determines whether the ListView should be automatically upgraded wit hthe current OS's features (required Vista or higher). Default: True")>
        <Browsable(True)>
        Public Property AutoEnhance As Boolean
            Get
                Return _autoEnhance
            End Get
            Set(value As Boolean)
                _autoEnhance = value
                If DesignMode Then Exit Property
                ' The handle is recreated so HandleCreated runs again with the new setting.
                RecreateHandle()
            End Set
        End Property

#End Region ' Not Xml-Serializable; Behaviour

#Region "Not Xml-Serializable; Data"

        <Category("Behavior")>
        <DefaultValue(False)>
        <Description("Determins whether items can be reordered within the ListView. Default: False")>
        <Browsable(True)>
        Public Property AllowItemReorder As Boolean
            Get
                Return _allowItemReorder
            End Get
            Set(value As Boolean)
                _allowItemReorder = value
                ' Turning reordering on also turns AllowDrop on. Turning it off leaves AllowDrop
                ' as it was.
                If _allowItemReorder Then AllowDrop = True
            End Set
        End Property

#End Region ' Not Xml-Serializable; Data

#Region "Not Xml-Serializable; Layout"

        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(GetType(ColumnSizeFlag), "None")>
        Public Property LastColumnSizingMode As ColumnSizeFlag
            Get
                Return _lastColumnSizingMode
            End Get
            Set(value As ColumnSizeFlag)

                _lastColumnSizingMode = value
                ' A non-zero mode resizes at once. None (0) converts to False and only stores the
                ' value.
                If _lastColumnSizingMode Then SetLastColumnSize(_lastColumnSizingMode)

            End Set
        End Property

#End Region ' Not Xml-Serializable; Layout

#End Region ' Properties

#Region "Constructor"

        ''' <summary>
        ''' Constructs a <see cref="ListView"/> object.
        ''' </summary>
        Sub New()

            MyBase.New()

            InitializeComponent()

            ' The setter is run once so SetStyle takes effect. DesignMode is still False inside a
            ' constructor because the control has no site yet.
            If _doubleBuffered Then DoubleBuffered = True

            ' The field's default colour is pushed to the native insertion mark here, since the
            ' property setter is not called for a default value.
            InsertionMark.Color = _insertionMarkColor

        End Sub

#End Region ' Constructor

#Region "Methods"
#Region "Public"

        ''' <summary>
        ''' Checks how many items are checked within the ListView.
        ''' </summary>
        ''' <returns>A value indicating how many items are checkmarked. A value of 0 (zero) indicates that no items are checkmarked, that the ListView is empty, or that CheckBoxes is False.</returns>
        Public Function CheckedItemsCount(
                    ) As Integer

            ' Without CheckBoxes this returns 0 even if some items have Checked set.
            If Not CheckBoxes OrElse Items.Count = 0 Then Return 0

            Dim checkedCount As Integer

            For Each lvi As ListViewItem In Items
                If lvi.Checked Then checkedCount += 1
            Next

            Return checkedCount

        End Function

        ''' <summary>
        ''' Adds a new item to the ListView with the specified text.
        ''' </summary>
        ''' <param name="tag">The tag to associate with the ListViewItem.</param>
        ''' <param name="text">The text that will appear in the ListView Items.</param>
        ''' <returns>The <see cref="ListViewItem"/> that was added, if the operation was successful, Nothing If the text array is empty, otherwise an error is thrown.</returns>
        ''' <remarks>The first string in the array will be used as the main item in the ListView, all others will be added as subitems.</remarks>
        Public Function AddItem(
                    ByVal tag As Object,
                    ByVal ParamArray text As String()
                    ) As ListViewItem

            If text.IsEmpty() Then Return Nothing

            ' The first string becomes the item text and the rest become subitems in column order.
            Dim lvi As New ListViewItem(text(0)) With {.Tag = tag}

            If text.Length > 1 Then

                For i As Integer = 1 To text.Length - 1
                    lvi.SubItems.Add(text(i))
                Next

            End If

            Items.Add(lvi)

            Return lvi

        End Function

        ''' <summary>
        ''' Adds a new item to the ListView with the specified text.
        ''' </summary>
        ''' <param name="text">The text that will appear in the ListView Item.</param>
        ''' <param name="subItemText">The single string that will appear in the one-and-ony Subitem.</param>
        ''' <param name="tag">The tag to associate with the ListViewItem.</param>
        ''' <returns>The <see cref="ListViewItem"/> that was added.</returns>
        Public Function AddItem(
                        ByVal text As String,
                        Optional ByVal subItemText As String = "",
                        Optional ByVal tag As Object = Nothing
                        ) As ListViewItem

            Dim lvi As ListViewItem = New ListViewItem(text) With {.Tag = tag}

            ' An empty subItemText adds no subitem, so the item fills only the first column.
            If subItemText.IsNotEmpty() Then lvi.SubItems.Add(subItemText)

            Return Items.Add(lvi)

        End Function

        ''' <summary>
        ''' Adds a new item to the ListView with the specified text.
        ''' </summary>
        ''' <param name="groupLabel">The label of the <see cref="ListViewGroup"/>.</param>
        ''' <param name="text">The text that will appear in the ListView Item.</param>
        ''' <param name="subItemText">The single string that will appear in the one-and-ony Subitem.</param>
        ''' <param name="tag">The tag to associate with the ListViewItem.</param>
        ''' <returns>The <see cref="ListViewItem"/> that was added.</returns>
        ''' <exception cref="ArgumentNullException">Thrown when <paramref name="groupLabel"/> is null or empty.</exception>
        Public Function AddItem(
                        ByVal groupLabel As String,
                        ByVal text As String,
                        Optional ByVal subItemText As String = "",
                        Optional ByVal tag As Object = Nothing
                        ) As ListViewItem

            If groupLabel.IsEmpty(True) Then Throw New ArgumentNullException("groupLabel",
                                                                             String.Format("{0} cannot be null (Nothing in Visual Basic) or empty.", NameOf(groupLabel)))

            ' The group is found or created by its label, which also serves as its key, with a
            ' case-insensitive match on Name.
            Dim lvi As ListViewItem = New ListViewItem(text) With {.Group = GetOrCreateGroup(groupLabel), .Tag = tag}

            If subItemText.IsNotEmpty Then lvi.SubItems.Add(subItemText)

            AddItem = Items.Add(lvi)

        End Function

        Public Function AddAndSelectItem(
            ByVal text As String,
            ByVal checked As Boolean,
            ByVal tag As Object
        ) As ListViewItem

            Dim item As ListViewItem = AddItem(text, , tag)
            item.Checked = checked

            SelectItem(item)

            Return item

        End Function

        Public Function AddAndSelectItem(
            ByVal text As String,
            ByVal tag As Object
        ) As ListViewItem

            Dim item As ListViewItem = AddItem(text, , tag)

            SelectItem(item)

            Return item

        End Function

        ''' <summary>
        ''' Moves the selected (or specified item) up by one position, accounting for <see cref="ListViewGroup"/> usage as needed.
        ''' </summary>
        ''' <param name="item">An optional <see cref="ListViewItem"/> to move within the ListView. If not specified, the first selected item is used.</param>
        ''' <returns>A <see cref="MoveItemData"/> object indicating the moved item, it's old position, and it's new position following the move, or Nothing if the operation was unsuccessful (due to no selecteditem(s) etc.)</returns>
        Public Function MoveItemUp(
                    Optional ByRef item As ListViewItem = Nothing
                    ) As MoveItemData

            If item Is Nothing Then

                If SelectedItems.Count = 0 Then Return Nothing

                item = SelectedItems.Item(0)

            End If

            ' The bounds check uses the first selected item. A passed item is moved only while
            ' some item is selected and that selection is not at the top.
            If SelectedItems.Count > 0 AndAlso SelectedItems.Item(0).Index > 0 Then

                Dim newIndex, oldIndex As Integer

                BeginUpdate()

                ' When groups are shown, the move is made within the item's own group, because the
                ' visible order follows group membership.
                If Groups.Count > 0 AndAlso ShowGroups AndAlso item.Group IsNot Nothing Then

                    Dim itemGroup As ListViewGroup = item.Group
                    oldIndex = itemGroup.Items.IndexOf(item) : newIndex = System.Math.Max(oldIndex - 1, 0)
                    Dim newIndexWithinGroup As Integer = newIndex

                    itemGroup.Items.Remove(item)
                    itemGroup.Items.Insert(newIndexWithinGroup, item)
                    item.Group = itemGroup

                Else

                    oldIndex = item.Index : newIndex = oldIndex - 1

                    Items.RemoveAt(item.Index)
                    Items.Insert(newIndex, item)

                    ' Selection, focus and scrolling are set again so the moved item stays current
                    ' and visible.
                    item.Selected = True
                    item.Focused = True
                    item.EnsureVisible()

                End If

                EndUpdate()

                Return New MoveItemData(item, oldIndex, newIndex)

            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' Moves the selected (or specified item) down by one position.
        ''' </summary>
        ''' <param name="item">An optional <see cref="ListViewItem"/> to move within the ListView. If not specified, the first selected item is used.</param>
        ''' <returns>A <see cref="MoveItemData"/> object indicating the moved item, it's old position, and it's new position following the move, or Nothing if the operation was unsuccessful (due to no selecteditem(s) etc.)</returns>
        Public Function MoveItemDown(
                         Optional ByRef item As ListViewItem = Nothing
                         ) As MoveItemData

            If item Is Nothing Then

                If SelectedItems.Count = 0 Then Return Nothing

                item = SelectedItems.Item(0)

            End If

            ' The bounds check again uses the first selected item, not the item passed in.
            If SelectedItems.Count > 0 AndAlso SelectedItems.Item(0).Index < Items.Count - 1 Then

                Dim oldIndex As Integer = item.Index, newIndex As Integer = oldIndex + 1

                BeginUpdate()

                Items.RemoveAt(item.Index)
                Items.Insert(newIndex, item)

                item.Selected = True
                item.Focused = True
                item.EnsureVisible()

                EndUpdate()

                Return New MoveItemData(item, oldIndex, newIndex)

            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' Moves the selected (or specified) item to the top of the ListView.
        ''' </summary>
        ''' <param name="item">An optional <see cref="ListViewItem"/> to move within the ListView. If not specified, the first selected item is used.</param>
        Public Sub MoveItemToTop(
                         Optional ByRef item As ListViewItem = Nothing
                         )

            If item Is Nothing Then

                If SelectedItems.Count = 0 Then Exit Sub

                item = SelectedItems.Item(0)

            End If

            If SelectedItems.Count > 0 AndAlso SelectedItems.Item(0).Index > 0 Then

                BeginUpdate()
                Items.RemoveAt(item.Index)
                Items.Insert(0, item)
                item.Selected = True
                item.Focused = True
                item.EnsureVisible()
                EndUpdate()

            End If

        End Sub

        ''' <summary>
        ''' Moves the selected (or specified) item to the bottom of the ListView.
        ''' </summary>
        ''' <param name="item">An optional <see cref="ListViewItem"/> to move within the ListView. If not specified, the first selected item is used.</param>
        Public Sub MoveItemToBottom(
                         Optional ByRef item As ListViewItem = Nothing
                         )

            If item Is Nothing Then

                If SelectedItems.Count = 0 Then Exit Sub

                item = SelectedItems.Item(0)

            End If

            If SelectedItems.Count > 0 AndAlso SelectedItems.Item(0).Index < Items.Count - 1 Then

                BeginUpdate()
                Items.RemoveAt(item.Index)
                ' After the removal, Items.Count is the slot past the end, so the item is
                ' appended.
                Items.Insert(Items.Count, item)
                item.Selected = True
                item.Focused = True
                item.EnsureVisible()
                EndUpdate()

            End If

        End Sub

        ''' <summary>
        ''' Updates the enabled properties of up, down, top, and bottom arrows based on ListView's current
        ''' state.
        ''' </summary>
        ''' <param name="moveUpCtrl">An optional control to update. Can be of type <see cref="Button"/> or <see cref="ToolStripItem"/>. All params can be Nothing (Nothing in Visual Basic). </param>
        ''' <param name="moveDownCtrl">An optional control to update..</param>
        ''' <param name="moveToTopCtrl">An optional control to update..</param>
        ''' <param name="moveToBottomCtrl">An optional control to update..</param>
        Public Sub MoveItemArrowsUpdate(
                         moveUpCtrl As Object,
                         Optional moveDownCtrl As Object = Nothing,
                         Optional moveToTopCtrl As Object = Nothing,
                         Optional moveToBottomCtrl As Object = Nothing
                         )

            ' The controls are late-bound Objects. Anything with an Enabled property works, and
            ' anything else throws MissingMemberException.
            If Items.Count = 0 Or SelectedItems.Count = 0 Then

                If moveUpCtrl IsNot Nothing AndAlso moveUpCtrl.Enabled Then moveUpCtrl.Enabled = False
                If moveDownCtrl IsNot Nothing AndAlso moveDownCtrl.Enabled Then moveDownCtrl.Enabled = False
                If moveToTopCtrl IsNot Nothing AndAlso moveToTopCtrl.Enabled Then moveToTopCtrl.Enabled = False
                If moveToBottomCtrl IsNot Nothing AndAlso moveToBottomCtrl.Enabled Then moveToBottomCtrl.Enabled = False

                Exit Sub

            Else

                Dim shouldBeEnabled As Boolean = True

                If moveUpCtrl IsNot Nothing Then

                    ' The first selected item decides the state. Enabled is written only when it
                    ' differs, to avoid redundant updates.
                    shouldBeEnabled = SelectedItems.Item(0).Index > 0
                    If Not moveUpCtrl.Enabled = shouldBeEnabled Then moveUpCtrl.Enabled = shouldBeEnabled

                End If

                If moveDownCtrl IsNot Nothing Then

                    shouldBeEnabled = SelectedItems.Item(0).Index < Items.Count - 1
                    If Not moveDownCtrl.Enabled = shouldBeEnabled Then moveDownCtrl.Enabled = shouldBeEnabled

                End If

                If moveToTopCtrl IsNot Nothing Then

                    shouldBeEnabled = SelectedItems.Item(0).Index > 0
                    If Not moveToTopCtrl.Enabled = shouldBeEnabled Then moveToTopCtrl.Enabled = shouldBeEnabled

                End If

                If moveToBottomCtrl IsNot Nothing Then

                    shouldBeEnabled = SelectedItems.Item(0).Index < Items.Count - 1
                    If Not moveToBottomCtrl.Enabled = shouldBeEnabled Then moveToBottomCtrl.Enabled = shouldBeEnabled

                End If

            End If

        End Sub

        ''' <summary>
        ''' Removes the selected items in the ListView and moves to next selected item would have been if the selection direction is moving backwards.
        ''' </summary>
        ''' <param name="selectionDirection">The direction to move the selection following removal.</param>
        ''' <returns>The next index that was selected following the removal operation(s), or -1 if no items exist in the ListView or nothing was selected at time of removal.</returns>
        Public Function RemoveSelected(
                        Optional ByVal selectionDirection As ItemDirection = ItemDirection.Back
                        ) As Integer

            If Items.Count = 0 OrElse SelectedItems.Count = 0 Then Return -1

            ' The new selection target is one above the first selected item, or 0 if that is the
            ' first item. Example: with indices 3 and 4 selected in six items, index 2 is selected
            ' afterwards.
            Dim selectedIndex As Integer = SelectedItems.Item(0).Index

            If selectedIndex > 0 Then selectedIndex -= 1

            'Simple scenario to reset listview selection after the item is removed

            BeginUpdate()

            ' Removal walks backwards so that indices not yet visited do not shift.
            For i As Integer = Items.Count - 1 To 0 Step -1

                If Items(i).Selected Then Items(i).Remove()

            Next

            If Items.Count > 0 Then

                ' The target is clamped, because removing items can leave it past the new end.
                If selectedIndex > Items.Count - 1 Then selectedIndex = Items.Count - 1

                Items(selectedIndex).Selected = True
                Items(selectedIndex).Focused = True
                Items(selectedIndex).EnsureVisible()

            End If

            EndUpdate()

            Return If(SelectedItems.Count > 0, SelectedItems.Item(0).Index, -1)

        End Function

        ''' <summary>
        ''' Iterates through all <see cref="ListView.CheckedItems"/> and removes them all.
        ''' </summary>
        ''' <returns>Returns the total number of items remove.</returns>
        Public Function RemoveChecked() As Integer

            BeginUpdate()

            Dim itemsRemoved As Integer

            ' The walk runs backwards because each removal shrinks CheckedItems.
            For i As Integer = CheckedItems.Count - 1 To 0 Step -1

                CheckedItems.Item(i).Remove()
                itemsRemoved += 1

            Next

            EndUpdate()

            Return itemsRemoved

        End Function

        ''' <summary>
        ''' Alters the width of the last Column in the ListView to fill up available space (if using the default parameters).
        ''' </summary>
        ''' <param name="sizeMode">An optional <see cref="ColumnSizeFlag"/> value that indicates how to handle column resizing.</param>
        ''' <param name="padding">An optional value for padding against scrollbars or other graphical elements that prevent column fill to full extents.</param>
        ''' <returns>The new width of the last column.</returns>
        ''' <remarks>Listview must be in Details view and have at least one column in the Columns collection in order for this method to perform any action.
        ''' If this method is executed when DesignMode is True, no action is taken and no exception is thrown.</remarks>
        Public Function SetLastColumnSize(
                        Optional ByVal sizeMode As ColumnSizeFlag = ColumnSizeFlag.Full,
                        Optional ByVal padding As Integer = 0
                        ) As Integer?

            If DesignMode Then Return Nothing
            ' None returns Nothing without touching the column. Any other unknown value throws in
            ' the Select below.
            If sizeMode = 0 Then Return Nothing
            If View <> System.Windows.Forms.View.Details OrElse Columns.Count = 0 Then Return Nothing

            Dim col As ColumnHeader = Columns(Columns.Count - 1)

            Select Case sizeMode
                ' A width of -2 makes the column fill the remaining width.
                Case ColumnSizeFlag.Full : col.Width = -2
                Case Else : Throw New ArgumentOutOfRangeException(NameOf(sizeMode), String.Format("Unknown {0} value passed: {1}", NameOf(sizeMode), sizeMode.ToString()))
            End Select

            ' Two more pixels and then any padding are taken off the filled width. For example, a
            ' fill of 300 with padding 17 gives 281.
            col.Width -= 2

            If Not padding = 0 Then col.Width -= padding

            Return col.Width

        End Function

        ''' <summary>
        ''' Gets the <see cref="ListViewGroup"/> with the specified key.
        ''' </summary>
        ''' <param name="key">The key of the group.</param>
        ''' <returns>The <see cref="ListViewGroup"/> with the specified key or Nothing if the group is not found.</returns>
        Public Function GetGroup(
                            ByVal key As String
                            ) As ListViewGroup

            If key.IsEmpty(True) Then Throw New ArgumentNullException(NameOf(key), String.Format("{0} cannot be null (Nothing in Visual Basic).", NameOf(key)))

            ' Matching is case-insensitive through upper-casing in the current UI culture. The
            ' first matching group wins if names repeat.
            key = key.ToUpper(System.Globalization.CultureInfo.CurrentUICulture)

            For Each lvg As ListViewGroup In Groups
                If lvg.Name IsNot Nothing AndAlso lvg.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = key Then Return lvg
            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Gets the <see cref="ListViewGroup"/> with the specified key or creates a new one and returns it.
        ''' </summary>
        ''' <param name="groupLabel">If the group doesn't exist (as determined by the <paramref name="groupKey"/> parameter), a new group will be created using this name.</param>
        ''' <param name="groupKey">A key that will be used to identify a <see cref="ListViewGroup"/>.</param>
        ''' <param name="labelAlignment">The horizontal alignment for the <see cref="ListViewGroup.Header"/> text. Change only relevent if group is not created.</param>
        ''' <param name="tag">An object that contains any data to associate with the <see cref="ListViewGroup"/>.</param>
        ''' <remarks>Method will raise an exception if the group label is null (Nothing) or empty.</remarks>
        Public Function GetOrCreateGroup(
                         ByVal groupLabel As String,
                         ByVal groupKey As String,
                         ByVal labelAlignment As HorizontalAlignment,
                         ByVal tag As Object
                         ) As ListViewGroup

            ' A label is required. The key defaults to the label, so groups made from a label
            ' alone are found again by that label.
            If groupLabel.IsEmpty(True) Then Throw New ArgumentNullException(NameOf(groupKey), String.Format("{0} and {1} cannot both be null (Nothing in Visual Basic).", NameOf(groupKey), NameOf(groupLabel)))
            If groupKey.IsEmpty(True) Then groupKey = groupLabel

            For Each lvg As ListViewGroup In Groups
                ' An existing group is returned as it is. The alignment and tag arguments apply
                ' only to a newly created group.
                If lvg.Name IsNot Nothing AndAlso lvg.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = groupKey.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) Then Return lvg
            Next

            Dim newGroup As New ListViewGroup(groupKey, groupLabel) With {.HeaderAlignment = labelAlignment, .Tag = tag}
            ' Groups.Add returns the new group's index, which is used to fetch the group back.
            Return Groups.Item(Groups.Add(newGroup))

        End Function

        ''' <summary>
        ''' Gets the <see cref="ListViewGroup"/> with the specified key or creates a new one and returns it.
        ''' </summary>
        ''' <param name="groupLabel">If the group doesn't exist, a new group will be created using this name.</param>
        ''' <param name="labelAlignment">The horizontal alignment for the <see cref="ListViewGroup.Header"/> text. Change only relevent if group is not created.</param>
        ''' <remarks>Method will raise an exception if the group label is null (Nothing) or empty.</remarks>
        Public Function GetOrCreateGroup(
                         ByVal groupLabel As String,
                         ByVal labelAlignment As HorizontalAlignment
                         ) As ListViewGroup

            Return GetOrCreateGroup(groupLabel, Nothing, labelAlignment, Nothing)

        End Function

        ''' <summary>
        ''' Gets the <see cref="ListViewGroup"/> with the specified key or creates a new one and returns it.
        ''' </summary>
        ''' <param name="groupLabel">If the group doesn't exist (as determined by the <paramref name="groupKey"/> parameter), a new group will be created using this name.</param>
        ''' <param name="groupKey">A key that will be used to identify a <see cref="ListViewGroup"/>.</param>
        ''' <remarks>Method will raise an exception if the group label is null (Nothing) or empty.</remarks>
        Public Function GetOrCreateGroup(
                         ByVal groupLabel As String,
                         ByVal groupKey As String
                         ) As ListViewGroup

            ' A String second argument binds to this overload and is used as the key. To attach a
            ' string tag, use the four-argument form.
            Return GetOrCreateGroup(groupLabel, groupKey, HorizontalAlignment.Left, Nothing)

        End Function

        ''' <summary>
        ''' Gets the <see cref="ListViewGroup"/> with the specified key or creates a new one and returns it.
        ''' </summary>
        ''' <param name="groupLabel">If the group doesn't exist, a new group will be created using this name.</param>
        ''' <remarks>Method will raise an exception if the group label is null (Nothing) or empty.</remarks>
        Public Function GetOrCreateGroup(
                         ByVal groupLabel As String
                         ) As ListViewGroup

            Return GetOrCreateGroup(groupLabel, Nothing, HorizontalAlignment.Left, Nothing)

        End Function

        ''' <summary>
        ''' Gets the <see cref="ListViewGroup"/> with the specified key or creates a new one and returns it.
        ''' </summary>
        ''' <param name="groupLabel">If the group doesn't exist, a new group will be created using this name.</param>
        ''' <param name="tag">An object that contains any data to associate with the <see cref="ListViewGroup"/>.</param>
        ''' <remarks>Method will raise an exception if the group label is null (Nothing) or empty.</remarks>
        Public Function GetOrCreateGroup(
                         ByVal groupLabel As String,
                         ByVal tag As Object
                         ) As ListViewGroup

            Return GetOrCreateGroup(groupLabel, Nothing, HorizontalAlignment.Left, tag)

        End Function

        ''' <summary>
        ''' Returns a <see cref="ListViewItem"/> with the specified Tag data. If no item is found with the matching tag, returns Nothing.
        ''' </summary>
        ''' <param name="tag">The Tag data to be used for searching.</param>
        ''' <returns>If the specified tag data is null (Nothing) or no items match the tag data, Nothing is returned. Otherwise, a valid listviewitem object is returned.</returns>
        ''' <remarks>This method is not suitable for searching subitems as SubItems cannot store Tag data directly.</remarks>
        Public Function FindItemByTag(
                         ByVal tag As Object
                         ) As ListViewItem

            If tag Is Nothing Then Return Nothing

            For Each item As ListViewItem In Items
                ' Tags are compared by reference, so equal but separate values, such as two boxed
                ' integers or two copies of a string, do not match. A Nothing tag returns Nothing
                ' before the search.
                If item.Tag Is tag Then Return item
            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Gets the first <see cref="ListViewItem"/> with the specific tag data.
        ''' </summary>
        ''' <param name="tagData">The custom tag data to search for.</param>
        ''' <returns>A <see cref="ListViewItem"/> that has the specified tag data, Nothing if the ListView is empty or it cannot be found.</returns>
        Public Function GetItemByTag(
                         ByVal tagData As Object
                         ) As ListViewItem

            If Items.Count = 0 Then Return Nothing

            For i As Integer = 0 To Items.Count - 1

                ' This also compares by reference, but unlike FindItemByTag a Nothing argument
                ' matches the first item whose Tag is Nothing.
                If Items.Item(i).Tag Is tagData Then Return Items.Item(i)

            Next

            Return Nothing

        End Function

        ''' <summary>
        ''' Returns the first item in the ListView or Nothing if the listview is empty.
        ''' </summary>
        ''' <returns>The first <see cref="ListViewItem"/> or Nothing.</returns>
        Public Function GetFirstItem(
                        ) As ListViewItem

            If Items.Count > 0 Then Return Items.Item(0)

            Return Nothing

        End Function

        ''' <summary>
        ''' Returns the first item's Tag converted to the specified type or Nothing.
        ''' </summary>
        Public Function GetFirstItem(Of T)(
                        ) As T

            ' For a value type T this returns that type's default, such as 0, not a null.
            If Items.Count = 0 Then Return Nothing

            ' DirectCast throws InvalidCastException when the first item's Tag is not of type T.
            Return DirectCast(Items.Item(0).Tag, T)

        End Function

        ''' <summary>
        ''' Returns the last item in the ListView or Nothing if the listview is empty.
        ''' </summary>
        ''' <returns>The last <see cref="ListViewItem"/> or Nothing.</returns>
        Public Function GetLastItem(
                        ) As ListViewItem

            If Items.Count > 0 Then Return Items.Item(Items.Count - 1)

            Return Nothing

        End Function

        ''' <summary>
        ''' Returns the last item's Tag converted to the specified type or Nothing.
        ''' </summary>
        Public Function GetLastItem(Of T)(
                        ) As T

            If Items.Count = 0 Then Return Nothing

            Return DirectCast(Items.Item(Items.Count - 1).Tag, T)

        End Function

        ''' <summary>
        ''' Removes the first item from the listview if it exists.
        ''' </summary>
        ''' <param name="ifTextEmpty">If True, the item to be removed must have empty text.</param>
        ''' <param name="columnIndex">An optional index to specific which column should be checked if the first item is empty.</param>
        ''' <returns>True if an item is removed, False if no items exist within the listview.</returns>
        Public Function RemoveFirstItem(
                        ByVal ifTextEmpty As Boolean,
                        Optional ByVal columnIndex As Integer = 0
                        ) As Boolean

            If Items.Count = 0 Then Return False
            ' The check reads SubItems(columnIndex), so a column index beyond the first item's
            ' subitems throws. The item is removed only when that cell's text is empty.
            If ifTextEmpty AndAlso Items.Item(0) IsNot Nothing AndAlso Items.Item(0).SubItems(columnIndex).Text.Length > 0 Then Return False

            Items.Item(0).Remove()
            Return True

        End Function

        ''' <summary>
        ''' Removes the first item from the listview if it exists.
        ''' </summary>
        ''' <param name="columnIndex">An optional index to specific which column should be checked if the first item is empty.</param>
        ''' <returns>True if an item is removed, False if no items exist within the listview.</returns>
        Public Function RemoveFirstItem(
                        Optional ByVal columnIndex As Integer = 0
                        ) As Boolean

            Return RemoveFirstItem(False, columnIndex)

        End Function

        ''' <summary>
        ''' Removes the last item from the listview if it exists.
        ''' </summary>
        ''' <param name="ifTextEmpty">If True, the item to be removed must have empty text.</param>
        ''' <param name="columnIndex">An optional column index to specify which column should be checked if empty.</param>
        ''' <returns>True if an item is removed, False if no items exist within the listview.</returns>
        Public Function RemoveLastItem(
                        ByVal ifTextEmpty As Boolean,
                        Optional ByVal columnIndex As Integer = 0
                        ) As Boolean

            If Items.Count = 0 Then Return False
            If ifTextEmpty AndAlso Items.Item(Items.Count - 1) IsNot Nothing AndAlso Items.Item(Items.Count - 1).SubItems(columnIndex).Text.Length > 0 Then Return False

            Items.Item(Items.Count - 1).Remove()
            Return True

        End Function

        ''' <summary>
        ''' Removes the last item from the listview if it exists.
        ''' </summary>
        ''' <param name="columnIndex">An optional column index to specify which column should be checked if empty.</param>
        ''' <returns>True if an item is removed, False if no items exist within the listview.</returns>
        Public Function RemoveLastItem(
                        Optional ByVal columnIndex As Integer = 0
                        ) As Boolean

            Return RemoveLastItem(False, columnIndex)

        End Function

        Public Function RemoveFirstSelectedItem(
                        ) As ListViewItem

            If MyBase.SelectedItems.Count = 0 Then Return Nothing

            Dim lvi As ListViewItem = MyBase.SelectedItems.Item(0)

            ' After Remove, the returned item no longer belongs to any ListView.
            lvi.Remove()

            Return lvi

        End Function

        Public Sub DeselectItems()

            If SelectedItems.Count > 0 Then SelectedItems.Clear()

        End Sub

        ''' <summary>
        ''' Selects the specified item by setting its <seealso cref="ListViewItem.Selected"/> and <see cref="ListViewItem.Focused"/>
        ''' properties to True, first clearing the selected collection to ensure that only the new item is selected.
        ''' </summary>
        ''' <param name="item">The item to be selected.</param>
        ''' <exception cref="ArgumentNullException">Thrown when the item parameter is Nothing.</exception>
        ''' <exception cref="System.InvalidOperationException">Thrown when the selected item is not in a listview.</exception>
        Public Sub SelectItem(
                        ByVal item As ListViewItem
                        )

            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item), String.Format("{0} cannot be null (Nothing in Visual Basic).", NameOf(item)))
            If item.ListView Is Nothing Then Throw New InvalidOperationException(String.Format("Add {0} to a listview before calling SelectItem.", NameOf(item)))

            ' The selection is cleared in the item's own list, which need not be this control.
            If item.ListView.SelectedItems.Count > 0 Then item.ListView.SelectedItems.Clear()

            item.Selected = True
            item.Focused = True
            item.EnsureVisible()

        End Sub

        ''' <summary>
        ''' Selects the item with the specific tag that was passed as a parameter.
        ''' </summary>
        ''' <param name="tag">The tag to search for.</param>
        ''' <param name="defaultItemIndex">An specific optional index to select from the items collection if the tag is not found.</param>
        ''' <param name="preSelectItem">Reserved; currently not used.</param>
        ''' <returns>The selected item that was specific (if successful). If no item was matched or no item was selected, Nothing is
        ''' returned.</returns>
        Public Function SelectItemByTag(
                        ByVal tag As Object,
        Optional ByVal defaultItemIndex As Integer = -1,
        Optional ByVal preSelectItem As Boolean = True
                        ) As ListViewItem

            If Items.Count = 0 Then Return Nothing

            For Each item As ListViewItem In Items

                ' The tag is matched by reference. A Nothing tag selects the first item that has
                ' no tag.
                If item.Tag IsNot tag Then Continue For
                item.Select(False, True)
                Return item

            Next

            ' The fallback index is used only when it lies inside the Items range; otherwise
            ' Nothing is returned.
            If defaultItemIndex > -1 AndAlso defaultItemIndex < Items.Count Then

                Items.Item(defaultItemIndex).Select(False, True)
                Return Items.Item(defaultItemIndex)

            End If

            Return Nothing

        End Function

        ''' <summary>
        ''' Selects the specific item index that has been specified after clearing the selectedItems collection to ensure that
        ''' only the new item is selected.
        ''' </summary>
        ''' <param name="index">The new item index to select.</param>
        ''' <exception cref="ArgumentOutOfRangeException">Thrown when <paramref name="index"/> parameter is less than 0 or 
        ''' exeeds the number of items stored within the listview's Items collection.</exception>
        Public Sub SelectItemByIndex(
                        ByVal index As Integer
                        )

            If index < 0 Then Throw New ArgumentOutOfRangeException(NameOf(index), String.Format("{0} cannot be negative, and must be zero or higher.", NameOf(index)))
            If index > Items.Count - 1 Then Throw New ArgumentOutOfRangeException(NameOf(index), String.Format("{0} cannot be larger than the Items collection.", NameOf(index)))

            Dim item As ListViewItem = Items.Item(index)

            If SelectedItems.Count > 0 Then SelectedItems.Clear()

            item.Selected = True
            item.Focused = True
            item.EnsureVisible()

        End Sub

        ''' <summary>
        ''' Selects collections of items based on the specified operation while drawing is suspended.
        ''' </summary>
        ''' <param name="mode">The choose of selection operation to perform.</param>
        ''' <returns>The number of items that have been processed.</returns>
        Public Function SelectItems(
                        ByVal mode As ItemSelectionFlag
                        ) As Integer

            If Items.Count = 0 Then Return 0
            ' Inverse keeps the current selection so it can be flipped. All and None clear it
            ' first.
            If mode <> ItemSelectionFlag.Inverse AndAlso SelectedItems.Count > 0 Then SelectedItems.Clear()

            Dim itemsSelected As Integer

            BeginUpdate()

            For i As Integer = 0 To Items.Count - 1

                Select Case mode

                    Case ItemSelectionFlag.All
                        Items.Item(i).Selected = True
                        itemsSelected += 1

                    Case ItemSelectionFlag.Inverse
                        Items.Item(i).Selected = Not Items.Item(i).Selected 'invert selection
                        ' The count returned is the number of items visited, which is Items.Count
                        ' for every known mode, not the number whose state changed.
                        itemsSelected += 1

                    Case ItemSelectionFlag.None
                        Items.Item(i).Selected = False
                        itemsSelected += 1

                End Select

            Next

            EndUpdate()

            Return itemsSelected

        End Function

        ''' <summary>
        ''' Selects a random <see cref="ListViewItem"/> from the <see cref="ListView.Items"/> collection.
        ''' </summary>
        ''' <returns>A random <see cref="ListViewItem"/> or Nothing (Nothing in Visual Basic) is returned if the ListView is empty.</returns>
        Public Function SelectRandomItem(
                        ) As ListViewItem

            If Items.Count = 0 Then Return Nothing

            SelectedItems.Clear()
            Dim lvi As ListViewItem = Items.Item(FW.Utility.Randomisation.Random.Next(0, Items.Count))
            lvi.Selected = True
            lvi.Focused = True
            lvi.EnsureVisible()
            Return lvi

        End Function

        Public Function SelectFirstItem(
                        ) As ListViewItem

            If Items.Count = 0 Then Return Nothing

            SelectedItems.Clear()
            Dim lvi As ListViewItem = Items.Item(0)
            lvi.Selected = True
            lvi.Focused = True
            lvi.EnsureVisible()
            Return lvi

        End Function

        Public Function SelectLastItem(
                        ) As ListViewItem

            If Items.Count = 0 Then Return Nothing

            SelectedItems.Clear()
            Dim lvi As ListViewItem = Items.Item(Items.Count - 1)
            lvi.Selected = True
            lvi.Focused = True
            lvi.EnsureVisible()
            Return lvi

        End Function

        ''' <summary>
        ''' Selects the item above the currently selected item.
        ''' </summary>
        Public Sub SelectPreviousItem(
                        )

            If InvokeRequired Then

                Dim d As New SelectPreviousItemCallback(AddressOf SelectPreviousItem)
                ' From another thread, BeginInvoke only queues the call, so the selection has not
                ' changed yet when this method returns.
                BeginInvoke(d)

            Else

                If Items.Count > 0 AndAlso SelectedItems.Count > 0 AndAlso SelectedItems.Item(0).Index > 0 Then

                    Dim newIndex As Integer = SelectedItems.Item(0).Index - 1
                    SelectedItems.Clear()
                    Items.Item(newIndex).Selected = True
                    Items.Item(newIndex).Focused = True
                    Items.Item(newIndex).EnsureVisible()

                End If

            End If

        End Sub

        ''' <summary>
        ''' Selects the item below the currently selected item.
        ''' </summary>
        ''' <remarks>This method is useful for making navigation options with buttons (ie. open next context in list).</remarks>
        Public Sub SelectNextItem(
                        )

            If InvokeRequired Then

                Dim d As New SelectNextItemCallback(AddressOf SelectNextItem)
                BeginInvoke(d)

            Else

                ' The last item's Index is Items.Count - 1, so nothing happens when the last item
                ' is already selected.
                If Items.Count > 0 AndAlso SelectedItems.Count > 0 AndAlso SelectedItems.Item(0).Index < Items.Item(Items.Count - 1).Index Then

                    Dim newIndex As Integer = SelectedItems.Item(0).Index + 1
                    SelectedItems.Clear()
                    Items.Item(newIndex).Selected = True
                    Items.Item(newIndex).Focused = True
                    Items.Item(newIndex).EnsureVisible()

                End If

            End If

        End Sub

        Public Sub SelectAllItems(
                        ByVal mode As ItemSelectionFlag
                        )

            SelectItems(mode)

        End Sub

        ''' <summary>
        ''' Deselects and then reselects the first selected item.
        ''' </summary>
        Public Sub ReselectFirstItem(
                        )

            If SelectedItems.Count = 0 Then Exit Sub

            Dim item As ListViewItem = SelectedItems.Item(0)

            DeselectItems()

            ' DeselectItems may have left an empty-selection event waiting on the timer. Running
            ' the tick handler here delivers it now, so listeners see the deselection before
            ' SelectItem raises the new selection.
            If _selectedIndexFix Then tmrSelectedIndexChanged_Tick(Me, EventArgs.Empty)

            SelectItem(item)

        End Sub

        ''' <summary>
        ''' Returns the first selected item's Tag converted to the specified type or Nothing.
        ''' </summary>
        Public Function GetFirstSelectedItem(Of T)(
                        ) As T

            If SelectedItems.Count = 0 Then Return Nothing

            Return CType(SelectedItems.Item(0).Tag, T)

        End Function

        ''' <summary>
        ''' Returns the last selected item's Tag converted to the specified type or Nothing.
        ''' </summary>
        Public Function GetLastSelectedItem(Of T)(
                        ) As T

            If SelectedItems.Count = 0 Then Return Nothing

            Return CType(SelectedItems.Item(SelectedItems.Count - 1).Tag, T)

        End Function

        ''' <summary>
        ''' Checkmarks items based on the specified operation.
        ''' </summary>
        ''' <param name="mode">The checkmarking operation to perform.</param>
        ''' <param name="freezeDrawingWhileCheckmarking">If True, drawing is suspended while the items are processed.</param>
        ''' <returns>The number of items whose checked state was changed.</returns>
        Public Function CheckmarkItems(
                        ByVal mode As ItemSelectionModeFlag,
                        Optional ByVal freezeDrawingWhileCheckmarking As Boolean = True
                        ) As Integer

            If freezeDrawingWhileCheckmarking Then BeginUpdate()

            Dim itemsChanged As Integer

            For Each lvi As ListViewItem In Items

                Select Case mode

                    Case ItemSelectionModeFlag.None
                        If lvi.Checked Then
                            lvi.Checked = False
                            itemsChanged += 1
                        End If

                    Case ItemSelectionModeFlag.All
                        If Not lvi.Checked Then
                            lvi.Checked = True
                            itemsChanged += 1
                        End If

                    ' Inverse counts every item, while None and All count only items that actually
                    ' changed. Each change raises ItemChecked, which recolours the item.
                    Case ItemSelectionModeFlag.Inverse
                        lvi.Checked = Not lvi.Checked
                        itemsChanged += 1

                End Select

            Next

            If freezeDrawingWhileCheckmarking Then EndUpdate()

            Return itemsChanged

        End Function

        ''' <summary>
        ''' Sets the background colour of the specified item and all of its subitems.
        ''' </summary>
        Public Sub SetItemBackColor(
                        ByVal item As ListViewItem,
                        ByVal backColor As Color,
                        Optional ByVal freezeDrawing As Boolean = True
                        )

            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item), String.Format("The {0} parameter cannot be null (Nothing in Visual Basic).", NameOf(item)))
            If item.SubItems.Count = 0 Then Exit Sub

            If freezeDrawing Then BeginUpdate()

            For i As Integer = 0 To item.SubItems.Count - 1
                ' SubItems(0) is the item itself, so its own colour is set too. Subitem colours
                ' only show when UseItemStyleForSubItems is False.
                item.SubItems(i).BackColor = backColor
            Next

            If freezeDrawing Then EndUpdate()

        End Sub

        ''' <summary>
        ''' Sets the foreground colour of the specified item and all of its subitems.
        ''' </summary>
        Public Sub SetItemForeColor(
                        ByVal item As ListViewItem,
                        ByVal foreColor As Color,
                        Optional ByVal freezeDrawing As Boolean = True
                        )

            If item Is Nothing Then Throw New ArgumentNullException(NameOf(item), String.Format("The {0} parameter cannot be null (Nothing in Visual Basic).", NameOf(item)))
            If item.SubItems.Count = 0 Then Exit Sub

            If freezeDrawing Then BeginUpdate()

            For i As Integer = 0 To item.SubItems.Count - 1
                item.SubItems(i).ForeColor = foreColor
            Next

            If freezeDrawing Then EndUpdate()

        End Sub

        ''' <summary>
        ''' Reapplies the alternating line colours to all items.
        ''' </summary>
        Public Sub UpdateLineColors(
                        Optional ByVal freezeDrawing As Boolean = True
                        )

            If freezeDrawing Then BeginUpdate()

            Dim i As Integer

            For Each lvi As ListViewItem In Items
                ' Even indices (0, 2, …) get the control's BackColor and odd indices get the
                ' alternate colour, so the first row is always plain.
                lvi.BackColor = If(i Mod 2 = 0, BackColor, _alternateLineColor)
                i += 1
            Next

            If freezeDrawing Then EndUpdate()

        End Sub

        ''' <summary>
        ''' Appends (or updates) the number of items in each group to the group's header text.
        ''' </summary>
        Public Sub ShowGroupItemCounts(
                        )

            For Each lvg As ListViewGroup In Groups

                ' Any header with a '(' after its first character and any ')' is taken as already
                ' carrying a count. Everything from the character before the last '(' onward is
                ' replaced. Example: "Fruit (3)" has its last '(' at 6, Substring(0, 5) is
                ' "Fruit", and the result is "Fruit (5)".
                If lvg.Header.LastIndexOf("("c) > 0 AndAlso lvg.Header.IndexOf(")"c) > 0 Then

                    lvg.Header = lvg.Header.Substring(0, lvg.Header.LastIndexOf("("c) - 1).TrimEnd() & String.Format(" ({0})", lvg.Items.Count.ToString("N0"))

                Else

                    ' A header without a count gets one appended, such as "Fruit" becoming "Fruit
                    ' (3)". Counts use the "N0" format, so 1234 shows as "1,234" in cultures that
                    ' group digits with commas.
                    lvg.Header &= String.Format(" ({0})", lvg.Items.Count.ToString("N0"))

                End If

            Next

        End Sub

        ''' <summary>
        ''' Determines whether no item in the ListView has the specified text (case-insensitive).
        ''' </summary>
        Public Function IsUniqueByText(
                        ByVal itemText As String
                        ) As Boolean

            ' The comparison is case-insensitive through current-UI-culture upper-casing. A
            ' Nothing argument throws NullReferenceException.
            itemText = itemText.ToUpper(System.Globalization.CultureInfo.CurrentUICulture)

            For Each lvi As ListViewItem In Items
                If lvi.Text.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = itemText Then Return False
            Next

            Return True

        End Function

#End Region ' Public

#Region "Private"

        ''' <summary>
        ''' Group order is rebuilt by removing every member and re-adding it at the end of the list
        ''' in the new order, then restoring its Group. The members are copied to a list first
        ''' because removing an item changes the group's Items while it is being walked. This acts
        ''' on the group's own ListView, which may not be this one. Insert throws if
        ''' indexWithinGroup exceeds the member count.
        ''' </summary>
        Private Sub MoveItemToGroup(
                        ByVal item As ListViewItem,
                        ByVal [group] As ListViewGroup,
                        ByVal indexWithinGroup As Integer
                        )

            [group].ListView.BeginUpdate()

            Dim groupItems As New List(Of ListViewItem)

            For Each lvi As ListViewItem In [group].Items
                groupItems.Add(lvi)
            Next

            groupItems.Remove(item)
            groupItems.Insert(indexWithinGroup, item)

            For Each lvi As ListViewItem In groupItems
                lvi.Remove()
                [group].ListView.Items.Add(lvi)
                lvi.Group = [group]
            Next

            [group].ListView.EndUpdate()

        End Sub

#End Region ' Private
#End Region ' Methods

#Region "Nested Classes"

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ColumnsData")>
        Public Class ColumnsData

#Region "Properties"

            Public Property ListView As System.Windows.Forms.ListView

            Public Property List As List(Of Column)

#End Region ' Properties

#Region "Constructor"

            Sub New(ByVal listView As System.Windows.Forms.ListView)
                Me.ListView = listView
            End Sub

#End Region ' Constructor

#Region "Methods"

            Public Sub Load(
                        )

            End Sub

            Public Sub Save(
                        )

            End Sub

#End Region ' Methods

#Region "Nested Classes"

            <EditorBrowsable(EditorBrowsableState.Advanced)>
            <XmlType("VellaZa.Framework.Forms.Controls.ListView.ColumnsData.Column")>
            Public Class Column

                Public Property Name As String
                Public Property Text As String
                Public Property Index As Integer
                Public Property Width As Integer
                Public Property Visible As Boolean

            End Class

#End Region ' Nested Classes

        End Class

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ListViewItemComparer")>
        Public Class ListViewItemComparer
            Implements IComparer

            Public Const IMAGE_SORT_ASCENDING_KEY As String = "sortAscending"
            Public Const IMAGE_SORT_DESCENDING_KEY As String = "sortDescending"

#Region "Properties"
#Region "Xml-Serializable"

            <Category("Behavior")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(True)>
            Public Property NaturalSort As Boolean = True

#End Region ' Xml-Serializable

#Region "Private"

            Private _listView As System.Windows.Forms.ListView

            Private _sortColumn As Integer
            Private _dateColumn As Integer = -1
            Private _sortOrder As SortOrder = SortOrder.Ascending

#End Region ' Private

#Region "Public"

            Public Property ListView As System.Windows.Forms.ListView
                Get
                    Return _listView
                End Get
                Set(ByVal value As System.Windows.Forms.ListView)

                    ' The handler is detached from the previous list before switching, so its
                    ' column clicks stop re-sorting. Otherwise both lists would drive this
                    ' comparer.
                    If _listView.IsAvailable() Then RemoveHandler _listView.ColumnClick, AddressOf ListView_ColumnClick

                    _listView = value

                    If _listView.IsAvailable() Then AddHandler _listView.ColumnClick, AddressOf ListView_ColumnClick

                End Set
            End Property

            Public Property SortColumn As Integer
                Get
                    Return _sortColumn
                End Get
                Set(ByVal value As Integer)
                    _sortColumn = value
                End Set
            End Property

            Public Property DateColumn As Integer
                Get
                    Return _dateColumn
                End Get
                Set(ByVal value As Integer)
                    _dateColumn = value
                End Set
            End Property

            Public Property SortOrder As SortOrder
                Get
                    Return _sortOrder
                End Get
                Set(ByVal value As SortOrder)
                    _sortOrder = value
                End Set
            End Property

#End Region ' Public
#End Region ' Properties

#Region "Fields"

            Private result As Integer

#End Region ' Fields

#Region "Constructor"

            Public Sub New(
                        )

            End Sub

            Public Sub New(
                            listView As System.Windows.Forms.ListView,
                            Optional ByVal autoInsertImages As Boolean = True
                            )

                Me.ListView = listView
                ' Registering as ListViewItemSorter makes ListView.Sort use Compare below.
                _listView.ListViewItemSorter = Me

                If autoInsertImages AndAlso Me.ListView.SmallImageList IsNot Nothing Then

                    ' Images are added only when their key is missing, so several comparers
                    ' sharing one image list do not duplicate them. Without a SmallImageList no
                    ' images are added and no header icons are shown.
                    If Not Me.ListView.SmallImageList.Images.ContainsKey(IMAGE_SORT_ASCENDING_KEY) Then Me.ListView.SmallImageList.Images.Add(IMAGE_SORT_ASCENDING_KEY, My.Resources.navigate_close_greyscale16)
                    If Not Me.ListView.SmallImageList.Images.ContainsKey(IMAGE_SORT_DESCENDING_KEY) Then Me.ListView.SmallImageList.Images.Add(IMAGE_SORT_DESCENDING_KEY, My.Resources.navigate_open_greyscale16)

                End If

            End Sub

#End Region ' Constructor

#Region "Event Handlers"

            ''' <summary>
            ''' This method handles the ColumnClick event for the owner listview.
            ''' </summary>
            Private Sub ListView_ColumnClick(
                            sender As Object,
                            e As ColumnClickEventArgs
                            )

                ColumnClicked(e)

            End Sub

#End Region ' Event Handlers

#Region "Methods"
#Region "Private"

            ''' <summary>
            ''' Occurs when a column in the ListView is left-clicked.
            ''' </summary>
            ''' <param name="e">A ColumnClickEventArgs that contains the event data.</param>
            Private Sub ColumnClicked(
                            e As ColumnClickEventArgs
                            )

                If _listView Is Nothing Then
                    Throw New Exception("The .ListView properly is null (Nothing in VB); please specify a listview to attach this sorter to in the constructor.")
                End If

                'Determine whether the column is the same as the last column clicked.
                If e.Column = SortColumn Then

                    'Reverse the current sort direction for this column.
                    If _sortOrder = SortOrder.Ascending Then

                        _sortOrder = SortOrder.Descending

                    Else

                        _sortOrder = SortOrder.Ascending

                    End If

                Else

                    ' The header of the previously sorted column (column 0 at first) loses its
                    ' sort image before the new column takes over.
                    Dim prevColumn As ColumnHeader = _listView.Columns.Item(_sortColumn)

                    If prevColumn.ImageIndex >= 0 OrElse prevColumn.ImageKey.IsNotEmpty Then

                        prevColumn.ImageKey = ""
                        prevColumn.ImageIndex = -1
                        prevColumn.TextAlign = prevColumn.TextAlign

                    End If

                    'Set the sort column to the column clicked.
                    _sortColumn = e.Column
                    'Set the sort order to ascending by default.
                    _sortOrder = SortOrder.Ascending

                End If

                ' Header images are set only when both keys exist in the image list.
                If _listView.SmallImageList IsNot Nothing AndAlso _listView.SmallImageList.Images.ContainsKey(IMAGE_SORT_ASCENDING_KEY) AndAlso _listView.SmallImageList.Images.ContainsKey(IMAGE_SORT_DESCENDING_KEY) Then
                    _listView.Columns.Item(e.Column).ImageKey = If(_sortOrder = SortOrder.Descending, IMAGE_SORT_ASCENDING_KEY, IMAGE_SORT_DESCENDING_KEY)
                End If

                _listView.Sort()

            End Sub

#End Region ' Private

#Region "Implements"

            ''' <summary>
            ''' Performs the comparision of two objectes.
            ''' </summary>
            ''' <param name="x">The first object to compare.</param>
            ''' <param name="y">The second object to compare.</param>
            ''' <returns>Zero if both objects are considered to be equal (relevant to this context). A negative value if the
            ''' first object "x" is less than the second object "y". A positive value if the first object "x" is greater than
            ''' the second object "y". The sign is reversed when sorting in descending order.</returns>
            Public Function Compare(
                            x As Object,
                            y As Object
                            ) As Integer _
            Implements IComparer.Compare

                ' An item with fewer subitems than SortColumn + 1 makes SubItems.Item throw
                ' ArgumentOutOfRangeException during the sort.
                Dim xVal As String = DirectCast(x, ListViewItem).SubItems.Item(_sortColumn).Text
                Dim yVal As String = DirectCast(y, ListViewItem).SubItems.Item(_sortColumn).Text

                'Perform comparision.
                If Not _sortColumn = _dateColumn Then

                    If NaturalSort Then

                        ' StrCmpLogicalW compares runs of digits as numbers, so "item2" sorts
                        ' before "item10". It also ignores case.
                        result = ShlWapi.UnsafeNativeMethods.StrCmpLogicalW(xVal, yVal)

                    Else

                        'Perform an alphabetical comparison.
                        result = String.Compare(xVal, yVal, StringComparison.CurrentCulture)

                    End If

                ElseIf _dateColumn > -1 Then

                    ' CDate parses with the current culture. A cell that is not a date throws
                    ' InvalidCastException and aborts the whole Sort.
                    result = Date.Compare(CDate(xVal), CDate(yVal))

                End If

                'Reverse order based on the SortOrder we have chosen.
                If SortOrder = SortOrder.Ascending Then

                    Return result

                ElseIf SortOrder = SortOrder.Descending Then

                    Return (-result)

                End If

                ' SortOrder.None makes every pair compare equal.
                Return 0

            End Function

#End Region ' Implements
#End Region ' Methods

        End Class

        ''' <summary>
        ''' DestinationItem is always Nothing when this class raises the event. Only the Before
        ''' instance's Cancel and Operation are read back.
        ''' </summary>
        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ListViewItemDraggedEventArgs")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Class ListViewItemDraggedEventArgs : Inherits EventArgs

            Public Sub New(
                            ByVal listView As ListView,
                            ByVal sourceItem As ListViewItem,
                            ByVal destinationItem As ListViewItem,
                            ByVal oldIndex As Integer,
                            ByVal newIndex As Integer,
                            ByVal [when] As TreeView.ItemMoving
                            )

                _ListView = listView
                _SourceItem = sourceItem
                _DestinationItem = destinationItem
                _OldIndex = oldIndex
                _NewIndex = newIndex
                _When = [when]

            End Sub

            Public ReadOnly Property [When] As TreeView.ItemMoving = TreeView.ItemMoving.Unknown

            Public ReadOnly Property ListView As ListView

            Public ReadOnly Property SourceItem As ListViewItem

            Public ReadOnly Property DestinationItem As ListViewItem

            Public ReadOnly Property OldIndex As Integer = -1

            Public ReadOnly Property NewIndex As Integer = -1

            Public Property Operation As TreeView.DragDropOperation = TreeView.DragDropOperation.Move

            Public Property Cancel As Boolean

        End Class

        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ListViewItemDraggingEventArgs")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Class ListViewItemDraggingEventArgs : Inherits EventArgs

            Public Sub New(
                            ByVal listView As ListView,
                            ByVal sourceItem As ListViewItem,
                            ByVal destinationItem As ListViewItem,
                            ByVal [when] As TreeView.ItemMoving
                            )

                _ListView = listView
                _SourceItem = sourceItem
                _DestinationItem = destinationItem
                _When = [when]

            End Sub

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(GetType(TreeView.ItemMoving), "Unknown")>
            Public ReadOnly Property [When] As TreeView.ItemMoving = TreeView.ItemMoving.Unknown

            <Category("")>
            <Description("")>
            <Browsable(True)>
            Public ReadOnly Property ListView As ListView

            <Category("")>
            <Description("")>
            <Browsable(True)>
            Public ReadOnly Property SourceItem As ListViewItem

            <Category("")>
            <Description("")>
            <Browsable(True)>
            Public ReadOnly Property DestinationItem As ListViewItem

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(GetType(TreeView.DragDropOperation), "Move")>
            Public Property Operation As TreeView.DragDropOperation = TreeView.DragDropOperation.Move

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(False)>
            Public Property Cancel As Boolean

        End Class

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.ListView.ItemHoverEventArgs")>
        Public Class ItemHoverEventArgs : Inherits EventArgs

            Sub New(item As ListViewItem)
                _Item = item
            End Sub

            Public ReadOnly Property Item As ListViewItem

        End Class

        ''' <summary>
        ''' The indices are positions in Items before and after the move.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Forms.Controls.ListView.MoveItemData")>
        Public Class MoveItemData

            Sub New(
                            ByVal listViewItem As ListViewItem,
                            ByVal oldIndex As Integer,
                            ByVal newIndex As Integer
                            )

                _ListViewItem = listViewItem
                _OldIndex = oldIndex
                _NewIndex = newIndex

            End Sub

            Public ReadOnly Property ListViewItem As ListViewItem
            Public ReadOnly Property OldIndex As Integer
            Public ReadOnly Property NewIndex As Integer

        End Class

#End Region ' Nested Classes

#Region "Item Dragging/Reordering"

        Private _toolTip As DragDropToolTip
        Private sourceItem As ListViewItem
        Private lastItemHovered As ListViewItem

        Private Sub ListView_DragEnter(
                        sender As Object,
                        e As System.Windows.Forms.DragEventArgs
                        ) Handles MyBase.DragEnter

            ' Any effect the source allows is accepted here, including drags from outside the
            ' control. DragOver only changes the effect when an ItemDragging handler cancels.
            e.Effect = e.AllowedEffect

        End Sub

        Private Sub ListView_ItemDrag(
                        sender As Object,
                        e As System.Windows.Forms.ItemDragEventArgs
                        ) Handles MyBase.ItemDrag

            ' Reordering needs at least two items. DoDragDrop does not return until the drop
            ' completes or is cancelled.
            If (_allowItemReorder AndAlso Items.Count > 1) Then

                If (e.Item IsNot Nothing) Then _isItemBeingReordered = True

                'Initiate the drag-drop process
                DoDragDrop(e.Item, DragDropEffects.Move)
                _isItemBeingReordered = False

            End If

        End Sub

        Private Sub ListView_DragOver(
                        sender As Object,
                        e As System.Windows.Forms.DragEventArgs
                        ) Handles MyBase.DragOver

            If (_allowItemReorder) Then

                'Ensure that the item being dragged over is a ListViewItem
                If (e.Data.GetDataPresent("System.Windows.Forms.ListViewItem", False)) Then

                    'Get the current mouse position in client coordinates
                    Dim pt As System.Drawing.Point = MyBase.PointToClient(New System.Drawing.Point(e.X, e.Y))

                    'Find the item underneath the mouse
                    Dim targetItem As ListViewItem = MyBase.GetItemAt(pt.X, pt.Y)

                    'Set the temporary source item
                    sourceItem = CType(e.Data.GetData("System.Windows.Forms.ListViewItem"), ListViewItem)

                    ' DragOver fires repeatedly while the mouse moves or rests, so ItemDragging is
                    ' raised many times per drag. targetItem is Nothing over empty space.
                    Dim args As New ListViewItemDraggingEventArgs(Me, sourceItem, targetItem, TreeView.ItemMoving.Before)

                    RaiseEvent ItemDragging(Me, args)

                    If args.Cancel Then

                        e.Effect = DragDropEffects.None

                    Else

                        'Get the index of the item nearest the mouse
                        Dim targetIndex As Integer = MyBase.InsertionMark.NearestIndex(pt)

                        If targetIndex > -1 Then

                            Dim itemRectangle As Rectangle = MyBase.GetItemRect(targetIndex)

                            ' The mark goes after the target when the cursor is right of the
                            ' item's horizontal midpoint. For example, with Left 10 and Width 100
                            ' it appears after for X greater than 60. The division is floating
                            ' point, so a width of 101 gives a midpoint of 60.5.
                            MyBase.InsertionMark.AppearsAfterItem = pt.X > itemRectangle.Left + itemRectangle.Width / 2

                        End If

                        ' NearestIndex gives -1 when no item is close enough. Assigning -1 hides
                        ' the mark, and DragDrop treats -1 as "no drop".
                        MyBase.InsertionMark.Index = targetIndex

                    End If

                End If

            End If

        End Sub

        Private Sub ListView_DragDrop(
                        sender As Object,
                        e As System.Windows.Forms.DragEventArgs
                        ) Handles MyBase.DragDrop

            ' The flag is cleared before any early exit, so it never stays set once a drop has
            ' happened.
            If _isItemBeingReordered Then _isItemBeingReordered = False

            If Not _allowItemReorder Then Exit Sub

            Dim targetIndex As Integer = MyBase.InsertionMark.Index

            If (targetIndex = -1) Then Exit Sub

            ' A mark shown after item 3 means the drop slot is 4.
            If (MyBase.InsertionMark.AppearsAfterItem) Then targetIndex += 1

            Dim draggedItem As ListViewItem = DirectCast(e.Data.GetData(GetType(ListViewItem)), ListViewItem)
            Dim oldIndex As Integer

            'Move the dragged item to the target position
            If (draggedItem IsNot Nothing) Then

                ' The first ItemDragged, marked Before, lets handlers set Cancel or Operation
                ' before anything moves. Its NewIndex is the slot before the adjustment below, so
                ' it can be one larger than the final index. The Operation chosen is only carried
                ' into the After event; the move itself is always a remove and insert.
                Dim args As New ListViewItemDraggedEventArgs(Me, draggedItem, Nothing, draggedItem.Index, targetIndex, TreeView.ItemMoving.Before)

                RaiseEvent ItemDragged(Me, args)

                If args.Cancel Then

                    MyBase.InsertionMark.Index = -1
                    Exit Sub

                Else

                    oldIndex = draggedItem.Index

                    ' Removing the dragged item shifts later items up by one, so a slot beyond it
                    ' is reduced to match. Example: dragging index 1 to slot 4 (after item 3)
                    ' inserts it at 3, right after the former item 3.
                    If (targetIndex > draggedItem.Index) Then targetIndex -= 1

                    Items.Remove(draggedItem)
                    Items.Insert(targetIndex, draggedItem)

                    RaiseEvent ItemDragged(Me, New ListViewItemDraggedEventArgs(Me, draggedItem, Nothing, oldIndex, targetIndex, TreeView.ItemMoving.After) With {.Operation = args.Operation})

                End If

            End If

        End Sub

        Private Sub ListView_DragLeave(
                            sender As Object,
                            e As EventArgs
                            ) Handles MyBase.DragLeave

            ' Leaving the control hides the mark so no stale position remains if the drag comes
            ' back.
            If _allowItemReorder Then MyBase.InsertionMark.Index = -1

        End Sub

#End Region ' Item Dragging/Reordering

#Region "Overridden Subs"

        Private Sub ListView_HandleCreated(
                        sender As Object,
                        e As EventArgs
                        ) Handles MyBase.HandleCreated

            ' HandleCreated runs on every new handle, including those made by the DoubleBuffered
            ' and AutoEnhance setters through RecreateHandle. That is why the theme and extended
            ' style are reapplied here rather than once. On systems older than Vista the exit also
            ' skips the last-column sizing below.
            If _autoEnhance Then

                If Not OperatingSystem.IsWindowsVistaOrAbove Then Exit Sub

                Dim MiscStyles As IntPtr = New IntPtr(65536) ' LVS_EX_DOUBLEBUFFER

                UxTheme.UnsafeNativeMethods.SetWindowTheme(Handle, "explorer", Nothing)
                ' The same value is passed as both the mask and the style, so only the
                ' double-buffer bit is changed and the other extended styles keep their state.
                User32.UnsafeNativeMethods.Message.SendMessage(Handle, 4150, MiscStyles, MiscStyles) ' LVM_SETEXTENDEDLISTVIEWSTYLE

                ' SetLastColumnSize returns early in design mode or outside Details view, so this
                ' has no effect there.
                If Not _lastColumnSizingMode = 0 Then
                    SetLastColumnSize(_lastColumnSizingMode)
                End If

            End If

        End Sub

        Private Sub ListView_MouseMove(
                        sender As Object,
                        e As MouseEventArgs
                        ) Handles MyBase.MouseMove

            If _itemHoverInterval = 0 OrElse DesignMode Then Exit Sub

            ' An interval of 1 bypasses the timer and raises ItemHover straight from MouseMove.
            If _itemHoverInterval = 1 Then

                Dim hoverItem As ListViewItem = MyBase.GetItemAt(e.Location.X, e.Location.Y)

                If hoverItem IsNot Nothing Then

                    If lastItemHovered IsNot hoverItem Then

                        lastItemHovered = hoverItem
                        ' DoEvents can re-enter MouseMove before the event is raised.
                        ' lastItemHovered is assigned first, so a re-entrant call for the same
                        ' item does not raise a second ItemHover.
                        Application.DoEvents()

                        RaiseEvent ItemHover(Me, New ItemHoverEventArgs(lastItemHovered))

                    End If

                Else
                    lastItemHovered = Nothing
                End If

            Else

                ' Turning the timer off and on restarts its countdown. The tick therefore fires
                ' only after the mouse has stayed still for one full interval.
                lastMousePos = e.Location
                tmrItemHover.Enabled = False
                tmrItemHover.Enabled = True

            End If

        End Sub

        Private Sub ListView_MouseLeave(
                        sender As Object,
                        e As EventArgs
                        ) Handles MyBase.MouseLeave

            lastItemHovered = Nothing

        End Sub

        Private Sub ListView_KeyUp(
                        sender As Object,
                        e As KeyEventArgs
                        ) Handles Me.KeyUp

            If _ProcessKeyPresses = False Then Exit Sub

            Select Case e.KeyCode

                ' Keys are handled on release, so holding a key down does not repeat the action.
                ' F5 only repaints; it does not reload items.
                Case Keys.A : If (e.Control AndAlso MyBase.MultiSelect) Then Call SelectAllItems(ItemSelectionFlag.All)
                Case Keys.F2 : If (MyBase.LabelEdit AndAlso Not _isEditingLabel AndAlso SelectedItems.Count > 0) Then SelectedItems(0).BeginEdit()
                Case Keys.F5 : Refresh()

            End Select

        End Sub

        Private Sub tmrSelectedIndexChanged_Tick(
                        sender As Object,
                        e As EventArgs
                        ) Handles tmrSelectedIndexChanged.Tick

            ' The tick calls OnSelectedIndexChanged while hasSelectedIndexChanged is still True.
            ' On that second pass the empty selection fails the "Not hasSelectedIndexChanged"
            ' test, so it clears the flag and raises instead of restarting the timer.
            tmrSelectedIndexChanged.Enabled = False : If (hasSelectedIndexChanged) Then OnSelectedIndexChanged(e)

        End Sub

        Protected Overrides Sub WndProc(
                        ByRef m As Message
                        )

            ' Left button-up goes to the default window procedure first. Because only message 515
            ' is diverted below, it then also reaches MyBase.WndProc.
            If m.Msg = 514 Then DefWndProc(m) ' WM_LBUTTONUP

            ' Double-click never reaches MyBase.WndProc, so the base control's own double-click
            ' processing does not run. HandleDoubleClickAction performs the configured action and
            ' raises the shadowed DoubleClick event in its place.
            If m.Msg = 515 Then ' WM_LBUTTONDBLCLK

                HandleDoubleClickAction(m)

            Else

                MyBase.WndProc(m)

            End If

        End Sub

        ''' <summary>
        ''' Where a double-click arrives as OnMouseDoubleClick instead of message 515 (Mono's
        ''' ListView delivers it so), the configured action runs and DoubleClick is raised from here.
        ''' </summary>
        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If e.Button = MouseButtons.Left Then HandleDoubleClickAction(New Message())
        End Sub

        ''' <summary>
        ''' This runs the configured double-click action only when something is selected. It raises
        ''' DoubleClick every time, even over empty space. The event arguments carry screen
        ''' coordinates from Control.MousePosition and a click count of 2.
        ''' </summary>
        Private Sub HandleDoubleClickAction(
                        m As Message
                        )

            If SelectedIndices.Count > 0 Then

                If _DoubleClickAction = DoubleClickActionFlag.LabelEdit AndAlso LabelEdit Then

                    SelectedItems(0).BeginEdit()

                End If

                If _DoubleClickAction = DoubleClickActionFlag.ToggleCheckbox AndAlso CheckBoxes AndAlso Not VirtualMode Then

                    ' The mouse position is converted to client coordinates because GetItemAt
                    ' expects them.
                    Dim ScreenPos As System.Drawing.Point = PointToClient(Control.MousePosition)
                    Dim hoverItem As ListViewItem = GetItemAt(ScreenPos.X, ScreenPos.Y)

                    ' The checkbox of the item under the cursor is toggled, not the selected
                    ' item's. A double-click on empty space toggles nothing.
                    If hoverItem IsNot Nothing Then hoverItem.Checked = Not hoverItem.Checked

                End If

            End If

            RaiseEvent DoubleClick(Me, New MouseEventArgs(MouseButtons.Left, 2, Control.MousePosition.X, Control.MousePosition.Y, 1))

        End Sub

        ''' <summary>
        ''' While a label is being edited, Up and Down move the edit to the neighbouring item.
        ''' Returning True marks the key as handled. At the first or last item the key falls through
        ''' to the base behaviour.
        ''' </summary>
        Protected Overloads Overrides Function IsInputKey(
                        ByVal keyData As System.Windows.Forms.Keys
                        ) As Boolean

            If _isEditingLabel AndAlso Me.SelectedItems.Count > 0 Then

                Dim selectedIndex As Integer = SelectedItems.Item(0).Index

                If keyData = Keys.Down AndAlso selectedIndex + 1 < Items.Count Then

                    SelectItem(Items.Item(selectedIndex + 1))
                    Items.Item(selectedIndex + 1).BeginEdit()
                    Return True

                ElseIf keyData = Keys.Up AndAlso selectedIndex - 1 >= 0 Then

                    SelectItem(Items.Item(selectedIndex - 1))
                    Items.Item(selectedIndex - 1).BeginEdit()
                    Return True

                End If

                Return MyBase.IsInputKey(keyData)

            End If

            Return MyBase.IsInputKey(keyData)

        End Function

        ''' <summary>
        ''' With SelectedIndexFix on, an empty selection is held back instead of being raised. When
        ''' the selection moves from one item to another, an empty report can arrive first. The
        ''' first empty report starts the 75 ms timer, sets hasSelectedIndexChanged and exits. If a
        ''' non-empty report follows, the flag is cleared and the event goes through, and the later
        ''' tick then raises nothing. If the list really stays empty, the tick raises the held-back
        ''' event.
        ''' </summary>
        Protected Overrides Sub OnSelectedIndexChanged(
                        e As EventArgs
                        )

            If _selectedIndexFix Then 'Disable the flicker caused by multiple events in rapid succession

                If SelectedIndices.Count = 0 AndAlso Not hasSelectedIndexChanged Then

                    tmrSelectedIndexChanged.Enabled = True

                    hasSelectedIndexChanged = True

                    Exit Sub

                Else

                    hasSelectedIndexChanged = False

                End If

            End If

            ' This runs from OnSelectedIndexChanged, so selection changes made by keyboard or code
            ' trigger the single-click action too, not only mouse clicks.
            HandleSingleClickAction()

            MyBase.OnSelectedIndexChanged(e)

        End Sub

        Private Sub HandleSingleClickAction(
                        )

            If SelectedIndices.Count > 0 Then

                If _SingleClickAction = SingleClickActionFlag.LabelEdit AndAlso LabelEdit Then

                    SelectedItems(0).BeginEdit()

                End If

                If _SingleClickAction = SingleClickActionFlag.ToggleCheckbox AndAlso CheckBoxes AndAlso Not VirtualMode Then

                    ' Every selected item is flipped, so with several items selected, some may go
                    ' from checked to unchecked and others the reverse.
                    For Each lvi As ListViewItem In SelectedItems

                        lvi.Checked = Not lvi.Checked

                    Next

                End If

            End If

            ' The arguments always report the left button, two clicks and screen coordinates,
            ' whatever actually changed the selection.
            RaiseEvent SingleClick(Me, New MouseEventArgs(MouseButtons.Left, 2, Control.MousePosition.X, Control.MousePosition.Y, 1))

        End Sub

        Protected Overrides Sub OnItemChecked(
                        e As ItemCheckedEventArgs
                        )

            ' Only items whose fore colour is exactly GrayText or WindowText are switched, so
            ' custom colours survive checking. ToArgb is compared because Color equality also
            ' compares names and known-colour state.
            If _ItemCheckColoring Then

                If e.Item.Checked Then

                    If e.Item.ForeColor.ToArgb = SystemColors.GrayText.ToArgb Then e.Item.ForeColor = SystemColors.WindowText

                Else

                    If e.Item.ForeColor.ToArgb = SystemColors.WindowText.ToArgb Then e.Item.ForeColor = SystemColors.GrayText

                End If

            End If

            MyBase.OnItemChecked(e)

        End Sub

        Protected Overrides Sub OnBeforeLabelEdit(
                        e As LabelEditEventArgs
                        )

            ' _isEditingLabel blocks F2 from starting a second edit and makes IsInputKey move the
            ' edit with Up and Down.
            _isEditingLabel = True

            MyBase.OnBeforeLabelEdit(e)

        End Sub

        Protected Overrides Sub OnAfterLabelEdit(
                        e As LabelEditEventArgs
                        )

            ' AfterLabelEdit runs whether the edit is committed or cancelled, so the flag is
            ' always cleared.
            _isEditingLabel = False

            MyBase.OnAfterLabelEdit(e)

        End Sub

#End Region ' Overridden Subs

#Region "Not Xml-Serializable; Methods"
#Region "Vista+ Only (requires manifest)"

        ''' <summary>
        ''' The native group ID is read from the non-public ID property of ListViewGroup by
        ''' reflection. When the property cannot be found the result is Nothing, and callers fall
        ''' back to the group's position in Groups. The two need not match.
        ''' </summary>
        Private Function GetGroupID(
                        listviewGroup As ListViewGroup
                        ) As Integer?

            Dim grpID As Integer? = Nothing
            Dim tInfo As System.Type = listviewGroup.[GetType]()

            If tInfo IsNot Nothing Then

                Dim pInfo As System.Reflection.PropertyInfo = tInfo.GetProperty("ID",
                                System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.NonPublic)

                If pInfo IsNot Nothing Then

                    Dim objID As Object = pInfo.GetValue(listviewGroup, Nothing)
                    If objID IsNot Nothing Then
                        grpID = DirectCast(objID, Integer?)
                    End If

                End If

            End If

            Return grpID

        End Function

        Public Function GetGroupState(
                        ByVal [group] As ListViewGroup
                        ) As Win32.Constants.ListViewGroupState

            ' On systems older than Vista, Normal is returned before the argument checks, so a
            ' Nothing group does not throw there.
            If Not OperatingSystem.IsWindowsVistaOrAbove Then
                Return Win32.Constants.ListViewGroupState.Normal
            End If
            If [group] Is Nothing Then
                Throw New ArgumentNullException(NameOf([group]), String.Format("{0} is null (Nothing in Visual Basic).", NameOf([group])))
            End If
            If [group].ListView Is Nothing OrElse [group].ListView.IsDisposed Then
                Throw New InvalidOperationException(String.Format("{0} is null (Nothing in Visual Basic) or is diposed.", NameOf(ListView)))
            End If
            Dim groupID As Integer? = GetGroupID([group])

            ' If we were not able to get the group ID, fall back
            ' to using the index within the listview
            Dim groupIndex As Integer = [group].ListView.Groups.IndexOf([group])

            Dim LG As Structures.LVGROUP

            ' cbSize must be the managed structure's size so the control knows which LVGROUP
            ' layout it was given. stateMask limits which state bits are filled in.
            LG.cbSize = Marshal.SizeOf(GetType(Structures.LVGROUP))
            LG.iGroupId = If(groupID.HasValue, groupID.Value, groupIndex)
            LG.mask = Win32.Constants.ListViewGroupMask.State
            LG.stateMask = 1

            ' A result of -1 from LVM_GETGROUPINFO is reported as Normal rather than as an error.
            If User32.UnsafeNativeMethods.Message.SendMessage([group].ListView.Handle, 4245, New IntPtr(LG.iGroupId), LG) = -1 Then ' LVM_GETGROUPINFO
                Return Win32.Constants.ListViewGroupState.Normal
            Else
                Return LG.state
            End If

        End Function

        ''' <summary>
        ''' Sets the state of the specified <see cref="ListViewGroup"/>.
        ''' </summary>
        ''' <param name="listviewGroup">The <see cref="ListViewGroup"/> object to alter.</param>
        ''' <param name="state">The <see cref="Win32.Constants.ListViewGroupState"/> enum that specifies how to change the state property of the <see cref="ListViewGroup"/>.</param>
        ''' <returns><c>true</c> if the state change was successfully set, <c>false</c> if the state was not successfully set or if the operation system is not Windows Vista or above.</returns>
        ''' <exception cref="ArgumentNullException"><paramref name="listviewGroup" /> is null.</exception>
        ''' <exception cref="InvalidOperationException"><paramref name="listviewGroup" /> contains a null value for the <see cref="ListViewGroup.ListView" /> property.</exception>
        Public Function SetGroupState(
                        listviewGroup As ListViewGroup,
                        ByVal state As Win32.Constants.ListViewGroupState
                        ) As Boolean

            If Not OperatingSystem.IsWindowsVistaOrAbove Then
                Return False
            End If
            If listviewGroup Is Nothing Then
                Throw New ArgumentNullException(NameOf(listviewGroup), String.Format("{0} is null (Nothing in Visual Basic).", NameOf(listviewGroup)))
            End If
            If listviewGroup.ListView Is Nothing OrElse listviewGroup.ListView.IsDisposed Then
                Throw New InvalidOperationException(String.Format("{0} is null (Nothing in Visual Basic) or is diposed.", NameOf(ListView)))
            End If
            ' Marshall to the correct thread - this will handle
            ' when called from outside the main thread
            If listviewGroup.ListView.InvokeRequired Then
                ' From another thread, the call is replayed on the list's UI thread and Invoke
                ' blocks until it finishes. The inner result is not passed back; True is returned.
                Dim sgsCallBack As New SetGroupStateCallBack(AddressOf SetGroupState)
                listviewGroup.ListView.Invoke(sgsCallBack, New Object() {listviewGroup, state})
                Return True
            End If
            Dim groupID As Integer? = GetGroupID(listviewGroup)

            ' If we were not able to get the group ID, fall back
            ' to using the index within the listview
            Dim groupIndex As Integer = listviewGroup.ListView.Groups.IndexOf(listviewGroup)

            Dim LG As New Structures.LVGROUP()
            ' If the structure size cannot be measured, False is returned before any message is
            ' sent.
            Try
                LG.cbSize = Marshal.SizeOf(LG)
            Catch ex As Exception
                Return False
            End Try
            LG.state = state
            ' Collapsed is always in the mask, so a state without it expands the group.
            LG.stateMask = CInt(state Or Win32.Constants.ListViewGroupState.Collapsed)
            LG.mask = Win32.Constants.ListViewGroupMask.State

            If groupID.HasValue Then

                LG.iGroupId = groupID.Value
                User32.UnsafeNativeMethods.Message.SendMessage(listviewGroup.ListView.Handle, 4243, New IntPtr(groupID.Value), LG) ' LVM_SETGROUPINFO

            Else

                ' GroupID must be set
                LG.iGroupId = groupIndex
                User32.UnsafeNativeMethods.Message.SendMessage(listviewGroup.ListView.Handle, 4243, New IntPtr(groupIndex), LG) ' LVM_SETGROUPINFO

            End If

            ' Refresh repaints the list so the new group state shows at once.
            listviewGroup.ListView.Refresh()

            Return True

        End Function

        Public Function SetGroupState(
                        ByVal state As Win32.Constants.ListViewGroupState
                        ) As Boolean

            ' Unlike the single-group overload, this returns True on systems older than Vista.
            If Not OperatingSystem.IsWindowsVistaOrAbove Then

                Return True

            End If

            Dim allGroupsSet As Boolean = True

            For Each lvg As ListViewGroup In MyBase.Groups

                Try

                    If Not SetGroupState(lvg, state) Then allGroupsSet = False

                Catch ex As Exception
                    ' The first exception stops the loop. Groups already processed keep their new
                    ' state.
                    Return False
                End Try

            Next

            Return allGroupsSet

        End Function

        Public Sub SetGroupTitleImage(
                        [group] As ListViewGroup,
                        imageIndex As Integer
                        )

            ' Image indices travel as strings and are turned back into numbers with CInt in
            ' SetGroupItem, so one delegate type serves both text and image fields.
            SetGroupItem([group], Win32.Constants.ListViewGroupMask.TitleImage, imageIndex.ToString())

        End Sub

        Public Sub SetGroupExtendedImage(
                         [group] As ListViewGroup,
                         imageIndex As Integer
                         )

            SetGroupItem([group], Win32.Constants.ListViewGroupMask.ExtendedImage, imageIndex.ToString())

        End Sub

        Public Sub SetGroupTask(
                         [group] As ListViewGroup,
                         ByVal text As String
                         )

            SetGroupItem([group], Win32.Constants.ListViewGroupMask.Task, text)

        End Sub

        Public Sub SetGroupSubtitle(
                         [group] As ListViewGroup,
                         ByVal text As String
                         )

            SetGroupItem([group], Win32.Constants.ListViewGroupMask.SubTitle, text)

        End Sub

        Public Sub SetGroupFooter(
                         [group] As ListViewGroup,
                         ByVal text As String,
                         Optional ByVal align As HeaderFooterAlign = HeaderFooterAlign.Left
                         )

            SetGroupHeaderOrFooter([group], Win32.Constants.ListViewGroupMask.Footer, text, align)

        End Sub

        Public Sub SetIconSpacing(
                         width As Integer,
                         height As Integer
                         )

            ' Reading Handle creates the native window if it does not exist yet.
            ' wParam is unused; lParam holds the width in its low word and the height in its high word.
            User32.UnsafeNativeMethods.Message.SendMessage(Me.Handle, 4149, 0, (height << 16) Or (width And &HFFFF)) ' LVM_SETICONSPACING

        End Sub

        Private Sub SetGroupItem(
                         listviewGroup As ListViewGroup,
                         ByVal mask As Win32.Constants.ListViewGroupMask,
                         ByVal text As String
                         )

            If Not OperatingSystem.IsWindowsVistaOrAbove Then Exit Sub

            If listviewGroup Is Nothing Then
                Throw New ArgumentNullException(NameOf(listviewGroup), String.Format("{0} is null (Nothing in Visual Basic).", NameOf(listviewGroup)))
            End If

            If listviewGroup.ListView Is Nothing OrElse listviewGroup.ListView.IsDisposed Then
                Throw New InvalidOperationException(String.Format("{0} is null (Nothing in Visual Basic) or is diposed.", NameOf(ListView)))
            End If

            If listviewGroup.ListView.InvokeRequired Then

                Dim sgsCallBack As New SetGroupStringCallBack(AddressOf SetGroupItem)
                listviewGroup.ListView.Invoke(sgsCallBack, New Object() {listviewGroup, mask, text})

            Else

                Dim groupID As Integer? = GetGroupID(listviewGroup)
                Dim groupIndex As Integer = listviewGroup.ListView.Groups.IndexOf(listviewGroup)
                Dim lvg As New Structures.LVGROUP()

                lvg.cbSize = Marshal.SizeOf(lvg)
                lvg.mask = mask

                ' Only a single mask value that matches a Case has its field filled. A combined or
                ' other mask is still sent, but with no data in the matching field.
                Select Case mask

                    Case Win32.Constants.ListViewGroupMask.Footer : lvg.pszFooter = text
                    Case Win32.Constants.ListViewGroupMask.Task : lvg.pszTask = text
                    Case Win32.Constants.ListViewGroupMask.SubTitle : lvg.pszSubtitle = text
                    Case Win32.Constants.ListViewGroupMask.Header : lvg.pszHeader = text

                    Case Win32.Constants.ListViewGroupMask.TitleImage
                        lvg.iTitleImage = CInt(text)
                    Case Win32.Constants.ListViewGroupMask.ExtendedImage
                        lvg.iExtendedImage = CInt(text)

                End Select

                If groupID.HasValue Then

                    lvg.iGroupId = groupID.Value
                    User32.UnsafeNativeMethods.Message.SendMessage(listviewGroup.ListView.Handle,
                                                                   4243, CType(groupID.Value, IntPtr), lvg) ' LVM_SETGROUPINFO

                Else

                    ' GroupID must be set
                    lvg.iGroupId = groupIndex
                    User32.UnsafeNativeMethods.Message.SendMessage(listviewGroup.ListView.Handle,
                                                                   4243, New IntPtr(groupIndex), lvg) ' LVM_SETGROUPINFO

                End If

                listviewGroup.ListView.Refresh()

            End If

        End Sub

        Private Sub SetGroupHeaderOrFooter(
                         listviewGroup As ListViewGroup,
                         ByVal mask As Win32.Constants.ListViewGroupMask,
                         text As String,
                         align As HeaderFooterAlign
                         )

            If Not OperatingSystem.IsWindowsVistaOrAbove Then Exit Sub

            If listviewGroup Is Nothing Then
                Throw New ArgumentNullException(NameOf(listviewGroup), String.Format("{0} is null (Nothing in Visual Basic).", NameOf(listviewGroup)))
            End If

            If listviewGroup.ListView Is Nothing OrElse listviewGroup.ListView.IsDisposed Then
                Throw New InvalidOperationException(String.Format("{0} is null (Nothing in Visual Basic) or is diposed.", NameOf(ListView)))
            End If

            If listviewGroup.ListView.InvokeRequired Then

                Dim sgsCallBack As New SetGroupHeaderOrFooterCallBack(AddressOf SetGroupHeaderOrFooter)
                listviewGroup.ListView.Invoke(sgsCallBack, New Object() {listviewGroup, mask, text, align})

            Else

                Dim groupID As Integer? = GetGroupID(listviewGroup)
                Dim groupIndex As Integer = listviewGroup.ListView.Groups.IndexOf(listviewGroup)
                Dim lvg As New Structures.LVGROUP()

                lvg.cbSize = Marshal.SizeOf(lvg)
                lvg.mask = mask Or Win32.Constants.ListViewGroupMask.Align
                ' The alignment is sent in the same message as the text. HeaderFooterAlign values
                ' are written straight into uAlign, so they must not be renumbered.
                lvg.uAlign = align

                Select Case mask
                    Case Win32.Constants.ListViewGroupMask.Header : lvg.pszHeader = text
                    Case Win32.Constants.ListViewGroupMask.Footer : lvg.pszFooter = text
                End Select

                If groupID.HasValue Then

                    lvg.iGroupId = groupID.Value
                    User32.UnsafeNativeMethods.Message.SendMessage(listviewGroup.ListView.Handle, 4243, CType(groupID.Value, IntPtr), lvg) ' LVM_SETGROUPINFO

                Else

                    ' GroupID must be set
                    lvg.iGroupId = groupIndex
                    User32.UnsafeNativeMethods.Message.SendMessage(listviewGroup.ListView.Handle, 4243, New IntPtr(groupIndex), lvg) ' LVM_SETGROUPINFO

                End If

                listviewGroup.ListView.Refresh()

            End If

        End Sub

#End Region ' Vista+ Only (requires manifest)
#End Region ' Not Xml-Serializable; Methods

#Region "Scrolling and Measurement"

        Public Function GetItemHeight(
                        ) As Integer

            ' The height of item 0 stands in for every row. An empty list throws
            ' InvalidOperationException instead of guessing.
            If Items.Count = 0 Then Throw New InvalidOperationException("ListView needs to have at least one item within its Items collection.")

            GetItemHeight = GetItemRect(0, ItemBoundsPortion.Entire).Height

        End Function

        Public Function GetScrollBarPositionNew(
                        ByVal orientation As Orientation
                        ) As Integer

            ' Orientation.Horizontal is 0 and Vertical is 1, the same values GetScrollPos expects
            ' for its bar argument.
            Return User32.UnsafeNativeMethods.GetScrollPos(Handle, orientation)

        End Function

        Public Function SetScrollBarPositionNew(
                       orientation As Orientation,
                       position As Integer
                       ) As Integer

            Dim itemHeight As Integer = 16

            If Items.Count > 0 Then itemHeight = GetItemRect(0).Height

            ' The position is in rows and is converted to pixels. For example, 5 rows of 18 pixels
            ' gives 90. With no items, 16 pixels per row is assumed.
            Dim newPosition As Integer = position * itemHeight

            ' LVM_SCROLL scrolls by this amount relative to the current position, not to an
            ' absolute one. CInt of True is -1, so a non-zero reply from the control returns -1
            ' and a zero reply returns 0.
            Return CInt(Not User32.UnsafeNativeMethods.Message.SendMessage(Handle, 4116UI, IntPtr.Zero,
                                  New IntPtr(newPosition)).Equals(IntPtr.Zero)) ' LVM_SCROLL

        End Function

        Public Function GetScrollBarPosition(
                        ByVal bar As ScrollBar
                        ) As FW.Win32.Structures.SCROLLINFO

            Dim scrollInfo As New FW.Win32.Structures.SCROLLINFO
            scrollInfo.cbSize = Marshal.SizeOf(scrollInfo)
            ' Only the tracking position is requested, so the other fields of the returned
            ' structure keep their initial values.
            scrollInfo.fMask = Win32.Constants.ScrollBarInfoFlags.SIF_TRACKPOS

            scrollInfo.fMask = Win32.Constants.ScrollBarInfoFlags.SIF_TRACKPOS
            FW.Win32.User32.UnsafeNativeMethods.GetScrollInfo(Me.Handle, bar, scrollInfo)

            Return scrollInfo

        End Function

        Public Sub SetScrollBarPosition(
                        ByVal bar As ScrollBar,
                        ByRef scrollInfo As Win32.Structures.SCROLLINFO
                        )

            ' SetScrollInfo moves only the scroll bar. The LVM_SCROLL below moves the content, by
            ' nTrackPos rows converted to pixels relative to the current position.
            Call User32.UnsafeNativeMethods.SetScrollInfo(Me.Handle, bar, scrollInfo, True)

            Dim itemHeight As Integer = 16

            If Items.Count > 0 Then itemHeight = GetItemRect(0).Height

            Dim newPosition As Integer = (scrollInfo.nTrackPos * itemHeight)

            User32.UnsafeNativeMethods.Message.SendMessage(Me.Handle, 4116UI, IntPtr.Zero,
                               New IntPtr(newPosition)) ' LVM_SCROLL

        End Sub

#End Region ' Scrolling and Measurement

    End Class

End Namespace
