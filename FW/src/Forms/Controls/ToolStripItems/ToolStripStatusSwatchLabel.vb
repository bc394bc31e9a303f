' A status-strip label that paints itself as a coloured swatch with a bevelled border. Setting
' BackColor replaces a cached SolidBrush that OnPaint fills with. Dispose releases that brush.
Imports System.ComponentModel

Namespace Forms.Controls.ToolStripItems
<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.ToolStripItems.ToolStripStatusSwatchLabel")>
<DefaultProperty("BackColor")>
Public Class ToolStripStatusSwatchLabel
    Inherits System.Windows.Forms.ToolStripLabel

    ' Constructors
    Public Sub New()
        _backColor = SystemColors.Control
        ' The brush is created here so OnPaint has one before BackColor is ever set.
        _backBrush = New SolidBrush(SystemColors.Control)

    End Sub

    <Category("")> _
    <Description("")> _
    <Browsable(True)> _
    <DefaultValue(GetType(Color), "Control")> _
    Public Overrides Property BackColor() As Color
        Get
            Return _backColor
        End Get
        Set(ByVal value As Color)
            MyBase.BackColor = value
            _backColor = value
            ' The old brush is released before a new one replaces it, so its GDI handle is not
            ' left open.
            If _backBrush IsNot Nothing Then _backBrush.Dispose()
            _backBrush = New SolidBrush(_backColor)
            ' Invalidate triggers a repaint with the new brush.
            Invalidate()
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso _backBrush IsNot Nothing Then
            _backBrush.Dispose()
            ' Clearing the field makes the setter's Nothing check skip the brush that was already
            ' released.
            _backBrush = Nothing
        End If
        MyBase.Dispose(disposing)
    End Sub


    ''' <summary>
    ''' MyBase.OnPaint is not called, so only the swatch and its border are drawn, not the label's
    ''' text.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' With a 40x20 item: width 39 and height 18. The fill is 38x17 at (1,1), inside the border
        ' lines.
        Dim width As Integer = Me.Width - 1
        Dim height As Integer = Me.Height - 2

        ' Paint background
        e.Graphics.FillRectangle(_backBrush, 1, 1, width - 1, height - 1)

        ' Paint border
        e.Graphics.DrawLine(Pens.Black, 0, 0, 0, height)
        e.Graphics.DrawLine(Pens.Black, 0, 0, width, 0)
        ' Black top and left lines with white right and bottom lines give the swatch a sunken
        ' edge.
        e.Graphics.DrawLine(Pens.White, width, 0, width, height)
        e.Graphics.DrawLine(Pens.White, 0, height, width, height)
    End Sub

    ' Fields
    Private _backColor As Color
    Private _backBrush As SolidBrush
End Class
End Namespace
