' Panel that fills itself with a theme-derived back color and draws an optional background image
' at a computed position, adjusted for opacity, saturation and brightness. Setting the image or
' any of those three values goes through ProcessImage, which decides whether an adjusted copy is
' needed and disposes copies it made earlier. The layout, offset and resize paths then recompute
' where the processed image sits via Maths.CalculatePosition. When hosted on a MetroForm it
' registers as a form dragger once its handle exists and unregisters when the handle is destroyed,
' while theme subscription changes only trigger a repaint.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports VellaZa.Suite.Metro.Themes

Namespace Controls
Public Class MetroPanel
    Inherits Panel

    ''' <summary>
    ''' Registered with MetroBackend in the constructor; its PropertyChanged event is what makes
    ''' theme changes repaint the panel.
    ''' </summary>
    Friend WithEvents Subscription As MetroBackend.Subscription

    Protected Friend _metroForm As MetroForm
    Private _allowFormDrag As Boolean = True
    ''' <summary>
    ''' Records whether this panel was registered with the form, so HandleDestroyed only unregisters
    ''' what HandleCreated added.
    ''' </summary>
    Private _addedAsFormDragger As Boolean
    Private _isDragging As Boolean

    ''' <summary>
    ''' Selects which theme color fills the background; _backThemeColor and _backThemeBrush hold the
    ''' resolved color and the brush OnPaint uses, and the BackTheme setter replaces them together.
    ''' </summary>
    Protected Friend _backTheme As AccentedColors = AccentedColors.BackColor
    Protected Friend _backThemeColor As Color = MyBase.BackColor
    Protected Friend _backThemeBrush As SolidBrush = New SolidBrush(MyBase.BackColor)
    <XmlIgnore>
    <JsonIgnore>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Private _backgroundImageProcessed As Image
    ''' <summary>
    ''' The image as set by the caller; _backgroundImageProcessed is either this same instance or an
    ''' adjusted copy made by ProcessImage.
    ''' </summary>
    Private _backgroundImage As Image
    ''' <summary>
    ''' Size at which the processed image is drawn, taken from the processed image whenever
    ''' BackgroundImage is set.
    ''' </summary>
    Private _backgroundRectangle As Rectangle
    Private _backgroundImagePosition As Point
    Private _backgroundImageLayout As ContentAlignment = ContentAlignment.BottomRight
    Private _backgroundImageOffset As Point = New Point(0, 0)
    Private _backgroundImageOpacity As Single = 1.0!
    Private _backgroundImageSaturation As Single = 1.0!
    Private _backgroundImageBrightness As Single = 1.0!
    ''' <summary>
    ''' True only when _backgroundImageProcessed is a copy this panel created, which makes the panel
    ''' responsible for disposing it; a caller-supplied image is never disposed by ProcessImage.
    ''' </summary>
    Private _ownsProcessedImage As Boolean

    Public Sub New()
        InitializeComponent()

        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor,
               True)

        Me.Subscription = New MetroBackend.Subscription(Me)
        MetroBackend.AddSubscription(Me.Subscription)

        ' At construction _backgroundImage is still Nothing, so this leaves no processed image and
        ' an empty position until an image is set.
        _backgroundImageProcessed = _backgroundImage
        _backgroundImagePosition = If(_backgroundImage Is Nothing, Point.Empty, VellaZa.Suite.Metro.Utility.Maths.CalculatePosition(Me.DisplayRectangle, _backgroundImage, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y))
    End Sub

    Public Event BackThemeChanged(sender As Object, e As MetroBaseControl.ThemeColorChangedEventArgs)

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    <XmlIgnore>
    <JsonIgnore>
    Public ReadOnly Property MetroForm As MetroForm
        Get
            Return Me._metroForm
        End Get
    End Property

    <Category("Behavior")>
    <DefaultValue(True)>
    <Description("Gets or sets if the main form can be dragged around via the control.")>
    <Browsable(True)>
    Public Property AllowFormDrag As Boolean
        Get
            Return _allowFormDrag
        End Get
        Set(value As Boolean)
            _allowFormDrag = value
        End Set
    End Property

    <Category("Behavior")>
    <Description("Determines whether the control is currently in the process of being dragged (moved) by the user.")>
    <Browsable(False)>
    <DefaultValue(False)>
    Public ReadOnly Property IsDragging As Boolean
        Get
            Return _isDragging
        End Get
    End Property

    <Category("Appearance")>
    <Description(PropertyDescription.ThemeColor)>
    <Browsable(True)>
    <DefaultValue(GetType(VellaZa.Suite.Metro.Themes.AccentedColors), "BackColor")>
    Public Property BackTheme As AccentedColors
        Get
            Return _backTheme
        End Get
        Set(value As AccentedColors)
            Dim oldTheme = _backTheme
            Dim oldColor = _backThemeColor

            _backTheme = value
            ' The color is resolved from the chosen theme entry using the current BackColor and
            ' ForeColor, so it has to be resolved again when those change (see the
            ' BackColorChanged handler).
            _backThemeColor = MetroBackend.GetThemedColor(_backTheme, BackColor, ForeColor)
            ' The old brush is disposed before it is replaced, so each theme change frees its
            ' previous brush; the event then receives both the old and new theme and color.
            _backThemeBrush?.Dispose()
            _backThemeBrush = New SolidBrush(_backThemeColor)
            Me.Invalidate()

            RaiseEvent BackThemeChanged(Me, New MetroBaseControl.ThemeColorChangedEventArgs(oldTheme, _backTheme, oldColor, _backThemeColor))
        End Set
    End Property

    <Category("Appearance")>
    <Description(PropertyDescription.ImageBackground)>
    <Browsable(True)>
    <DefaultValue(GetType(Image), Nothing)>
    Public Overrides Property BackgroundImage As Image
        Get
            Return _backgroundImage
        End Get
        Set(value As Image)
            ' Order matters here: ProcessImage must run first because both the drawing rectangle
            ' and the position are taken from the processed image, not the raw one. Setting
            ' Nothing yields an empty rectangle and position, and OnPaint then skips the image.
            _backgroundImage = value

            ' process the image
            ProcessImage()

            ' recalculate the rectangle
            _backgroundRectangle = If(_backgroundImageProcessed Is Nothing, Rectangle.Empty, New Rectangle(0, 0, _backgroundImageProcessed.Width, _backgroundImageProcessed.Height))

            ' recalculate the new position
            _backgroundImagePosition = If(_backgroundImageProcessed Is Nothing, Point.Empty, VellaZa.Suite.Metro.Utility.Maths.CalculatePosition(Me.DisplayRectangle, _backgroundImageProcessed, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y))

            Me.Invalidate()
        End Set
    End Property

    <Category("Appearance")>
    <Description(PropertyDescription.ImageLayout)>
    <Browsable(True)>
    <DefaultValue(GetType(ContentAlignment), "BottomRight")>
    Public Property BackgroundImageLayout As ContentAlignment
        Get
            Return _backgroundImageLayout
        End Get
        Set(value As ContentAlignment)
            ' Only the position depends on the layout; the processed image and its drawing size
            ' are left as they are.
            _backgroundImageLayout = value

            ' recalculate the position
            _backgroundImagePosition = If(_backgroundImageProcessed Is Nothing, Point.Empty, VellaZa.Suite.Metro.Utility.Maths.CalculatePosition(Me.DisplayRectangle, _backgroundImageProcessed, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y))

            Me.Invalidate()
        End Set
    End Property

    <Category(CategoryName.Empty)>
    <Description(PropertyDescription.ImageOffset)>
    <Browsable(True)>
    <DefaultValue(GetType(Point), "0,0")>
    Public Property BackgroundImagePadding As Point
        Get
            Return _backgroundImageOffset
        End Get
        Set(value As Point)
            _backgroundImageOffset = value

            ' With no image there is nothing to reposition, so the offset is only stored and used
            ' the next time a position is computed.
            If _backgroundImageProcessed IsNot Nothing Then
                ' recalculate the position
                _backgroundImagePosition = VellaZa.Suite.Metro.Utility.Maths.CalculatePosition(Me.DisplayRectangle, _backgroundImageProcessed, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y)

                Me.Invalidate()
            End If
        End Set
    End Property

    <Category("Appearance")>
    <Description(PropertyDescription.ImageOpacity)>
    <Browsable(True)>
    <DefaultValue(1.0!)>
    Public Property BackgroundImageOpacity As Single
        Get
            Return _backgroundImageOpacity
        End Get
        Set(value As Single)
            _backgroundImageOpacity = value

            ' Without an image the new value is only stored; ProcessImage applies it once an image
            ' is set. Saturation and brightness below follow the same rule.
            If _backgroundImage IsNot Nothing Then
                ProcessImage()

                Me.Invalidate()
            End If
        End Set
    End Property

    <Category("Appearance")>
    <Description(PropertyDescription.ImageSaturation)>
    <Browsable(True)>
    <DefaultValue(1.0!)>
    Public Property BackgroundImageSaturation As Single
        Get
            Return _backgroundImageSaturation
        End Get
        Set(value As Single)
            _backgroundImageSaturation = value

            If _backgroundImage IsNot Nothing Then
                ProcessImage()

                Me.Invalidate()
            End If
        End Set
    End Property

    <Category("Appearance")>
    <Description(PropertyDescription.ImageBrightness)>
    <Browsable(True)>
    <DefaultValue(1.0!)>
    Public Property BackgroundImageBrightness As Single
        Get
            Return _backgroundImageBrightness
        End Get
        Set(value As Single)
            _backgroundImageBrightness = value

            If _backgroundImage IsNot Nothing Then
                ProcessImage()

                Me.Invalidate()
            End If
        End Set
    End Property

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        Dim g = e.Graphics

        ' Fills the whole client area with the theme brush, then draws the processed image at its
        ' own size at the precomputed position.
        g.FillRectangle(_backThemeBrush, Me.ClientRectangle)

        If _backgroundImageProcessed IsNot Nothing Then
            g.DrawImage(_backgroundImageProcessed, _backgroundImagePosition.X, _backgroundImagePosition.Y, _backgroundRectangle.Width, _backgroundRectangle.Height)
        End If
    End Sub

    Private Sub MetroPanel_HandleCreated(sender As Object, e As EventArgs) Handles Me.HandleCreated
        ' AllowFormDrag is read only here, so changing it after the handle exists neither adds nor
        ' removes the registration until the handle is created again.
        If TypeOf Me.FindForm Is MetroForm Then
            _metroForm = CType(Me.FindForm, MetroForm)
            If _allowFormDrag Then
                _metroForm.AddFormDragger(Me)
                _addedAsFormDragger = True
            End If
        End If
    End Sub

    Private Sub MetroPanel_HandleDestroyed(sender As Object, e As EventArgs) Handles Me.HandleDestroyed
        If _addedAsFormDragger AndAlso _metroForm IsNot Nothing Then
            _metroForm.RemoveFormDragger(Me)
        End If
    End Sub

    Private Sub MetroPanel_ReleaseThemeBrush(sender As Object, e As EventArgs) Handles Me.Disposed
        ' Releases the brush made by the field initializer or by the last BackTheme change.
        _backThemeBrush?.Dispose()
    End Sub

    Private Sub MetroPanel_BackColorChanged(sender As Object, e As EventArgs) Handles Me.BackColorChanged
        ' Assigning BackTheme its own value re-runs the setter, which resolves the color again
        ' from the new BackColor, rebuilds the brush and raises BackThemeChanged; other theme
        ' selections keep their color.
        If Me._backTheme = AccentedColors.BackColor Then Me.BackTheme = AccentedColors.BackColor

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The position is computed against DisplayRectangle, so every resize has to recompute it.
    ''' </summary>
    Private Sub MetroPanel_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' recalculate the new position
        _backgroundImagePosition = If(_backgroundImageProcessed Is Nothing, Point.Empty, VellaZa.Suite.Metro.Utility.Maths.CalculatePosition(Me.DisplayRectangle, _backgroundImageProcessed, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y))

        Me.Invalidate()
    End Sub

    Private Sub Subscription_PropertyChanged(e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
        Me.Invalidate()
    End Sub

    Private Sub ProcessImage()
        ' Only a copy this panel made is remembered for disposal. Example: opacity 0.5 on image A
        ' produces copy B, which the panel owns; setting opacity back to 1.0 makes A the processed
        ' image again, and B is disposed.
        Dim previous As Image = If(_ownsProcessedImage, _backgroundImageProcessed, Nothing)
        ' An adjustment runs only when at least one value is below 1.0; values of 1.0 or above
        ' leave the original in use, so brightness 1.5 on its own has no effect.
        If (_backgroundImage IsNot Nothing AndAlso (_backgroundImageOpacity < 1.0! OrElse _backgroundImageSaturation < 1.0! OrElse _backgroundImageBrightness < 1.0!)) _
        Then
            _backgroundImageProcessed = VellaZa.Suite.Metro.Utility.Image.SetOpacitySaturationBrightness(_backgroundImage, _backgroundImageOpacity, _backgroundImageSaturation, _backgroundImageBrightness)
            ' If the utility hands back the original instance, ownership stays False and the
            ' caller's image is not disposed later.
            _ownsProcessedImage = _backgroundImageProcessed IsNot _backgroundImage
        Else
            _backgroundImageProcessed = _backgroundImage
            _ownsProcessedImage = False
        End If
        ' The identity check keeps an owned image from being disposed while it is still the
        ' current processed image.
        If previous IsNot Nothing AndAlso previous IsNot _backgroundImageProcessed Then previous.Dispose()
    End Sub

End Class
End Namespace
