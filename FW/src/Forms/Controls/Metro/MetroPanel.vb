Imports FW.Themes
Imports FW.ExtensionMethods
Namespace Forms.Controls.Metro

    <System.ComponentModel.DefaultProperty(NameOf(MetroPanel.BackTheme))>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroPanel")>
    Partial Public Class MetroPanel
        Inherits Panel

        Friend WithEvents Subscription As MetroBackend.Subscription

#Region "[Fields]"

        Public Event BackThemeChanged(ByVal sender As Object, ByVal e As MetroBaseControl.ThemeColorChangedEventArgs)

        ''' <summary>
        ''' Parent MetroForm
        ''' </summary>
        Protected Friend _metroForm As MetroForm

        ''' <summary>
        ''' If added to MetroFormDragger
        ''' </summary>
        Private _allowFormDrag As Boolean = True

        ''' <summary>
        ''' For check if we added control as MetroFormDragger
        ''' </summary>
        Private _addedAsFormDragger As Boolean

        ''' <summary>
        ''' To check if user currently drag form
        ''' </summary>
        Private _isDragging As Boolean

#End Region

#Region "[Theme Components]"

        ''' <summary>
        ''' User selected Theme
        ''' </summary>
        Protected Friend _backTheme As AccentedColor = AccentedColor.BackColor

        ''' <summary>
        ''' Gets the theme color according to BackTheme.
        ''' </summary>
        Protected Friend _backThemeColor As Color = BackColor

        ''' <summary>
        '''Gets the theme brush according to BackTheme.
        ''' </summary>
        Protected Friend _backThemeBrush As New SolidBrush(BackColor)

#End Region

#Region "[BackgroundImage Components]"

        ''' <summary>
        ''' Processed background image.
        ''' </summary>
        Private _backgroundImageProcessed As Image

        ''' <summary>
        ''' True when the processed background image is a separate copy owned by this control.
        ''' </summary>
        Private _backgroundImageProcessedIsCopy As Boolean

        ''' <summary>
        ''' Real background image.
        ''' </summary>
        Private _backgroundImage As Image

        ''' <summary>
        ''' Background image rectangle.
        ''' </summary>
        Private _backgroundRectangle As Rectangle

        ''' <summary>
        ''' Background image position.
        ''' </summary>
        Private _backgroundImagePosition As Point

        ''' <summary>
        ''' Background image layout.
        ''' </summary>
        Private _backgroundImageLayout As ContentAlignment = ContentAlignment.BottomRight

        ''' <summary>
        ''' Background image offset.
        ''' </summary>
        Private _backgroundImageOffset As New Point(0, 0)

        ''' <summary>
        ''' Background image opacity.
        ''' </summary>
        Private _backgroundImageOpacity As Single = 1.0!

        ''' <summary>
        ''' Background image saturation.
        ''' </summary>
        Private _backgroundImageSaturation As Single = 1.0!

        ''' <summary>
        ''' Background image brightness.
        ''' </summary>
        Private _backgroundImageBrightness As Single = 1.0!

#End Region

#Region "[Constructor]"

        ''' <summary>
        ''' Initializes a new instance of the <see cref="MetroPanel"/> class.
        ''' </summary>
        Public Sub New()
            InitializeComponent()
            ' User painting with AllPaintingInWmPaint and double buffering keeps all drawing in
            ' OnPaintBackground and OnPaint without flicker. SupportsTransparentBackColor lets
            ' BackColor carry an alpha value.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
            ' The subscription is registered with MetroBackend here and removed again in Dispose.
            ' Its PropertyChanged event triggers a repaint.
            Subscription = New MetroBackend.Subscription(Me)
            MetroBackend.AddSubscription(Subscription)
            ' No image can be set yet at construction, so the processed image starts as Nothing
            ' and the position as Point.Empty.
            _backgroundImageProcessed = _backgroundImage
            _backgroundImagePosition = If(_backgroundImage IsNot Nothing, Math.CalculatePosition(DisplayRectangle, _backgroundImage, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y), Point.Empty)
        End Sub

#End Region

#Region "[Properties]"

        ''' <summary>
        ''' Parent form
        ''' </summary>
        <System.ComponentModel.Browsable(False)>
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        <System.Xml.Serialization.XmlIgnore>
        <Newtonsoft.Json.JsonIgnore>
        Public ReadOnly Property MetroForm As MetroForm
            Get
                Return _metroForm
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets if the main form can be dragged around via the control.
        ''' </summary>
        <System.ComponentModel.Category("Behavior")>
        <System.ComponentModel.DefaultValue(True)>
        <System.ComponentModel.Description("Gets or sets if the main form can be dragged around via the control.")>
        <System.ComponentModel.Browsable(True)>
        Public Property AllowFormDrag As Boolean
            Get
                Return _allowFormDrag
            End Get
            Set(ByVal value As Boolean)
                ' This value is only stored. It is read when the handle is created, so changing it
                ' later neither adds nor removes the form dragger.
                _allowFormDrag = value
            End Set
        End Property

        ''' <summary>
        ''' Determines whether the control is currently in the process of being dragged (moved) by the user.
        ''' </summary>
        <System.ComponentModel.Category("Behavior")>
        <System.ComponentModel.Description("Determines whether the control is currently in the process of being dragged (moved) by the user.")>
        <System.ComponentModel.Browsable(False)>
        <System.ComponentModel.DefaultValue(False)>
        Public ReadOnly Property IsDragging As Boolean
            Get
                Return _isDragging
            End Get
        End Property

        ''' <summary>
        ''' Gets or sets Theme.
        ''' </summary>
        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(GetType(AccentedColor), NameOf(AccentedColor.BackColor))>
        Public Property BackTheme As AccentedColor
            Get
                Return _backTheme
            End Get
            Set(ByVal value As AccentedColor)
                ' The old theme and colour are captured before they are overwritten so the event
                ' can report both.
                Dim oldTheme As AccentedColor = _backTheme
                Dim oldColor As Color = _backThemeColor
                _backTheme = value
                ' The colour is resolved from the current BackColor and ForeColor, so it has to be
                ' resolved again whenever those change.
                _backThemeColor = MetroBackend.GetThemedColor(_backTheme, BackColor, ForeColor)
                _backThemeBrush?.Dispose()
                _backThemeBrush = New SolidBrush(_backThemeColor)
                Invalidate()
                ' The event is raised on every assignment, even when the value is unchanged.
                ' BackColorChanged relies on this to refresh the colour.
                RaiseEvent BackThemeChanged(Me, New MetroBaseControl.ThemeColorChangedEventArgs(oldTheme, _backTheme, oldColor, _backThemeColor))
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the background image displayed in the control.
        ''' </summary>
        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(GetType(Image), Nothing)>
        Public Overrides Property BackgroundImage As Image
            'Inherits from Control
            Get
                Return _backgroundImage
            End Get
            Set(ByVal value As Image)
                _backgroundImage = value
                ProcessImage()
                ' The image is drawn at its own pixel size, never scaled to the panel.
                _backgroundRectangle = If(_backgroundImageProcessed IsNot Nothing, New Rectangle(0, 0, _backgroundImageProcessed.Width, _backgroundImageProcessed.Height), Rectangle.Empty)
                ' This must run after ProcessImage, because the position is computed from the
                ' processed image.
                _backgroundImagePosition = If(_backgroundImageProcessed IsNot Nothing, Math.CalculatePosition(DisplayRectangle, _backgroundImageProcessed, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y), Point.Empty)
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the layout of the background image displayed in the control.
        ''' </summary>
        ''' <returns>Layout.</returns>
        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(GetType(ContentAlignment), "BottomRight")>
        Public Property BackgroundImageLayout As ContentAlignment
            Get
                Return _backgroundImageLayout
            End Get
            Set(ByVal value As ContentAlignment)
                _backgroundImageLayout = value
                ' A layout change only moves the image. The image is not processed again.
                _backgroundImagePosition = If(_backgroundImageProcessed IsNot Nothing, Math.CalculatePosition(DisplayRectangle, _backgroundImageProcessed, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y), Point.Empty)
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the offset of the background image displayed in the control.
        ''' </summary>
        ''' <returns>Offset.</returns>
        <System.ComponentModel.Category("")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(GetType([Point]), "0,0")>
        Public Property BackgroundImagePadding As Point
            Get
                Return _backgroundImageOffset
            End Get
            Set(ByVal value As Point)
                _backgroundImageOffset = value
                ' With no image, only the offset is stored. The setter for BackgroundImage uses it
                ' later.
                If _backgroundImageProcessed IsNot Nothing Then
                    _backgroundImagePosition = Math.CalculatePosition(DisplayRectangle, _backgroundImageProcessed, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y)
                    Invalidate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the opacity of the background image displayed in the control.
        ''' </summary>
        ''' <returns>Opacity.</returns>
        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(1.0!)>
        Public Property BackgroundImageOpacity As Single
            Get
                Return _backgroundImageOpacity
            End Get
            Set(ByVal value As Single)
                _backgroundImageOpacity = value
                ' The value is kept even when there is no image, and it is applied the next time
                ' an image is assigned.
                If _backgroundImage IsNot Nothing Then
                    ProcessImage()
                    Invalidate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the saturation of the background image displayed in the control.
        ''' </summary>
        ''' <returns>Saturation.</returns>
        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(1.0!)>
        Public Property BackgroundImageSaturation As Single
            Get
                Return _backgroundImageSaturation
            End Get
            Set(ByVal value As Single)
                _backgroundImageSaturation = value
                If _backgroundImage IsNot Nothing Then
                    ProcessImage()
                    Invalidate()
                End If
            End Set
        End Property

        ''' <summary>
        ''' Gets or sets the brightness of the background image displayed in the control.
        ''' </summary>
        ''' <returns>Brightness.</returns>
        <System.ComponentModel.Category("Appearance")>
        <System.ComponentModel.Description("")>
        <System.ComponentModel.Browsable(True)>
        <System.ComponentModel.DefaultValue(1.0!)>
        Public Property BackgroundImageBrightness As Single
            Get
                Return _backgroundImageBrightness
            End Get
            Set(ByVal value As Single)
                _backgroundImageBrightness = value
                If _backgroundImage IsNot Nothing Then
                    ProcessImage()
                    Invalidate()
                End If
            End Set
        End Property

#End Region

#Region "[Paint]"

        ''' <summary>
        ''' Paints the background of the control.
        ''' </summary>
        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            ' The parent's background is painted into the clip area so the panel shows what lies
            ' behind it. A BackTheme other than BackColor is filled over it with the theme brush.
            ButtonRenderer.DrawParentBackground(e.Graphics, e.ClipRectangle, Me)
            If _backTheme <> AccentedColor.BackColor Then e.Graphics.FillRectangle(_backThemeBrush, e.ClipRectangle)
        End Sub

        ''' <summary>
        ''' Raises the System.Windows.Forms.Control.Paint event.
        ''' </summary>
        ''' <param name="e">A System.Windows.Forms.PaintEventArgs that contains the event data.</param>
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            If _backgroundImageProcessed IsNot Nothing Then
                ' The size comes from _backgroundRectangle, which is set when the image is
                ' assigned.
                e.Graphics.DrawImage(_backgroundImageProcessed, _backgroundImagePosition.X, _backgroundImagePosition.Y, _backgroundRectangle.Width, _backgroundRectangle.Height)
            End If
            MyBase.OnPaint(e)
        End Sub

#End Region

#Region "[Methods]"

        ''' <summary>
        ''' Handles the HandleCreated event of the MetroPanel control.
        ''' </summary>
        Private Sub MetroPanel_HandleCreated(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleCreated
            ' FindForm walks the parent chain. Only a MetroForm ancestor gets a reference and a
            ' dragger.
            If TypeOf FindForm() Is MetroForm Then
                _metroForm = DirectCast(FindForm(), MetroForm)
                If _allowFormDrag Then
                    _metroForm.AddFormDragger(Me)
                    ' This flag records the registration, so HandleDestroyed removes only a
                    ' dragger that was really added.
                    _addedAsFormDragger = True
                End If
            End If
        End Sub

        ''' <summary>
        ''' Handles the HandleDestroyed event of the MetroPanel control.
        ''' </summary>
        Private Sub MetroPanel_HandleDestroyed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.HandleDestroyed
            If _addedAsFormDragger AndAlso _metroForm IsNot Nothing Then
                _metroForm.RemoveFormDragger(Me)
            End If
        End Sub

        ''' <summary>
        ''' Handles the BackColorChanged event of the MetroPanel control.
        ''' </summary>
        Private Sub MetroPanel_BackColorChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.BackColorChanged
            ' Only a panel whose theme follows BackColor re-resolves its colour and brush.
            ' Re-assigning the same theme does this and raises BackThemeChanged. Other themes keep
            ' their colour.
            If _backTheme = AccentedColor.BackColor Then
                BackTheme = AccentedColor.BackColor
            End If
            Invalidate()
        End Sub

        ''' <summary>
        ''' Handles the SizeChanged event of the MetroPanel control.
        ''' </summary>
        Private Sub MetroPanel_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
            ' A zero-sized display area is skipped and the last position is kept. This covers a
            ' collapsed or minimised parent.
            If Not DisplayRectangle.Width = 0 AndAlso Not DisplayRectangle.Height = 0 Then
                _backgroundImagePosition = If(_backgroundImageProcessed IsNot Nothing, Math.CalculatePosition(DisplayRectangle, _backgroundImageProcessed, _backgroundImageLayout, _backgroundImageOffset.X, _backgroundImageOffset.Y), Point.Empty)
                Invalidate()
            End If
        End Sub

        ''' <summary>
        ''' Handles the PropertyChanged event of the Subscription control.
        ''' </summary>
        Private Sub Subscription_PropertyChanged(ByVal sender As Object, ByVal e As MetroBackend.PropertyChangedEventArgs) Handles Subscription.PropertyChanged
            ' Every backend property change only repaints. The cached theme colour is not resolved
            ' again here.
            Invalidate()
        End Sub

        ''' <summary>
        ''' Processes the image.
        ''' </summary>
        Private Sub ProcessImage()
            ' The image is processed only when at least one factor is below 1.0. For example,
            ' opacity 1.0, saturation 1.0 and brightness 1.5 leave the original image unchanged.
            If _backgroundImageProcessedIsCopy Then _backgroundImageProcessed.Dispose()
            _backgroundImageProcessedIsCopy = False
            If _backgroundImage IsNot Nothing AndAlso (_backgroundImageOpacity < 1.0! OrElse _backgroundImageSaturation < 1.0! OrElse _backgroundImageBrightness < 1.0!) Then
                _backgroundImageProcessed = _backgroundImage.SetOpacitySaturationBrightness(_backgroundImageOpacity, _backgroundImageSaturation, _backgroundImageBrightness)
                _backgroundImageProcessedIsCopy = True
                Return
            End If
            If _backgroundImage IsNot Nothing Then
                ' Here the processed field and the real field point to the same Image object.
                _backgroundImageProcessed = _backgroundImage
                Return
            End If
            ' With no image, the processed image is Nothing. OnPaint and the position code then
            ' draw nothing and use Point.Empty.
            _backgroundImageProcessed = Nothing
        End Sub

#End Region

    End Class

End Namespace
