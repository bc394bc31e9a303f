Imports System.ComponentModel

Namespace Forms.Controls

    ''' <summary>
    ''' A tree of the file system's folders: the special folders and drives at the top, each folder's
    ''' sub-folders loaded when it is first expanded.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.FolderTreeView")>
    Public Class FolderTreeView
        Inherits System.Windows.Forms.TreeView

        ''' <summary>
        ''' What the tree lists.
        ''' </summary>
        <Flags, EditorBrowsable(EditorBrowsableState.Advanced)>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.FolderTreeView.FolderOptions")>
        Public Enum FolderOptions
            ''' <summary>
            ''' With None, Populate adds neither special folders nor drives, so the tree stays
            ''' empty.
            ''' </summary>
            None = 0
            ''' <summary>The desktop and the user's documents folder.</summary>
            SpecialFolders = 1
            ''' <summary>The ready drives.</summary>
            Drives = 2
            ''' <summary>Hidden and system folders.</summary>
            HiddenFolders = 4
            ''' <summary>
            ''' The default: special folders, drives and hidden folders all listed.
            ''' </summary>
            All = SpecialFolders Or Drives Or HiddenFolders
        End Enum

        ''' <summary>
        ''' Marks a node whose children have not been read yet.
        ''' </summary>
        Private Const PlaceholderText As String = "..."

        ''' <summary>
        ''' Defaults to All, so hidden and system folders are shown unless Options says otherwise.
        ''' </summary>
        Private _options As FolderOptions = FolderOptions.All

        ''' <summary>
        ''' The selected folder stays highlighted when the focus moves away, for example to the
        ''' dialog's OK button.
        ''' </summary>
        Public Sub New()
            HideSelection = False
        End Sub

        <Category("Behavior"), DefaultValue(GetType(FolderOptions), "All"), Description("")>
        Public Property Options As FolderOptions
            Get
                Return _options
            End Get
            Set(value As FolderOptions)
                _options = value
                ' Before the handle exists, OnHandleCreated does the filling, so setting Options
                ' early does not read the disk twice.
                If IsHandleCreated Then Populate()
            End Set
        End Property

        ''' <summary>
        ''' The path of the selected folder, or an empty string.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property SelectedPath As String
            Get
                ' The node's Tag holds its path. TryCast yields Nothing for a node without a
                ' string Tag, so callers should treat Nothing like an empty string.
                Return If(SelectedNode Is Nothing, "", TryCast(SelectedNode.Tag, String))
            End Get
        End Property

        ''' <summary>
        ''' The paths of the checked folders (with CheckBoxes on).
        ''' </summary>
        Public Function CheckedPaths() As List(Of String)
            Dim paths As New List(Of String)
            ' A depth-first walk that adds each parent before its children. Placeholder nodes have
            ' no Tag and are skipped, and folders that were never expanded are not visited.
            CollectChecked(Nodes, paths)
            Return paths
        End Function

        Private Sub CollectChecked(nodes As TreeNodeCollection, paths As List(Of String))
            For Each n As TreeNode In nodes
                If n.Checked AndAlso TypeOf n.Tag Is String Then paths.Add(CStr(n.Tag))
                CollectChecked(n.Nodes, paths)
            Next
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            ' Skipped in design mode so the designer does not enumerate drives and folders.
            If Not DesignMode Then Populate()
        End Sub

        ''' <summary>
        ''' Rebuilds the top level of the tree.
        ''' </summary>
        Public Sub Populate()
            BeginUpdate()
            Try
                ' Clearing discards every loaded sub-tree, along with the expanded state and the
                ' selection.
                Nodes.Clear()
                If (_options And FolderOptions.SpecialFolders) = FolderOptions.SpecialFolders Then
                    AddFolderNode(Nodes, Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Desktop")
                    AddFolderNode(Nodes, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Documents")
                End If
                If (_options And FolderOptions.Drives) = FolderOptions.Drives Then
                    For Each drive As System.IO.DriveInfo In System.IO.DriveInfo.GetDrives()
                        ' Drives that are not ready are skipped rather than read. The root path
                        ' becomes the Tag and the drive name becomes the text.
                        If drive.IsReady Then AddFolderNode(Nodes, drive.RootDirectory.FullName, drive.Name)
                    Next
                End If
            Finally
                EndUpdate()
            End Try
        End Sub

        Private Function AddFolderNode(parent As TreeNodeCollection, path As String, text As String) As TreeNode
            ' GetFolderPath returns an empty string for a special folder that does not exist; no
            ' node is added and the caller gets Nothing.
            If String.IsNullOrEmpty(path) Then Return Nothing
            Dim node As New TreeNode(text) With {.Tag = path}
            ' The placeholder child gives every folder node an expand button before its
            ' sub-folders are read.
            node.Nodes.Add(PlaceholderText)
            parent.Add(node)
            Return node
        End Function

        Protected Overrides Sub OnBeforeExpand(e As TreeViewCancelEventArgs)
            MyBase.OnBeforeExpand(e)
            ' Only a lone child with no Tag and the text "..." counts as the placeholder. Real
            ' folder nodes always carry a path, so a folder named "..." is never mistaken for it.
            ' Once loaded, the check fails, so later expansions do not read the disk again.
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Tag Is Nothing AndAlso e.Node.Nodes(0).Text = PlaceholderText Then
                LoadChildren(e.Node)
            End If
        End Sub

        ''' <summary>
        ''' Reads a node's sub-folders; folders that cannot be read are left out.
        ''' </summary>
        Private Sub LoadChildren(node As TreeNode)
            BeginUpdate()
            Try
                node.Nodes.Clear()
                ' An unreadable folder leaves this list empty. The placeholder is already cleared,
                ' so the node ends with no children and is not retried on the next expansion.
                Dim directories As String() = {}
                Try
                    directories = System.IO.Directory.GetDirectories(CStr(node.Tag))
                Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is System.IO.IOException
                End Try
                ' Sorted without regard to case in the current culture, so "apps" comes before
                ' "Bin".
                Array.Sort(directories, StringComparer.CurrentCultureIgnoreCase)
                For Each directory As String In directories
                    ' Attributes are checked only when hidden folders are excluded; a folder whose
                    ' attributes cannot be read is left out as well.
                    If (_options And FolderOptions.HiddenFolders) <> FolderOptions.HiddenFolders Then
                        Try
                            Dim attributes As System.IO.FileAttributes = System.IO.File.GetAttributes(directory)
                            If (attributes And (System.IO.FileAttributes.Hidden Or System.IO.FileAttributes.System)) <> 0 Then Continue For
                        Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is System.IO.IOException
                            Continue For
                        End Try
                    End If
                    Dim child As TreeNode = AddFolderNode(node.Nodes, directory, System.IO.Path.GetFileName(directory))
                    ' New children take their parent's check state, so checking a folder before
                    ' expanding it carries the check down.
                    If child IsNot Nothing Then child.Checked = node.Checked
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        ''' <summary>
        ''' Creates a sub-folder of the selected folder, selects it and starts editing its name.
        ''' </summary>
        Public Function CreateNewFolder(name As String) As TreeNode
            ' Works only when a selected node carries a path; otherwise it returns Nothing and
            ' creates nothing. Starting the rename is left to the caller.
            If SelectedNode Is Nothing OrElse Not TypeOf SelectedNode.Tag Is String Then Return Nothing
            Dim parentPath As String = CStr(SelectedNode.Tag)
            Dim path As String = System.IO.Path.Combine(parentPath, name)
            ' A taken name gets a number: if "New Folder" exists, "New Folder (2)" is tried, then
            ' "New Folder (3)", and so on.
            Dim number As Integer = 2
            While System.IO.Directory.Exists(path)
                path = System.IO.Path.Combine(parentPath, String.Format("{0} ({1})", name, number))
                number += 1
            End While
            ' Errors from creating the directory are not caught here and reach the caller.
            System.IO.Directory.CreateDirectory(path)
            Dim parentNode As TreeNode = SelectedNode
            ' Expand may already load the children through OnBeforeExpand. LoadChildren still
            ' runs, so a node loaded earlier is read again and gains the new folder.
            parentNode.Expand()
            LoadChildren(parentNode)
            For Each n As TreeNode In parentNode.Nodes
                ' Paths are compared without regard to case, so a difference only in letter case
                ' does not hide the new node.
                If String.Equals(CStr(n.Tag), path, StringComparison.OrdinalIgnoreCase) Then
                    SelectedNode = n
                    Return n
                End If
            Next
            ' Reached when the re-read did not list the new folder; nothing is selected.
            Return Nothing
        End Function

    End Class

End Namespace
