Imports System.ComponentModel

Namespace Forms.Controls.Metro
<DefaultProperty("ImageContrast")>
<DefaultEvent(NameOf(MetroPictureBox.Click))>
Public Class MetroPictureBox
    Inherits MetroBaseControl

    ''' <summary>
    ''' The caller's image is kept unaltered, and every setter reprocesses from it, so repeated
    ''' opacity, saturation or brightness changes never stack on an already filtered copy.
    ''' </summary>
    Private _image As Image
    ''' <summary>
    ''' This control disposes the previous processed copy before replacing it, so it must not be
    ''' handed out or shared.
    ''' </summary>
    Private _imageProcessed As Image
    ''' <summary>
    ''' The processed copy's size is cached so OnPaint draws it at its own pixel size rather than
    ''' stretching it to the control.
    ''' </summary>
    Private _imageProcessedWidth As Integer
    Private _imageProcessedHeight As Integer
    Private _imageOpacity As Single = 1.0F
    Private _imageSaturation As Single = 1.0F
    ''' <summary>
    ''' Brightness defaults to 0 here, while opacity and saturation default to 1. The value goes
    ''' unchanged to SetOpacitySaturationBrightness.
    ''' </summary>
    Private _imageBrightness As Single = 0.0F

    Public Sub New()
        InitializeComponent()

        ' With UserPaint and AllPaintingInWmPaint, OnPaint does all the drawing; ResizeRedraw
        ' repaints the whole control after a size change.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor,
               True)

        BackTheme = Themes.AccentedColor.BackColor
        ForeTheme = Themes.AccentedColor.ForeColor

    End Sub

    <Category("Appearance")>
    <DefaultValue(GetType(System.Drawing.Image), Nothing)>
    <Description("")>
    <Browsable(True)>
    Public Property Image As System.Drawing.Image
        Get
            Return _image
        End Get
        Set(value As System.Drawing.Image)
            _image = value
            ' Each setter reruns the full filter before invalidating, so changing three settings
            ' in a row processes the image three times.
            ProcessImage()
            Me.Invalidate()
        End Set
    End Property

    <Category("")>
    <Description("ImageOpacityPropertyDesc")>
    <Browsable(True)>
    <DefaultValue(1.0!)>
    Public Property ImageOpacity As Single
        Get
            Return _imageOpacity
        End Get
        Set(value As Single)
            _imageOpacity = value
            ProcessImage()
            Me.Invalidate()
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(1.0!)>
    Public Property ImageSaturation As Single
        Get
            Return _imageSaturation
        End Get
        Set(value As Single)
            _imageSaturation = value
            ProcessImage()
            Me.Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(0.0!)>
    Public Property ImageBrightness As Single
        Get
            Return _imageBrightness
        End Get
        Set(value As Single)
            _imageBrightness = value
            ProcessImage()
            Me.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics

        ' Clearing first gives areas the image does not cover the theme back color.
        g.Clear(_backThemeColor)

        ' The test is on _image, not _imageProcessed. Setting Image to Nothing keeps the old
        ' processed copy, and this check stops it from being drawn.
        If _image IsNot Nothing Then
            ' The image sits at the top-left corner at its processed size; a larger image is
            ' clipped by the control bounds, and a smaller one leaves background around it.
            g.DrawImage(_imageProcessed, 0, 0, _imageProcessedWidth, _imageProcessedHeight)
        End If

    End Sub

    ''' <summary>
    ''' With no image the previous processed copy and its sizes are kept, unused.
    ''' </summary>
    Private Sub ProcessImage()
        If (_image IsNot Nothing) Then
            If (_imageProcessed IsNot Nothing) Then _imageProcessed.Dispose()
            ' The filter always reads the original _image, never the previous processed result.
            _imageProcessed = Utility.Image.SetOpacitySaturationBrightness(_image, _imageOpacity, _imageSaturation, _imageBrightness)
            _imageProcessedWidth = _imageProcessed.Width
            _imageProcessedHeight = _imageProcessed.Height
        End If
    End Sub

End Class
End Namespace
