Option Explicit On
Option Strict On

Imports System.Windows.Forms

''' <summary>
''' The Column Editor dialog: the user ticks the columns to show and orders them. Edits are made
''' on copies, so Cancel leaves the <see cref="ColumnEditor"/> unchanged; OK stores them in
''' <see cref="ColumnEditor.Columns"/> and redisplays the ListView's columns.
''' </summary>
<CLSCompliant(False)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ColumnEditorForm")>
Partial Public Class ColumnEditorForm

#Region "Members"

	Private ReadOnly editor As ColumnEditor
	''' <summary>
	''' The columns as edited in this dialog: clones, so ticks, moves and Reset change only these
	''' until OK hands them to the editor.
	''' </summary>
	Private workingColumns As List(Of ColumnEditor.Column)
	''' <summary>
	''' True while PopulateColumns rebuilds the list, so the ItemChecked and SelectedIndexChanged
	''' events raised by adding ticked and selected items neither write back to the columns nor
	''' update the buttons halfway.
	''' </summary>
	Private isPopulating As Boolean

#End Region

#Region "Constructors"

	Public Sub New(ByVal editor As ColumnEditor)
		InitializeComponent()
		Me.editor = editor
		Me.cmdReset.Visible = editor.AllowUserReset
		' A Nothing or empty Columns list starts the dialog from DefaultColumns.
		Me.workingColumns = CloneColumns(If(editor.Columns Is Nothing OrElse editor.Columns.Count = 0, editor.DefaultColumns, editor.Columns))
	End Sub

#End Region

#Region "Methods"

	''' <summary>
	''' A Nothing list gives an empty list; each column is cloned so the editor's own column objects
	''' are never changed by the dialog.
	''' </summary>
	Private Shared Function CloneColumns(ByVal columns As List(Of ColumnEditor.Column)) As List(Of ColumnEditor.Column)
		Dim result As New List(Of ColumnEditor.Column)
		If columns IsNot Nothing Then
			For Each column As ColumnEditor.Column In columns
				result.Add(DirectCast(column.Clone(), ColumnEditor.Column))
			Next
		End If
		Return result
	End Function

	''' <summary>
	''' Lists the working columns in their order, grouped by their Group.
	''' </summary>
	Private Sub PopulateColumns(Optional ByVal selectedColumn As ColumnEditor.Column = Nothing)
		Me.isPopulating = True
		Me.lvwColumns.BeginUpdate()
		Me.lvwColumns.Items.Clear()
		Me.lvwColumns.Groups.Clear()

		For Each column As ColumnEditor.Column In Me.workingColumns
			' Columns without a Group go under "Default"; groups are created on first use, so they
			' appear in the order their first column does.
			Dim groupName As String = If(String.IsNullOrEmpty(column.Group), "Default", column.Group)
			Dim group As ListViewGroup = Me.lvwColumns.Groups(groupName)
			If group Is Nothing Then group = Me.lvwColumns.Groups.Add(groupName, groupName)

			' An unhideable column is shown ticked even when its Visible is False; Tag links the
			' item back to its column for the event handlers.
			Dim item As New ListViewItem(If(String.IsNullOrEmpty(column.Text), column.Name, column.Text), group) With {
				.Checked = column.Visible OrElse Not column.CanBeHidden,
				.Tag = column
			}
			item.SubItems.Add(column.Description)
			If Not column.CanBeHidden Then item.ForeColor = SystemColors.GrayText
			Me.lvwColumns.Items.Add(item)
			' Keeps the selection on a column that MoveSelected has just moved.
			If column Is selectedColumn Then item.Selected = True
		Next

		Me.lvwColumns.EndUpdate()
		Me.isPopulating = False
		Me.UpdateButtons()
	End Sub

	Private Function SelectedColumn() As ColumnEditor.Column
		If Me.lvwColumns.SelectedItems.Count = 0 Then Return Nothing
		Return DirectCast(Me.lvwColumns.SelectedItems(0).Tag, ColumnEditor.Column)
	End Function

	''' <summary>
	''' OK needs at least MinimumVisibleColumns ticked; the move buttons need a selection that can
	''' move that way.
	''' </summary>
	Private Sub UpdateButtons()
		' Counts by the same rule as the ticks: visible or unhideable. With MinimumVisibleColumns
		' 2, one unhideable column plus one ticked column enables OK.
		Dim visibleCount As Integer = Me.workingColumns.Where(Function(c) c.Visible OrElse Not c.CanBeHidden).Count()
		Me.cmdOkay.Enabled = visibleCount >= Me.editor.MinimumVisibleColumns

		Dim column As ColumnEditor.Column = Me.SelectedColumn()
		' No selection gives -1, which disables both moves. With 5 columns and index 4 selected,
		' Up is enabled and Down is not.
		Dim index As Integer = If(column Is Nothing, -1, Me.workingColumns.IndexOf(column))
		Me.cmdMoveUp.Enabled = index > 0
		Me.cmdMoveDown.Enabled = index >= 0 AndAlso index < Me.workingColumns.Count - 1
	End Sub

	Private Sub MoveSelected(ByVal offset As Integer)
		Dim column As ColumnEditor.Column = Me.SelectedColumn()
		If column Is Nothing Then Return
		Dim index As Integer = Me.workingColumns.IndexOf(column)
		Dim newIndex As Integer = index + offset
		' Stops moves past either end, e.g. index 0 with offset -1.
		If index < 0 OrElse newIndex < 0 OrElse newIndex >= Me.workingColumns.Count Then Return
		' Removing first, then inserting, swaps neighbours: moving A down in [A, B, C] gives [B,
		' C], then [B, A, C].
		Me.workingColumns.RemoveAt(index)
		Me.workingColumns.Insert(newIndex, column)
		' The ListView holds no order of its own, so it is rebuilt from the moved list.
		Me.PopulateColumns(column)
		Me.lvwColumns.Focus()
	End Sub

#End Region

#Region "Event Handlers"

	Private Sub ColumnEditorForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		Me.PopulateColumns()
	End Sub

	Private Sub lvwColumns_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lvwColumns.ItemCheck
		' A column that cannot be hidden stays ticked.
		Dim column As ColumnEditor.Column = DirectCast(Me.lvwColumns.Items(e.Index).Tag, ColumnEditor.Column)
		' ItemCheck fires before the change, so overriding NewValue keeps the tick.
		If Not column.CanBeHidden Then e.NewValue = CheckState.Checked
	End Sub

	Private Sub lvwColumns_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwColumns.ItemChecked
		If Me.isPopulating Then Return
		' Only the working copy changes here; the editor sees it after OK.
		DirectCast(e.Item.Tag, ColumnEditor.Column).Visible = e.Item.Checked
		Me.UpdateButtons()
	End Sub

	Private Sub lvwColumns_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwColumns.SelectedIndexChanged
		If Not Me.isPopulating Then Me.UpdateButtons()
	End Sub

	Private Sub cmdMoveUp_Click(sender As Object, e As EventArgs) Handles cmdMoveUp.Click
		Me.MoveSelected(-1)
	End Sub

	Private Sub cmdMoveDown_Click(sender As Object, e As EventArgs) Handles cmdMoveDown.Click
		Me.MoveSelected(1)
	End Sub

	Private Sub cmdReset_Click(sender As Object, e As EventArgs) Handles cmdReset.Click
		' Fresh clones of the defaults replace the edits; the editor stays untouched until OK.
		Me.workingColumns = CloneColumns(Me.editor.DefaultColumns)
		Me.PopulateColumns()
	End Sub

	Private Sub lnkAbout_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAbout.LinkClicked
		Me.editor.ShowAbout()
	End Sub

	Private Sub cmdOkay_Click(sender As Object, e As EventArgs) Handles cmdOkay.Click
		' The editor takes this list object itself.
		Me.editor.Columns = Me.workingColumns
		If Me.editor.ListView IsNot Nothing Then
			If Me.editor.ClearItemsOnUserEditorOkay Then Me.editor.ListView.Items.Clear()
			Me.editor.DisplayColumns()
		End If
		Me.DialogResult = DialogResult.OK
		Me.Close()
	End Sub

#End Region

End Class
