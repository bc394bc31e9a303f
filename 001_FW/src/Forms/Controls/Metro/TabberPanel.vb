Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms.Design

Imports FW.ExtensionMethods


Namespace Forms.Controls.Metro

    ''' <summary>
    ''' A panel control in Forms.Controls.Metro.
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.TabberPanel")>
    Partial Public Class TabberPanel : Inherits Panel

#Region "Inheritor Code"

        ''' <summary>
        ''' Enumerates image layouts with proper backend control naming.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.TabberPanel.ImageLayouts")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ImageLayouts As Integer
            ''' <summary>
            ''' Layout with image drawn along top left corner.
            ''' </summary>
            TopLeft = 0

            ''' <summary>
            ''' Layout with image drawn along top right corner.
            ''' </summary>
            TopRight = 1

            ''' <summary>
            ''' Layout with image drawn along the centre.
            ''' </summary>
            MiddleCentre = 2

            ''' <summary>
            ''' Layout with image drawn along bottom right corner.
            ''' </summary>
            BottomRight = 3
        End Enum

#End Region

        Friend WithEvents Subscription As MetroBackend.Subscription

        ''' <summary>
        ''' A Form that contains this control.
        ''' </summary>
        Private metroForm As MetroForm

        ''' <summary>
        ''' The value for the <see cref="AllowFormDrag"/> property.
        ''' </summary>
        Private _allowFormDrag As Boolean = True

        ''' <summary>
        ''' The value for the <see cref="BorderStyle"/> property.
        ''' </summary>
        Private _borderStyle As BorderStyle = BorderStyle.None

        ''' <summary>
        ''' The value for the <see cref="WatermarkImage"/> property.
        ''' </summary>
        Private _watermarkImage As Image

        ''' <summary>
        ''' The processed version of <see cref="_watermarkImage"/>.
        ''' </summary>
        Private _watermarkImageProcessed As Image

        ''' <summary>
        ''' The value for the <see cref="WatermarkImageOpacity"/> property.
        ''' </summary>
        Private _watermarkImageOpacity As Single = 1.0F

        ''' <summary>
        ''' The value for the <see cref="WatermarkImageBrightness"/> property.
        ''' </summary>
        Private _watermarkImageBrightness As Single = 1.0F

        ''' <summary>
        ''' The value for the <see cref="WatermarkImageSaturation"/> property.
        ''' </summary>
        Private _watermarkImageSaturation As Single = 1.0F

        ''' <summary>
        ''' The value for the <see cref="WatermarkImageOffset"/> property.
        ''' </summary>
        Private _watermarkImageOffset As Point = Point.Empty

        ''' <summary>
        ''' The value for the <see cref="WatermarkImageLayout"/> property.
        ''' </summary>
        Private _watermarkImageLayout As ImageLayouts = ImageLayouts.TopRight

        ''' <summary>
        ''' Constructs a new instance of the <see cref="TabberPanel"/> class.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            InitializeComponent()

            ' UserPaint, AllPaintingInWmPaint and OptimizedDoubleBuffer route all drawing through
            ' OnPaint into a back buffer. ResizeRedraw is needed because the TopRight,
            ' MiddleCentre and BottomRight positions depend on Width and Height.
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)

            ' The subscription lets theme changes reach Subscription_PropertyChanged. Dispose
            ' removes it from MetroBackend again.
            Subscription = New MetroBackend.Subscription(Me)
            MetroBackend.AddSubscription(Subscription)
        End Sub

        ''' <summary>
        ''' Handles the <see cref="Control.Paint"/> event of this 
        ''' <see cref="Panel"/> to paint the watermark image and border.
        ''' </summary>
        ''' <param name="e">A <see cref="PaintEventArgs"/> that holds the event data.</param>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If (_watermarkImageProcessed IsNot Nothing) Then
                Dim x As Integer, y As Integer
                Select Case (_watermarkImageLayout)
                    Case ImageLayouts.TopLeft
                        x = 0
                        y = 0

                    Case ImageLayouts.TopRight
                        ' x goes negative when the image is wider than the panel, and the left
                        ' part is clipped. For example, a width of 200 with an image of 250 gives
                        ' x = -50.
                        x = Me.Width - _watermarkImageProcessed.Width
                        y = 0

                    Case ImageLayouts.MiddleCentre
                        ' Integer division rounds both halves down. For example, a width of 300
                        ' with an image of 101 gives 150 - 50 = 100.
                        x = (Me.Width \ 2) - (_watermarkImageProcessed.Width \ 2)
                        y = (Me.Height \ 2) - (_watermarkImageProcessed.Height \ 2)

                    Case ImageLayouts.BottomRight
                        x = Me.Width - _watermarkImageProcessed.Width
                        y = Me.Height - _watermarkImage.Height

                End Select
                ' The offset is added after the layout anchor is chosen, so it shifts the image
                ' relative to that anchor. Positive values move it right and down.
                x += _watermarkImageOffset.X
                y += _watermarkImageOffset.Y

                e.Graphics.DrawImage(_watermarkImageProcessed, x, y, _watermarkImageProcessed.Width, _watermarkImageProcessed.Height)
            End If

            If (Me.BorderStyle <> BorderStyle.None) Then
                ' A one-pixel outline of a w-wide rectangle covers w + 1 pixels, so subtracting 1
                ' keeps the right and bottom edges inside the control. Every style other than None
                ' draws this same accent line.
                e.Graphics.DrawRectangle(MetroBackend.ActiveTheme.Pens.Accent, 0, 0, Me.Width - 1, Me.Height - 1)
            End If

            ' The base call raises Paint after the watermark and border are drawn, so Paint
            ' handlers draw on top of them.
            MyBase.OnPaint(e)
        End Sub

        ''' <summary>
        ''' Determines if this control can be dragged in the window.
        ''' </summary>
        <Category("")>
        <DefaultValue(True)>
        <Description("")>
        <Browsable(True)>
        Public Property AllowFormDrag As Boolean
            Get
                Return _allowFormDrag
            End Get
            Set(ByVal value As Boolean)
                _allowFormDrag = value
            End Set
        End Property

        ''' <summary>
        ''' The style used to draw the border of this <see cref="Panel"/>.
        ''' </summary>
        <Category("")>
        <DefaultValue(GetType(BorderStyle), "None")>
        <Description("")>
        <Browsable(True)>
        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyle)
                _borderStyle = value
                ' This shadows the Panel property, so setting it leaves the base border alone.
                ' Only OnPaint draws the border.
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The image to draw in the background of this <see cref="Panel"/>.
        ''' </summary>
        <Category("")>
        <DefaultValue(GetType(Image), Nothing)>
        <Description("")>
        <Browsable(True)>
        Public Property WatermarkImage As Image
            Get
                Return _watermarkImage
            End Get
            Set(ByVal value As Image)
                _watermarkImage = value
                ' The image is reprocessed before invalidating so the next paint uses the new
                ' image.
                ProcessImage()
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The opacity to apply to the WatermarkImage.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(1.0F)>
        Public Property WatermarkImageOpacity As Single
            Get
                Return _watermarkImageOpacity
            End Get
            Set(value As Single)
                _watermarkImageOpacity = value
                ProcessImage()
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The brightness to apply to the watermark image.
        ''' </summary>
        <Category("")>
        <DefaultValue(1.0F)>
        <Description("")>
        <Browsable(True)>
        Public Property WatermarkImageBrightness As Single
            Get
                Return _watermarkImageBrightness
            End Get
            Set(value As Single)
                _watermarkImageBrightness = value
                ProcessImage()
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The saturation to apply to the watermark image.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(1.0F)>
        Public Property WatermarkImageSaturation As Single
            Get
                Return _watermarkImageSaturation
            End Get
            Set(value As Single)
                _watermarkImageSaturation = value
                ProcessImage()
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The offset to apply to the Watermark Image's rendered location
        ''' </summary>
        <Category("")>
        <DefaultValue(GetType(Point), "0,0")>
        <Description("")>
        <Browsable(True)>
        Public Property WatermarkImageOffset As Point
            Get
                Return _watermarkImageOffset
            End Get
            Set(value As Point)
                _watermarkImageOffset = value
                ' The offset changes position only, so no reprocessing is needed.
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' The location of the watermarkimage.
        ''' </summary>
        <Category("")>
        <DefaultValue(GetType(ImageLayouts), "TopRight")>
        <Description("")>
        <Browsable(True)>
        Public Property WatermarkImageLayout As ImageLayouts
            Get
                Return _watermarkImageLayout
            End Get
            Set(value As ImageLayouts)
                _watermarkImageLayout = value
                ' The layout changes position only, so the processed image is reused.
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Gets a value indicating whether the control is currently being dragged by the user.
        ''' </summary>
        ''' <remarks>
        ''' This property reflects the current drag state of the control. 
        ''' It is set to <c>True</c> when the control is being dragged and <c>False</c> otherwise.
        ''' </remarks>
        <Category("Behavior")>
        <Description("Determines whether the control is currently in the process of being dragged (moved) by the user.")>
        <Browsable(False)>
        <DefaultValue(False)>
        Public ReadOnly Property IsDragging As Boolean
            Get
                Return _isDragging
            End Get
        End Property

        ''' <summary>
        ''' The host form is looked up once, when the handle is created. A host that is not a
        ''' MetroForm leaves metroForm as Nothing, which keeps dragging disabled in MouseDown.
        ''' </summary>
        Private Sub TabberPanel_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
            If (TypeOf (Me.FindForm) Is MetroForm) Then
                metroForm = DirectCast(Me.FindForm, MetroForm)
            End If
        End Sub

        Private Sub TabberPanel_MouseDown(sender As Object, e As MouseEventArgs) Handles Me.MouseDown
            ' Any mouse button starts a drag, because e.Button is not checked. Requiring metroForm
            ' here means the flag is set only when a MetroForm was found.
            If (_allowFormDrag AndAlso metroForm IsNot Nothing) Then
                _isDragging = True
            End If
        End Sub

        Private _isDragging As Boolean
        Private Sub TabberPanel_MouseMove(sender As Object, e As MouseEventArgs) Handles Me.MouseMove
            If (_isDragging) Then
                ' metroForm is never reset to Nothing once assigned, and _isDragging is set only
                ' when it was found, so this call always has a form.
                metroForm.PerformDrag()
            End If
        End Sub

        Private Sub TabberPanel_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
            ' Any button release ends the drag, whichever button started it.
            _isDragging = False
        End Sub

        Private Sub Subscription_PropertyChanged(sender As Object, e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
            ' Repaints so the border uses the active theme's current accent pen.
            Invalidate()
        End Sub

        Private Sub ProcessImage()
            ' Processing runs only when at least one of opacity, saturation or brightness is below
            ' 1. With all three at 1 or above, the source image is drawn unchanged, so a value
            ' above 1 on its own has no visible effect.
            If (_watermarkImage IsNot Nothing AndAlso (_watermarkImageOpacity < 1 OrElse _watermarkImageSaturation < 1 OrElse _watermarkImageBrightness < 1)) Then
                _watermarkImageProcessed = FW.Utility.Image.SetOpacitySaturationBrightness(_watermarkImage, _watermarkImageOpacity, _watermarkImageSaturation, _watermarkImageBrightness)
            Else
                ' This also covers a Nothing source. The processed field then holds the same Image
                ' reference or Nothing, and OnPaint skips the watermark.
                _watermarkImageProcessed = _watermarkImage
            End If
        End Sub

    End Class

End Namespace
