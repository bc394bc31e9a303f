' Draws a scrollable vertical list of text rows, each with its own text, height, colours and
' layout rectangle. RecalculateLayout stacks the rows and sets the scroll extent. OnPaint then
' draws each row at its stored rectangle, shifted by the scroll position. Adding, removing or
' clearing neither lays out nor repaints, so bulk changes go between BeginUpdate and EndUpdate.
Imports System.Collections.ObjectModel
Imports System.ComponentModel

Namespace Forms.Controls.Metro
Partial Public Class MetroListView

	Public Class MetroListViewItem
		Private _text As String = ""
		<Category("")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue("")>
		Public Property Text As String
			Get
				Return _text
			End Get
			Set(ByVal value As String)
				_text = value
			End Set
		End Property

		Private _backColor As Color = Color.Transparent
		<Category("")>
		<Description("")>
		<Browsable(True)>
		Public Property BackColor As Color
			Get
				Return _backColor
			End Get
			Set(ByVal value As Color)
				_backColor = value
				' The old brush is disposed only after its replacement exists, and never when it
				' is the shared Brushes.Transparent instance the field starts as.
				Dim oldBrush As SolidBrush = _backColorBrush
				_backColorBrush = New SolidBrush(_backColor)
				If oldBrush IsNot Nothing AndAlso oldBrush IsNot Brushes.Transparent Then oldBrush.Dispose()
			End Set
		End Property

		''' <summary>
		''' Starts as the shared transparent brush so a row whose BackColor was never set still
		''' fills; OnPaint reads this field directly.
		''' </summary>
		Protected Friend _backColorBrush As SolidBrush = CType(Brushes.Transparent, SolidBrush)
		''' <summary>
		''' The default comes from whichever theme is active when the item is constructed.
		''' </summary>
		Private _foreColor As Color = MetroBackend.ActiveTheme.Colors.AccentDark
		<Category("")>
		<Description("")>
		<Browsable(True)>
		Public Property ForeColor As Color
			Get
				Return _foreColor
			End Get
			Set(ByVal value As Color)
				_foreColor = value
			End Set
		End Property

		Private _height As Integer = 14
		<Category("")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(14)>
		Public Property Height As Integer
			Get
				Return _height
			End Get
			Set(ByVal value As Integer)
				_height = value
			End Set
		End Property

		''' <summary>
		''' Stays empty until RecalculateLayout runs, so a newly added row has no area to draw into
		''' before then.
		''' </summary>
		Protected Friend _displayRectangle As Rectangle
		<Category("")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(GetType(Rectangle), "0,0,0,0")>
		Public Property DisplayRectangle As Rectangle
			Get
				Return _displayRectangle
			End Get
			Set(ByVal value As Rectangle)
				_displayRectangle = value
			End Set
		End Property


		Public Sub New(ByVal text As String)
			Me.text = text
		End Sub

	End Class


	Private _items As List(Of MetroListViewItem)


	Public Sub New()
		InitializeComponent()
		SetStyle(
			ControlStyles.AllPaintingInWmPaint Or
			ControlStyles.OptimizedDoubleBuffer _
			Or ControlStyles.ResizeRedraw _
			Or ControlStyles.SupportsTransparentBackColor _
			Or ControlStyles.UserPaint _
			Or ControlStyles.Selectable,
			True)
		_items = New List(Of MetroListViewItem)()
	End Sub

	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

		' While frozen between BeginUpdate and EndUpdate nothing is drawn, not even the
		' background.
		If _isFrozen Then Return
		e.Graphics.Clear(BackColor)
		' AutoScrollPosition is negative once scrolled, so this moves the rows up into view.
		e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)

		For Each item As MetroListViewItem In _items
			e.Graphics.FillRectangle(item._backColorBrush, item.DisplayRectangle)
			If item.Text.IsNotEmpty() Then
				TextRenderer.DrawText(e.Graphics, item.Text, Font, item._displayRectangle, item.ForeColor)
			End If
		Next
		MyBase.OnPaint(e)
	End Sub

	Private Sub MetroListView_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Me.MouseMove
		For iLoopVariable = 0 To Items.Count - 1
		Next
	End Sub

	<Category("")>
	<Description("")>
	<Browsable(True)>
	Public ReadOnly Property Items As ReadOnlyCollection(Of MetroListViewItem)
		Get
			Return _items.AsReadOnly()
		End Get
	End Property

	Private _isFrozen As Boolean
	<Browsable(False)>
	Public ReadOnly Property IsFrozen As Boolean
		Get
			Return _isFrozen
		End Get
	End Property

	Public Sub BeginUpdate()
		_isFrozen = True
	End Sub

	Public Sub EndUpdate()
		_isFrozen = False
		RecalculateLayout()
		Invalidate()
	End Sub

	Public Function AddItem(ByVal text As String) As MetroListViewItem
		Dim item = New MetroListViewItem(text)
		_items.Add(item)
		Return item
	End Function

	Public Function RemoveItem(ByVal item As MetroListViewItem) As Boolean
		Return If(Not _items.Contains(item), False, _items.Remove(item))
	End Function

	Public Sub ClearItems()
		_items.Clear()
	End Sub

	Public Sub RecalculateLayout()
		Dim yOffset = 0
		For Each item As MetroListViewItem In _items
			' Each row spans the width and its own height less one pixel, and the next starts
			' where this rectangle ends: two rows of height 14 sit at y 0 and y 13, each 13 high,
			' totalling 26.
			item._displayRectangle = New Rectangle(0, yOffset, Width - 1, item.Height - 1)
			Console.WriteLine(item._displayRectangle.ToString())
			yOffset += item._displayRectangle.Height
		Next
		' The summed height becomes the scroll extent, so scrolling reaches every row once they
		' outgrow the control.
		AutoScrollMinSize = New Size([Width], yOffset)
	End Sub
End Class
End Namespace
