' Selection and recursive checking helpers for TreeNode. Select works through the owning
' TreeView's SelectedNode, so the node must be attached to a live TreeView. CheckmarkChildren sets
' every descendant but leaves the starting node itself unchanged.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.TreeNodeExtensions")>
    Public Module TreeNodeExtensions

        <System.Runtime.CompilerServices.Extension()>
        Public Sub [Select](ByVal node As TreeNode)

            If node Is Nothing Then Throw New ArgumentNullException(NameOf(node), $"The {NameOf(node)} cannot be null (Nothing in Visual Basic).")
            ' A detached node has no TreeView, and this check reports that case rather than
            ' letting the assignment fail.
            If ControlExtensions.IsNotAvailable(node.TreeView) Then Throw New InvalidOperationException($"The {NameOf(node)}'s parent TreeView cannot be null (Nothing in Visual Basic) or disposed.")
            node.TreeView.SelectedNode = node

        End Sub

        <Extension()>
        Public Sub CheckmarkChildren(ByVal value As TreeNode, Optional ByVal checkmarked As Boolean = True)

            If value Is Nothing Then Throw New ArgumentNullException(NameOf(value), $"{NameOf(value)} is null (Nothing in Visual Basic).")

            If value.Nodes.Count > 0 Then
                For Each n As TreeNode In value.Nodes
                    n.Checked = checkmarked
                    ' The walk is depth-first: each child is set before its own children are
                    ' visited. For example, with A > B > C and A passed in, B is set first and
                    ' then C.
                    If n.Nodes.Count > 0 Then CheckmarkChildren(n, checkmarked)
                Next
            End If

        End Sub

    End Module

End Namespace
