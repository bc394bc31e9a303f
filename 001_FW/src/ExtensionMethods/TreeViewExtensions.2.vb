Namespace ExtensionMethods

    ''' <summary>
    ''' This class provides TreeView related utilities methods as extension methods.
    ''' </summary>
    <Runtime.CompilerServices.Extension()>
    Public Module TreeViewExtensions

        ''' <summary>
        ''' Walks a backslash-separated path. With no starting node, only the first segment is used,
        ''' matched against root node keys (Name). With a starting node, each later segment is
        ''' matched against child Text, and the first match in order wins.
        ''' </summary>
        <Runtime.CompilerServices.Extension()>
        Public Function GetNodeByFullPath(ByVal treeView As TreeView, _
                                            ByVal path As String, _
                                            Optional ByVal node As TreeNode = Nothing) As TreeNode
            Dim items As String() = path.Split("\")
            Dim subItems As String()
            Dim newSubPath As String
            If node Is Nothing Then Return treeView.Nodes(items(0)) 'handles root node

            ' A node without children returns Nothing before the path is split further.
            If node.Nodes.Count = 0 Then Return Nothing

            ' Once a node is supplied, the path needs a second segment containing a colon. Only
            ' the text between its first and second colon is compared.
            subItems = items(1).Split(":")
            newSubPath = subItems(1) 'extract remaining path from the 2 first items

            For Each treeNode As TreeNode In node.Nodes
                If newSubPath = treeNode.Text Then
                    ' Example: "root\a:Child\b:Leaf" from root matches "Child". It then recurses
                    ' with "Child\b:Leaf" from that node, which returns its "Leaf" child.
                    If items.Length > 2 Then 'partial path
                        'rebuild a new path string
                        For i As Integer = 2 To items.Length - 1
                            newSubPath += "\" + items(i)
                        Next i
                        Return treeView.GetNodeByFullPath(newSubPath, treeNode)
                    Else ' full path
                        Return treeNode
                    End If
                End If
            Next treeNode
            Return Nothing 'not found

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
