Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.TreeViewExtensions")>
    Public Module TreeViewExtensions

        ''' <summary>
        ''' Gets all nodes in a TreeView.
        ''' </summary>
        ''' <param name="treeView">The TreeView to read for nodes.</param>
        ''' <returns>Returns a List(Of TreeNode) containing all nodes found.</returns>
        <Extension()>
        Public Function GetAllNodes(ByVal treeView As TreeView) As List(Of TreeNode)

            ' Nodes are returned depth-first, each parent before its children, with siblings in
            ' collection order.
            If ControlExtensions.IsNotAvailable(treeView) Then Throw New InvalidOperationException($"{NameOf(treeView)} is null (Nothing in Visual Basic) or disposed.")
            Dim _nodes As New List(Of TreeNode)
            For Each n As TreeNode In treeView.Nodes
                RecurseNodes(n, _nodes)
            Next

            Return _nodes

        End Function


        ''' <summary>
        ''' Recurses all children of  a TreeNode, adding each node to a Generic List.
        ''' </summary>
        ''' <param name="node">The node to be recursed.</param>
        ''' <param name="list">The list that all nodes are added to.</param>
        Private Sub RecurseNodes(ByVal node As TreeNode, ByRef list As List(Of TreeNode))

            ' All recursive calls append to the same list.
            list.Add(node)

            For Each childNode As TreeNode In node.Nodes
                RecurseNodes(childNode, list)
            Next

        End Sub

        <System.Runtime.CompilerServices.Extension()>
        Public Function GetNodeByFullPath(ByVal treeView As TreeView, ByVal path As String, Optional ByVal node As TreeNode = Nothing) As TreeNode

            ' Without a node, the search starts at the root nodes.
            Dim nodes As TreeNodeCollection = If(node Is Nothing, treeView.Nodes, node.Nodes)

            ' The comparison ignores case under the current culture. FullPath joins node texts
            ' with TreeView.PathSeparator, "\" by default, so path must use the same separator, as
            ' in "Root\Child".
            path = path.ToUpper(CultureInfo.CurrentCulture)

            For Each n As TreeNode In nodes

                If n.FullPath.ToUpper(CultureInfo.CurrentCulture) = path Then
                    Return n
                ElseIf n.Nodes.Count > 0 Then
                    Dim found As TreeNode = GetNodeByFullPath(treeView, path, n)
                    If found IsNot Nothing Then Return found
                End If
            Next

            Return Nothing


        End Function

        ''' <summary>
        ''' Checks a node (or all nodes) and all its children.
        ''' </summary>
        ''' <param name="node">The node to start with.</param>
        ''' <param name="checked">true to check the nodes; false to uncheck them.</param>
        ''' <returns>The top-most node found whose Checked property was changed;
        ''' null if only children were affected.</returns>
        ''' <remarks>Children are always affected.</remarks>
        ''' <exception cref="ArgumentNullException">
        ''' The node parameter is null (Nothing in Visual Basic).</exception>
        ''' <exception cref="InvalidOperationException">
        ''' The node parameter does not belong to a TreeView.</exception>
        <Runtime.CompilerServices.Extension()> _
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

            ' Setting Checked does not cascade by itself, so each level is walked here. Recursion
            ' depth equals tree depth.
            For Each n As TreeNode In node.Nodes
                n.Checked = [checked]
                If n.Nodes.Count > 0 Then
                    CheckNodeAndChildren(n, [checked])
                End If
            Next n

            ' Always returns the node passed in.
            Return node
        End Function

    End Module

End Namespace
