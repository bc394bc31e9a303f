Imports System.ComponentModel
Imports System.Reflection
Imports System.Runtime.InteropServices

Namespace Controls.Internal

    Partial Friend Class ListView
        Inherits System.Windows.Forms.ListView

#Region " Custom Events & Delegates "

        ''' <summary>
        ''' Declared by name over the inherited DoubleClick event. It is raised only from
        ''' HandleDoubleClickAction, after any configured action.
        ''' </summary>
        Public Event DoubleClick(sender As Object, e As MouseEventArgs)
        ''' <summary>
        ''' Raised from every selection change that OnSelectedIndexChanged lets through, including
        ''' keyboard and code-driven changes, and also when nothing is selected.
        ''' </summary>
        Public Event SingleClick(sender As Object, e As MouseEventArgs)

        ''' <summary>
        ''' Carries the item that was under the cursor when ItemHover was raised.
        ''' </summary>
        Public Class ItemHoverEventArgs
            Inherits System.EventArgs

            Private _item As ListViewItem

            Public Sub New(item As ListViewItem)
                _item = item
            End Sub

            Public ReadOnly Property Item As ListViewItem
                Get
                    Return _item
                End Get
            End Property
        End Class

        Public Event ItemHover As ItemHoverEventHandler
        Public Delegate Sub ItemHoverEventHandler(sender As Object, e As ItemHoverEventArgs)

        ''' <summary>
        ''' These signatures must match the methods they wrap, since they are built with AddressOf
        ''' and invoked with positional object arrays.
        ''' </summary>
        Private Delegate Sub SetGroupStringCallBack(group As ListViewGroup, mask As ListViewGroupMask, value As String)
        Private Delegate Sub SetGroupHeaderOrFooterCallBack(listviewGroup As ListViewGroup, mask As ListViewGroupMask, text As String, align As HeaderFooterAlign)
        Private Delegate Sub SetGroupStateCallBack(group As ListViewGroup, state As ListViewGroupState)
        Private Delegate Sub SelectNextItemCallback()
        Private Delegate Sub SelectPreviousItemCallback()

#End Region

#Region " Enums & Structures "

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum DoubleClickActions As Integer
            None = 0
            ToggleCheckbox = 1
            LabelEdit = 2
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum SingleClickActions As Integer
            None = 0
            ToggleCheckbox = 1
            LabelEdit = 2
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum HeaderFooterAlign As UInteger
            Left = 8UI
            Center = 16UI
            Right = 32UI
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ItemDirection As Integer
            Back = 0
        End Enum

        ''' <summary>
        ''' The numbering differs from ItemSelections, where All and Inverse have swapped values.
        ''' Convert between the two by name, never by casting the number.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ItemSelectionModes As Integer
            None = 0
            All = 1
            Inverse = 2
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ItemSelections As Integer
            None = 0
            Inverse = 1
            All = 2
        End Enum

        ''' <summary>
        ''' Field order and types follow the native group structure, and VB lays structure fields
        ''' out sequentially. Reordering, inserting or retyping a field shifts every later field.
        ''' cbSize must be set from Marshal.SizeOf before each call.
        ''' </summary>
        Friend Structure LVGROUP
            Friend cbSize As Integer
            Friend mask As ListViewGroupMask
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend pszHeader As String
            Friend cchHeader As Integer
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend pszFooter As String
            Friend cchFooter As Integer
            Friend iGroupId As Integer
            Friend stateMask As Integer
            Friend state As ListViewGroupState
            Friend uAlign As UInteger
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend pszSubtitle As String
            Friend cchSubtitle As UInteger
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend pszTask As String
            Friend cchTask As UInteger
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend pszDescriptionTop As String
            Friend cchDescriptionTop As UInteger
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend pszDescriptionBottom As String
            Friend cchDescriptionBottom As UInteger
            Friend iTitleImage As Integer
            Friend iExtendedImage As Integer
            Friend iFirstItem As Integer
            Friend cItems As IntPtr
            <MarshalAs(UnmanagedType.LPWStr)>
            Friend pszSubsetTitle As String
            Friend cchSubsetTitle As UInteger
        End Structure

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ScrollBar As Integer
            Horizontal = 0
            Vertical = 1
        End Enum

#End Region

#Region " Private Variables "

        ''' <summary>
        ''' A deselect followed by a new selection within 75 ms is reported as one
        ''' SelectedIndexChanged, for the new selection.
        ''' </summary>
        Private WithEvents tmrSelectedIndexChanged As New System.Windows.Forms.Timer With {.Interval = 75, .Enabled = False}
        Private HasSelectedIndexChanged As Boolean
        Private isMouseEntered As Boolean
        Private Const WM_MOUSEMOVE As Integer = &H200
        Private Const WM_LBUTTONUP As Integer = &H202
        Private Const WM_LBUTTONDBLCLK As Integer = &H203
        Private Const WM_RBUTTONUP As Integer = &H205
        Private Const WM_RBUTTONDOWN As Integer = &H204
        Private Const LVM_FIRST As Integer = &H1000
        Private Const LVM_SETGROUPINFO As Integer = LVM_FIRST + 147
        Private Const LVM_GETGROUPINFO As Integer = LVM_FIRST + 149
        Private Const LVM_SETICONSPACING As Integer = LVM_FIRST + 53
        Private lastMousePos As New Point(-1, -1)
        Private _isEditingLabel As Boolean
        Private _autoEnhance As Boolean = True
        Private _allowItemReorder As Boolean
        Private _allowItemReorderAcrossGroups As Boolean
        Private _checkedTotal As Integer
        Private _doubleBuffered As Boolean = True
        Private _doubleClickAction As DoubleClickActions = DoubleClickActions.ToggleCheckbox
        Private _singleClickAction As SingleClickActions = SingleClickActions.None
        Private _selectedIndexFix As Boolean = True
        Private _processKeyPresses As Boolean = True
        Private _itemHoverInterval As Integer
        Private _itemCheckColoring As Boolean = True
        Private _alternateLineColor As Color = Color.Empty
        Private lastItemHovered As ListViewItem
        ''' <summary>
        ''' Stays Nothing until IsWindowsVistaOrAbove first runs.
        ''' </summary>
        Private _isWindowsVistaOrAbove As Boolean?

#End Region

        Public Sub New()
            InitializeComponent()

            ' Assigns this class's own DoubleBuffered property, not the inherited one, so the
            ' SetStyle call in its setter runs. DesignMode is still False inside the constructor
            ' because no site is assigned yet.
            If _doubleBuffered Then DoubleBuffered = True
        End Sub

        ''' <summary>
        ''' For the message in WM_LBUTTONUP the default window procedure runs first, and then
        ''' normal processing runs too, because the second test also passes. The message in
        ''' WM_LBUTTONDBLCLK never reaches MyBase.WndProc. HandleDoubleClickAction takes its place,
        ''' so the inherited double-click handling does not run for it.
        ''' </summary>
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_LBUTTONUP Then
                MyBase.DefWndProc(m) ' Stops or at least greatly reduces flicker.
            End If

            If m.Msg <> WM_LBUTTONDBLCLK Then
                MyBase.WndProc(m)
            Else
                HandleDoubleClickAction(m)
            End If
        End Sub

        ''' <summary>
        ''' While a label is being edited, Up and Down move the selection to the neighbouring item
        ''' and start editing it. Returning True keeps the key as input for the control. At the
        ''' first or last item the key falls through to the base behaviour.
        ''' </summary>
        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            If IsEditingLabel AndAlso SelectedItems.Count > 0 Then
                Dim indexOf As Integer = SelectedItems(0).Index

                If keyData = Keys.Down Then
                    If indexOf + 1 < Items.Count Then
                        SelectItem(Items(indexOf + 1))
                        Items(indexOf + 1).BeginEdit()
                        Return True
                    End If
                ElseIf keyData = Keys.Up Then
                    If indexOf - 1 >= 0 Then
                        SelectItem(Items(indexOf - 1))
                        Items(indexOf - 1).BeginEdit()
                        Return True
                    End If
                End If
            End If
            Return MyBase.IsInputKey(keyData)
        End Function

        ''' <summary>
        ''' When the selection becomes empty, the event is held back: the timer starts, the flag
        ''' records a pending change, and nothing is raised. If a new selection arrives before the
        ''' 75 ms tick, the count is above zero, so the flag is cleared and the event is raised
        ''' once, for the new selection. The tick then finds the flag clear and raises nothing. If
        ''' no selection arrives, the tick calls back in with the flag set, the Else branch clears
        ''' it, and the empty-selection event is raised then.
        ''' </summary>
        Protected Overrides Sub OnSelectedIndexChanged(e As EventArgs)
            If SelectedIndexFix Then
                If SelectedIndices.Count = 0 AndAlso Not HasSelectedIndexChanged Then
                    tmrSelectedIndexChanged.Enabled = True
                    HasSelectedIndexChanged = True

                    Exit Sub
                Else
                    HasSelectedIndexChanged = False
                End If
            End If

            ' Runs before the base event, so SelectedIndexChanged handlers already see any
            ' checkbox toggle or label edit started by SingleClickAction.
            HandleSingleClickAction()
            MyBase.OnSelectedIndexChanged(e)
        End Sub

        Protected Overrides Sub OnItemChecked(e As ItemCheckedEventArgs)
            ' Checked items get WindowText and unchecked items get GrayText, overwriting any
            ' ForeColor set on the item. This also runs for every change made by CheckmarkItems
            ' and by the click actions.
            If _itemCheckColoring Then e.Item.ForeColor = If(e.Item.Checked, SystemColors.WindowText, SystemColors.GrayText)

            MyBase.OnItemChecked(e)
        End Sub

#Region " ListView Manager Events "

        Protected Overrides Sub OnBeforeLabelEdit(e As LabelEditEventArgs)
            _isEditingLabel = True
            MyBase.OnBeforeLabelEdit(e)
        End Sub

        Protected Overrides Sub OnAfterLabelEdit(e As LabelEditEventArgs)
            _isEditingLabel = False
            MyBase.OnAfterLabelEdit(e)
        End Sub

#End Region

#Region " Explorer-Like Theme Enhancement "

        Private Declare Unicode Function SetWindowTheme Lib "uxtheme.dll" (hWnd As IntPtr,
                                                                           pszSubAppName As String,
                                                                           pszSubIdList As Int32) As Int32

        ''' <summary>
        ''' Runs on every handle creation, which is why AutoEnhance and DoubleBuffered recreate the
        ''' handle: the theme and the extra message are applied only here. Both are skipped before
        ''' Vista and when AutoEnhance is off.
        ''' </summary>
        Private Sub ListView_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
            If _autoEnhance AndAlso IsWindowsVistaOrAbove() Then
                SetWindowTheme(Handle, "explorer", 0)

                SendMessage(Handle, &H1036UI, New IntPtr(&H10000), New IntPtr(&H10000))
            End If
        End Sub

#End Region

#Region " Item Hover Event "

        ''' <summary>
        ''' An ItemHoverInterval of 0 disables hover events. A value of 1 raises them on every move
        ''' onto a new item, without the timer. Any other value restarts the timer on each move, so
        ''' ItemHover fires only after the mouse has rested that many milliseconds. lastItemHovered
        ''' keeps the same item from being reported twice in a row.
        ''' </summary>
        Private Sub ListView_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
            If _itemHoverInterval = 0 OrElse DesignMode Then Exit Sub

            If _itemHoverInterval = 1 Then
                Dim itemUnderCursor As ListViewItem = GetItemAt(e.Location.X, e.Location.Y)

                If itemUnderCursor IsNot Nothing Then
                    If lastItemHovered IsNot itemUnderCursor Then
                        lastItemHovered = itemUnderCursor

                        ' DoEvents processes pending messages before ItemHover is raised, so other
                        ' event handlers, including this one, can run in between.
                        Application.DoEvents()

                        RaiseEvent ItemHover(Me, New ItemHoverEventArgs(lastItemHovered))
                    End If
                Else
                    lastItemHovered = Nothing
                End If
            Else
                lastMousePos = e.Location
                ' Disabling and then enabling restarts the countdown. Setting Enabled to True
                ' alone does not reset a timer that is already running.
                tmrItemHover.Enabled = False
                tmrItemHover.Enabled = True
            End If
        End Sub

        Private Sub ListView_MouseLeave(sender As Object, e As EventArgs) Handles Me.MouseLeave
            ' Clearing this lets the same item raise ItemHover again when the mouse comes back
            ' over it.
            lastItemHovered = Nothing
        End Sub

#End Region

#Region " KeyPresses "

        ''' <summary>
        ''' Handled on KeyUp, after the control has processed the key down. Ctrl+A applies only with
        ''' MultiSelect. F2 applies only when LabelEdit is on, nothing is being edited and an item
        ''' is selected.
        ''' </summary>
        Private Sub ListView_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
            If Not _processKeyPresses Then Exit Sub

            Select Case e.KeyCode
                Case Keys.A
                    If e.Control AndAlso MultiSelect Then SelectAllItems(ItemSelections.All)
                Case Keys.F2
                    If LabelEdit AndAlso Not IsEditingLabel AndAlso SelectedItems.Count > 0 Then SelectedItems(0).BeginEdit()
                Case Keys.F5
                    Refresh()
            End Select
        End Sub

#End Region

#Region " Properties "

        <Browsable(False)>
        Public ReadOnly Property IsEditingLabel As Boolean
            Get
                Return _isEditingLabel
            End Get
        End Property

        <Description(""),
        Category("Behavior"),
        DefaultValue(False),
        Browsable(False)>
        Public ReadOnly Property IsItemSelected As Boolean
            Get
                Return SelectedItems.Count > 0
            End Get
        End Property

        <Description(""),
        Category("Behavior"),
        DefaultValue(True),
        Browsable(True)>
        Public Property AutoEnhance As Boolean
            Get
                Return _autoEnhance
            End Get
            Set(value As Boolean)
                _autoEnhance = value
                ' The handle is recreated so that ListView_HandleCreated applies or skips the
                ' theme again.
                If Not DesignMode Then RecreateHandle()
            End Set
        End Property

        <Description(""),
        Category("Behavior"),
        DefaultValue(False),
        Browsable(True)>
        Public Property AllowItemReorder As Boolean
            Get
                Return _allowItemReorder
            End Get
            Set(value As Boolean)
                _allowItemReorder = value
                ' Turning reordering on also sets AllowDrop. Turning it off leaves AllowDrop as it
                ' was.
                If _allowItemReorder Then AllowDrop = True
            End Set
        End Property

        <Description(""),
        Category("Behavior"),
        DefaultValue(False),
        Browsable(True)>
        Public Property AllowItemReorderAcrossGroups As Boolean
            Get
                Return _allowItemReorderAcrossGroups
            End Get
            Set(value As Boolean)
                _allowItemReorderAcrossGroups = value
            End Set
        End Property

        <Description("The total number of allowable checkmarked items, if CheckBoxes is True. 0 (zero) is unlimited)."),
        Category("Behavior"),
        DefaultValue(0),
        Browsable(True)>
        Public Property CheckedTotal As Integer
            Get
                Return _checkedTotal
            End Get
            Set(value As Integer)
                _checkedTotal = value
            End Set
        End Property

        ''' <summary>
        ''' Declared by name over the inherited DoubleBuffered. Outside design mode the setter
        ''' applies the paint styles and recreates the handle. In design mode only the stored value
        ''' changes.
        ''' </summary>
        <Description(""),
        Category("Behavior"),
        DefaultValue(True),
        Browsable(True)>
        Public Property DoubleBuffered As Boolean
            Get
                Return _doubleBuffered
            End Get
            Set(value As Boolean)
                _doubleBuffered = value

                If Not DesignMode Then
                    SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, _doubleBuffered)

                    RecreateHandle()
                End If
            End Set
        End Property

        <Description(""),
        Category("Behavior"),
        DefaultValue(GetType(DoubleClickActions), "ToggleCheckbox"),
        Browsable(True)>
        Public Property DoubleClickAction As DoubleClickActions
            Get
                Return _doubleClickAction
            End Get
            Set(value As DoubleClickActions)
                _doubleClickAction = value
            End Set
        End Property

        <Description(""),
        Category("Behavior"),
        DefaultValue(GetType(SingleClickActions), "None"),
        Browsable(True)>
        Public Property SingleClickAction As SingleClickActions
            Get
                Return _singleClickAction
            End Get
            Set(value As SingleClickActions)
                _singleClickAction = value
            End Set
        End Property

        ''' <summary>
        ''' When True, an extra event handler fires after an item is removed from the SelectedIndices collection
        ''' or after all item selections are cleared. This buffers against quick movement (particularly while 
        ''' mouse is being pressed & moved).
        ''' 
        ''' This property simply enables or disables that buffer.
        ''' </summary>
        <Description(""),
        Category("Behavior"),
        DefaultValue(True),
        Browsable(True)>
        Public Property SelectedIndexFix As Boolean
            Get
                Return _selectedIndexFix
            End Get
            Set(value As Boolean)
                _selectedIndexFix = value

                ' Outside design mode this always stops the deferral timer, so any empty-selection
                ' event still pending is dropped rather than raised.
                If DesignMode AndAlso value = True Then
                    tmrSelectedIndexChanged.Enabled = True
                Else
                    tmrSelectedIndexChanged.Enabled = False
                End If
            End Set
        End Property

        ''' <summary>
        ''' Determines if the ListView should auto-respond to key-presses 
        ''' (eg. F2 will label-edit the active item if LabelEdit is True, F5 refreshes the control, etc).
        ''' </summary>
        <Description("Determines if the ListView should auto-respond to key-presses (eg. F2 will label-edit the active item if LabelEdit is True, F5 refreshes the control, etc)."),
        Category("Behavior"),
        DefaultValue(True),
        Browsable(True)>
        Public Property ProcessKeyPresses As Boolean
            Get
                Return _processKeyPresses
            End Get
            Set(value As Boolean)
                _processKeyPresses = value
            End Set
        End Property

        <Description("Set to 1 for instant hover events. Set to 0 to disable."),
        Category("Behavior"),
        DefaultValue(0),
        Browsable(True)>
        Public Property ItemHoverInterval As Integer
            Get
                Return _itemHoverInterval
            End Get
            Set(value As Integer)
                _itemHoverInterval = value
                ' Values 0 and 1 are handled in ListView_MouseMove without starting the timer. Any
                ' other value is the rest time in milliseconds.
                If _itemHoverInterval <> 0 Then tmrItemHover.Interval = _itemHoverInterval
            End Set
        End Property

        <Description("Change the ForeColor of a ListViewItem based on its Checked property."),
        Category("Appearance"),
        DefaultValue(True),
        Browsable(True)>
        Public Property ItemCheckColoring As Boolean
            Get
                Return _itemCheckColoring
            End Get
            Set(value As Boolean)
                _itemCheckColoring = value
            End Set
        End Property

        <Description(""),
        Category("Appearance"),
        DefaultValue(GetType(Color), "0,0,0,0"),
        Browsable(True)>
        Public Property AlternateLineColor As Color
            Get
                Return _alternateLineColor
            End Get
            Set(value As Color)
                _alternateLineColor = value

                ' Items cannot be enumerated in VirtualMode, so colouring is skipped there. The
                ' counter starts at 1, so indices 1, 3, ... get the colour and the others keep
                ' their BackColor; with four items, indices 1 and 3 change. An empty colour leaves
                ' every item's BackColor as it is.
                If Not VirtualMode Then
                    Dim listViewItemIndex As Integer = 1

                    For Each item As ListViewItem In Items
                        If Not _alternateLineColor.Equals(Color.Empty) Then
                            item.BackColor = If(listViewItemIndex Mod 2 = 0, _alternateLineColor, item.BackColor)
                            listViewItemIndex += 1
                        Else
                            item.BackColor = item.BackColor
                        End If
                    Next
                End If
            End Set
        End Property

#End Region

#Region " Methods "

        ''' <summary>
        ''' LVGROUP is passed ByRef so that LVM_GETGROUPINFO can write the group state back into the
        ''' caller's structure.
        ''' </summary>
        Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByRef lParam As LVGROUP) As Integer

        Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As Integer, ByRef lParam As Integer) As Integer

        <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
        Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInteger, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
        End Function

        ''' <summary>
        ''' One-shot: the timer stops itself on the first tick. OnSelectedIndexChanged is re-entered
        ''' only while the deferred empty-selection change is still pending.
        ''' </summary>
        Private Sub tmrSelectedIndexChanged_Tick(sender As Object, e As EventArgs) Handles tmrSelectedIndexChanged.Tick
            tmrSelectedIndexChanged.Enabled = False

            If HasSelectedIndexChanged Then ' Run the event.
                OnSelectedIndexChanged(e)
            End If
        End Sub

        Public Function CheckedItemsCount() As Integer
            If Items.Count = 0 Then Return 0

            Dim i As Integer

            For Each item As ListViewItem In Items
                If item.Checked Then i += 1
            Next

            Return i
        End Function

        ''' <summary>
        ''' Returns Nothing when no strings are given. The first string becomes Text and the rest
        ''' become sub items: AddItem(tag, "a", "b", "c") gives Text "a" and sub items "b" and "c".
        ''' </summary>
        Public Function AddItem(tag As Object, ParamArray text() As String) As ListViewItem
            If text Is Nothing OrElse text.Length = 0 Then
                Return Nothing
            End If

            ' Create the list item & add the first item of the array as the Text property.
            Dim output As New ListViewItem(text(0)) With {.Tag = tag}

            ' If anything in the array exists beyond the first index, add the remaining strings as sub items.
            If text.Length > 1 Then
                For i As Integer = 1 To text.Length - 1
                    output.SubItems.Add(text(i))
                Next
            End If

            ' Add the item to the listview.
            Me.Items.Add(output)
            Return output
        End Function

        Public Sub AddItem(name As String, Optional subItemText As String = "", Optional tag As String = "")
            Dim item As ListViewItem
            item = New ListViewItem
            item.Text = name
            item.Tag = tag

            ' An empty subItemText adds no sub item.
            If subItemText.Length > 0 Then item.SubItems.Add(subItemText)
            Items.Add(item)

            item = Nothing
        End Sub

        Public Function AddItem(tag As Object, text As String, subItemText As String) As ListViewItem
            Dim output As New ListViewItem(text) With {.Tag = tag}

            output.SubItems.Add(subItemText)
            Items.Add(output)
            Return output
        End Function

        Public Function AddItem(text As String, subItemText As String) As ListViewItem
            Dim output As New ListViewItem(text)

            output.SubItems.Add(subItemText)
            Me.Items.Add(output)
            Return output
        End Function

        Public Function AddAndSelectItem(text As String, checked As Boolean, tag As Object) As ListViewItem
            Dim output As New ListViewItem(text) With {.Checked = checked, .Tag = tag}

            Items.Add(output)
            SelectItem(output)

            Return output
        End Function

        Public Function AddAndSelectItem(text As String, tag As Object) As ListViewItem
            Dim output As New ListViewItem(text) With {.Tag = tag}

            Items.Add(output)
            SelectItem(output)

            Return output
        End Function


        ''' <summary>
        ''' Moves the selected item up one index in the Items collection.
        ''' </summary>
        ''' <param name="item">The item to move, if needed (SelectedIndices(0) otherwise).</param>
        Public Sub MoveItemUp(Optional ByRef item As ListViewItem = Nothing)
            ' When item is omitted, the ByRef parameter is set to the first selected item, so the
            ' caller's variable receives it.
            If item Is Nothing Then
                If SelectedItems.Count = 0 Then Exit Sub

                item = SelectedItems(0)
            End If

            ' The move depends on the first selected item being past index 0, even when a
            ' different item is passed in.
            If SelectedItems.Count > 0 AndAlso SelectedItems(0).Index > 0 Then
                BeginUpdate()

                ' With groups shown, the item is moved within its group's Items list. The
                ' control's Items order, selection and focus are left as they are.
                If Groups.Count > 0 AndAlso ShowGroups AndAlso item.Group IsNot Nothing Then
                    Dim group As ListViewGroup = item.Group
                    Dim index As Integer = item.Group.Items.IndexOf(item) - 1

                    If index >= 0 Then
                        group.Items.Remove(item)
                        group.Items.Insert(index, item)
                    End If

                    item.Group = group
                Else
                    ' The target index is taken before removal: an item at 3 is removed and
                    ' reinserted at 2. Selection, focus and scrolling are applied again after
                    ' reinsertion.
                    Dim index As Integer = item.Index - 1

                    Items.RemoveAt(item.Index)
                    Items.Insert(index, item)
                    item.Selected = True
                    item.Focused = True
                    item.EnsureVisible()
                End If

                EndUpdate()
            End If
        End Sub

        ''' <summary>
        ''' Moves the selected item down one index in the Items collection.
        ''' </summary>
        ''' <param name="item">The item to move, if needed (SelectedIndices(0) otherwise).</param>
        Public Sub MoveItemDown(Optional ByRef item As ListViewItem = Nothing)
            If item Is Nothing Then
                If SelectedItems.Count = 0 Then Exit Sub

                item = SelectedItems(0)
            End If

            If SelectedItems.Count > 0 AndAlso SelectedItems(0).Index < Items.Count - 1 Then
                ' Computed before removal: an item at index 2 of five is removed, leaving four,
                ' and reinserted at 3, after the item that followed it. Groups are not considered
                ' here.
                Dim index As Integer = item.Index + 1

                BeginUpdate()
                Items.RemoveAt(item.Index)
                Items.Insert(index, item)

                item.Selected = True
                item.Focused = True
                item.EnsureVisible()
                EndUpdate()
            End If
        End Sub

        Public Sub MoveItemToTop(Optional ByRef item As ListViewItem = Nothing)
            If item Is Nothing Then
                If SelectedItems.Count = 0 Then Exit Sub

                item = SelectedItems(0)
            End If

            If SelectedItems.Count > 0 AndAlso SelectedItems(0).Index > 0 Then
                BeginUpdate()
                Items.RemoveAt(item.Index)
                Items.Insert(0, item)

                item.Selected = True
                item.Focused = True
                item.EnsureVisible()
                EndUpdate()
            End If
        End Sub

        Public Sub MoveItemToBottom(Optional ByRef item As ListViewItem = Nothing)
            If item Is Nothing Then
                If SelectedItems.Count = 0 Then Exit Sub

                item = SelectedItems(0)
            End If

            If SelectedItems.Count > 0 AndAlso SelectedItems(0).Index < Items.Count - 1 Then
                BeginUpdate()
                Items.RemoveAt(item.Index)
                ' After the removal, Items.Count is the append position.
                Items.Insert(Items.Count, item)

                item.Selected = True
                item.Focused = True
                item.EnsureVisible()
                EndUpdate()
            End If
        End Sub

        ''' <summary>
        ''' The controls are accessed late-bound, so any object with an Enabled property works, and
        ''' one without it fails at run time. Each Enabled is written only when it changes. Up and
        ''' top are enabled unless the first item is selected; down and bottom are enabled unless
        ''' the last item is selected.
        ''' </summary>
        Public Sub MoveItemArrowsUpdate(moveUpCtrl As Object, moveDownCtrl As Object, moveToTopCtrl As Object, moveToBottomCtrl As Object)
            If Items.Count = 0 Or SelectedItems.Count = 0 Then
                If moveUpCtrl IsNot Nothing Then
                    If moveUpCtrl.Enabled Then moveUpCtrl.Enabled = False
                End If

                If moveDownCtrl IsNot Nothing Then
                    If moveDownCtrl.Enabled Then moveDownCtrl.Enabled = False
                End If

                If moveToTopCtrl IsNot Nothing Then
                    If moveToTopCtrl.Enabled Then moveToTopCtrl.Enabled = False
                End If

                If moveToBottomCtrl IsNot Nothing Then
                    If moveToBottomCtrl.Enabled Then moveToBottomCtrl.Enabled = False
                End If

                Exit Sub
            End If

            Dim bool As Boolean = True

            If moveUpCtrl IsNot Nothing Then
                bool = SelectedItems(0).Index > 0
                If Not moveUpCtrl.Enabled = bool Then moveUpCtrl.Enabled = bool
            End If

            If moveDownCtrl IsNot Nothing Then
                bool = SelectedItems(0).Index < Items.Count - 1
                If Not moveDownCtrl.Enabled = bool Then moveDownCtrl.Enabled = bool
            End If

            If moveToTopCtrl IsNot Nothing Then
                bool = SelectedItems(0).Index > 0
                If Not moveToTopCtrl.Enabled = bool Then moveToTopCtrl.Enabled = bool
            End If

            If moveToBottomCtrl IsNot Nothing Then
                bool = SelectedItems(0).Index < Items.Count - 1
                If Not moveToBottomCtrl.Enabled = bool Then moveToBottomCtrl.Enabled = bool
            End If
        End Sub

        ''' <summary>
        ''' Removes the Selected items from the ListView.
        ''' </summary>
        ''' <param name="selectionDirection">The direction in which the next item should be selected 
        ''' once the removal is completed.</param>
        ''' <returns>The index of the first selected item, -1 if no items are selected, or -1 if the 
        ''' Items collection has 0 items.</returns>
        Public Function RemoveSelected(selectionDirection As ItemDirection) As Integer
            If Items.Count = 0 Then
                Return -1
            ElseIf SelectedItems.Count = 0 Then
                Return -1
            End If

            ' The item just before the first selected one is selected afterwards, or index 0 if
            ' that is the first selected. With five items and indices 2 and 3 selected, three
            ' items remain and index 1 is selected.
            Dim output As Integer = SelectedItems(0).Index

            If output > 0 Then output -= 1

            BeginUpdate()

            ' Removing from the end keeps the indices not yet visited valid.
            For i As Integer = Items.Count - 1 To 0 Step -1
                If Items(i).Selected Then Items(i).Remove()
            Next

            If Items.Count > 0 Then
                If output > Items.Count - 1 Then output = Items.Count - 1

                Items(output).Selected = True
                Items(output).Focused = True
                Items(output).EnsureVisible()
            End If

            EndUpdate()

            ' Returns the index just selected, or -1 when every item was removed.
            Return If(SelectedItems.Count > 0, SelectedItems(0).Index, -1)
        End Function

        ''' <summary>
        ''' Removes the selected item & gives it focus (SelectedIndices(0)).
        ''' </summary>
        ''' <returns>The index of the first selected item, -1 if no items are selected, or -1 if the 
        ''' Items collection has 0 items.</returns>
        Public Function RemoveSelected() As Integer
            Return RemoveSelected(ItemDirection.Back)
        End Function

        ''' <summary>
        ''' Removes all checked items. 
        ''' </summary>
        ''' <returns>The count indicating the total number of items removed.</returns>
        Public Function RemoveChecked() As Integer
            Dim index As Integer
            Dim count As Integer

            ' CheckedItems shrinks as each item goes, so it is walked from the end. The count is
            ' the number of items checked when the call started.
            For index = CheckedItems.Count - 1 To 0 Step -1
                CheckedItems(index).Remove()
                count += 1
            Next

            Return count
        End Function

        ''' <summary>
        ''' Resizes the last column while removing a specified negativePadding in pixels from that column's width.
        ''' </summary>
        ''' <param name="negativePadding">The amount of pixels to subtract from the AutoSized width of the last column.</param>
        Public Sub AutoSizeLastColumn(negativePadding As Integer)
            If Columns.Count = 0 Then Exit Sub

            BeginUpdate()
            ' -2 is the ListView convention for sizing to the header and contents; on the last
            ' column it fills the remaining width of the control. The padding is then subtracted:
            ' 150 pixels with a padding of 20 gives 130, and a negative padding widens the column.
            Columns(Columns.Count - 1).Width = -2

            If Not negativePadding = 0 Then Columns(Columns.Count - 1).Width -= negativePadding

            EndUpdate()
        End Sub

        ''' <summary>
        ''' Automatically resizes the last column to the width of the contents and headers in the list view.
        ''' </summary>
        Public Sub AutoSizeLastColumn()
            AutoSizeLastColumn(0)
        End Sub

        ''' <summary>
        ''' Returns the group in this ListView whose ListViewGroup.Name property equals the specified key; 
        ''' otherwise, literal Nothing in Visual Basic is returned. This method is a little more safe than 
        ''' Me.Groups(key) in the event that the group for key does not exist.
        ''' </summary>
        Public Function GetGroup(key As String) As ListViewGroup
            If key.IsEmpty Then Throw New ArgumentNullException("key", "key cannot be null (Nothing in Visual Basic).")

            For Each group As ListViewGroup In Me.Groups
                ' Names are compared in lower case, so the first group whose name differs only in
                ' case is returned.
                If group.Name IsNot Nothing AndAlso group.Name.ToLower = key.ToLower Then Return group
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Returns a group within this ListView, whose ListViewGroup.Name property equals the specified groupKey,
        ''' if such a group exists.
        '''
        ''' If the group does not exist, this method will automatically create it; create it with the specified 
        ''' groupLabel as its ListViewGroup.Header property; and create it with the specified labelAlignment as 
        ''' its ListViewGroup.HeaderAlignment property.
        ''' 
        ''' If groupKey is Nothing, the groupKey parameter's value will be set to groupLabel. If groupLabel is Nothing, an
        ''' ArgumentNullException is thrown.
        ''' </summary>
        Public Function GetOrCreateGroup(groupLabel As String, groupKey As String, labelAlignment As HorizontalAlignment) As ListViewGroup
            If groupLabel.IsEmpty Then Throw New ArgumentNullException("groupKey", "groupKey and groupLabel cannot both be null (Nothing in Visual Basic).")
            ' A missing key falls back to the label. Matching ignores case, and an existing group
            ' is returned unchanged: its header and alignment are not updated to the given values.
            If groupKey.IsEmpty Then groupKey = groupLabel

            For Each group As ListViewGroup In Me.Groups
                If group.Name IsNot Nothing AndAlso group.Name.ToLower = groupKey.ToLower Then Return group
            Next

            ' Groups.Add returns the new group's index, which is used to fetch it back.
            Return Me.Groups(Me.Groups.Add(New ListViewGroup(groupKey, groupLabel) With {.HeaderAlignment = labelAlignment}))
        End Function

        Public Function GetOrCreateGroup(groupLabel As String, labelAlignment As HorizontalAlignment) As ListViewGroup
            Return GetOrCreateGroup(groupLabel, Nothing, labelAlignment)
        End Function

        Public Function GetOrCreateGroup(groupLabel As String, groupKey As String) As ListViewGroup
            Return GetOrCreateGroup(groupLabel, groupKey, HorizontalAlignment.Left)
        End Function

        Public Function GetOrCreateGroup(groupLabel As String) As ListViewGroup
            Return GetOrCreateGroup(groupLabel, Nothing, HorizontalAlignment.Left)
        End Function

        Public Function FindItemByTag(tag As Object) As ListViewItem
            For Each item As ListViewItem In Items
                ' Matches by reference only, so an equal but separate object never matches; a
                ' value-type tag is boxed anew each time and so never matches either.
                If item.Tag Is tag Then Return item
            Next

            Return Nothing
        End Function

        ''' <summary>
        ''' Returns the first item in the Items collection if there is one. If no items are present,
        ''' literal Nothing in Visual Basic is returned.
        ''' </summary>
        Public Function GetFirstItem() As ListViewItem
            If Items.Count <= 0 Then Return Nothing
            Return Items(0)
        End Function

        Public Function GetFirstItem(Of T)() As T
            If Items.Count <= 0 Then Return Nothing
            ' The first item's Tag must be of type T. Nothing, the default of T, is returned when
            ' the list is empty.
            Return DirectCast(Items(0).Tag, T)
        End Function

        Public Function GetLastItem() As ListViewItem
            If Items.Count <= 0 Then Return Nothing
            Return Items(Items.Count - 1)
        End Function

        Public Function GetLastItem(Of T)() As T
            If Items.Count <= 0 Then Return Nothing
            Return DirectCast(Items(Items.Count - 1).Tag, T)
        End Function

        ''' <summary>
        ''' Removes the first item in the Items collection. Returns True if successful, and False if no items exist 
        ''' in the collection. Ifs the Items collection contains 0 items, this method always returns False.
        ''' This method also returns False if ifTextEmpty = True, Items(0) is non-null, and Items(0).SubItems(0).Text.Length > 0. 
        ''' </summary>
        ''' <param name="ifTextEmpty">Only removes the item if Item(0).SubItems(0).Text.Length = 0 evaluates True.
        ''' </param>
        Public Function RemoveFirstItem(ifTextEmpty As Boolean, Optional columnIndex As Integer = 0) As Boolean
            If Items.Count = 0 Then Return False
            ' SubItems(0) is the item's own text. columnIndex is used only when ifTextEmpty is
            ' True, and it must be below that item's SubItems count.
            If ifTextEmpty AndAlso Items(0) IsNot Nothing AndAlso Items(0).SubItems(columnIndex).Text.Length > 0 Then Return False

            ' Else...

            Items(0).Remove()

            Return True
        End Function

        ''' <summary>
        ''' Removes the first item in the Items collection. Returns True if successful, and False if no items exist 
        ''' in the collection.
        ''' </summary>
        Public Function RemoveFirstItem(Optional columnIndex As Integer = 0) As Boolean
            Return RemoveFirstItem(False, columnIndex)
        End Function

        ''' <summary>
        ''' Removes the last item in the Items collection. Returns True if successful, and False if no items exist 
        ''' in the collection. Ifs the Items collection contains 0 items, this method always returns False.
        ''' This method also returns False if ifTextEmpty = True, Items(Items.Count - 1) is non-null, and 
        ''' Items(Items.Count - 1).SubItems(0).Text.Length > 0. 
        ''' </summary>
        ''' <param name="ifTextEmpty">Only removes the item if Item(0).SubItems(0).Text.Length = 0 evaluates True.
        ''' </param>
        Public Function RemoveLastItem(ifTextEmpty As Boolean, Optional columnIndex As Integer = 0) As Boolean
            If Items.Count = 0 Then Return False
            ' The same rule applies to the last item: columnIndex is read only when ifTextEmpty is
            ' True.
            If ifTextEmpty AndAlso Items(Items.Count - 1) IsNot Nothing AndAlso Items(Items.Count - 1).SubItems(columnIndex).Text.Length > 0 Then Return False

            ' Else...

            Items(Items.Count - 1).Remove()

            Return True
        End Function

        ''' <summary>
        ''' Removes the last item in the Items collection. Returns True if successful, and False if no items exist 
        ''' in the collection.
        ''' </summary>
        Public Function RemoveLastItem(Optional columnIndex As Integer = 0) As Boolean
            Return RemoveLastItem(False, columnIndex)
        End Function

        ''' <summary>
        ''' Invokes this ListView's SelectedItems.Clear() method.
        ''' </summary>
        Public Sub DeselectItems()
            If SelectedItems.Count > 0 Then
                SelectNoItems()
            End If
        End Sub

        ''' <summary>
        ''' Clears the SelectedItems collection of all selected items.
        ''' </summary>
        Public Sub SelectNoItems()
            If SelectedItems.Count > 0 Then
                SelectedItems.Clear()
            End If
        End Sub

        ''' <summary>
        ''' Clears all selected items and selects only the specified item.
        ''' </summary>
        Public Sub SelectItem(item As ListViewItem)
            If item Is Nothing Then
                Throw New ArgumentNullException("item", "Item cannot be null (Nothing in Visual Basic).")
            ElseIf item.ListView Is Nothing Then
                Throw New InvalidOperationException("Add Item to a listview before calling SelectItem.")
            End If

            ' Works through item.ListView, so an item that belongs to another ListView is selected
            ' there.
            If item.ListView.SelectedItems.Count > 0 Then
                item.ListView.SelectedItems.Clear()
            End If

            item.Selected = True
            item.Focused = True
            item.EnsureVisible()
        End Sub

        ''' <summary>
        ''' Selects, inverts or clears the selection of all items as per the specified mode.
        ''' If SelectedItems.Count > 0, SelectedItems.Clear() is executed immediately before the select operation,
        ''' except in Inverse mode.
        ''' </summary>
        Public Sub SelectItems(mode As ItemSelections)
            If Items.Count = 0 Then Exit Sub

            If SelectedItems.Count > 0 AndAlso mode <> ItemSelections.Inverse Then SelectedItems.Clear()

            BeginUpdate()

            For index As Integer = 0 To Items.Count - 1
                If mode = ItemSelections.All Then
                    Items(index).Selected = True
                ElseIf mode = ItemSelections.Inverse Then
                    Items(index).Selected = Not Items(index).Selected
                ElseIf mode = ItemSelections.None Then
                    Items(index).Selected = False
                End If
            Next

            EndUpdate()
        End Sub

        ''' <summary>
        ''' If items exist in the Items collection, this method clears the SelectedItems collection, sets the first 
        ''' item in this ListView to the selected item, focuses it, and ensures it is visible.
        ''' </summary>
        ''' <returns>The first item in this ListView's Items collection, if items exist. Otherwise, returns null (Nothing in Visual Basic).</returns>
        Public Function SelectFirstItem() As ListViewItem
            If Items.Count = 0 Then Return Nothing

            SelectedItems.Clear()

            Items(0).Selected = True
            Items(0).Focused = True
            Items(0).EnsureVisible()

            Return Items(0)
        End Function

        ''' <summary>
        ''' If items exist in the Items collection, this method clears the SelectedItems collection, sets the last 
        ''' item in this ListView to the selected item, focuses it, and ensures it is visible.
        ''' </summary>
        ''' <returns>The last item in this ListView's Items collection, if items exist. Otherwise, returns null (Nothing in Visual Basic).</returns>
        Public Function SelectLastItem() As ListViewItem
            If Items.Count = 0 Then Return Nothing

            SelectedItems.Clear()

            Items(Items.Count - 1).Selected = True
            Items(Items.Count - 1).Focused = True
            Items(Items.Count - 1).EnsureVisible()

            Return Items(Items.Count - 1)
        End Function

        ''' <summary>
        ''' Selects the item before the currently selected item, if there is one.
        ''' </summary>
        Public Sub SelectPreviousItem()
            ' BeginInvoke posts the call and returns at once; the selection changes later, on the
            ' UI thread.
            If InvokeRequired Then ' Set this method to run on the main UI thread.
                BeginInvoke(New SelectPreviousItemCallback(AddressOf SelectPreviousItem))
            Else
                If Items.Count > 0 AndAlso SelectedItems.Count > 0 AndAlso SelectedItems(0).Index > 0 Then
                    Dim _index As Integer = SelectedItems(0).Index - 1
                    SelectedItems.Clear()
                    Items(_index).Selected = True
                    Items(_index).Focused = True
                    Items(_index).EnsureVisible()
                End If
            End If
        End Sub

        Public Sub SelectNextItem()
            If InvokeRequired Then ' Set this method to run on the main UI thread.
                BeginInvoke(New SelectNextItemCallback(AddressOf SelectNextItem))
            Else
                If Items.Count > 0 AndAlso SelectedItems.Count > 0 AndAlso SelectedItems(0).Index < Items(Items.Count - 1).Index Then
                    Dim _index As Integer = SelectedItems(0).Index + 1
                    SelectedItems.Clear()
                    Items(_index).Selected = True
                    Items(_index).Focused = True
                    Items(_index).EnsureVisible()
                End If
            End If
        End Sub

        ''' <summary>
        ''' Selects all items within this ListView as per the specified mode.
        ''' </summary>
        Public Sub SelectAllItems(mode As ItemSelections)
            SelectItems(mode)
        End Sub

        ''' <summary>
        ''' Clears the selection & re-selects the first previously selected item.
        ''' If the .SelectedIndexFix property is enabled (True), the pending selection-change handler
        ''' runs immediately prior to the re-selection.
        ''' </summary>
        Public Sub ReselectItem()
            If SelectedItems.Count = 0 Then Exit Sub

            Dim itemHolder As ListViewItem = SelectedItems(0)

            SelectNoItems()

            ' Runs the timer handler synchronously, so any pending empty-selection event is raised
            ' now, before the reselect, rather than 75 ms later after it. It also stops the timer,
            ' so no late event follows the new selection.
            If _selectedIndexFix Then ' Update the SelectedIndices collection of any missing items before calling SelectItem(itemHolder)
                tmrSelectedIndexChanged_Tick(Me, EventArgs.Empty)
            End If

            SelectItem(itemHolder)
        End Sub

        ''' <summary>
        ''' Checkmarks items as per the specified mode & returns the total number of items checkmarked.
        ''' </summary>
        ''' <returns>The total number of items checkmarked.</returns>
        Public Function CheckmarkItems(mode As ItemSelectionModes) As Integer
            ' Counts only items whose Checked state changed. Inverse changes every item, so it
            ' returns Items.Count. Each change raises ItemChecked, so ItemCheckColoring recolours
            ' items as it goes.
            Dim result As Integer

            For Each item As ListViewItem In Items
                Select Case mode
                    Case ItemSelectionModes.None
                        If item.Checked Then
                            item.Checked = False

                            result += 1
                        End If

                    Case ItemSelectionModes.All
                        If Not item.Checked Then
                            item.Checked = True

                            result += 1
                        End If

                    Case ItemSelectionModes.Inverse
                        item.Checked = Not item.Checked

                        result += 1
                End Select
            Next

            Return result
        End Function

        ''' <summary>
        ''' Changes the BackColor for the listviewItem subitems.
        ''' </summary>
        ''' <exception cref="ArgumentNullException">item  - The item parameter cannot be null (Nothing in Visual Basic).</exception>
        Public Sub SetItemBackColor(item As ListViewItem, backColor As Color)
            ' SubItems(0) is the item itself. Colours set on sub items are drawn only when the
            ' item's UseItemStyleForSubItems is False.
            If item Is Nothing Then Throw New ArgumentNullException("item", "The item parameter cannot be null (Nothing in Visual Basic).")
            If item.SubItems.Count = 0 Then Exit Sub

            For i As Integer = 0 To item.SubItems.Count - 1
                item.SubItems(i).BackColor = backColor
            Next
        End Sub

        ''' <summary>
        ''' Changes the ForeColor for the listviewItem subitems.
        ''' </summary>
        ''' <exception cref="ArgumentNullException">item  - The item parameter cannot be null (Nothing in Visual Basic).</exception>
        Public Sub SetItemForeColor(item As ListViewItem, foreColor As Color)
            If item Is Nothing Then Throw New ArgumentNullException("item", "The item parameter cannot be null (Nothing in Visual Basic).")
            If item.SubItems.Count = 0 Then Exit Sub

            For i As Integer = 0 To item.SubItems.Count - 1
                item.SubItems(i).ForeColor = foreColor
            Next
        End Sub

        ''' <summary>
        ''' Uses the same parity as AlternateLineColor but also resets the other rows. Indices 0, 2,
        ''' ... take the control's BackColor and 1, 3, ... take AlternateLineColor, even when that
        ''' is Color.Empty.
        ''' </summary>
        Public Sub UpdateLineColors()
            BeginUpdate()

            Dim lineCount As Integer

            For Each item As ListViewItem In Items
                item.BackColor = If(lineCount Mod 2 = 0, Me.BackColor, _alternateLineColor)
                lineCount += 1
            Next

            EndUpdate()
        End Sub

        ''' <summary>
        ''' Appends the item count, eg. (1), to the header of each group. Used for when ShowGroups = True.
        ''' </summary>
        Public Sub ShowGroupItemCounts()
            For Each g As ListViewGroup In Groups
                ' Replaces an existing trailing count instead of adding a second one: "Files (3)"
                ' with four items becomes "Files (4)". The character just before the last "(" is
                ' dropped, then trailing spaces are trimmed. Counts use N0, so 1234 shows as
                ' "1,234" under an English culture.
                If g.Header.LastIndexOf("("c) > 0 AndAlso g.Header.IndexOf(")"c) > 0 Then
                    g.Header = g.Header.Substring(0, g.Header.LastIndexOf("("c) - 1).TrimEnd() & " (" & g.Items.Count.ToString("N0") & ")"
                Else
                    g.Header &= " (" & g.Items.Count.ToString("N0") & ")"
                End If
            Next
        End Sub

        Public Function IsUniqueByText(itemText As String) As Boolean
            For Each item As ListViewItem In Items
                ' Compares Text only; sub items are ignored.
                If item.Text = itemText Then Return False
            Next

            Return True
        End Function

#Region " Handle Clicks "

        Private Sub HandleDoubleClickAction(m As Message)
            ' Acts on the selected items, which need not be the one under the cursor. LabelEdit
            ' edits the first selected item, and ToggleCheckbox flips every selected item.
            ' VirtualMode is excluded because SelectedItems cannot be enumerated there.
            ' DoubleClick is raised whether or not an action ran.
            If SelectedIndices.Count > 0 Then
                If _doubleClickAction = DoubleClickActions.LabelEdit AndAlso LabelEdit Then
                    SelectedItems(0).BeginEdit()
                End If

                If _doubleClickAction = DoubleClickActions.ToggleCheckbox AndAlso CheckBoxes AndAlso Not VirtualMode Then
                    For Each item As ListViewItem In SelectedItems
                        item.Checked = Not item.Checked
                    Next
                End If
            End If

            ' MousePosition gives screen coordinates, not client coordinates.
            RaiseEvent DoubleClick(Me, New MouseEventArgs(MouseButtons.Left, 2, MousePosition.X, MousePosition.Y, 1))
        End Sub

        Private Sub HandleSingleClickAction()
            If SelectedIndices.Count > 0 Then
                If _singleClickAction = SingleClickActions.LabelEdit AndAlso LabelEdit Then
                    SelectedItems(0).BeginEdit()
                End If

                If _singleClickAction = SingleClickActions.ToggleCheckbox AndAlso CheckBoxes AndAlso Not VirtualMode Then
                    For Each item As ListViewItem In SelectedItems
                        item.Checked = Not item.Checked
                    Next
                End If
            End If

            ' Like DoubleClick, the coordinates come from MousePosition and are screen
            ' coordinates.
            RaiseEvent SingleClick(Me, New MouseEventArgs(MouseButtons.Left, 2, MousePosition.X, MousePosition.Y, 1))
        End Sub

#End Region

#Region " Groups "

        ''' <summary>
        ''' Rebuilds the group's order by removing each member, re-adding it at the end of Items and
        ''' reassigning its group, so the group shows its items in allItems order. indexWithinGroup
        ''' must fit the list after the item's removal: 0 to 3 for a four-item group that contains
        ''' the item. Every member ends up at the end of the control's Items collection.
        ''' </summary>
        Private Sub MoveItemToGroup(item As ListViewItem, group As ListViewGroup, indexWithinGroup As Integer)
            'Begin freezing painting until changes are complete
            group.ListView.BeginUpdate()
            'Put the items into a list
            Dim allItems As New List(Of ListViewItem)
            For Each itm As ListViewItem In group.Items
                allItems.Add(itm)
            Next
            'Remove our item
            allItems.Remove(item)
            'Place our item at the proper index in the list
            allItems.Insert(indexWithinGroup, item)
            'Iterate through each item remove the item from the list view and the group and add the item to the list view in the
            'correct location
            For Each itm As ListViewItem In allItems
                'remove from group
                itm.Remove()
                'Add back to main list view at the end of the items
                group.ListView.Items.Add(itm)
                'Update the groupview info
                itm.Group = group
            Next
            'End freezing painting after changes are complete
            group.ListView.EndUpdate()
        End Sub

#End Region

        ''' <summary>
        ''' Raises ItemHover when the mouse rests over an item for the ItemHoverInterval.
        ''' </summary>
        Private Sub tmrItemHover_Tick(sender As Object, e As EventArgs) Handles tmrItemHover.Tick
            ' The timer stops here and only the next MouseMove starts it again. ItemHover is
            ' raised only if the cursor, in client coordinates, is still at the point recorded by
            ' the last MouseMove.
            If tmrItemHover.Enabled Then tmrItemHover.Enabled = False

            If PointToClient(MousePosition).Equals(lastMousePos) Then
                Dim itemUnderCursor As ListViewItem = GetItemAt(lastMousePos.X, lastMousePos.Y)

                If itemUnderCursor IsNot Nothing Then
                    If lastItemHovered IsNot itemUnderCursor Then
                        lastItemHovered = itemUnderCursor

                        RaiseEvent ItemHover(Me, New ItemHoverEventArgs(lastItemHovered))
                    End If
                Else
                    lastItemHovered = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns the listview groupid associated with the specified group.
        ''' If groupID does not exist, a value of nothing is returned.
        ''' </summary>
        ''' <param name="listviewGroup">The group to get the groupid property of.</param>
        Private Function GetGroupID(listviewGroup As ListViewGroup) As Integer?
            ' Reads the non-public ID property of ListViewGroup by reflection. Returns Nothing
            ' when the runtime has no such property, and callers then fall back to the group's
            ' position in Groups.
            GetGroupID = Nothing
            Dim groupType As Type = listviewGroup.GetType
            If groupType IsNot Nothing Then
                Dim idProperty As PropertyInfo = groupType.GetProperty("ID", BindingFlags.NonPublic Or BindingFlags.Instance)
                If idProperty IsNot Nothing Then
                    Dim value As Object = idProperty.GetValue(listviewGroup, Nothing)
                    If value IsNot Nothing Then GetGroupID = DirectCast(value, Integer)
                End If
            End If
        End Function

#Region " API Calls "

        ''' <summary>
        ''' Returns the state of the listview group.
        ''' If state cannot be returned, This property will return ListViewGroupState.Normal,
        ''' indicating the default state for all groups.
        ''' </summary>
        ''' <param name="group">The group whose state is being read.</param>
        Public Function GetGroupState(group As ListViewGroup) As ListViewGroupState
            'Check if windows version compatible with this code.
            'If not, just return
            'normal.

            If Not IsWindowsVistaOrAbove() Then Return ListViewGroupState.Normal

            'Guard
            'Return normal if group is invalid.
            If group Is Nothing OrElse group.ListView Is Nothing Then Return ListViewGroupState.Normal

            Dim groupID As Integer? = GetGroupID(group)
            Dim index As Integer = group.ListView.Groups.IndexOf(group)
            Dim info As New LVGROUP

            ' The native call checks cbSize against the size it expects.
            info.cbSize = Marshal.SizeOf(GetType(LVGROUP))
            ' When the ID cannot be read, the group's position in Groups is sent as the ID.
            info.iGroupId = If(groupID.HasValue, groupID.Value, index)
            info.mask = ListViewGroupMask.State
            ' Only the Collapsed bit of ListViewGroupState is requested.
            info.stateMask = ListViewGroupState.Collapsed

            ' A result of -1 is treated as failure, and Normal is returned instead.
            If SendMessage(group.ListView.Handle,
                           LVM_GETGROUPINFO,
                           New IntPtr(info.iGroupId),
                           info) <> -1 Then
                Return info.state
            End If

            Return ListViewGroupState.Normal
        End Function

        ''' <summary>
        ''' Sets the state of the listview group.
        ''' </summary>
        ''' <param name="listviewGroup">The group whose state is being adjusted.</param>
        ''' <param name="state">The new state of this group.</param>
        Public Function SetGroupState(listviewGroup As ListViewGroup, state As ListViewGroupState) As Boolean
            'Check for compatible version.
            If Not IsWindowsVistaOrAbove() Then Return False

            'Guard
            If listviewGroup Is Nothing OrElse listviewGroup.ListView Is Nothing Then Return False

            ' Marshals to the UI thread with a blocking Invoke and returns that call's result.
            If listviewGroup.ListView.InvokeRequired Then
                Dim d As New Func(Of ListViewGroup, ListViewGroupState, Boolean)(AddressOf SetGroupState)
                Return DirectCast(listviewGroup.ListView.Invoke(d, New Object() {listviewGroup, state}), Boolean)
            Else
                'get group id
                Dim groupID As Integer? = GetGroupID(listviewGroup)
                Dim index As Integer = listviewGroup.ListView.Groups.IndexOf(listviewGroup)
                Dim info As New LVGROUP

                Try
                    info.cbSize = Marshal.SizeOf(info)
                Catch ex As Exception
                    Return False
                End Try

                info.state = state
                info.stateMask = CInt(state Or ListViewGroupState.Collapsed)
                info.mask = ListViewGroupMask.State
                If groupID.HasValue Then
                    info.iGroupId = groupID.Value
                    SendMessage(listviewGroup.ListView.Handle, LVM_SETGROUPINFO, New IntPtr(groupID.Value), info)
                Else
                    info.iGroupId = index
                    SendMessage(listviewGroup.ListView.Handle, LVM_SETGROUPINFO, New IntPtr(index), info)
                End If
                listviewGroup.ListView.Refresh()
                ' True means the message was sent and the control repainted; the result of
                ' SendMessage is not checked.
                Return True
            End If
        End Function

        ''' <summary>
        ''' Set the state of ALL of the listview groups.
        ''' </summary>
        ''' <param name="state">The new state of the groups.</param>
        Public Function SetGroupState(state As ListViewGroupState) As Boolean
            'For compatibility, just return True with no action
            'on versions of windows before vista.
            If Not IsWindowsVistaOrAbove() Then Return True

            ' Before Vista this reports success without changing anything. A group that returns
            ' False makes the overall result False, but the loop continues. An exception stops the
            ' loop at once and returns False, leaving later groups unchanged.
            Dim Result As Boolean = True

            For Each [group] As ListViewGroup In Groups
                Try
                    If Not SetGroupState([group], state) Then Result = False
                Catch
                    Return False
                End Try
            Next

            'Return true if every group succeeded,
            'false otherwise.
            Return Result
        End Function

        ''' <summary>
        ''' Sets the title image used for the given listviewgroup
        ''' </summary>
        ''' <param name="group">The Group whose title image will be set.</param>
        ''' <param name="imageIndex">the index of the image in the ImageCollection</param>
        Public Sub SetGroupTitleImage(group As ListViewGroup, imageIndex As Integer)
            ' The index travels as text and SetGroupItem converts it back with CInt, so both image
            ' setters share the string path.
            SetGroupItem(group, ListViewGroupMask.TitleImage, imageIndex.ToString)
        End Sub

        ''' <summary>
        ''' Sets the extended image used for the given listviewgroup
        ''' </summary>
        ''' <param name="group">The Group whose extended image will be set.</param>
        ''' <param name="imageIndex">the index of the image in the ImageCollection</param>
        Public Sub SetGroupExtendedImage(group As ListViewGroup, imageIndex As Integer)
            SetGroupItem(group, ListViewGroupMask.ExtendedImage, imageIndex.ToString)
        End Sub

        ''' <summary>
        ''' Sets the task label used for the given listviewgroup
        ''' </summary>
        ''' <param name="group">The Group whose task text will be set.</param>
        ''' <param name="text">the text of the task</param>
        Public Sub SetGroupTask(group As ListViewGroup, text As String)
            SetGroupItem(group, ListViewGroupMask.Task, text)
        End Sub

        ''' <summary>
        ''' Sets the subtitle string for the given listviewGroup
        ''' </summary>
        ''' <param name="group">The groups whose subtitle is being set</param>
        ''' <param name="text">The text of the subtitle</param>
        Public Sub SetGroupSubtitle(group As ListViewGroup, text As String)
            SetGroupItem(group, ListViewGroupMask.SubTitle, text)
        End Sub

        ''' <summary>
        ''' Sets the footer label and alignment used for the given listviewgroup
        ''' </summary>
        ''' <param name="group">The Group whose footer label and alignment will be set.</param>
        ''' <param name="text">the text to display as the footer of the group</param>
        ''' <param name="align">the alignment of the footer</param>
        Public Sub SetGroupFooter(group As ListViewGroup, text As String, align As HeaderFooterAlign)
            SetGroupHeaderOrFooter(group, ListViewGroupMask.Footer, text, align)
        End Sub

        Public Sub SetIconSpacing(width As Integer, height As Integer)
            SendMessage(Handle, CUInt(LVM_SETICONSPACING), IntPtr.Zero, New IntPtr((height << 16) Or (width And &HFFFF)))
        End Sub

        ''' <summary>
        ''' Sets a group property that takes a string value
        ''' </summary>
        ''' <param name="listviewGroup">The Group whose text is being set</param>
        ''' <param name="text">The text to set the group with</param>
        Private Sub SetGroupItem(listviewGroup As ListViewGroup, mask As ListViewGroupMask, text As String)
            'Compatibility
            If Not IsWindowsVistaOrAbove() Then Return

            If listviewGroup Is Nothing OrElse listviewGroup.ListView Is Nothing Then Return

            If listviewGroup.ListView.InvokeRequired Then
                Dim d As New SetGroupStringCallBack(AddressOf SetGroupItem)
                listviewGroup.ListView.Invoke(d, New Object() {listviewGroup, mask, text})
            Else
                'get group id
                Dim groupID As Integer? = GetGroupID(listviewGroup)
                Dim index As Integer = listviewGroup.ListView.Groups.IndexOf(listviewGroup)
                Dim info As New LVGROUP

                info.cbSize = Marshal.SizeOf(info)
                info.mask = mask
                ' Only the listed masks fill a field. Any other mask is sent with the structure's
                ' fields left at their defaults.
                Select Case mask
                    Case ListViewGroupMask.Footer
                        info.pszFooter = text
                    Case ListViewGroupMask.Task
                        info.pszTask = text
                    Case ListViewGroupMask.SubTitle
                        info.pszSubtitle = text
                    Case ListViewGroupMask.Header
                        info.pszHeader = text
                    Case ListViewGroupMask.TitleImage
                        info.iTitleImage = CInt(text)
                    Case ListViewGroupMask.ExtendedImage
                        info.iExtendedImage = CInt(text)
                End Select

                If groupID.HasValue Then
                    info.iGroupId = groupID.Value
                    SendMessage(listviewGroup.ListView.Handle, LVM_SETGROUPINFO, groupID.Value, info)
                Else
                    info.iGroupId = index
                    SendMessage(listviewGroup.ListView.Handle, LVM_SETGROUPINFO, New IntPtr(index), info)
                End If

                listviewGroup.ListView.Refresh()
            End If
        End Sub

        ''' <summary>
        ''' Sets the Header label, alignment, footer label, or footer alignment for the given listviewgroup.
        ''' </summary>
        ''' <param name="listviewGroup">The Group whose Label, alignment or footer will be set.</param>
        ''' <param name="text">The string to set the group with</param>
        ''' <param name="mask">The bit mask indicating which of the four parts to apply the settings to.</param>
        Private Sub SetGroupHeaderOrFooter(listviewGroup As ListViewGroup, mask As ListViewGroupMask, text As String, align As HeaderFooterAlign)
            'Compatibility
            If Not IsWindowsVistaOrAbove() Then Return

            If listviewGroup Is Nothing OrElse listviewGroup.ListView Is Nothing Then Return

            If listviewGroup.ListView.InvokeRequired Then
                Dim d As New SetGroupHeaderOrFooterCallBack(AddressOf SetGroupHeaderOrFooter)
                listviewGroup.ListView.Invoke(d, New Object() {listviewGroup, mask, text, align})
            Else
                'get group id
                Dim groupID As Integer? = GetGroupID(listviewGroup)
                Dim index As Integer = listviewGroup.ListView.Groups.IndexOf(listviewGroup)
                Dim info As New LVGROUP

                info.cbSize = Marshal.SizeOf(info)
                info.mask = mask Or ListViewGroupMask.Align
                info.uAlign = align

                Select Case mask
                    Case ListViewGroupMask.Header
                        info.pszHeader = text
                    Case ListViewGroupMask.Footer
                        info.pszFooter = text
                End Select

                If groupID.HasValue Then
                    info.iGroupId = groupID.Value
                    SendMessage(listviewGroup.ListView.Handle, LVM_SETGROUPINFO, groupID.Value, info)
                Else
                    info.iGroupId = index
                    SendMessage(listviewGroup.ListView.Handle, LVM_SETGROUPINFO, New IntPtr(index), info)
                End If

                listviewGroup.ListView.Refresh()
            End If
        End Sub


#End Region

        ''' <summary>
        ''' Helpful method for Data rows & such as where vertical real estate is at an over-abundance.
        ''' </summary>
        ''' <returns>The total pixel-height of this ListView's ListViewItem.</returns>
        Public Function GetItemHeight() As Integer
            ' Throws on an empty list, because the height is measured from the first item's
            ' bounds.
            If Items.Count = 0 Then Throw New InvalidOperationException("ListView needs to have at least one item within its Items collection.")

            Return GetItemRect(0, ItemBoundsPortion.Entire).Height
        End Function

#Region " OS Detection "

        ''' <summary>
        ''' Checks if the version of the operating system used is Windows Vista or above.
        ''' </summary>
        ''' <returns>True if the current version is Windows Vista or above. Else false.</returns>
        Private Function IsWindowsVistaOrAbove() As Boolean
            ' Cached after the first call. Major version 6 is Vista, and later Windows releases
            ' also report 6 or higher, so the test holds for them.
            If Not _isWindowsVistaOrAbove.HasValue Then _isWindowsVistaOrAbove = (Environment.OSVersion.Version.Major >= 6)

            Return _isWindowsVistaOrAbove.Value
        End Function

#End Region

#End Region

#Region " Class - ColumnsData "

        Public Class ColumnsData

            Public Class Column

                Public Property Name As String
                Public Property Text As String
                Public Property Index As Integer
                Public Property Width As Integer
                Public Property Visible As Boolean
            End Class

            Public Property ListView As System.Windows.Forms.ListView

            Public Property List As List(Of Column)

            Public Sub New(listView As System.Windows.Forms.ListView)
                Me.ListView = listView
            End Sub

            Public Sub Load()
            End Sub

            Public Sub Save()
            End Sub
        End Class

#End Region

#Region " Class - ListViewItemComparer "

        Public Class ListViewItemComparer
            Implements IComparer

            Public Property ListView As System.Windows.Forms.ListView

            Public Property SortColumn As Integer
            ''' <summary>
            ''' -1 means no column is treated as dates.
            ''' </summary>
            Public Property DateColumn As Integer = -1
            Public Property SortOrder As System.Windows.Forms.SortOrder = System.Windows.Forms.SortOrder.Ascending

            Dim result As Int32

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Setting ListViewItemSorter makes the control use this comparer for its sorts. The
            ''' parameterless constructor leaves ListView as Nothing, and ColumnClicked then throws.
            ''' </summary>
            Public Sub New(listView As System.Windows.Forms.ListView)
                ''ensure the sorter gets attached to the listview
                ''so the sorter gets called on an Item added without calling Sort manually
                Me.ListView = listView
                Me.ListView.ListViewItemSorter = Me
            End Sub

            ''' <summary>
            ''' Captures the index of the column that was clicked so the sorter knows which column to sort on
            ''' </summary>
            ''' <param name="e"></param>
            Public Sub ColumnClicked(e As ColumnClickEventArgs)
                If Me.ListView Is Nothing Then

                    Throw New Exception("The .ListView properly is null (Nothing in VB); please specify a listview to attach this sorter to in the constructor.")

                End If

                ' Clicking the sorted column again flips the order, and clicking another column
                ' sorts it ascending. SortColumn starts at 0, so with the defaults a first click
                ' on column 0 sorts it descending.
                If e.Column = Me.SortColumn Then

                    ''Reverse the current sort direction for this column... 
                    If (Me.SortOrder = System.Windows.Forms.SortOrder.Ascending) Then

                        Me.SortOrder = System.Windows.Forms.SortOrder.Descending

                    Else

                        Me.SortOrder = System.Windows.Forms.SortOrder.Ascending

                    End If

                Else

                    ''Set the Column to be sorted (by default, sort ascending) 
                    Me.SortColumn = e.Column
                    Me.SortOrder = System.Windows.Forms.SortOrder.Ascending

                End If

                ''perform the sort with these new sort options. 
                Me.ListView.Sort()

            End Sub

            ''The main sort function... 
            ''expects two listviewItems and compares them for sorting purposes 
            Public Function Compare(x As Object, y As Object) As Integer Implements IComparer.Compare

                ''get their subitem values in preparation to compare the two.
                Dim value1 As String = CType(x, System.Windows.Forms.ListViewItem).SubItems(SortColumn).Text
                ' Each item needs a sub item at SortColumn, or this throws. The date column is
                ' parsed with CDate under the current culture, and text that is not a date throws.
                ' Other columns compare as culture-sensitive text.
                Dim value2 As String = CType(y, System.Windows.Forms.ListViewItem).SubItems(SortColumn).Text

                ''Are we sorting on a datetime column? 
                If SortColumn <> DateColumn Then

                    ''no; compare as text.
                    result = String.Compare(value1, value2, StringComparison.CurrentCulture)

                ElseIf DateColumn > -1 Then

                    ''yup. 
                    result = DateTime.Compare(CDate(value1), CDate(value2))

                End If

                ''Are we sorting ascending, or descending? 
                If SortOrder = System.Windows.Forms.SortOrder.Ascending Then

                    Return result

                ElseIf SortOrder = System.Windows.Forms.SortOrder.Descending Then

                    ''if we want to sort DEscending, reverse the result we got. 
                    Return -result

                End If

                ' Reached only for SortOrder.None, which makes every pair compare equal.
                Return 0

            End Function

        End Class

#End Region

    End Class

End Namespace
