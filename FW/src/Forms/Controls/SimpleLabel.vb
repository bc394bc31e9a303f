Imports System.ComponentModel
Imports FW.Forms.Controls.PopupContainers

Namespace Forms.Controls

    ''' <summary>
    ''' A label with an optional one pixel border. As a swatch picker it shows SwatchColor in a box
    ''' at its left, and a click opens a colour palette below it; the chosen colour becomes
    ''' SwatchColor and is passed on through ColorSelected.
    ''' </summary>
    <DefaultEvent("ColorSelected")>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.SimpleLabel")>
    Public Class SimpleLabel
        Inherits Label

        Private _borderColor As Color = Color.Empty
        ''' <summary>
        ''' When True, the setter also pads the text clear of the swatch box, OnPaint draws the box,
        ''' and OnClick opens the palette; when False, the control paints and clicks like a plain
        ''' label with an optional border.
        ''' </summary>
        Private _swatchPicker As Boolean
        Private _swatchColor As Color = Color.Empty
        Private _swatchDefaultColor As Color = Color.Empty

        Public Event ColorSelected(ByVal sender As Object, ByVal e As ColorPickerContainer.ColorSelectedEventArgs)

        Public Sub New()
            SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>
        ''' The colour of the border; Empty draws none.
        ''' </summary>
        <Category("Appearance"), DefaultValue(GetType(Color), ""), Description("")>
        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value
                Invalidate()
            End Set
        End Property

        <Category("Behavior"), DefaultValue(False), Description("Shows SwatchColor and lets a click pick a new colour.")>
        Public Property SwatchPicker As Boolean
            Get
                Return _swatchPicker
            End Get
            Set(value As Boolean)
                _swatchPicker = value
                ' The left padding is the swatch width plus 4 pixels, so the text starts just
                ' right of the box. For example, at Height 23 the swatch is 15 wide and the
                ' padding is 19. The value is computed from the height at the moment this property
                ' is set.
                Padding = If(value, New Padding(SwatchWidth + 4, 0, 0, 0), Padding.Empty)
                Invalidate()
            End Set
        End Property

        <Category("Appearance"), DefaultValue(GetType(Color), ""), Description("")>
        Public Property SwatchColor As Color
            Get
                Return _swatchColor
            End Get
            Set(value As Color)
                _swatchColor = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The colour the palette's Default button picks; Empty hides that button.
        ''' </summary>
        <Category("Behavior"), DefaultValue(GetType(Color), ""), Description("")>
        Public Property SwatchDefaultColor As Color
            Get
                Return _swatchDefaultColor
            End Get
            Set(value As Color)
                _swatchDefaultColor = value
            End Set
        End Property

        Private ReadOnly Property SwatchWidth As Integer
            Get
                ' Height minus 8 leaves a 4-pixel margin above and below the box. The floor of 8
                ' keeps a visible box on very short labels; for example, Height 12 still gives 8.
                Return System.Math.Max(8, Height - 8)
            End Get
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If _swatchPicker Then
                ' The box starts at (4, 4). It is Height - 9 tall because DrawRectangle below
                ' paints one pixel past the rectangle's bottom edge. At Height 23 this gives (4,
                ' 4, 15, 14), and the outline ends at y = 18, leaving 4 pixels below.
                Dim r As New Rectangle(4, 4, SwatchWidth, Height - 9)
                If _swatchColor.IsEmpty Then
                    ' An Empty SwatchColor shows a greyed mixed-state check glyph instead of a
                    ' fill, so "no colour" is visibly different from any real colour.
                    ControlPaint.DrawMixedCheckBox(e.Graphics, r, ButtonState.Flat Or ButtonState.Inactive)
                Else
                    Using b As New SolidBrush(_swatchColor)
                        e.Graphics.FillRectangle(b, r)
                    End Using
                End If
                e.Graphics.DrawRectangle(SystemPens.ControlDark, r)
            End If
            ' The border is drawn last so it lies over both the label text and the swatch.
            If Not _borderColor.IsEmpty Then ControlPaint.DrawBorder(e.Graphics, ClientRectangle, _borderColor, ButtonBorderStyle.Solid)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If _swatchPicker AndAlso Enabled Then
                ' A new palette and popup are built on every click, seeded with the current and
                ' default colours.
                Dim container As New ColorPickerContainer(_swatchColor, _swatchDefaultColor)
                ' This handler is attached once per popup and is detached again in
                ' Container_ColorSelected.
                AddHandler container.ColorSelected, AddressOf Container_ColorSelected
                Dim p As New Popup(Me, container)
                p.Show(FindForm(), Popup.PopupPosition.Bottom)
            End If
        End Sub

        Private Sub Container_ColorSelected(sender As Object, e As ColorPickerContainer.ColorSelectedEventArgs)
            ' Only the first selection from a given palette reaches this label, because the
            ' handler detaches itself here.
            RemoveHandler DirectCast(sender, ColorPickerContainer).ColorSelected, AddressOf Container_ColorSelected
            ' Assigning through the property repaints the swatch before ColorSelected listeners
            ' run. The event passes on the container's own arguments, with this label as the
            ' sender.
            SwatchColor = e.NewColor
            RaiseEvent ColorSelected(Me, e)
        End Sub

    End Class

End Namespace
