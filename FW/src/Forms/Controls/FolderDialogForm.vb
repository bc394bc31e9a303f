Imports System.ComponentModel

Namespace Forms.Controls

    ''' <summary>
    ''' The window of a <see cref="FolderDialog"/>: its description, a <see cref="FolderTreeView"/>,
    ''' an optional New Folder button and OK / Cancel.
    ''' </summary>
    <ToolboxItem(False)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.FolderDialogForm")>
    Public Class FolderDialogForm
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Friend rather than Private, so the tree can also be reached from elsewhere in the
        ''' assembly; WithEvents connects it to the handlers below.
        ''' </summary>
        Friend WithEvents tvwItems As FolderTreeView
        Private WithEvents labDescription As Label
        Private WithEvents cmdNewFolder As System.Windows.Forms.Button
        Private WithEvents cmdOkay As System.Windows.Forms.Button
        Private WithEvents cmdCancel As System.Windows.Forms.Button

        ''' <summary>
        ''' The whole layout is built in code from the dialog's settings, with layout suspended
        ''' until every control has been added.
        ''' </summary>
        Public Sub New(ByVal folderDialog As FolderDialog)
            SuspendLayout()
            Text = folderDialog.Title
            FormBorderStyle = FormBorderStyle.SizableToolWindow
            StartPosition = FormStartPosition.CenterParent
            ShowInTaskbar = False
            MinimizeBox = False
            MaximizeBox = False
            ClientSize = New Size(340, 380)
            MinimumSize = New Size(260, 260)
            Font = SystemFonts.MessageBoxFont

            labDescription = New Label With {.Text = folderDialog.Description, .AutoSize = False, .Location = New Point(9, 9), .Size = New Size(322, 30), .Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right}
            labDescription.Visible = Not String.IsNullOrEmpty(folderDialog.Description)
            ' The tree starts below the description when there is one and at the top margin
            ' otherwise. Its height of 338 - top keeps its bottom at 338, 12 px above the buttons
            ' at 350. With a description, the tree runs from 42 to 338 and is 296 px tall.
            Dim top As Integer = If(labDescription.Visible, 42, 9)
            tvwItems = New FolderTreeView With {.Location = New Point(9, top), .Size = New Size(322, 338 - top), .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right, .CheckBoxes = folderDialog.CheckBoxes, .Options = folderDialog.Options}
            ' New Folder and OK start disabled; AfterSelect enables them once a folder is
            ' selected.
            cmdNewFolder = New System.Windows.Forms.Button With {.Text = "&New Folder", .Location = New Point(9, 350), .Size = New Size(90, 23), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Left, .Visible = folderDialog.ShowNewFolderButton, .Enabled = False}
            cmdOkay = New System.Windows.Forms.Button With {.Text = "OK", .Location = New Point(175, 350), .Size = New Size(75, 23), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .DialogResult = DialogResult.OK, .Enabled = False}
            cmdCancel = New System.Windows.Forms.Button With {.Text = "Cancel", .Location = New Point(256, 350), .Size = New Size(75, 23), .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .DialogResult = DialogResult.Cancel}
            Controls.AddRange(New Control() {labDescription, tvwItems, cmdNewFolder, cmdOkay, cmdCancel})
            ' Enter presses OK and Escape presses Cancel; because each button has a DialogResult,
            ' clicking it closes the modal form with that result.
            AcceptButton = cmdOkay
            CancelButton = cmdCancel
            ' False skips an immediate layout pass, since every control already has an explicit
            ' position.
            ResumeLayout(False)
        End Sub

        ''' <summary>
        ''' The folder selected when the dialog closed with OK.
        ''' </summary>
        Public ReadOnly Property SelectedPath As String
            Get
                Return tvwItems.SelectedPath
            End Get
        End Property

        Private Sub tvwItems_AfterSelect(sender As Object, e As TreeViewEventArgs) Handles tvwItems.AfterSelect
            ' IsNullOrEmpty covers both cases: an empty string when nothing is selected, and
            ' Nothing when the selected node's Tag is not a string.
            Dim hasFolder As Boolean = Not String.IsNullOrEmpty(tvwItems.SelectedPath)
            cmdOkay.Enabled = hasFolder
            cmdNewFolder.Enabled = hasFolder
        End Sub

        Private Sub cmdNewFolder_Click(sender As Object, e As EventArgs) Handles cmdNewFolder.Click
            Try
                ' CreateNewFolder lets disk errors through, and the catch below shows them. It
                ' returns Nothing when no folder is selected or the new node is not found, and
                ' then no edit starts.
                Dim node As TreeNode = tvwItems.CreateNewFolder("New Folder")
                If node IsNot Nothing Then
                    ' LabelEdit must be on before BeginEdit, which throws otherwise; it is
                    ' switched on only for this one edit.
                    tvwItems.LabelEdit = True
                    node.BeginEdit()
                End If
            Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is System.IO.IOException
                MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Renames the new folder on disk when its label is edited.
        ''' </summary>
        Private Sub tvwItems_AfterLabelEdit(sender As Object, e As NodeLabelEditEventArgs) Handles tvwItems.AfterLabelEdit
            ' Label editing is switched off again so the user cannot rename other nodes by
            ' clicking them.
            tvwItems.LabelEdit = False
            ' e.Label is Nothing when the edit is cancelled or the text is left unchanged. That
            ' case and blank names cancel the edit and leave the folder's name as it is on disk.
            If String.IsNullOrWhiteSpace(e.Label) Then
                e.CancelEdit = True
                Return
            End If
            ' The node's Tag holds the full path of the folder just created. The new path keeps
            ' the same parent and uses the edited label as the name.
            Dim oldPath As String = CStr(e.Node.Tag)
            Dim newPath As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(oldPath), e.Label)
            Try
                System.IO.Directory.Move(oldPath, newPath)
                ' The Tag is updated so SelectedPath returns the renamed folder. On failure,
                ' CancelEdit puts the shown label back so it matches the disk.
                e.Node.Tag = newPath
            Catch ex As Exception When TypeOf ex Is UnauthorizedAccessException OrElse TypeOf ex Is System.IO.IOException OrElse TypeOf ex Is ArgumentException
                e.CancelEdit = True
                MessageBox.Show(Me, ex.Message, Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

    End Class

End Namespace
