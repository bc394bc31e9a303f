Imports System.ComponentModel
Imports System.Drawing.Imaging

Namespace Forms.Controls

    ''' <summary>
    ''' A scrollable picture box: the image is drawn at its own size, centred while it fits, and
    ''' with AllowPanning it can be dragged around with the left mouse button.
    ''' </summary>
    <DefaultProperty("Image")>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.PictureBoxEx")>
    Public Class PictureBoxEx
        Inherits Panel

        Private _image As Image
        Private _allowPanning As Boolean
        Private _panning As Boolean
        Private _panStart As Point
        Private _panScrollStart As Point

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        <Category("Appearance"), DefaultValue(GetType(Image), Nothing), Description("")>
        Public Property Image As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
                AutoScrollMinSize = If(_image Is Nothing, Size.Empty, _image.Size)
                AutoScrollPosition = Point.Empty
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Lets the user drag the image with the left mouse button when it is larger than the box.
        ''' </summary>
        <Category("Behavior"), DefaultValue(False), Description("")>
        Public Property AllowPanning As Boolean
            Get
                Return _allowPanning
            End Get
            Set(value As Boolean)
                _allowPanning = value
            End Set
        End Property

        ''' <summary>
        ''' Removes the image; the image itself is left to its owner.
        ''' </summary>
        Public Sub Clear()
            Image = Nothing
        End Sub

        ''' <summary>
        ''' Image attributes that scale the colour saturation: 0 gives grey, 1 the original colours
        ''' and values above 1 stronger colours.
        ''' </summary>
        Public Shared Function GetSaturationImageAttributes(saturation As Single) As ImageAttributes
            ' Luminance weights for linear RGB.
            Const rw As Single = 0.3086F, gw As Single = 0.6094F, bw As Single = 0.082F
            Dim s As Single = saturation
            Dim matrix As New ColorMatrix(New Single()() {
                New Single() {(1 - s) * rw + s, (1 - s) * rw, (1 - s) * rw, 0, 0},
                New Single() {(1 - s) * gw, (1 - s) * gw + s, (1 - s) * gw, 0, 0},
                New Single() {(1 - s) * bw, (1 - s) * bw, (1 - s) * bw + s, 0, 0},
                New Single() {0, 0, 0, 1, 0},
                New Single() {0, 0, 0, 0, 1}})
            Dim attributes As New ImageAttributes()
            attributes.SetColorMatrix(matrix)
            Return attributes
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            If _image IsNot Nothing Then
                Dim x As Integer = If(_image.Width < ClientSize.Width, (ClientSize.Width - _image.Width) \ 2, AutoScrollPosition.X)
                Dim y As Integer = If(_image.Height < ClientSize.Height, (ClientSize.Height - _image.Height) \ 2, AutoScrollPosition.Y)
                e.Graphics.DrawImage(_image, x, y, _image.Width, _image.Height)
            End If
            MyBase.OnPaint(e)
        End Sub

        Protected Overrides Sub OnScroll(se As ScrollEventArgs)
            MyBase.OnScroll(se)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            If _allowPanning AndAlso _image IsNot Nothing AndAlso e.Button = MouseButtons.Left Then
                _panning = True
                _panStart = e.Location
                _panScrollStart = New Point(-AutoScrollPosition.X, -AutoScrollPosition.Y)
                Cursor = Cursors.SizeAll
            End If
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _panning Then
                AutoScrollPosition = New Point(_panScrollStart.X - (e.X - _panStart.X), _panScrollStart.Y - (e.Y - _panStart.Y))
                Invalidate()
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _panning Then
                _panning = False
                Cursor = Cursors.Default
            End If
        End Sub

    End Class

End Namespace
