Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports FW.ExtensionMethods
Imports FW.Forms
Imports FW.IO.File
Imports Newtonsoft.Json

''' <summary>
''' Saves a ListView's column position, width and visibility to file,
''' and restores them when loaded.
''' </summary>
<CLSCompliant(False)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ColumnEditor")>
Public Class ColumnEditor
	Implements IDisposable

#Region "Members"

	Private columnEditorForm As ColumnEditorForm
	Private preventSaving As Boolean

#End Region

#Region "Constructors"

	''' <summary>
	''' Initializes a new instance of the <see cref="ColumnEditor" /> class.
	''' </summary>
	Public Sub New(ByVal listView As ListView)
		Me.ListView = listView
	End Sub

	''' <summary>
	''' Initializes a new instance of the <see cref="ColumnEditor" /> class.
	''' </summary>
	Public Sub New(ByVal listView As ListView, fileName As String)
		Me.ListView = listView
		Me.Filename = fileName
	End Sub

#End Region

#Region "Properties"

	Public Shared ReadOnly Property ColumnEditorLogo16 As Image
		Get
			Return My.Resources.table_header_preferences
		End Get
	End Property

	''' <summary>
	''' Gets or sets the <see cref="ListView" /> the class is working with.
	''' </summary>
	<Category("")>
	<Description("The ListView the column editor will be working with.")>
	<Browsable(True)>
	Public Property ListView() As ListView
		Get
			Return Me._listView
		End Get
		Set
			' The two flags record which handlers were attached, so both this setter and
			' Dispose detach only those.
			If Me._listView IsNot Nothing Then
				If Me._handlersAddedColumnWidthChanged Then
					RemoveHandler Me._listView.ColumnWidthChanged, AddressOf Me.ColumnWidthChangedEvent
				End If
				If Me._handlersAddedColumnReordered Then
					RemoveHandler Me._listView.ColumnReordered, AddressOf Me.ColumnReorderedEvent
				End If
			End If

			Me._listView = Value
			Me._handlersAddedColumnWidthChanged = False
			Me._handlersAddedColumnReordered = False
			If Me._listView IsNot Nothing Then
				' ColumnReordered is hooked only if AllowColumnReorder is already true when
				' the ListView is assigned. Turning it on later does not hook the event.
				If Me._listView.AllowColumnReorder Then
					AddHandler Me._listView.ColumnReordered, AddressOf Me.ColumnReorderedEvent
					Me._handlersAddedColumnReordered = True
				End If
				AddHandler Me._listView.ColumnWidthChanged, AddressOf Me.ColumnWidthChangedEvent
				Me._handlersAddedColumnWidthChanged = True
			End If
		End Set
	End Property

	Private _listView As ListView
	Private _handlersAddedColumnWidthChanged As Boolean
	Private _handlersAddedColumnReordered As Boolean

	''' <summary>
	''' Gets or sets the filename of the settings file to save to and
	''' load from.
	''' </summary>
	<Category("")>
	<DefaultValue("")>
	<Description("The filename to save and load column data to and from. Set to Null or Nothing to disable automatic loading and saving.")>
	<Browsable(True)>
	Public Property Filename() As String
		Get
			Return _filename
		End Get
		Set(ByVal Value As String)
			_filename = Value
		End Set
	End Property

	Private _filename As String = Nothing

	''' <summary>
	''' Gets or sets the columns.
	''' </summary>
	<CLSCompliant(False)>
	Public Property Columns As List(Of Column) = New List(Of Column)

	<CLSCompliant(False)>
	Public Property DefaultColumns As List(Of Column) = New List(Of Column)

	<Category("")>
	<DefaultValue(1)>
	<Description("The minimum number of columns that must be selected before the user can OK the Column Editor form.")>
	<Browsable(True)>
	Public Property MinimumVisibleColumns As Integer = 1

	<Category("")>
	<DefaultValue(True)>
	<Description("Denotes if the user can reset the columns back to default using the Column Editor form.")>
	<Browsable(True)>
	Public Property AllowUserReset As Boolean = True

	<Category("")>
	<DefaultValue(False)>
	<Description("If enabled, the active listview will have its Items collection cleared if the user clicks on Save within the Column Editor dialog. You will then need to re-display the items.")>
	<Browsable(True)>
	Public Property ClearItemsOnUserEditorOkay As Boolean

#End Region

#Region "Methods"

	''' <summary>
	''' Called when the width of a column changes.
	''' </summary>
	Private Sub ColumnWidthChangedEvent(ByVal sender As Object, ByVal e As ColumnWidthChangedEventArgs)
		' ListView.Columns holds only the visible headers, so this index does not match
		' positions in Columns. UpdateColumn matches by name instead.
		Dim column As ColumnHeader = Me.ListView.Columns(e.ColumnIndex)

		' only update if Name specified (i.e. not blank)
		If column.Name.Length > 0 Then
			' Matching is by name, so a header without a Name can never be tracked.
			Me.UpdateColumn(column)
		End If
	End Sub

	''' <summary>
	''' Called when the columns is reordered.
	''' </summary>
	Private Sub ColumnReorderedEvent(ByVal sender As Object, ByVal e As ColumnReorderedEventArgs)
		Me.ColumnReordered(e)
	End Sub

	''' <summary>
	''' Loads the columns from the specified setting file. The <see cref="Filename" />
	''' property must already be set.
	''' </summary>
	Public Sub Load()
		Me.Load(Me._filename)
	End Sub

	''' <summary>
	''' Loads the columns from the specified setting file.
	''' </summary>
	''' <param name="fileName">The file to load.</param>
	Public Sub Load(ByVal fileName As String)
		If fileName Is Nothing OrElse fileName.Length = 0 Then
			Throw New ArgumentNullException(NameOf(fileName), $"{NameOf(fileName)} (Nothing in Visual Basic) or empty.")
		End If

		Dim size = fileName.SizeOnDisk
		' A file whose second size value is 6 or less is not parsed; the defaults are used
		' instead. Returning here also skips the merge and injection steps below.
		If size.Item2 <= 6L Then
			Me.ResetColumnsToDefault()
			Return
		End If

		' The order matters. The file replaces Columns, ValidateColumns merges it against
		' DefaultColumns, and InjectColumnData restores Text and ImageKey. Those two are
		' JsonIgnore'd, so they never come back from the file. DefaultColumns must be filled
		' before Load. If it is empty, ValidateColumns removes every loaded column.
		Me.Columns = Serializer.LoadJson(Of List(Of Column))(fileName, Serializer.SerializerOptions.None)

		If Me.Columns.IsEmpty Then
			Me.ResetColumnsToDefault()
		Else
			Me.ValidateColumns()
		End If

		' Load does not rebuild the ListView headers. DisplayColumns has to be called
		' afterwards.
		Me.InjectColumnData()
	End Sub

	''' <summary>
	''' Saves the columns to the specified setting file. The <see cref="Filename" />
	''' property must already be set.
	''' </summary>
	Public Sub Save()
		If Not Me.preventSaving AndAlso Not String.IsNullOrEmpty(Me._filename) Then
			Me.Save(Me._filename)
		End If
	End Sub

	''' <summary>
	''' Saves the columns to the specified setting file.
	''' </summary>
	''' <param name="fileName">The file to save.</param>
	Public Sub Save(ByVal fileName As String)
		If fileName.IsEmpty(True) Then
			Throw New ArgumentNullException(NameOf(fileName), $"{NameOf(fileName)} is null (Nothing in Visual Basic) or empty.")
		End If

		Me.Columns.SaveAsJson(fileName, Serializer.SerializerOptions.None)
	End Sub

	''' <summary>
	''' Displays the default MessageBox with info on how to use
	''' the Column Editor.
	''' </summary>
	Public Sub ShowAbout()
		Dim result As DialogResult = MessageBox.Show($"Column Editor v{Application.ProductVersion.Substring(0, 4)}{vbCrLf}{vbCrLf}Created by Alex Sample{vbCrLf}Visit https://columneditor.example/ ?", "About", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
		If result = DialogResult.Yes Then
			Try
				Process.Start("https://columneditor.example/")
			Catch ex As Exception
				MessageBox.Show($"Could not launch browser: {ex.Message}", "About", MessageBoxButtons.OK, MessageBoxIcon.Error)
			End Try
		End If
	End Sub

	''' <summary>
	''' Displays the Column Editor dialog.
	''' </summary>
	''' <param name="parentForm">The form that owns the Column Editor form.</param>
	''' <returns>The dialog result from the form, either OK or Cancel.</returns>
	Public Function ShowDialog(ByVal parentForm As Form) As DialogResult
		' A new form is built on every call; the field keeps only the latest one.
		If Me.columnEditorForm IsNot Nothing Then
			Me.columnEditorForm.Dispose()
		End If
		Me.columnEditorForm = New ColumnEditorForm(Me)
		Return Me.columnEditorForm.ShowDialog(parentForm)
	End Function

	''' <summary>
	''' Displays the columns within the listview based on the contents of
	''' the <see cref="Columns" /> collection and their settings.
	''' </summary>
	Public Sub DisplayColumns()
		If Me._listView Is Nothing Then
			Throw New ArgumentNullException("ListView", $"Cannot display columns; the {NameOf(Me.ListView)} property is null (Nothing in Visual Basic). Set the {NameOf(Me.ListView)} property first.")
		End If

		' While this flag is set, Save() returns without writing. Width-changed events raised
		' while headers are cleared and re-added therefore cannot persist a half-built list.
		Me.preventSaving = True
		Me.ListView.BeginUpdate()
		Me.ListView.Columns.Clear()

		If Me.Columns.Count = 0 Then
			Me.ResetColumnsToDefault()
		End If

		For Each column As Column In Me.Columns

			' A column that cannot be hidden is shown even if the stored state says it is
			' hidden.
			If Not column.CanBeHidden Then
				column.Visible = True
			End If

			If column.Visible Then
				Dim colHeader As ColumnHeader = New ColumnHeader() With {
					.Name = column.Name,
					.Text = column.Text,
					.Width = column.Width.Max(4),   ' ensure the width is not zero, to prevent errors loading the columns
					.ImageKey = column.ImageKey
				}
				Me.ListView.Columns.Add(colHeader)
			End If
		Next

		Me.ListView.EndUpdate()
		Me.preventSaving = False
	End Sub

	''' <summary>
	''' Updates the column in the collection with the values from the passed column.
	''' </summary>
	''' <param name="column">The ColumnHeader to update from.</param>
	Public Sub UpdateColumn(ByVal column As ColumnHeader)
		If column IsNot Nothing Then
			For Each item As Column In Me.Columns
				' Names are compared case-insensitively using the current UI culture.
				If column.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = item.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) Then
					item.Text = column.Text
					item.Width = column.Width
					' Every width change writes the whole list to Filename.
					Me.Save()
					Exit For
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Updates the columns order in the collection with the values from
	''' the passed ColumnReorderedEventArgs object.
	''' </summary>
	''' <param name="e">A ColumnReorderedEventArgs object to update from.</param>
	Public Sub ColumnReordered(ByVal e As ColumnReorderedEventArgs)
		If e IsNot Nothing AndAlso e.Header IsNot Nothing Then
			Dim columnName As String = e.Header.Name.ToUpper
			Dim movingColumn As New Column
			Dim foundmovingColumn As Boolean

			' The matching entry is removed before the insert. NewDisplayIndex is therefore
			' applied to the list without the moved column.
			For i As Integer = Me.Columns.Count - 1 To 0 Step -1
				If Me.Columns(i).Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = columnName Then
					' The moved entry is a shallow copy of the removed one. Any other
					' reference to the old object is no longer part of Columns.
					movingColumn = DirectCast(Me.Columns(i).Clone(), Column)
					Me.Columns.RemoveAt(i)
					foundmovingColumn = True
					Exit For
				End If
			Next
			If foundmovingColumn Then
				' NewDisplayIndex counts visible headers, while Columns also holds hidden
				' entries, so it is mapped to a position in the full list.
				Me.Columns.Insert(Me.FullIndexFromDisplayIndex(e.NewDisplayIndex), movingColumn)
				Me.Save()
			End If
		End If
	End Sub

	''' <summary>
	''' Gets a visible column by name.
	''' </summary>
	Public Function GetColumnByName(ByVal name As String) As Column
		' Hidden columns are skipped, so a hidden name returns Nothing just like an unknown
		' one. A Nothing name throws here.
		name = name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture)
		For Each Item As Column In Me.Columns
			If Item.Visible AndAlso Item.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = name Then
				Return Item
			End If
		Next

		Return Nothing
	End Function

	''' <summary>
	''' Resets the <see cref="Columns" /> collection back to its default state.
	''' </summary>
	Public Sub ResetColumnsToDefault()
		' The capacity is only used when Columns is Nothing. With 5 defaults it is 5; with
		' none it is 16.
		Dim capacity As Integer = 16
		If Me.DefaultColumns IsNot Nothing AndAlso Me.DefaultColumns.Count > 0 Then
			capacity = Me.DefaultColumns.Count
		End If

		If Me.Columns Is Nothing Then
			Me.Columns = New List(Of Column)(capacity)
		Else
			Me.Columns.Clear()
		End If

		For Each column As Column In Me.DefaultColumns
			' Each entry is cloned so that edits to Columns never change DefaultColumns.
			Dim clone = DirectCast(column.Clone(), Column)
			Me.Columns.Add(clone)
		Next
	End Sub

	''' <summary>
	''' Populates <see cref="DefaultColumns" /> from the <see cref="ListView" />.
	''' </summary>
	Public Sub PopulateDefaultColumnsFromListView()
		Dim counter As Integer
		For Each column As ColumnHeader In Me.ListView.Columns
			' Only the first header is created with canBeHidden False, so it is always
			' displayed. Each call appends, so calling this twice duplicates every default.
			Me.DefaultColumns.Add(New Column(column.Name, column.Text, Nothing, column.Width, True, counter > 0, ""))
			counter += 1
		Next
	End Sub

#Region "Private Methods"

	''' <summary>
	''' Converts an index among visible columns to an index within <see cref="Columns" />.
	''' </summary>
	Private Function FullIndexFromDisplayIndex(ByVal displayIndex As Integer) As Integer
		Dim visibleCount As Integer
		For i As Integer = 0 To Me.Columns.Count - 1
			If Me.Columns(i).Visible Then
				If visibleCount = displayIndex Then
					Return i
				End If
				visibleCount += 1
			End If
		Next

		Return Me.Columns.Count
	End Function

	''' <summary>
	''' Adds custom data to the columns that were created by scanning the listview.
	''' </summary>
	Private Sub InjectColumnData()
		For Each column As Column In Me.Columns
			Me.SetColumnData(column)
		Next
	End Sub

	''' <summary>
	''' Sets the column data for individual columns.
	''' </summary>
	Private Sub SetColumnData(ByVal column As Column)
		For Each defaultColumn As Column In Me.DefaultColumns
			If defaultColumn.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = column.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) Then
				' Only Text and ImageKey come from the default. Width, Visible and Group keep
				' their loaded values.
				column.Text = defaultColumn.Text
				column.ImageKey = defaultColumn.ImageKey
				Exit For
			End If
		Next
	End Sub

	''' <summary>
	''' Adds missing columns, and removes columns that are outside of range.
	''' </summary>
	Private Sub ValidateColumns()
		' remove undefined columns
		For i As Integer = Me.Columns.Count - 1 To 0 Step -1
			Dim column As Column = Me.Columns(i)
			If Not Me.ColumnExistsInDefaultColumns(column.Name) Then
				Me.Columns.RemoveAt(i)
			End If
		Next
		' add columns that have been added to the default list since the last save
		For i As Integer = 0 To Me.DefaultColumns.Count - 1
			Dim defaultColumn As Column = Me.DefaultColumns(i)
			If Not Me.ColumnExists(defaultColumn.Name) Then
				Dim column As Column = DirectCast(defaultColumn.Clone(), Column)
				Me.Columns.Add(column)
			End If
		Next
	End Sub

	''' <summary>
	''' Determines if the column exists within the <see cref="Columns" /> collection.
	''' </summary>
	''' <param name="columnName">The name of the column.</param>
	Private Function ColumnExists(ByVal columnName As String) As Boolean
		For Each column In Me.Columns
			If column.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = columnName.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) Then
				Return True
			End If
		Next

		Return False
	End Function

	''' <summary>
	''' Determines if the column exists within the <see cref="DefaultColumns" /> collection.
	''' </summary>
	''' <param name="columnName">The name of the column.</param>
	Private Function ColumnExistsInDefaultColumns(ByVal columnName As String) As Boolean
		For Each defaultColumn In Me.DefaultColumns
			If defaultColumn.Name.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = columnName.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) Then
				Return True
			End If
		Next

		Return False
	End Function

#End Region

#End Region

#Region "IDisposable Support"

	Private disposedValue As Boolean

	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposedValue AndAlso disposing Then
			' Only the handlers recorded by the flags are removed.
			If Me._listView.IsAvailable Then
				If Me._handlersAddedColumnWidthChanged Then
					RemoveHandler Me._listView.ColumnWidthChanged, AddressOf Me.ColumnWidthChangedEvent
				End If
				If Me._handlersAddedColumnReordered Then
					RemoveHandler Me._listView.ColumnReordered, AddressOf Me.ColumnReorderedEvent
				End If
			End If
			If Me.columnEditorForm IsNot Nothing Then
				Me.columnEditorForm.Dispose()
				Me.columnEditorForm = Nothing
			End If
		End If

		' The object is marked disposed even when disposing is False.
		Me.disposedValue = True
	End Sub

	Public Sub Dispose() Implements IDisposable.Dispose
		Me.Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

#End Region

#Region "Column Class"

	''' <summary>
	''' Represents a column in the ListView.
	''' </summary>
	<Serializable>
	<System.Xml.Serialization.XmlType("VellaZa.Framework.ColumnEditor.Column")>
	Public Class Column
		Implements ICloneable, IComparable

#Region "Properties"

		<Category("Behavior")>
		<DefaultValue("")>
		<Description("The name of the column.")>
		<Browsable(True)>
		<System.Xml.Serialization.XmlAttribute>
		Public Property Name() As String
			Get
				Return Me._Name
			End Get
			Set
				Me._Name = Value
			End Set
		End Property

		Private _Name As String

		<Category("Behavior")>
		<DefaultValue(80)>
		<Description("The width of the column, in pixels.")>
		<Browsable(True)>
		<System.Xml.Serialization.XmlAttribute>
		Public Property Width() As Integer
			Get
				Return Me._Width
			End Get
			Set
				Me._Width = Value
			End Set
		End Property

		Private _Width As Integer = 80

		<Category("Appearance")>
		<DefaultValue(True)>
		<Description("Denotes whether the column is visible or not.")>
		<Browsable(True)>
		<System.Xml.Serialization.XmlAttribute>
		Public Property Visible() As Boolean
			Get
				Return Me._Visible
			End Get
			Set
				Me._Visible = Value
			End Set
		End Property

		Private _Visible As Boolean = True

		''' <summary>
		''' ImageKey is not stored in the file. InjectColumnData copies it back from the
		''' matching default.
		''' </summary>
		<Category("Behavior")>
		<DefaultValue("")>
		<Description("The key of the image to display in the column.")>
		<Browsable(True)>
		<System.Xml.Serialization.XmlIgnore>
		<JsonIgnore>
		Public Property ImageKey() As String
			Get
				Return Me._ImageKey
			End Get
			Set
				Me._ImageKey = Value
			End Set
		End Property

		Private _ImageKey As String = ""

		''' <summary>
		''' Group has no JsonIgnore, so it is saved and loaded with Name, Width and Visible.
		''' </summary>
		<Category("Behavior")>
		<DefaultValue("")>
		<Description("The Group within the ColumnEditor the Column is displayed within.")>
		<Browsable(True)>
		Public Property Group() As String
			Get
				Return Me._Group
			End Get
			Set
				Me._Group = Value
			End Set
		End Property

		Private _Group As String = ""

#End Region

#Region "Fields"

		''' <summary>
		''' Text, Description and CanBeHidden are not written to the settings file. After Load,
		''' Text is refilled from DefaultColumns. Description and CanBeHidden keep their field
		''' defaults.
		''' </summary>
		<System.Xml.Serialization.XmlIgnore>
		<JsonIgnore>
		Public Text As String = ""

		<System.Xml.Serialization.XmlIgnore>
		<JsonIgnore>
		Public Description As String = ""

		<System.Xml.Serialization.XmlIgnore>
		<JsonIgnore>
		Public CanBeHidden As Boolean = True

#End Region

#Region "Constructors"

		''' <summary>Initializes a new instance of the Column class.</summary>
		Public Sub New()
		End Sub

		''' <summary>Initializes a new instance of the Column class.</summary>
		Public Sub New(name As String, canBeHidden As Boolean)
			Me.Name = name
			Me.CanBeHidden = canBeHidden
			' This overload sets no Visible, and the default is True. The check only matters
			' if Visible is changed before this line.
			If Not canBeHidden Then
				Me.Visible = True
			End If
		End Sub

		''' <summary>Initializes a new instance of the Column class.</summary>
		Public Sub New(name As String, text As String, group As String, canBeHidden As Boolean)
			Me.Name = name
			Me.Text = text
			Me.Group = group
			Me.CanBeHidden = canBeHidden
			If Not canBeHidden Then
				Me.Visible = True
			End If
		End Sub

           ''' <summary>Initializes a new instance of the Column class.</summary>
           Public Sub New(name As String, text As String, group As String, width As Integer, canBeHidden As Boolean)
               Me.Name = name
               Me.Text = text
               Me.Group = group
               Me.Width = width
               Me.CanBeHidden = canBeHidden
               If Not canBeHidden Then
                   Me.Visible = True
               End If
           End Sub

		''' <summary>Initializes a new instance of the Column class.</summary>
		Public Sub New(name As String, text As String, group As String, width As Integer, visible As Boolean, canBeHidden As Boolean)
			Me.Name = name
			Me.Text = text
			Me.Group = group
			Me.Width = width
			Me.Visible = visible
			Me.CanBeHidden = canBeHidden
			' A column that cannot be hidden ends up visible, whatever value is passed for
			' visible.
			If Not canBeHidden Then
				Me.Visible = True
			End If
		End Sub

		''' <summary>Initializes a new instance of the Column class.</summary>
		Public Sub New(name As String, text As String, group As String, width As Integer, visible As Boolean, canBeHidden As Boolean, description As String)
			Me.Name = name
			Me.Text = text
			Me.Group = group
			Me.Width = width
			Me.Visible = visible
			Me.CanBeHidden = canBeHidden
			Me.Description = description
			If Not canBeHidden Then
				Me.Visible = True
			End If
		End Sub

#End Region

#Region "Methods"

		''' <summary>
		''' Copies the column.
		''' </summary>
		''' <returns>A shallow copy of the column.</returns>
		Public Function Clone() As Object Implements ICloneable.Clone
			' The copy is shallow, but every member is a String, Integer or Boolean, so a
			' change to a clone's members never touches the source.
			Return DirectCast(Me.MemberwiseClone(), Column)
		End Function

		''' <summary>
		''' Columns are ordered by Text. Passing anything other than a Column throws
		''' InvalidCastException.
		''' </summary>
		Public Function CompareTo(obj As Object) As Integer Implements IComparable.CompareTo
			Dim otherColumn As Column = DirectCast(obj, Column)

			If otherColumn.Text = Me.Text Then
				Return 0
			ElseIf otherColumn.Text < Me.Text Then
				Return 1
			Else
				Return -1
			End If
		End Function

		Public Overrides Function ToString() As String
			' Returns an empty string instead of Text when Text is empty.
			If Not Me.Text.IsNotEmpty Then Return ""

			Return Me.Text
		End Function

#End Region

	End Class

#End Region

End Class
