Imports System.ComponentModel

Namespace Forms.Controls.PopupContainers

    ''' <summary>
    ''' A popup palette of colours: a row of greys and rows of hues at several shades, built with
    ''' <see cref="ColorHandler"/>. Clicking a colour raises ColorSelected and closes the popup;
    ''' "Default" picks the default colour and "More..." opens the system colour dialog.
    ''' </summary>
    <ToolboxItem(False), DefaultEvent("ColorSelected")>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.PopupContainers.ColorPickerContainer")>
    Public Class ColorPickerContainer
        Inherits BaseContainer

        ''' <summary>
        ''' With SwatchGap each swatch takes a pitch of 17 pixels across and down.
        ''' </summary>
        Private Const SwatchSize As Integer = 14
        Private Const SwatchGap As Integer = 3
        Private Const Columns As Integer = 12
        Private Const EdgeMargin As Integer = 6

        ''' <summary>
        ''' Each swatch's rectangle paired with its colour, in painting order; the list index is
        ''' what _hoverIndex and SwatchAt use.
        ''' </summary>
        Private ReadOnly _swatches As New List(Of Tuple(Of Rectangle, Color))
        ''' <summary>
        ''' Marks the selected swatch when painting and is passed as OldColor in every ColorSelected
        ''' event.
        ''' </summary>
        Private ReadOnly _currentColor As Color
        Private ReadOnly _defaultColor As Color
        ''' <summary>
        ''' -1 means the pointer is over no swatch.
        ''' </summary>
        Private _hoverIndex As Integer = -1
        Private WithEvents cmdDefault As System.Windows.Forms.Button
        Private WithEvents cmdMore As System.Windows.Forms.Button

        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.PopupContainers.ColorPickerContainer.ColorSelectedEventArgs")>
        Public Class ColorSelectedEventArgs
            Inherits EventArgs

            Public Sub New(oldColor As Color, newColor As Color)
                Me.OldColor = oldColor
                Me.NewColor = newColor
            End Sub

            Public ReadOnly Property OldColor As Color
            Public ReadOnly Property NewColor As Color
        End Class

        ''' <summary>
        ''' Raised by a swatch click, by Default, or by OK in the More... dialog.
        ''' </summary>
        Public Event ColorSelected(ByVal sender As Object, ByVal e As ColorSelectedEventArgs)

        Public Sub New()
            ' Both colours Empty: no swatch is marked and the Default button is hidden.
            Me.New(Color.Empty, Color.Empty)
        End Sub

        ''' <param name="currentColor">The colour marked as selected.</param>
        ''' <param name="defaultColor">The colour the Default button picks; Empty hides the button.</param>
        Public Sub New(currentColor As Color, defaultColor As Color)
            MyBase.New()
            _currentColor = currentColor
            _defaultColor = defaultColor
            DisplayGradient = False
            BackColor = SystemColors.Window
            BuildPalette()
            ' Rows are rounded up; the 72 swatches from BuildPalette give 6 rows.
            Dim rows As Integer = (_swatches.Count + Columns - 1) \ Columns
            ' 6*2 + 12*17 - 3 = 213 pixels wide, dropping the gap after the last column.
            Dim width As Integer = EdgeMargin * 2 + Columns * (SwatchSize + SwatchGap) - SwatchGap
            ' Buttons start 3 pixels below the grid: 6 + 6*17 + 3 = 111.
            Dim top As Integer = EdgeMargin + rows * (SwatchSize + SwatchGap) + 3
            cmdDefault = New System.Windows.Forms.Button With {.Text = "Default", .Location = New Point(EdgeMargin, top), .Size = New Size(70, 23), .Visible = Not defaultColor.IsEmpty}
            ' Placed flush with the right margin: 213 - 6 - 70 = 137.
            cmdMore = New System.Windows.Forms.Button With {.Text = "More...", .Location = New Point(width - EdgeMargin - 70, top), .Size = New Size(70, 23)}
            Controls.Add(cmdDefault)
            Controls.Add(cmdMore)
            ' Height is 111 + 23 + 6 = 140, leaving a bottom margin under the buttons.
            Size = New Size(width, top + 23 + EdgeMargin)
        End Sub

        Private Sub BuildPalette()
            Dim colours As New List(Of Color)
            ' A row of greys from white to black.
            For i As Integer = 0 To Columns - 1
                ' Multiplication runs before integer division, so i=1 gives 255 - 23 = 232 and
                ' i=11 gives exactly 0.
                Dim v As Integer = 255 - i * 255 \ (Columns - 1)
                colours.Add(Color.FromArgb(v, v, v))
            Next
            ' Rows of hues: pale, light, full, dark and darkest.
            Dim shades As Integer()() = {New Integer() {60, 255}, New Integer() {130, 255}, New Integer() {255, 255}, New Integer() {255, 190}, New Integer() {255, 120}}
            ' Each pair supplies the second and third HSV components for one row of 12 hues.
            For Each shade As Integer() In shades
                For i As Integer = 0 To Columns - 1
                    ' The first component steps by i*255\12: 0, 21, 42 up to 233 for i=11.
                    colours.Add(ColorHandler.HSVtoColor(New ColorHandler.HSV(i * 255 \ Columns, shade(0), shade(1))))
                Next
            Next
            For i As Integer = 0 To colours.Count - 1
                ' Row-major grid: swatch 13 lands in column 1, row 1, at (23, 23).
                Dim x As Integer = EdgeMargin + (i Mod Columns) * (SwatchSize + SwatchGap)
                Dim y As Integer = EdgeMargin + (i \ Columns) * (SwatchSize + SwatchGap)
                _swatches.Add(Tuple.Create(New Rectangle(x, y, SwatchSize, SwatchSize), colours(i)))
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i As Integer = 0 To _swatches.Count - 1
                Dim r As Rectangle = _swatches(i).Item1
                Using b As New SolidBrush(_swatches(i).Item2)
                    e.Graphics.FillRectangle(b, r)
                End Using
                ' ToArgb compares the colour values rather than names; an Empty current colour
                ' marks no swatch.
                Dim selected As Boolean = _swatches(i).Item2.ToArgb() = _currentColor.ToArgb() AndAlso Not _currentColor.IsEmpty
                ' The border lies one pixel outside the swatch, drawn in Highlight when hovered or
                ' selected.
                e.Graphics.DrawRectangle(If(i = _hoverIndex OrElse selected, SystemPens.Highlight, SystemPens.ControlDark), r.X - 1, r.Y - 1, r.Width + 1, r.Height + 1)
            Next
        End Sub

        ''' <summary>
        ''' Points in the gaps between swatches give -1.
        ''' </summary>
        Private Function SwatchAt(p As Point) As Integer
            For i As Integer = 0 To _swatches.Count - 1
                If _swatches(i).Item1.Contains(p) Then Return i
            Next
            Return -1
        End Function

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim index As Integer = SwatchAt(e.Location)
            ' Repainting only when the hovered swatch changes avoids a redraw on every mouse move.
            If index <> _hoverIndex Then
                _hoverIndex = index
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            Dim index As Integer = SwatchAt(e.Location)
            ' Only a left click on a swatch selects; clicks in gaps or with other buttons do
            ' nothing.
            If index >= 0 AndAlso e.Button = MouseButtons.Left Then SelectColor(_swatches(index).Item2)
        End Sub

        Private Sub cmdDefault_Click(sender As Object, e As EventArgs) Handles cmdDefault.Click
            SelectColor(_defaultColor)
        End Sub

        ''' <summary>
        ''' The popup is closed first, so the colour dialog does not close it by taking the focus.
        ''' </summary>
        Private Sub cmdMore_Click(sender As Object, e As EventArgs) Handles cmdMore.Click
            ' The owner is read before Close, so the dialog gets the popup form's owner as its
            ' parent.
            Dim owner As IWin32Window = If(ParentForm IsNot Nothing, ParentForm.Owner, Nothing)
            Close()
            ' The dialog opens on the current colour, or on white when none is set.
            Using dialog As New ColorDialog With {.FullOpen = True, .Color = If(_currentColor.IsEmpty, Color.White, _currentColor)}
                If dialog.ShowDialog(owner) = DialogResult.OK Then
                    ' Cancelling raises nothing; the popup is closed either way.
                    RaiseEvent ColorSelected(Me, New ColorSelectedEventArgs(_currentColor, dialog.Color))
                End If
            End Using
        End Sub

        Private Sub SelectColor(colour As Color)
            ' The event is raised before Close, so handlers run while the popup is still open.
            RaiseEvent ColorSelected(Me, New ColorSelectedEventArgs(_currentColor, colour))
            Close()
        End Sub

    End Class

End Namespace
