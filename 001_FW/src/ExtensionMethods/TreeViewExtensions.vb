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

    End Module

End Namespace
