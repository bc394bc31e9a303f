' Keeps one theme's palette, with a brush and a pen for each palette color, plus fonts and a tool
' strip renderer, and can animate the accent color. Setting a color in BaseColors writes a new
' SolidBrush and Pen into the BaseBrushes and BasePens objects of the same theme. Setting the
' accent goes further: it resets the neutral colors, derives the accent shades, rebuilds the
' renderer and calls MetroBackend.NotifySubscriptions. AnimateToAccent drives the accent through a
' ColorRamp, whose ColorChanging events feed each step back into Colors.Accent. Apply hands the
' current renderer to menus and tool strips and remembers them, so later accent changes reach them
' again.
Imports System.Drawing
Imports FW.Forms.Components
Imports FW.ExtensionMethods
Imports System.Windows.Forms
Imports System.ComponentModel.Design
Imports FW.Themes.Renderers
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace Themes
    ''' <summary>
    ''' Abstract base for a theme. It owns four palette objects and one renderer holder, each
    ''' created in the constructor with a back-reference to this instance. It also owns an optional
    ''' ColorRamp, which is shared by the animation methods and the ColorChanging handler, and the
    ''' remembered menu list that accent changes re-style.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Themes.BaseTheme")>
    Public MustInherit Class BaseTheme

        ''' <summary>
        ''' Step count handed to a newly created ColorRamp when AnimateToAccent is called without a
        ''' steps argument.
        ''' </summary>
        Public Const DEFAULT_ANIMATION_COLOR_STEPS As Integer = 92

        ''' <summary>
        ''' Created on the first animated call to AnimateToAccent and reused afterwards. WithEvents
        ''' lets colorRamp_ColorChanging receive its ColorChanging events once the field is
        ''' assigned. While it is Nothing, IsAnimating reports False and FinishAnimation does
        ''' nothing.
        ''' </summary>
        Private WithEvents colorRamp As ColorRamp
        ''' <summary>
        ''' Backing value for IsDefaultColor. No member of this class assigns it, so it keeps False
        ''' unless derived or same-assembly code sets it.
        ''' </summary>
        Protected Friend _isDefaultColor As Boolean

        Private _Name As String
        Property Name As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property

        ''' <summary>
        ''' Public setters let the palette objects be replaced wholesale, but the color setters
        ''' always write into _BaseTheme.Brushes and _BaseTheme.Pens. A replacement object therefore
        ''' updates the theme it was constructed with.
        ''' </summary>
        Private _Colors As BaseColors
        Property Colors As BaseColors
            Get
                Return _Colors
            End Get
            Set(ByVal value As BaseColors)
                _Colors = value
            End Set
        End Property

        Private _Brushes As BaseBrushes
        Property Brushes As BaseBrushes
            Get
                Return _Brushes
            End Get
            Set(ByVal value As BaseBrushes)
                _Brushes = value
            End Set
        End Property

        Private _Pens As BasePens
        Property Pens As BasePens
            Get
                Return _Pens
            End Get
            Set(ByVal value As BasePens)
                _Pens = value
            End Set
        End Property

        Private _Fonts As BaseFonts
        Property Fonts As BaseFonts
            Get
                Return _Fonts
            End Get
            Set(ByVal value As BaseFonts)
                _Fonts = value
            End Set
        End Property

        ''' <summary>
        ''' Creates Brushes and Pens before any color is set, because every BaseColors setter
        ''' dereferences both objects. No color is assigned here, so every brush, pen and font slot
        ''' starts as Nothing. The only exceptions are the AccentSystem brush and pen fields, which
        ''' have initializers. Renderers begins with no tool strip renderer, so
        ''' Renderers.ToolStripRenderer is Nothing until UpdateRenderers or an accent change runs.
        ''' </summary>
        Sub New()
            Me.Colors = New BaseColors(Me)
            Me.Brushes = New BaseBrushes(Me)
            Me.Pens = New BasePens(Me)
            Me.Fonts = New BaseFonts(Me)
            Me.Renderers = New BaseRenderers(Me)
        End Sub

        ''' <summary>
        ''' Palette of Color values. Every setter stores the color and then pushes a fresh
        ''' SolidBrush and Pen for it into the owning theme. This keeps Brushes and Pens in step
        ''' with Colors as long as colors change only through these setters.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <XmlType("VellaZa.Framework.Themes.BaseTheme.BaseColors")>
        Public Class BaseColors

            ''' <summary>
            ''' The theme is required: the setters below use it without a null check, so an instance
            ''' built with Nothing fails on the first property assignment.
            ''' </summary>
            Sub New(ByVal theme As BaseTheme)
                _BaseTheme = theme
            End Sub

            Private _BaseTheme As BaseTheme
            Public ReadOnly Property BaseTheme() As BaseTheme
                Get
                    Return _BaseTheme
                End Get
            End Property

            ''' <summary>
            ''' Accent is the master color. Its setter rewrites most of the other properties in this
            ''' class, so assigning Accent discards any custom values previously put into the
            ''' neutral colors.
            ''' </summary>
            Private _accent As Color = Color.Empty
            <Browsable(True)>
            <Category("Appearance")>
            <Description("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property Accent() As Color
                Get
                    Return _accent
                End Get
                Set(ByVal value As Color)
                    ' The field is stored first because the shade calculations and the brush and
                    ' pen below all read _accent, not value.
                    _accent = value
                    ' Every neutral color is reset to fixed values on each accent change, whatever
                    ' it held before. Each of these assignments runs its own setter, so the
                    ' matching brush and pen are rebuilt as well.
                    AccentText = Color.White
                    AccentGreyText = Color.Black.ChangeColorBrightness(210)
                    ' Color.FromArgb(alpha, baseColor) keeps the base RGB and replaces only the
                    ' alpha. Control becomes (45,0,0,0), black at roughly 18 percent opacity. The
                    ' control shades that follow range from 11 (lightest) to 120 (darkest) alpha
                    ' over the same black.
                    Control = Color.FromArgb(45, Color.Black)
                    ControlLight = Color.FromArgb(25, Color.Black)
                    ControlLightLight = Color.FromArgb(11, Color.Black)
                    ControlDark = Color.FromArgb(70, Color.Black)
                    ControlDarkDark = Color.FromArgb(120, Color.Black)
                    ControlText = Color.Black
                    ' This must stay after the ControlText assignment, since it reads the
                    ' ControlText property, which is Black at this point. It derives the grey
                    ' through the ChangeColorBrightness extension.
                    ControlGreyText = ControlText.ChangeColorBrightness(180)
                    ' WindowBackColor is reset to the system window color, matching the field's
                    ' initial value.
                    WindowBackColor = SystemColors.Window
                    Glyph = Color.Black
                    ' Accent's own brush and pen are written directly into the theme objects,
                    ' because this setter has no helper for them. The derived shades below go
                    ' through their property setters instead.
                    _BaseTheme.Brushes.Accent = New SolidBrush(_accent)
                    _BaseTheme.Pens.Accent = New Pen(_accent)
                    ' ControlPaint.Light and ControlPaint.Dark compute lighter or darker variants
                    ' of _accent, with the second argument controlling how far. The lighter shades
                    ' keep the accent's opacity.
                    AccentLight = ControlPaint.Light(_accent, 0.33F)
                    AccentLightLight = ControlPaint.Light(_accent, 0.75F)
                    AccentLightest = ControlPaint.Light(_accent, 1.7F)
                    ' Each dark shade is then made partly transparent with FromArgb. AccentDark is
                    ' 128 alpha, about half opaque. AccentDarkDark and AccentDarkest share the
                    ' same Dark(0.1) color but have alpha 200 and 235.
                    AccentDark = Color.FromArgb(128, ControlPaint.Dark(_accent, 0.01F))
                    AccentDarkDark = Color.FromArgb(200, ControlPaint.Dark(_accent, 0.1F))
                    AccentDarkest = Color.FromArgb(235, ControlPaint.Dark(_accent, 0.1F))
                    ' Takes the contrasting color from the GetContrastingColor extension and makes
                    ' it mostly transparent, at alpha 50 of 255.
                    AccentContrast = Color.FromArgb(50, _accent.GetContrastingColor())
                    ' The disabled shade is the accent itself at alpha 70, so it fades toward
                    ' whatever is painted underneath.
                    AccentDisabled = Color.FromArgb(70, _accent)
                    ' Rebuilt only after every color, brush and pen above is set. The new
                    ' MetroToolStripRender is therefore created when the palette is complete. The
                    ' renderer is stored in Renderers but is not handed to menus here; that
                    ' happens through Apply.
                    _BaseTheme.UpdateRenderers()
                    ' Subscribers are notified last, after colors and renderer are both current.
                    MetroBackend.NotifySubscriptions()
                End Set
            End Property

            ''' <summary>
            ''' Read-only to callers. Same-assembly or derived code sets it through this field
            ''' directly, so no brush or pen is produced here. While never assigned it stays
            ''' Color.Empty, and ResetAccentColor then sets the accent to Color.Empty.
            ''' </summary>
            Protected Friend _accentSystem As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public ReadOnly Property AccentSystem() As Color
                Get
                    Return _accentSystem
                End Get
            End Property

            Private _accentLight As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentLight() As Color
                Get
                    Return _accentLight
                End Get
                Set(ByVal value As Color)
                    ' Same pattern as every setter below: store the color, then replace this
                    ' entry's brush and pen in the owning theme with new objects built from it.
                    _accentLight = value
                    _BaseTheme.Brushes.AccentLight = New System.Drawing.SolidBrush(_accentLight)
                    _BaseTheme.Pens.AccentLight = New System.Drawing.Pen(_accentLight)
                End Set
            End Property

            Private _accentLightLight As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentLightLight() As Color
                Get
                    Return _accentLightLight
                End Get
                Set(ByVal value As Color)
                    _accentLightLight = value
                    _BaseTheme.Brushes.AccentLightLight = New System.Drawing.SolidBrush(_accentLightLight)
                    _BaseTheme.Pens.AccentLightLight = New System.Drawing.Pen(_accentLightLight)
                End Set
            End Property

            Private _accentLightest As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentLightest() As Color
                Get
                    Return _accentLightest
                End Get
                Set(ByVal value As Color)
                    _accentLightest = value
                    _BaseTheme.Brushes.AccentLightest = New System.Drawing.SolidBrush(_accentLightest)
                    _BaseTheme.Pens.AccentLightest = New System.Drawing.Pen(_accentLightest)
                End Set
            End Property

            Private _accentDark As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentDark() As Color
                Get
                    Return _accentDark
                End Get
                Set(ByVal value As Color)
                    _accentDark = value
                    _BaseTheme.Brushes.AccentDark = New System.Drawing.SolidBrush(_accentDark)
                    _BaseTheme.Pens.AccentDark = New System.Drawing.Pen(_accentDark)
                End Set
            End Property

            Private _accentDarkDark As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentDarkDark() As Color
                Get
                    Return _accentDarkDark
                End Get
                Set(ByVal value As Color)
                    _accentDarkDark = value
                    _BaseTheme.Brushes.AccentDarkDark = New System.Drawing.SolidBrush(_accentDarkDark)
                    _BaseTheme.Pens.AccentDarkDark = New System.Drawing.Pen(_accentDarkDark)
                End Set
            End Property

            Private _accentDarkest As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentDarkest() As Color
                Get
                    Return _accentDarkest
                End Get
                Set(ByVal value As Color)
                    _accentDarkest = value
                    _BaseTheme.Brushes.AccentDarkest = New System.Drawing.SolidBrush(_accentDarkest)
                    _BaseTheme.Pens.AccentDarkest = New System.Drawing.Pen(_accentDarkest)
                End Set
            End Property

            Private _accentContrast As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentContrast() As Color
                Get
                    Return _accentContrast
                End Get
                Set(ByVal value As Color)
                    _accentContrast = value
                    _BaseTheme.Brushes.AccentContrast = New System.Drawing.SolidBrush(_accentContrast)
                    _BaseTheme.Pens.AccentContrast = New System.Drawing.Pen(_accentContrast)
                End Set
            End Property

            Private _accentDisabled As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentDisabled() As Color
                Get
                    Return _accentDisabled
                End Get
                Set(ByVal value As Color)
                    _accentDisabled = value
                    _BaseTheme.Brushes.AccentDisabled = New System.Drawing.SolidBrush(_accentDisabled)
                    _BaseTheme.Pens.AccentDisabled = New System.Drawing.Pen(_accentDisabled)
                End Set
            End Property

            Private _accentText As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentText() As Color
                Get
                    Return _accentText
                End Get
                Set(ByVal value As Color)
                    _accentText = value
                    _BaseTheme.Brushes.AccentText = New System.Drawing.SolidBrush(_accentText)
                    _BaseTheme.Pens.AccentText = New System.Drawing.Pen(_accentText)
                End Set
            End Property

            Private _accentGreyText As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property AccentGreyText() As Color
                Get
                    Return _accentGreyText
                End Get
                Set(ByVal value As Color)
                    _accentGreyText = value
                    _BaseTheme.Brushes.AccentGreyText = New System.Drawing.SolidBrush(_accentGreyText)
                    _BaseTheme.Pens.AccentGreyText = New System.Drawing.Pen(_accentGreyText)
                End Set
            End Property

            ''' <summary>
            ''' Starts as SystemColors.Window, but assigning a field does not run the setter.
            ''' Brushes.WindowBackColor and Pens.WindowBackColor stay Nothing until WindowBackColor
            ''' or Accent is set.
            ''' </summary>
            Private _windowBackColor As Color = SystemColors.Window
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Color), "Window")>
            Public Property WindowBackColor() As Color
                Get
                    Return _windowBackColor
                End Get
                Set(ByVal value As Color)
                    _windowBackColor = value
                    _BaseTheme.Brushes.WindowBackColor = New System.Drawing.SolidBrush(_windowBackColor)
                    _BaseTheme.Pens.WindowBackColor = New System.Drawing.Pen(_windowBackColor)
                End Set
            End Property

            ''' <summary>
            ''' Starts as White, but the matching brush and pen stay Nothing until the setter runs.
            ''' The first Accent assignment replaces the White with translucent black.
            ''' </summary>
            Private _control As Color = Color.White
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "White")>
            Public Property Control() As Color
                Get
                    Return _control
                End Get
                Set(ByVal value As Color)
                    _control = value
                    _BaseTheme.Brushes.Control = New System.Drawing.SolidBrush(_control)
                    _BaseTheme.Pens.Control = New System.Drawing.Pen(_control)
                End Set
            End Property

            Private _controlLight As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property ControlLight() As Color
                Get
                    Return _controlLight
                End Get
                Set(ByVal value As Color)
                    _controlLight = value
                    _BaseTheme.Brushes.ControlLight = New System.Drawing.SolidBrush(_controlLight)
                    _BaseTheme.Pens.ControlLight = New System.Drawing.Pen(_controlLight)
                End Set
            End Property

            Private _controlLightLight As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property ControlLightLight() As Color
                Get
                    Return _controlLightLight
                End Get
                Set(ByVal value As Color)
                    _controlLightLight = value
                    _BaseTheme.Brushes.ControlLightLight = New System.Drawing.SolidBrush(_controlLightLight)
                    _BaseTheme.Pens.ControlLightLight = New System.Drawing.Pen(_controlLightLight)
                End Set
            End Property

            Private _controlDark As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property ControlDark() As Color
                Get
                    Return _controlDark
                End Get
                Set(ByVal value As Color)
                    _controlDark = value
                    _BaseTheme.Brushes.ControlDark = New System.Drawing.SolidBrush(_controlDark)
                    _BaseTheme.Pens.ControlDark = New System.Drawing.Pen(_controlDark)
                End Set
            End Property

            Private _controlDarkDark As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property ControlDarkDark() As Color
                Get
                    Return _controlDarkDark
                End Get
                Set(ByVal value As Color)
                    _controlDarkDark = value
                    _BaseTheme.Brushes.ControlDarkDark = New System.Drawing.SolidBrush(_controlDarkDark)
                    _BaseTheme.Pens.ControlDarkDark = New System.Drawing.Pen(_controlDarkDark)
                End Set
            End Property

            ''' <summary>
            ''' Accent resets this to Black, and ControlGreyText is derived from it during that
            ''' reset. Setting ControlText directly later does not recompute ControlGreyText.
            ''' </summary>
            Private _controlText As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property ControlText() As Color
                Get
                    Return _controlText
                End Get
                Set(ByVal value As Color)
                    _controlText = value
                    _BaseTheme.Brushes.ControlText = New System.Drawing.SolidBrush(_controlText)
                    _BaseTheme.Pens.ControlText = New System.Drawing.Pen(_controlText)
                End Set
            End Property

            Private _controlGreyText As Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property ControlGreyText() As Color
                Get
                    Return _controlGreyText
                End Get
                Set(ByVal value As Color)
                    _controlGreyText = value
                    _BaseTheme.Brushes.ControlGreyText = New System.Drawing.SolidBrush(_controlGreyText)
                    _BaseTheme.Pens.ControlGreyText = New System.Drawing.Pen(_controlGreyText)
                End Set
            End Property

            ''' <summary>
            ''' The Accent setter resets this to Black along with the other neutral colors.
            ''' </summary>
            Private _glyph As System.Drawing.Color = Color.Empty
            <Browsable(True)>
            <Category("")>
            <DefaultValue(GetType(Color), "0,0,0,0")>
            Public Property Glyph() As Color
                Get
                    Return _glyph
                End Get
                Set(ByVal value As Color)
                    _glyph = value
                    _BaseTheme.Brushes.Glyph = New System.Drawing.SolidBrush(_glyph)
                    _BaseTheme.Pens.Glyph = New System.Drawing.Pen(_glyph)
                End Set
            End Property

        End Class

        ''' <summary>
        ''' Holds the brushes that BaseColors builds. Its setters only store the reference and
        ''' derive nothing, so a brush assigned here directly does not change the color value in
        ''' Colors.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <XmlType("VellaZa.Framework.Themes.BaseTheme.BaseBrushes")>
        Public Class BaseBrushes

            Sub New(ByVal theme As BaseTheme)
                _BaseTheme = theme
            End Sub

            Private _BaseTheme As BaseTheme
            Public ReadOnly Property BaseTheme() As BaseTheme
                Get
                    Return _BaseTheme
                End Get
            End Property

            Private _accent As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property Accent() As Brush
                Get
                    Return _accent
                End Get
                Set(ByVal value As Brush)
                    _accent = value
                End Set
            End Property

            ''' <summary>
            ''' Initialized to the shared system DodgerBlue brush. Setting the AccentSystem color
            ''' does not replace this brush, so the two can differ.
            ''' </summary>
            Protected Friend _accentSystem As System.Drawing.Brush = System.Drawing.Brushes.DodgerBlue
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public ReadOnly Property AccentSystem() As Brush
                Get
                    Return _accentSystem
                End Get
            End Property

            Private _accentLight As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentLight() As Brush
                Get
                    Return _accentLight
                End Get
                Set(ByVal value As Brush)
                    _accentLight = value
                End Set
            End Property

            Private _accentLightLight As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentLightLight() As Brush
                Get
                    Return _accentLightLight
                End Get
                Set(ByVal value As Brush)
                    _accentLightLight = value
                End Set
            End Property

            Private _accentLightest As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentLightest() As Brush
                Get
                    Return _accentLightest
                End Get
                Set(ByVal value As Brush)
                    _accentLightest = value
                End Set
            End Property

            Private _accentDark As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentDark() As Brush
                Get
                    Return _accentDark
                End Get
                Set(ByVal value As Brush)
                    _accentDark = value
                End Set
            End Property

            Private _accentDarkDark As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentDarkDark() As Brush
                Get
                    Return _accentDarkDark
                End Get
                Set(ByVal value As Brush)
                    _accentDarkDark = value
                End Set
            End Property

            Private _accentDarkest As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentDarkest() As Brush
                Get
                    Return _accentDarkest
                End Get
                Set(ByVal value As Brush)
                    _accentDarkest = value
                End Set
            End Property

            Private _accentContrast As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentContrast() As Brush
                Get
                    Return _accentContrast
                End Get
                Set(ByVal value As Brush)
                    _accentContrast = value
                End Set
            End Property

            Private _accentDisabled As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentDisabled() As Brush
                Get
                    Return _accentDisabled
                End Get
                Set(ByVal value As Brush)
                    _accentDisabled = value
                End Set
            End Property

            Private _accentText As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentText() As Brush
                Get
                    Return _accentText
                End Get
                Set(ByVal value As Brush)
                    _accentText = value
                End Set
            End Property

            Private _accentGreyText As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property AccentGreyText() As Brush
                Get
                    Return _accentGreyText
                End Get
                Set(ByVal value As Brush)
                    _accentGreyText = value
                End Set
            End Property

            Private _windowBackColor As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property WindowBackColor() As Brush
                Get
                    Return _windowBackColor
                End Get
                Set(ByVal value As Brush)
                    _windowBackColor = value
                End Set
            End Property

            ''' <summary>
            ''' The setter is Friend, so only code in this assembly, such as the BaseColors.Control
            ''' setter, can replace this brush. Outside code can only read it.
            ''' </summary>
            Private _control As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property Control() As Brush
                Get
                    Return _control
                End Get
                Friend Set(ByVal value As Brush)
                    _control = value
                End Set
            End Property

            Private _controlLight As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property ControlLight() As Brush
                Get
                    Return _controlLight
                End Get
                Set(ByVal value As Brush)
                    _controlLight = value
                End Set
            End Property

            Private _controlLightLight As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property ControlLightLight() As Brush
                Get
                    Return _controlLightLight
                End Get
                Set(ByVal value As Brush)
                    _controlLightLight = value
                End Set
            End Property

            Private _controlDark As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property ControlDark() As Brush
                Get
                    Return _controlDark
                End Get
                Set(ByVal value As Brush)
                    _controlDark = value
                End Set
            End Property

            Private _controlDarkDark As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property ControlDarkDark() As Brush
                Get
                    Return _controlDarkDark
                End Get
                Set(ByVal value As Brush)
                    _controlDarkDark = value
                End Set
            End Property

            Private _controlText As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property ControlText() As Brush
                Get
                    Return _controlText
                End Get
                Set(ByVal value As Brush)
                    _controlText = value
                End Set
            End Property

            Private _controlGreyText As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property ControlGreyText() As Brush
                Get
                    Return _controlGreyText
                End Get
                Set(ByVal value As Brush)
                    _controlGreyText = value
                End Set
            End Property

            Private _glyph As System.Drawing.Brush
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Brush), Nothing)>
            Public Property Glyph() As Brush
                Get
                    Return _glyph
                End Get
                Set(ByVal value As Brush)
                    _glyph = value
                End Set
            End Property

        End Class

        ''' <summary>
        ''' Pen counterpart of BaseBrushes. BaseColors fills each slot with a default-width Pen
        ''' built from the matching color.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <XmlType("VellaZa.Framework.Themes.BaseTheme.BasePens")>
        Public Class BasePens

            Sub New(ByVal theme As BaseTheme)
                _BaseTheme = theme
            End Sub

            Private _BaseTheme As BaseTheme
            Public ReadOnly Property BaseTheme() As BaseTheme
                Get
                    Return _BaseTheme
                End Get
            End Property

            Private _accent As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property Accent() As Pen
                Get
                    Return _accent
                End Get
                Set(ByVal value As Pen)
                    _accent = value
                End Set
            End Property

            ''' <summary>
            ''' Starts as the shared system DodgerBlue pen, independent of the AccentSystem color,
            ''' like the brush version.
            ''' </summary>
            Protected Friend _accentSystem As Pen = System.Drawing.Pens.DodgerBlue
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public ReadOnly Property AccentSystem() As Pen
                Get
                    Return _accentSystem
                End Get
            End Property

            Private _accentLight As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentLight() As Pen
                Get
                    Return _accentLight
                End Get
                Set(ByVal value As Pen)
                    _accentLight = value
                End Set
            End Property

            Private _accentLightLight As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentLightLight() As Pen
                Get
                    Return _accentLightLight
                End Get
                Set(ByVal value As Pen)
                    _accentLightLight = value
                End Set
            End Property

            Private _accentLightest As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentLightest() As Pen
                Get
                    Return _accentLightest
                End Get
                Set(ByVal value As Pen)
                    _accentLightest = value
                End Set
            End Property

            Private _accentDark As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentDark() As Pen
                Get
                    Return _accentDark
                End Get
                Set(ByVal value As Pen)
                    _accentDark = value
                End Set
            End Property

            Private _accentDarkDark As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentDarkDark() As Pen
                Get
                    Return _accentDarkDark
                End Get
                Set(ByVal value As Pen)
                    _accentDarkDark = value
                End Set
            End Property

            Private _accentDarkest As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentDarkest() As Pen
                Get
                    Return _accentDarkest
                End Get
                Set(ByVal value As Pen)
                    _accentDarkest = value
                End Set
            End Property

            Private _accentContrast As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentContrast() As Pen
                Get
                    Return _accentContrast
                End Get
                Set(ByVal value As Pen)
                    _accentContrast = value
                End Set
            End Property

            Private _accentDisabled As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentDisabled() As Pen
                Get
                    Return _accentDisabled
                End Get
                Set(ByVal value As Pen)
                    _accentDisabled = value
                End Set
            End Property

            Private _accentText As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentText() As Pen
                Get
                    Return _accentText
                End Get
                Set(ByVal value As Pen)
                    _accentText = value
                End Set
            End Property

            Private _accentGreyText As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property AccentGreyText() As Pen
                Get
                    Return _accentGreyText
                End Get
                Set(ByVal value As Pen)
                    _accentGreyText = value
                End Set
            End Property

            Private _windowBackColor As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property WindowBackColor() As Pen
                Get
                    Return _windowBackColor
                End Get
                Set(ByVal value As Pen)
                    _windowBackColor = value
                End Set
            End Property

            Private _control As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property Control() As Pen
                Get
                    Return _control
                End Get
                Set(ByVal value As Pen)
                    _control = value
                End Set
            End Property

            Private _controlLight As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property ControlLight() As Pen
                Get
                    Return _controlLight
                End Get
                Set(ByVal value As Pen)
                    _controlLight = value
                End Set
            End Property

            Private _controlLightLight As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property ControlLightLight() As Pen
                Get
                    Return _controlLightLight
                End Get
                Set(ByVal value As Pen)
                    _controlLightLight = value
                End Set
            End Property

            Private _controlDark As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property ControlDark() As Pen
                Get
                    Return _controlDark
                End Get
                Set(ByVal value As Pen)
                    _controlDark = value
                End Set
            End Property

            Private _controlDarkDark As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property ControlDarkDark() As Pen
                Get
                    Return _controlDarkDark
                End Get
                Set(ByVal value As Pen)
                    _controlDarkDark = value
                End Set
            End Property

            Private _controlText As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property ControlText() As Pen
                Get
                    Return _controlText
                End Get
                Set(ByVal value As Pen)
                    _controlText = value
                End Set
            End Property

            Private _controlGreyText As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property ControlGreyText() As Pen
                Get
                    Return _controlGreyText
                End Get
                Set(ByVal value As Pen)
                    _controlGreyText = value
                End Set
            End Property

            Private _glyph As Pen
            <Browsable(True)>
            <Category("")>
            <Description("")>
            <DefaultValue(GetType(Pen), Nothing)>
            Public Property Glyph() As Pen
                Get
                    Return _glyph
                End Get
                Set(ByVal value As Pen)
                    _glyph = value
                End Set
            End Property

        End Class

        ''' <summary>
        ''' Plain font slots with no defaults. Each is Nothing until assigned, and nothing in this
        ''' class derives one font from another.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Never)>
        <XmlType("VellaZa.Framework.Themes.BaseTheme.BaseFonts")>
        Public Class BaseFonts

            Sub New(ByVal theme As BaseTheme)
                _BaseTheme = theme
            End Sub

            Private _BaseTheme As BaseTheme
            Public ReadOnly Property BaseTheme() As BaseTheme
                Get
                    Return _BaseTheme
                End Get
            End Property

            Private _Header1 As System.Drawing.Font
            Public Property Header1() As Font
                Get
                    Return _Header1
                End Get
                Set(ByVal value As Font)
                    _Header1 = value
                End Set
            End Property

            Private _Header2 As System.Drawing.Font
            Public Property Header2() As Font
                Get
                    Return _Header2
                End Get
                Set(ByVal value As Font)
                    _Header2 = value
                End Set
            End Property

            Private _Header3 As System.Drawing.Font
            Public Property Header3() As Font
                Get
                    Return _Header3
                End Get
                Set(ByVal value As Font)
                    _Header3 = value
                End Set
            End Property

            Private _Header4 As System.Drawing.Font
            Public Property Header4() As Font
                Get
                    Return _Header4
                End Get
                Set(ByVal value As Font)
                    _Header4 = value
                End Set
            End Property

            Private _Section As System.Drawing.Font
            Public Property Section() As Font
                Get
                    Return _Section
                End Get
                Set(ByVal value As Font)
                    _Section = value
                End Set
            End Property

            Private _Caption As System.Drawing.Font
            Public Property Caption() As Font
                Get
                    Return _Caption
                End Get
                Set(ByVal value As Font)
                    _Caption = value
                End Set
            End Property

            Private _Body As System.Drawing.Font
            Public Property Body() As Font
                Get
                    Return _Body
                End Get
                Set(ByVal value As Font)
                    _Body = value
                End Set
            End Property

            Private _Glyph As System.Drawing.Font
            Public Property Glyph() As Font
                Get
                    Return _Glyph
                End Get
                Set(ByVal value As Font)
                    _Glyph = value
                End Set
            End Property

            ''' <summary>
            ''' Single-character strings, one per window button kind, kept as constants so callers
            ''' share one value per button.
            ''' </summary>
            Public NotInheritable Class Glyphs
                Public Const WINDOWBUTTON_CLOSE As String = "r"
                Public Const WINDOWBUTTON_MINIMIZE As String = "0"
                Public Const WINDOWBUTTON_MAXIMIZE As String = "1"
                Public Const WINDOWBUTTON_RESTORE As String = "2"
                Public Const WINDOWBUTTON_HELP As String = "s"
                Public Const WINDOWBUTTON_DROPDOWN As String = "6"
            End Class

        End Class

        ''' <summary>
        ''' Pairs a ToolStripProfessionalRenderer with its ProfessionalColorTable. A new instance
        ''' replaces the old one on each UpdateRenderers call instead of being mutated.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.Themes.BaseTheme.BaseRenderers")>
        Public Class BaseRenderers

            ''' <summary>
            ''' When no renderer is passed, which is what the theme constructor does, both
            ''' ToolStripRenderer and ColorTable are Nothing.
            ''' </summary>
            Sub New(ByVal theme As BaseTheme, Optional ByVal toolStripRenderer As ToolStripProfessionalRenderer = Nothing)
                _BaseTheme = theme
                _ToolStripRenderer = toolStripRenderer
                ' The null-conditional read takes the color table from the renderer once at
                ' construction, so ColorTable is Nothing exactly when the renderer is Nothing.
                _ColorTable = toolStripRenderer?.ColorTable
            End Sub

            Private _BaseTheme As BaseTheme
            Public ReadOnly Property BaseTheme() As BaseTheme
                Get
                    Return _BaseTheme
                End Get
            End Property

            Private _ToolStripRenderer As ToolStripProfessionalRenderer
            Public ReadOnly Property ToolStripRenderer() As ToolStripProfessionalRenderer
                Get
                    Return _ToolStripRenderer
                End Get
            End Property

            Private _ColorTable As ProfessionalColorTable
            Public ReadOnly Property ColorTable() As ProfessionalColorTable
                Get
                    Return _ColorTable
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Moves the accent to destinationColor, either at once or through ColorRamp steps. Any
        ''' remembered menus are restyled, so the caller does not need to call Apply again.
        ''' </summary>
        Public Sub AnimateToAccent(ByVal destinationColor As Color, Optional steps As Integer = DEFAULT_ANIMATION_COLOR_STEPS)

            ' A zero or negative step count skips the ColorRamp. For example,
            ' AnimateToAccent(Color.Red, 0) sets the accent immediately and reapplies the renderer
            ' to the menus from the last Apply call.
            If steps <= 0 Then
                Colors.Accent = destinationColor
                ' Setting Colors.Accent has already rebuilt the renderer once; this builds another
                ' before the menus are re-styled.
                UpdateRenderers()
                If menus.IsNotEmpty Then Apply(menus)
            Else
                ' The ramp is created lazily with the requested step count. An existing ramp keeps
                ' the step count it was created with, so the steps argument is read only on the
                ' first animated call.
                If colorRamp Is Nothing Then
                    colorRamp = New ColorRamp With {.Steps = steps}
                Else
                    ' Stops an animation that may still be running before the endpoints are
                    ' changed, so only one animation drives the accent at a time.
                    colorRamp.StopAnimation()
                End If
                With colorRamp
                    ' Starts from the current accent, which may be a color partway through an
                    ' earlier animation. Retargeting mid-animation therefore continues from where
                    ' the color is, instead of jumping back to the old start.
                    .StartColor = Colors.Accent
                    .EndColor = destinationColor
                    .StartAnimation()
                End With
            End If

        End Sub

        ''' <summary>
        ''' Passes the request on to the ramp. Without a ramp, no animation has ever started and
        ''' there is nothing to finish.
        ''' </summary>
        Public Sub FinishAnimation()

            If colorRamp IsNot Nothing Then colorRamp.FinishAnimation()

        End Sub

        ''' <summary>
        ''' Returns the accent to AccentSystem through the full Accent setter, so all shades, the
        ''' renderer and subscribers are updated as with any accent change.
        ''' </summary>
        Public Sub ResetAccentColor()
            Colors.Accent = Colors.AccentSystem
        End Sub

        ''' <summary>
        ''' Runs for each ColorChanging event raised by the ramp. It pushes the event's color
        ''' through the Accent setter, which re-derives every shade and brush on each step.
        ''' </summary>
        Private Sub colorRamp_ColorChanging(sender As Object, e As ColorRamp.ColorChangedEventArgs) _
            Handles colorRamp.ColorChanging

            Colors.Accent = e.Color
            ' As in the immediate branch of AnimateToAccent, the renderer is rebuilt again after
            ' the Accent setter has rebuilt it.
            UpdateRenderers()
            ' Re-applies the newest renderer to the remembered menus on each step, so they follow
            ' the animated accent.
            If menus.IsNotEmpty Then Apply(menus)

        End Sub

        ''' <summary>
        ''' False until the first animated AnimateToAccent call creates the ramp, then whatever the
        ''' ramp reports.
        ''' </summary>
        Public ReadOnly Property IsAnimating As Boolean
            Get
                If colorRamp Is Nothing Then Return False
                Return colorRamp.IsAnimating
            End Get
        End Property
        ''' <summary>
        ''' Replaces the whole Renderers object with one built around a new MetroToolStripRender for
        ''' this theme. Tool strips that already hold the old renderer keep it until Apply assigns
        ''' the new one.
        ''' </summary>
        Public Sub UpdateRenderers()
            Renderers = New BaseRenderers(Me, New MetroToolStripRender(Me, False))
        End Sub

        ''' <summary>
        ''' Set in the constructor without a renderer and replaced by UpdateRenderers. Apply reads
        ''' ToolStripRenderer from whatever object is current at that moment.
        ''' </summary>
        Private _Renderers As BaseRenderers
        Property Renderers As BaseRenderers
            Get
                Return _Renderers
            End Get
            Set(ByVal value As BaseRenderers)
                _Renderers = value
            End Set
        End Property

        ''' <summary>
        ''' Reports the _isDefaultColor flag, which this class never changes itself.
        ''' </summary>
        ReadOnly Property IsDefaultColor() As Boolean
            Get
                Return _isDefaultColor
            End Get
        End Property

        ''' <summary>
        ''' The menus from the most recent Apply call. AnimateToAccent and the ColorChanging handler
        ''' re-apply the current renderer to them. Each Apply call replaces the list, so objects
        ''' passed only to earlier calls stop being updated.
        ''' </summary>
        Private menus As Object()
        ''' <summary>
        ''' Assigns the current tool strip renderer to each ToolStrip-derived object passed in, and
        ''' remembers the whole array for later accent changes.
        ''' </summary>
        Public Sub Apply(ParamArray menus As Object())

            ' An empty array raises InvalidOperationException. This includes calling Apply with no
            ' arguments, since ParamArray then passes an empty array. The remembered list is left
            ' unchanged in that case.
            If menus.IsEmpty Then Throw New InvalidOperationException(String.Format("The {0} array is null (Nothing in Visual Basic).", NameOf(menus)))
            ' Stored before the loop, so the array is remembered even if it contains objects that
            ' are not tool strips.
            Me.menus = menus
            ' Objects that are neither a ContextMenuStrip nor a ToolStrip are skipped without
            ' error, but they stay in the remembered array.
            For Each menu As Object In menus
                ' ContextMenuStrip derives from ToolStrip, so either branch gives it the same
                ' renderer. Renderers.ToolStripRenderer is Nothing if no accent change or
                ' UpdateRenderers call has happened yet.
                If TypeOf menu Is ContextMenuStrip Then
                    CType(menu, ContextMenuStrip).Renderer = Renderers.ToolStripRenderer
                ElseIf TypeOf menu Is ToolStrip Then
                    CType(menu, ToolStrip).Renderer = Renderers.ToolStripRenderer
                End If
            Next

        End Sub

    End Class
End Namespace
