' Extends the Windows Forms tree view with an Explorer-style look, keyboard shortcuts, optional
' select-on-click, reordering of nodes within the root collection, recursive checking, and
' drag-and-drop of nodes inside the same control. Drag-and-drop runs as a chain of handlers:
' ItemDrag starts the drag, DragOver validates each position, raises NodeDragging and shows a
' floating tooltip, and DragDrop raises NodeDragged before and after inserting a clone. The field
' sourceNode is set in DragOver and checked in DragDrop, so a drop is accepted only after DragOver
' has recorded the same node. The tooltip is created lazily and closed by several handlers as the
' drag ends.
Imports FW.ExtensionMethods

Namespace Forms.Controls
<System.ComponentModel.DefaultProperty("AllowDragDropNodes")>
<Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.TreeView")>
Partial Public Class TreeView
    Inherits System.Windows.Forms.TreeView

    ''' <summary>Node is being dragged from source treeview to destination treeview.</summary>
    Public Event NodeDragging As NodeDraggingEventHandler
    ''' <summary>Node is finished being dragged from source treeview to destination treeview.</summary>
    Public Event NodeDragged As NodeDraggedEventHandler
    ''' <summary>
    ''' Defaults to True to match the DefaultValue attribute on ProcessKeyPresses, so the designer
    ''' treats True as unchanged.
    ''' </summary>
    Private _ProcessKeyPresses As Boolean = True
    ''' <summary>
    ''' Kept in step with AllowDrop by the AllowDragDropNodes setter; every drag handler returns
    ''' early while this is False.
    ''' </summary>
    Private _allowDragDropNodes As Boolean
    Private _SelectNodeOnRightClick As Boolean = True
    ''' <summary>
    ''' Set in DragOver from the drag data and compared by reference in DragDrop; it is never
    ''' cleared, so it holds the last node dragged over this control.
    ''' </summary>
    Private sourceNode As TreeNode                                  'drag/drop source node
    ''' <summary>
    ''' Created on the first valid DragOver position and recreated whenever the previous instance
    ''' has been disposed.
    ''' </summary>
    Private _toolTip As DragDropToolTip

#Region "Constructor"
    ''' <summary>
    ''' Applies double buffering for every instance, and applies the Explorer theme and extended
    ''' styles only when the operating system supports themes.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()

        ' Buffered painting with all drawing in WM_PAINT reduces flicker while nodes expand,
        ' collapse or are redrawn during a drag.
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint, True)

        'add new-look explorer theme
        If OperatingSystem.IsWindowsVistaOrAboveAndThemingBothAvailable Then
            ' Lines are hidden and hot tracking is enabled so the tree matches the Explorer
            ' appearance that the theme call below applies.
            Me.ShowLines = False
            Me.HotTracking = True

            ' Reading Handle here forces the native window to be created, which the theme call and
            ' the following messages require.
            Win32.UxTheme.UnsafeNativeMethods.SetWindowTheme(Me.Handle, "explorer", Nothing)

            'TVM_GETEXTENDEDSTYLE
            Dim extendedStyles As Integer = Win32.User32.UnsafeNativeMethods.Message.SendMessage(Me.Handle, &H112D, 0, 0)

            'TVS_EX_AUTOHSCROLL, TVS_EX_FADEINOUTEXPANDOS, TVS_EX_DOUBLEBUFFER, TVS_EX_RICHTOOLTIP
            extendedStyles = extendedStyles Or &H20 _
                                            Or &H40 _
                                            Or &H4 _
                                            Or &H10

            'TVM_SETEXTENDEDSTYLE
            Win32.User32.UnsafeNativeMethods.Message.SendMessage(Me.Handle, &H112C, IntPtr.Zero, New IntPtr(extendedStyles))
        End If

    End Sub
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Signature of NodeDragging handlers; their arguments can cancel the position being dragged
    ''' over.
    ''' </summary>
    Public Delegate Sub NodeDraggingEventHandler(ByVal sender As Object, ByVal e As TreeNodeDraggingEventArgs)
    ''' <summary>
    ''' Signature of NodeDragged handlers, raised once before the drop changes the tree and once
    ''' after.
    ''' </summary>
    Public Delegate Sub NodeDraggedEventHandler(ByVal sender As Object, ByVal e As TreeNodeDraggedEventArgs)

    ''' <summary>
    ''' A handler can set Move or Copy on the event arguments; after a drop, only Move removes the
    ''' original node.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.TreeView.DragDropOperation")>
    Public Enum DragDropOperation
        ''' <summary>
        ''' The dropped clone is added and the original node is kept.
        ''' </summary>
        Copy
        ''' <summary>
        ''' Default on both argument classes; the original node is removed after its clone is added.
        ''' </summary>
        Move
    End Enum

    ''' <summary>
    ''' Tells NodeDragged handlers whether the tree has already changed.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.TreeView.ItemMoving")>
    Public Enum ItemMoving
        ''' <summary>
        ''' Initial field value in the argument classes; their constructors always overwrite it.
        ''' </summary>
        Unknown
        ''' <summary>
        ''' Used for NodeDragging and for the first NodeDragged, raised before any node is added or
        ''' removed.
        ''' </summary>
        Before
        ''' <summary>
        ''' Used for the second NodeDragged, raised after the clone has been added and the source
        ''' possibly removed.
        ''' </summary>
        After
    End Enum

    ''' <summary>
    ''' Arguments for NodeDragged: the tree, nodes and phase are fixed at construction, while
    ''' handlers can change Operation and Cancel.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.TreeView.TreeNodeDraggedEventArgs")>
    Public Class TreeNodeDraggedEventArgs
        Inherits System.EventArgs
        ''' <summary>
        ''' Always replaced by the constructor's argument.
        ''' </summary>
        Private _When As ItemMoving = ItemMoving.Unknown
        Private _TreeView As TreeView
        Private _SourceNode As TreeNode
        ''' <summary>
        ''' Nothing when the drop lands on empty space, which makes the clone a new root node.
        ''' </summary>
        Private _DestinationNode As TreeNode
        ''' <summary>
        ''' Read by DragDrop after the Before event to decide whether the source node is removed.
        ''' </summary>
        Private _Operation As DragDropOperation = DragDropOperation.Move
        ''' <summary>
        ''' Checked by DragDrop only after the Before event; setting it during the After event has
        ''' no effect.
        ''' </summary>
        Private _Cancel As Boolean
        Public Sub New(ByVal treeView As TreeView, _
                        ByVal [sourceNode] As TreeNode, _
                        ByVal [destinationNode] As TreeNode, _
                        ByVal [when] As ItemMoving)
            Me._TreeView = treeView
            Me._SourceNode = [sourceNode]
            Me._DestinationNode = [destinationNode]
            Me._When = [when]
        End Sub

        Public ReadOnly Property [When]() As ItemMoving
            Get
                Return _When
            End Get
        End Property
        Public ReadOnly Property TreeView() As TreeView
            Get
                Return _TreeView
            End Get
        End Property
        Public ReadOnly Property SourceNode() As TreeNode
            Get
                Return _SourceNode
            End Get
        End Property
        Public ReadOnly Property DestinationNode() As TreeNode
            Get
                Return _DestinationNode
            End Get
        End Property
        Public Property Operation() As DragDropOperation
            Get
                Return _Operation
            End Get
            Set(ByVal value As DragDropOperation)
                _Operation = value
            End Set
        End Property
        Public Property Cancel() As Boolean
            Get
                Return _Cancel
            End Get
            Set(ByVal value As Boolean)
                _Cancel = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Arguments for NodeDragging, matching TreeNodeDraggedEventArgs in shape; only Cancel is read
    ''' by DragOver.
    ''' </summary>
    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.TreeView.TreeNodeDraggingEventArgs")>
    Public Class TreeNodeDraggingEventArgs
        Inherits System.EventArgs
        Private _When As ItemMoving = ItemMoving.Unknown
        Private _TreeView As TreeView
        Private _SourceNode As TreeNode
        ''' <summary>
        ''' Nothing while the pointer is over empty space in the tree.
        ''' </summary>
        Private _DestinationNode As TreeNode
        Private _Operation As DragDropOperation = DragDropOperation.Move
        ''' <summary>
        ''' Set to True by a handler to refuse the current position: DragOver then shows the no-drop
        ''' effect and closes the tooltip.
        ''' </summary>
        Private _Cancel As Boolean
        Public Sub New(ByVal treeView As TreeView, _
                        ByVal [sourceNode] As TreeNode, _
                        ByVal [destinationNode] As TreeNode, _
                        ByVal [when] As ItemMoving)
            Me._TreeView = treeView
            Me._SourceNode = [sourceNode]
            Me._DestinationNode = [destinationNode]
            Me._When = [when]
        End Sub

        Public ReadOnly Property [When]() As ItemMoving
            Get
                Return _When
            End Get
        End Property
        Public ReadOnly Property TreeView() As TreeView
            Get
                Return _TreeView
            End Get
        End Property
        Public ReadOnly Property SourceNode() As TreeNode
            Get
                Return _SourceNode
            End Get
        End Property
        Public ReadOnly Property DestinationNode() As TreeNode
            Get
                Return _DestinationNode
            End Get
        End Property
        Public Property Operation() As DragDropOperation
            Get
                Return _Operation
            End Get
            Set(ByVal value As DragDropOperation)
                _Operation = value
            End Set
        End Property
        Public Property Cancel() As Boolean
            Get
                Return _Cancel
            End Get
            Set(ByVal value As Boolean)
                _Cancel = value
            End Set
        End Property
    End Class
#End Region

#Region "Properties"
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(True)>
    <System.ComponentModel.Description("Determines if the TreeView should auto-respond to key-presses " + _
        "(eg. F2 will label-edit the active item if LabelEdit is True, F5 refreshes the control, " + _
        "etc).")>
    Public Property [ProcessKeyPresses]() As Boolean
        Get
            Return _ProcessKeyPresses
        End Get
        Set(ByVal Value As Boolean)
            _ProcessKeyPresses = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(False)>
    <System.ComponentModel.Description("Allow the dragging and dropping of TreeNodes within the TreeView " + _
        "itself; ignores outside sources.")>
    Public Property [AllowDragDropNodes]() As Boolean
        Get
            ' Same value as AllowDrop after any assignment through this property.
            Return _allowDragDropNodes
        End Get
        Set(ByVal Value As Boolean)
            _allowDragDropNodes = Value
            ' AllowDrop must be True for the control to receive DragEnter, DragOver and DragDrop
            ' at all.
            Me.AllowDrop = _allowDragDropNodes
        End Set
    End Property

    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.DefaultValue(True)>
    <System.ComponentModel.Description("Determines whether right-clicking on a TreeNode selects that node.")>
    Public Property [SelectNodeOnRightClick]() As Boolean
        Get
            Return _SelectNodeOnRightClick
        End Get
        Set(ByVal Value As Boolean)
            _SelectNodeOnRightClick = Value
        End Set
    End Property
#End Region

#Region "Events"
    ''' <summary>
    ''' Runs for every mouse button, not just the right one, so the node under the pointer is
    ''' selected before any context menu opens; clicks on empty space leave the selection unchanged.
    ''' </summary>
    Private Sub TreeView_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If _SelectNodeOnRightClick Then
            Dim node As TreeNode = Me.GetNodeAt(e.Location)

            If node IsNot Nothing Then Me.SelectedNode = node
        End If
    End Sub

    ''' <summary>
    ''' Reacts on key release: F2 starts editing the selected node's label only if LabelEdit is on
    ''' and a node is selected, and F5 repaints the control.
    ''' </summary>
    Private Sub TreeView_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        If _ProcessKeyPresses Then
            Select Case e.KeyCode
                Case Keys.F2
                    If Me.LabelEdit AndAlso Me.SelectedNode IsNot Nothing Then Me.SelectedNode.BeginEdit()
                Case Keys.F5
                    Me.Refresh()
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Starts the drag with the dragged TreeNode as the data, so later handlers find it under the
    ''' TreeNode type name; Move is the only effect offered.
    ''' </summary>
    Private Sub TreeView_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles Me.ItemDrag
        If _allowDragDropNodes Then
            Me.DoDragDrop(e.Item, DragDropEffects.Move)
        End If
    End Sub

    ''' <summary>
    ''' Allows Move as soon as the pointer enters, whatever the data; DragOver then narrows the
    ''' effect for each position.
    ''' </summary>
    Private Sub TreeView_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If _allowDragDropNodes Then e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary>
    ''' Runs repeatedly while the pointer moves, so NodeDragging is raised many times during one
    ''' drag.
    ''' </summary>
    Private Sub TreeView_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        If Not _allowDragDropNodes Then Return
        If e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            ' Drag coordinates are in screen space and must be converted to client space before
            ' hit-testing nodes.
            Dim pt As Point = Me.PointToClient(New Point(e.X, e.Y))
            Dim destinationNode As TreeNode = Me.GetNodeAt(pt)
            sourceNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

            ' Always passes Before as the phase, because nothing has changed in the tree yet.
            Dim args As New TreeNodeDraggingEventArgs(Me, sourceNode, destinationNode, ItemMoving.Before)
            RaiseEvent NodeDragging(Me, args)
            If args.Cancel Then
                CloseToolTip()
                e.Effect = DragDropEffects.None
                Return
            End If

            ' Determine whether the dragged node can be dropped here.
            If sourceNode Is destinationNode OrElse _
                    (sourceNode.Parent Is Nothing AndAlso destinationNode Is Nothing) _
                    OrElse Me.IsDestinationChildOfSource(sourceNode, destinationNode) Then
                ' The dragged node cannot be dropped here.
                e.Effect = DragDropEffects.None
                ' Refused cases: the pointer is over the source itself, a root node is over empty
                ' space (it would stay a root node), or the destination lies below the source,
                ' which would put a node inside its own branch.
                CloseToolTip()
            Else
                ' The dragged node can be dropped here.
                e.Effect = DragDropEffects.Move
                ' A tooltip closed by an earlier refused position is disposed, so a new one is
                ' created here.
                If _toolTip Is Nothing OrElse _toolTip.IsDisposed Then CreateToolTip(text:=Nothing)
                ' Uses screen coordinates offset by 20 and 12 pixels so the tooltip sits below and
                ' to the right of the cursor.
                _toolTip.Location = New Point(e.X + 20, e.Y + 12)
                _toolTip.Operation = DragDropOperation.Move
                ' Shows "<root>" when the drop would add the node at the top level.
                _toolTip.Text = If(destinationNode IsNot Nothing, destinationNode.Text, "<root>")
                _toolTip.Show()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Closes the tooltip first so every exit path below leaves no tooltip on screen.
    ''' </summary>
    Private Sub TreeView_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

        CloseToolTip()
        If Not _allowDragDropNodes Then Return

        If Not e.Data.GetDataPresent("System.Windows.Forms.TreeNode", False) Then
            CloseToolTip()
            Return
        End If

        Dim pt As Point = Me.PointToClient(New Point(e.X, e.Y))
        Dim destinationNode As TreeNode = Me.GetNodeAt(pt)
        ' This local hides the field of the same name; the field is reached through Me.sourceNode
        ' on the next line.
        Dim sourceNode As TreeNode = CType(e.Data.GetData("System.Windows.Forms.TreeNode"), TreeNode)

        ' Accepts only the node that the last DragOver in this control recorded, so data from
        ' another source is ignored.
        If sourceNode IsNot Me.sourceNode OrElse sourceNode Is Nothing Then
            CloseToolTip()
            Return
        End If

        ' Ignore drops that would cause no change
        If sourceNode Is destinationNode Then
            CloseToolTip()
            Return
        End If

        ' First NodeDragged event, raised before the tree changes; handlers can cancel or switch
        ' Operation to Copy.
        Dim args As New TreeNodeDraggedEventArgs(Me, sourceNode, destinationNode, ItemMoving.Before)
        RaiseEvent NodeDragged(Me, args)
        If args.Cancel Then
            CloseToolTip()
            Return
        End If

        ' The clone, not the original, is inserted, so the original can stay in place for Copy or
        ' be removed for Move.
        If destinationNode Is Nothing Then
            ' Add a clone of the dragged node as a new root node.
            Me.Nodes.Add(CType(sourceNode.Clone, TreeNode))
        Else
            ' Add a clone of the dragged node as a child of the drop target.
            destinationNode.Nodes.Add(CType(sourceNode.Clone, TreeNode))
            ' Expands the target and all its descendants so the newly added child is visible.
            destinationNode.ExpandAll()
        End If

        ' Removes the original only after its clone is in place; the drag-over checks exclude
        ' dropping onto the node itself or onto one of its descendants.
        If (args.Operation = DragDropOperation.Move) Then sourceNode.Remove()

        ' Second NodeDragged event, carrying the operation the first handlers chose; its
        ' SourceNode is the original node, which is detached from the tree if it was moved.
        RaiseEvent NodeDragged(Me, New TreeNodeDraggedEventArgs(Me, sourceNode, destinationNode, _
            ItemMoving.After) With {.Operation = args.Operation})

    End Sub

    ''' <summary>
    ''' Closes the tooltip when the pointer leaves the control during a drag.
    ''' </summary>
    Private Sub TreeView_DragLeave(ByVal sender As Object, ByVal e As EventArgs) Handles Me.DragLeave
        CloseToolTip()
    End Sub

    ''' <summary>
    ''' Raised on the drag source, so the tooltip also closes when Escape cancels the drag or the
    ''' button is released.
    ''' </summary>
    Private Sub TreeView_QueryContinueDrag(ByVal sender As Object, ByVal e As QueryContinueDragEventArgs) Handles Me.QueryContinueDrag
        ' Close the tooltip once the drag is cancelled or dropped.
        Select Case e.Action
            Case Windows.Forms.DragAction.Cancel, _
                     Windows.Forms.DragAction.Drop
                CloseToolTip()
                Exit Select
        End Select
    End Sub
#End Region

#Region "Subs/Functions"
    ''' <summary>
    ''' Returns the first root node after selecting it, or Nothing without changing the selection
    ''' when the tree is empty.
    ''' </summary>
    Public Function SelectFirstNode() As TreeNode
        SelectFirstNode = Nothing

        If Me.Nodes.Count = 0 Then Return Nothing

        Dim node As TreeNode = Me.Nodes(0)
        Me.SelectedNode = node
        Return node
    End Function

    ''' <summary>
    ''' Returns the last root node after selecting it, or Nothing when the tree is empty.
    ''' </summary>
    Public Function SelectLastNode() As TreeNode
        SelectLastNode = Nothing

        If Me.Nodes.Count = 0 Then Return Nothing

        Dim node As TreeNode = Me.Nodes(Me.Nodes.Count - 1)
        Me.SelectedNode = node
        Return node
    End Function

    ''' <summary>
    ''' When node is Nothing it falls back to the selected node, and because the parameter is ByRef
    ''' the caller's variable then receives that node; nothing happens when neither exists or the
    ''' node is already first.
    ''' </summary>
    Public Sub MoveItemUp(ByRef node As TreeNode)

        If node Is Nothing AndAlso Me.SelectedNode Is Nothing Then Return
        If node Is Nothing Then node = Me.SelectedNode

        ' Check if the selected item got index 0.  
        ' In that case we can't move it up any more.
        If node.Index = 0 Then Exit Sub

        ' BeginUpdate and EndUpdate suppress redrawing between the removal and the reinsertion.
        Me.BeginUpdate()

        ' Index of the item above the selected one.
        Dim newIndex As Integer = (node.Index - 1)

        ' Remove the node from the TreeView.
        Me.Nodes.RemoveAt(node.Index)

        ' Insert the node above.
        Me.Nodes.Insert(newIndex, node)


        ' Select the moved node.
        Me.SelectedNode = node

        ' Make sure that the selected node is visible.
        node.EnsureVisible()

        Me.EndUpdate()

    End Sub

    ''' <summary>
    ''' Moves a node one place down among the root nodes, using the selected node when node is
    ''' Nothing. For a node at index 1 of 4, newIndex is 2; after removal three nodes remain, and
    ''' inserting at 2 puts it after its former next sibling.
    ''' </summary>
    Public Sub MoveItemDown(ByVal node As TreeNode)

        If node Is Nothing AndAlso Me.SelectedNode Is Nothing Then Return
        If node Is Nothing Then node = Me.SelectedNode

        ' Check if the selected item got index (Nodes.Count - 1).  
        ' In that case we can't move it down any more.
        If node.Index < Me.Nodes.Count - 1 Then
            ' Index of the item below the selected one.
            Dim newIndex As Integer = (node.Index + 1)

            ' The target index is computed before removal, because the node's Index no longer
            ' refers to its position after RemoveAt.
            Me.BeginUpdate()

            ' Remove the node from the TreeView.
            Me.Nodes.RemoveAt(node.Index)

            ' Insert the node below.
            Me.Nodes.Insert(newIndex, node)

            ' Select the moved node.
            Me.SelectedNode = node

            ' Make sure that the selected node is visible.
            node.EnsureVisible()

            Me.EndUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Moves the node to index 0 among the root nodes; a node already at index 0 is left untouched.
    ''' </summary>
    Public Sub MoveItemToTop(ByVal node As TreeNode)

        If node Is Nothing AndAlso Me.SelectedNode Is Nothing Then Return
        If node Is Nothing Then node = Me.SelectedNode

        ' Check if the selected item got index 0.  
        ' In that case we can't move it up any more.
        If node.Index > 0 Then

            Me.BeginUpdate()

            ' Remove the node from the TreeView.
            Me.Nodes.RemoveAt(node.Index)

            ' Insert the node at the top.
            Me.Nodes.Insert(0, node)

            ' Select the moved node.
            Me.SelectedNode = node

            ' Make sure that the selected node is visible.
            node.EnsureVisible()
            Me.EndUpdate()

        End If
    End Sub

    ''' <summary>
    ''' Moves the node to the end of the root nodes; after removal, Insert at Count appends it, so a
    ''' node at index 1 of 4 ends at index 3.
    ''' </summary>
    Public Sub MoveItemToBottom(ByVal node As TreeNode)

        If node Is Nothing AndAlso Me.SelectedNode Is Nothing Then Return
        If node Is Nothing Then node = Me.SelectedNode

        ' Check if the selected item got index (Nodes.Count - 1).  
        ' In that case we can't move it down any more.
        If node.Index < Me.Nodes.Count - 1 Then

            Me.BeginUpdate()

            ' Remove the node from the TreeView.
            Me.Nodes.RemoveAt(node.Index)

            ' Insert the node at the bottom.
            Me.Nodes.Insert(Me.Nodes.Count, node)

            ' Select the moved node.
            Me.SelectedNode = node

            ' Make sure that the selected node is visible.
            node.EnsureVisible()
            Me.EndUpdate()

        End If
    End Sub

    ''' <summary>
    ''' Enables or disables up to four move buttons from the selected node's position; arguments
    ''' that are Nothing are skipped, and objects that are not Controls are ignored.
    ''' </summary>
    Public Sub MoveItemArrowsUpdate(ByVal moveUpCtrl As Object, _
                                    ByVal moveDownCtrl As Object, _
                                    ByVal moveToTopCtrl As Object, _
                                    ByVal moveToBottomCtrl As Object)

        ' With no nodes or no selection, every supplied control is disabled and the method
        ' returns.
        If Me.Nodes.Count = 0 Or Me.SelectedNode Is Nothing Then
            If moveUpCtrl IsNot Nothing AndAlso TypeOf moveUpCtrl Is Control Then
                With CType(moveUpCtrl, Control)
                    If .Enabled Then .Enabled = False
                End With
            End If

            If moveDownCtrl IsNot Nothing AndAlso TypeOf moveDownCtrl Is Control Then
                With CType(moveDownCtrl, Control)
                    If .Enabled Then .Enabled = False
                End With
            End If

            If moveToTopCtrl IsNot Nothing AndAlso TypeOf moveToTopCtrl Is Control Then
                With CType(moveToTopCtrl, Control)
                    If .Enabled Then .Enabled = False
                End With
            End If

            If moveToBottomCtrl IsNot Nothing AndAlso TypeOf moveToBottomCtrl Is Control Then
                With CType(moveToBottomCtrl, Control)
                    If .Enabled Then .Enabled = False
                End With
            End If
            Exit Sub
        End If

        ' Reused for each control: up and to-top need Index above 0, while down and to-bottom need
        ' Index below Nodes.Count - 1, so for index 0 of 3 only the downward controls are enabled.
        Dim newValue As Boolean = True

        If moveUpCtrl IsNot Nothing Then
            newValue = Me.SelectedNode.Index > 0

            ' Enabled is written only when it differs, which avoids needless property changes on
            ' the control.
            If TypeOf moveUpCtrl Is Control AndAlso CType(moveUpCtrl, Control).Enabled <> newValue Then
                CType(moveUpCtrl, Control).Enabled = newValue
            End If
        End If

        If moveDownCtrl IsNot Nothing Then
            newValue = Me.SelectedNode.Index < (Me.Nodes.Count - 1)

            If TypeOf moveDownCtrl Is Control AndAlso CType(moveDownCtrl, Control).Enabled <> newValue Then
                CType(moveDownCtrl, Control).Enabled = newValue
            End If
        End If

        If moveToTopCtrl IsNot Nothing Then
            newValue = Me.SelectedNode.Index > 0

            If TypeOf moveToTopCtrl Is Control AndAlso CType(moveToTopCtrl, Control).Enabled <> newValue Then
                CType(moveToTopCtrl, Control).Enabled = newValue
            End If
        End If

        If moveToBottomCtrl IsNot Nothing Then
            newValue = Me.SelectedNode.Index < (Me.Nodes.Count - 1)

            If TypeOf moveToBottomCtrl Is Control AndAlso CType(moveToBottomCtrl, Control).Enabled <> newValue Then
                CType(moveToBottomCtrl, Control).Enabled = newValue
            End If
        End If

    End Sub

    ''' <summary>
    ''' Delegates to the TreeViewExtensions helper; node is an optional starting point, passed on as
    ''' given.
    ''' </summary>
    Public Function GetNodeByFullPath(ByVal path As String, _
                                            Optional ByVal node As TreeNode = Nothing) As TreeNode
        Return TreeViewExtensions.GetNodeByFullPath(Me, path, node)
    End Function

    ''' <summary>
    ''' Sets the node and all its descendants to the same checked state and returns the node; it
    ''' throws when the node is Nothing, not attached to a tree, or its tree has CheckBoxes turned
    ''' off.
    ''' </summary>
    Public Function CheckNodeAndChildren(ByVal node As TreeNode, ByVal [checked] As Boolean) As TreeNode
        If node Is Nothing Then
            Throw New ArgumentNullException("node", _
                "The node parameter cannot be null (Nothing in Visual Basic).")
        ElseIf node.TreeView Is Nothing Then
            Throw New InvalidOperationException( _
                "The node must be attached to a TreeView before it " + _
                    "and its children can have their checked state changed.")
        ElseIf Not node.TreeView.CheckBoxes Then
            Throw New InvalidOperationException( _
              "The node's TreeView must have its CheckBoxes property set to True.")
        End If

        node.Checked = [checked]

        ' Each child is set here and again by the recursive call when it has children, so every
        ' node is reached at every depth.
        For Each n As TreeNode In node.Nodes
            n.Checked = [checked]
            If n.Nodes.Count > 0 Then
                CheckNodeAndChildren(n, [checked])
            End If
        Next n

        Return node
    End Function

#Region "Private Methods"
    ''' <summary>
    ''' -1000 marks a coordinate that was not supplied, leaving that coordinate at the tooltip's
    ''' default; DragOver passes neither and sets Location itself afterwards.
    ''' </summary>
    Private Sub CreateToolTip(Optional x As Integer = -1000, _
                              Optional y As Integer = -1000, _
                              Optional [text] As String = Nothing)
        ' Create a new ToolTip.
        _toolTip = New DragDropToolTip()
        If x <> -1000 Then _toolTip.Left = x ' X component of a full (x,y) pair
        If y <> -1000 Then _toolTip.Top = y ' Y component of a full (x,y) pair
        _toolTip.Text = [text]

        ' Show the ToolTip control.
        _toolTip.Show(owner:=Me)
    End Sub
    ''' <summary>
    ''' Changes the text only when a tooltip exists; it does not create or show one.
    ''' </summary>
    Private Sub UpdateToolTip([text] As String)
        ' Update the ToolTip control.
        If (_toolTip IsNot Nothing) Then
            _toolTip.Text = [text]
        End If
    End Sub
    ''' <summary>
    ''' Safe to call any number of times: it skips a tooltip that is missing or already disposed,
    ''' which is why the drag handlers call it on every exit path.
    ''' </summary>
    Private Sub CloseToolTip()
        ' Release the ToolTip control.
        If (_toolTip IsNot Nothing) AndAlso Not _toolTip.IsDisposed Then
            _toolTip.Close()
        End If
    End Sub

    ''' <summary>
    ''' Walks up from the destination, testing each node and its parent against the source. For
    ''' source A and destination A.B.C, it tests C and its parent B, then B and its parent A, and
    ''' returns True.
    ''' </summary>
    Private Function IsDestinationChildOfSource(ByVal sourceNode As TreeNode, _
                                ByVal destinationNode As TreeNode) _
                                As Boolean

        ' Returns true if the destination node is a child of the source node.

        If destinationNode Is Nothing Then Return False

        ' Returns False for a root-level destination without testing it; DragOver separately
        ' refuses a destination that is the source itself.
        Dim Node As TreeNode = destinationNode

        ' Traverse up the branch, searching for the source node.
        Do Until Node.Parent Is Nothing

            If Node Is sourceNode Then Return True

            ' Checking the parent as well means the source is tested even when it is a root node,
            ' which the loop condition would otherwise stop before reaching.
            If Node.Parent Is sourceNode Then Return True

            Node = Node.Parent
        Loop

        Return False
    End Function
#End Region

#End Region

End Class
End Namespace
