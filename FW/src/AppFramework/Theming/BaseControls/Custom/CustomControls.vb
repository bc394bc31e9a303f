' Theme descriptors for five custom controls, each built on BaseControl: the classes hold
' appearance settings that a property grid edits, that XmlSerializer writes as attributes, and
' that are later pushed onto a live control. Every constructor passes the wrapped control type and
' a toolbox icon resource to the base and then sets _origin to OriginFlag.Custom. Defaults come
' from field initializers or from constructor assignments. Each Apply runs the base Apply first,
' then, where the class has its own settings, casts the target to the matching control type and
' copies only the values that differ. Where CreateEditorInstance is overridden, the base builds
' the preview control into _editorControlInstance, and the override then resizes it to fit the
' editor area.
Imports System.ComponentModel
Imports System.Design
Imports System.Drawing.Design
Imports System.Drawing.Drawing2D
Imports FW.Forms.Controls.GradientPanel
Imports System.Xml.Serialization
Imports System.Windows.Forms.Design

Namespace AppFramework.Theming.BaseControls.Custom

    ''' <summary>
    ''' XmlType fixes the name XmlSerializer uses for this type, so moving or renaming the class
    ''' leaves stored themes readable. Designer attaches GradientPanelDesigner to the descriptor for
    ''' design-time handling.
    ''' </summary>
    <Serializable()> <XmlType("VellaZa.AppFramework.Theming.BaseControls.Custom.GradientPanel")> <Designer(GetType(GradientPanelDesigner))> _
    Public Class GradientPanel
        Inherits BaseControl

#Region "Local Variables"

        ''' <summary>
        ''' Backing fields for the panel theme. Each initializer is the starting value and has to
        ''' match the DefaultValue on its property. The property grid treats a value equal to
        ''' DefaultValue as unchanged and can reset to it, and XmlSerializer leaves such a value out
        ''' of the output, so a mismatch would give a different default after a save and reload.
        ''' </summary>
        Private _displayGradient As Boolean = True
        Private _gradientAngle As Integer = 0
        Private _gradientDirection As LinearGradientMode = LinearGradientMode.Vertical
        Private _startColor As Color = Color.White
        Private _middleColor As Color = SystemColors.ScrollBar
        Private _endColor As Color = Color.FromArgb(230, 230, 230)
        Private _highlightAlpha As Integer = 200
        Private _highlightBottom As Integer = 4
        Private _highlightColor As Color = Color.White
        Private _borderColor As Color = Color.Black
        Private _borderHighlight As Color = SystemColors.ControlDark
        Private _borderLowlight As Color = SystemColors.ControlLightLight
        ''' <summary>
        ''' Sides value edited through GradientPanelBordersEditor (see the Borders property). It
        ''' starts as None, the same as its DefaultValue.
        ''' </summary>
        Private _borders As FW.Forms.Common.Structures.Sides = FW.Forms.Common.Structures.Sides.None
        Private _bordersStyle As Border3DStyle = Border3DStyle.Etched
        Private _borderStyle As FW.Forms.Common.Structures.Borders = FW.Forms.Common.Structures.Borders.None
        Private _overlayAlpha As Integer = 0
        Private _overlayColor As Color = Color.White
        Private _panelStyle As GradientStyleFlag = GradientStyleFlag.Normal
        Private _text3D As Boolean = False
        Private _textColor As Color = Color.Black
        Private _textRenderingHint As Drawing.Text.TextRenderingHint = Drawing.Text.TextRenderingHint.SystemDefault
        Private _textShadowColor As Color = Color.Black
        Private _titleBodyOffset As Point = Point.Empty
        Private _titleColor As Color = SystemColors.ControlText
        Private _titleFont As String = ""
        Private _titleFontSize As Single = 12
        Private _titleFontStyle As FontStyle = FontStyle.Bold

#End Region

        ''' <summary>
        ''' Passes "Container" as a third argument, which ListView, PictureBoxEx and Separator omit.
        ''' _origin is set after the base constructor has run, so it replaces whatever the base
        ''' assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(FW.Forms.Controls.GradientPanel), My.Resources._16_VSToolBox_GradientPanel, "Container")
            _origin = OriginFlag.Custom
        End Sub

#Region "Properties"

        ''' <summary>
        ''' Every property in this region follows one pattern. Category groups it in the grid,
        ''' DefaultValue gives its reset value, and XmlAttribute makes XmlSerializer write it as an
        ''' attribute instead of a child element. The setter stores the value with no checks and no
        ''' repaint, so a change reaches a control only when Apply runs.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), _
        DefaultValue(True), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property DisplayGradient() As Boolean
            Get
                Return _displayGradient
            End Get
            Set(ByVal value As Boolean)
                _displayGradient = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(0), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property GradientAngle() As Integer
            Get
                Return _gradientAngle
            End Get
            Set(ByVal value As Integer)
                _gradientAngle = value
            End Set
        End Property

        ''' <summary>
        ''' The typed DefaultValue form converts the string through the type's converter, so
        ''' "Vertical" becomes LinearGradientMode.Vertical, matching the field initializer.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(LinearGradientMode), "Vertical"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property GradientDirection() As LinearGradientMode
            Get
                Return _gradientDirection
            End Get
            Set(ByVal value As LinearGradientMode)
                _gradientDirection = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "White"), _
        DisplayName("Color, Start Gradient"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property StartColor() As Color
            Get
                Return _startColor
            End Get
            Set(ByVal value As Color)
                _startColor = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "ScrollBar"), _
        DisplayName("Color, Middle Gradient"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property MiddleColor() As Color
            Get
                Return _middleColor
            End Get
            Set(ByVal value As Color)
                _middleColor = value
            End Set
        End Property

        ''' <summary>
        ''' ColorConverter reads the string "230,230,230" as red, green and blue components. That
        ''' gives the same RGB as the FromArgb initializer on _endColor.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "230,230,230"), _
        DisplayName("Color, End Gradient"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property EndColor() As Color
            Get
                Return _endColor
            End Get
            Set(ByVal value As Color)
                _endColor = value
            End Set
        End Property

        ''' <summary>
        ''' No range is enforced here. Whatever integer is stored is handed unchanged to the
        ''' control's HighlightAlpha by Apply.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), _
        DefaultValue(200), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property HighlightAlpha() As Integer
            Get
                Return _highlightAlpha
            End Get
            Set(ByVal value As Integer)
                _highlightAlpha = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(4), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property HighlightBottom() As Integer
            Get
                Return _highlightBottom
            End Get
            Set(ByVal value As Integer)
                _highlightBottom = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "White"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property HighlightColor() As Color
            Get
                Return _highlightColor
            End Get
            Set(ByVal value As Color)
                _highlightColor = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "Black"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property BorderColor() As Color
            Get
                Return _borderColor
            End Get
            Set(ByVal value As Color)
                _borderColor = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "ControlDark"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property BorderHighlight() As Color
            Get
                Return _borderHighlight
            End Get
            Set(ByVal value As Color)
                _borderHighlight = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "ControlLightLight"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property BorderLowlight() As Color
            Get
                Return _borderLowlight
            End Get
            Set(ByVal value As Color)
                _borderLowlight = value
            End Set
        End Property

        ''' <summary>
        ''' The Editor attribute replaces the default grid editor for this Sides value with
        ''' GradientPanelBordersEditor.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(FW.Forms.Common.Structures.Sides), "None"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute(), _
        Editor(GetType(GradientPanelBordersEditor), GetType(UITypeEditor))> _
        Public Property Borders() As FW.Forms.Common.Structures.Sides
            Get
                Return _borders
            End Get
            Set(ByVal value As FW.Forms.Common.Structures.Sides)
                _borders = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Border3DStyle), "Etched"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property BordersStyle() As Border3DStyle
            Get
                Return _bordersStyle
            End Get
            Set(ByVal value As Border3DStyle)
                _bordersStyle = value
            End Set
        End Property

        ''' <summary>
        ''' This uses the framework's Borders type, which is separate from BordersStyle (a
        ''' Border3DStyle). Apply copies both settings, each to its own control property.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(FW.Forms.Common.Structures.Borders), "None"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property BorderStyle() As FW.Forms.Common.Structures.Borders
            Get
                Return _borderStyle
            End Get
            Set(ByVal value As FW.Forms.Common.Structures.Borders)
                _borderStyle = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(0), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property OverlayAlpha() As Integer
            Get
                Return _overlayAlpha
            End Get
            Set(ByVal value As Integer)
                _overlayAlpha = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "White"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property OverlayColor() As Color
            Get
                Return _overlayColor
            End Get
            Set(ByVal value As Color)
                _overlayColor = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(GradientStyleFlag), "Normal"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property PanelStyle() As GradientStyleFlag
            Get
                Return _panelStyle
            End Get
            Set(ByVal value As GradientStyleFlag)
                _panelStyle = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(False), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property Text3D() As Boolean
            Get
                Return _text3D
            End Get
            Set(ByVal value As Boolean)
                _text3D = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "Black"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property TextColor() As Color
            Get
                Return _textColor
            End Get
            Set(ByVal value As Color)
                _textColor = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Drawing.Text.TextRenderingHint), "SystemDefault"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property TextRenderingHint() As Drawing.Text.TextRenderingHint
            Get
                Return _textRenderingHint
            End Get
            Set(ByVal value As Drawing.Text.TextRenderingHint)
                _textRenderingHint = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "Black"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property TextShadowColor() As Color
            Get
                Return _textShadowColor
            End Get
            Set(ByVal value As Color)
                _textShadowColor = value
            End Set
        End Property

        ''' <summary>
        ''' PointConverter turns "0,0" into a Point equal to Point.Empty, the field's initial value.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Point), "0,0"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property TitleBodyOffset() As Point
            Get
                Return _titleBodyOffset
            End Get
            Set(ByVal value As Point)
                _titleBodyOffset = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(Color), "ControlText"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property TitleColor() As Color
            Get
                Return _titleColor
            End Get
            Set(ByVal value As Color)
                _titleColor = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(""), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property TitleFont() As String
            Get
                Return _titleFont
            End Get
            Set(ByVal value As String)
                _titleFont = value
            End Set
        End Property

        ''' <summary>
        ''' The 12.0F literal makes the attribute hold a Single. With an Integer default of 12, the
        ''' boxed value would never equal the Single property value, so the grid and XmlSerializer
        ''' would always treat the property as changed.
        ''' </summary>
        <Category("Appearance (GradientPanel)"), _
        DefaultValue(12.0F), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property TitleFontSize() As Single
            Get
                Return _titleFontSize
            End Get
            Set(ByVal value As Single)
                _titleFontSize = value
            End Set
        End Property

        <Category("Appearance (GradientPanel)"), _
        DefaultValue(GetType(FontStyle), "Bold"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property TitleFontStyle() As FontStyle
            Get
                Return _titleFontStyle
            End Get
            Set(ByVal value As FontStyle)
                _titleFontStyle = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Copies this theme's panel settings onto a live control after the base has applied its
        ''' shared settings. The order lets the panel-specific values win over anything the base
        ''' sets on the same control.
        ''' </summary>
        Public Overrides Sub Apply(ByVal control As Object)
            MyBase.Apply(control)
            ' CType throws InvalidCastException when the target isn't the framework GradientPanel
            ' control, so callers must pair this descriptor with that control type.
            With CType(control, FW.Forms.Controls.GradientPanel)
                ' Each line compares before assigning, so a control property that already holds
                ' the theme value is not written again. For example, with DisplayGradient True on
                ' both sides, the control's setter is never called.
                If _displayGradient <> .DisplayGradient Then .DisplayGradient = _displayGradient
                If _gradientAngle <> .GradientAngle Then .GradientAngle = _gradientAngle
                If _gradientDirection <> .GradientDirection Then .GradientDirection = _gradientDirection
                If _startColor <> .StartColor Then .StartColor = _startColor
                If _middleColor <> .MiddleColor Then .MiddleColor = _middleColor
                If _endColor <> .EndColor Then .EndColor = _endColor
                If _highlightAlpha <> .HighlightAlpha Then .HighlightAlpha = _highlightAlpha
                If _highlightBottom <> .HighlightBottom Then .HighlightBottom = _highlightBottom
                If _highlightColor <> .HighlightColor Then .HighlightColor = _highlightColor
                If _borderColor <> .BorderColor Then .BorderColor = _borderColor
                If _borderHighlight <> .BorderHighlight Then .BorderHighlight = _borderHighlight
                If _borderLowlight <> .BorderLowlight Then .BorderLowlight = _borderLowlight
                If _borders <> .Borders Then .Borders = _borders
                If _bordersStyle <> .BordersStyle Then .BordersStyle = _bordersStyle
                If _borderStyle <> .BorderStyle Then .BorderStyle = _borderStyle
                If _overlayAlpha <> .OverlayAlpha Then .OverlayAlpha = _overlayAlpha
                ' The descriptor's OverlayColor is copied to the control property spelled
                ' OverlayColour.
                If _overlayColor <> .OverlayColour Then .OverlayColour = _overlayColor
                If _panelStyle <> .PanelStyle Then .PanelStyle = _panelStyle
                If _text3D <> .Text3D Then .Text3D = _text3D
                If _textColor <> .TextColor Then .TextColor = _textColor
                If _textRenderingHint <> .TextRenderingHint Then .TextRenderingHint = _textRenderingHint
                If _textShadowColor <> .TextShadowColor Then .TextShadowColor = _textShadowColor
                If _titleColor <> .TitleColor Then .TitleColor = _titleColor
            End With
        End Sub


        ''' <summary>
        ''' The first call builds the preview control and caches it in _editorControlInstance. Later
        ''' calls return that same instance without resizing it again.
        ''' </summary>
        Public Overrides Function CreateEditorInstance(ByVal editorSize As System.Drawing.Size) As System.Windows.Forms.Control
            If _editorControlInstance IsNot Nothing Then
                Return _editorControlInstance
            End If
            ' The base result is discarded. The following lines read _editorControlInstance, so
            ' they depend on the base call having filled that field.
            MyBase.CreateEditorInstance(editorSize)
            ' Stretches the preview to the right edge of the editor area. For example, an
            ' editorSize width of 300 and a Left of 12 gives a width of 288. The height is left as
            ' the base set it.
            _editorControlInstance.Width = editorSize.Width - _editorControlInstance.Left
            Return EditorControlInstance
        End Function

    End Class

    ''' <summary>
    ''' Theme descriptor for the framework ListView. It adds an alternate row color and a grid-line
    ''' switch to the base settings.
    ''' </summary>
    <Serializable()> <XmlType("VellaZa.AppFramework.Theming.BaseControls.Custom.ListView")> _
    Public Class ListView
        Inherits BaseControl

        Private _AlternateLineColor As Color
        Private _GridLines As Boolean

        ''' <summary>
        ''' AlternateLineColor is set through the property to Color.Empty, which matches its
        ''' DefaultValue. SupportsTransparency is turned off for this control. Back and fore colors
        ''' start from the system window colors, not the control colors the other descriptors use.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(FW.Forms.Controls.ListView), My.Resources._16_VSToolBox2017_ListView)
            AlternateLineColor = Color.Empty
            _origin = OriginFlag.Custom
            SupportsTransparency = False
            BackColor = SystemColors.Window
            ForeColor = SystemColors.WindowText
        End Sub

        <Category("Appearance (ListView)"), _
        DefaultValue(GetType(Color), "Empty"), _
        DisplayName("Alternate Line Color"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property AlternateLineColor() As Color
            Get
                Return _AlternateLineColor
            End Get
            Set(ByVal value As Color)
                _AlternateLineColor = value
            End Set
        End Property

        ''' <summary>
        ''' Unlike the other properties, this one has no XmlAttribute. XmlSerializer therefore
        ''' writes it as a child element of the ListView element instead of an attribute.
        ''' </summary>
        <Category("Appearance (ListView)"), _
        DefaultValue(False), _
        DisplayName("Grid Lines"), _
        Description(""), _
        Browsable(True)> _
        Public Property GridLines() As Boolean
            Get
                Return _GridLines
            End Get
            Set(ByVal value As Boolean)
                _GridLines = value
            End Set
        End Property

        ''' <summary>
        ''' Runs the base Apply, then copies the two list settings onto the framework ListView,
        ''' skipping any value the control already holds.
        ''' </summary>
        Public Overrides Sub Apply(ByVal control As Object)
            MyBase.Apply(control)
            With CType(control, FW.Forms.Controls.ListView)
                ' Color equality compares the whole Color structure. Color.Empty is therefore
                ' written to the control only when its current AlternateLineColor differs from
                ' Empty.
                If _AlternateLineColor <> .AlternateLineColor Then .AlternateLineColor = _AlternateLineColor
                If _GridLines <> .GridLines Then .GridLines = _GridLines
            End With
        End Sub

        ''' <summary>
        ''' There is no cache here: each call goes through the base again. The preview is then sized
        ''' to fill the whole editorSize, for example 300 by 200.
        ''' </summary>
        Public Overrides Function CreateEditorInstance(ByVal editorSize As System.Drawing.Size) As System.Windows.Forms.Control
            MyBase.CreateEditorInstance(editorSize)
            _editorControlInstance.Size = editorSize
            Return EditorControlInstance
        End Function

    End Class

    ''' <summary>
    ''' Descriptor for the framework PictureBoxEx. It has no settings of its own, so only the base
    ''' settings and its own defaults apply.
    ''' </summary>
    <Serializable()> <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.Custom.PictureBoxEx")> _
    Public Class PictureBoxEx
        Inherits BaseControl

        ''' <summary>
        ''' Sets the back and fore colors to the system control colors after the base constructor
        ''' runs, so these become the descriptor's starting colors.
        ''' </summary>
        Public Sub New()
            MyBase.New(GetType(FW.Forms.Controls.PictureBoxEx), My.Resources._16_VSToolBox2017_PictureBox)
            _origin = OriginFlag.Custom
            BackColor = SystemColors.Control
            ForeColor = SystemColors.ControlText
        End Sub

        ''' <summary>
        ''' Only the base Apply runs, because this descriptor defines no control-specific values to
        ''' copy.
        ''' </summary>
        Public Overrides Sub Apply(ByVal control As Object)
            MyBase.Apply(control)
        End Sub

        ''' <summary>
        ''' Fills the full editorSize each time, with the same sizing as ListView. For example, 300
        ''' by 200 gives a 300 by 200 preview.
        ''' </summary>
        Public Overrides Function CreateEditorInstance(ByVal editorSize As System.Drawing.Size) As System.Windows.Forms.Control
            MyBase.CreateEditorInstance(editorSize)
            _editorControlInstance.Size = editorSize
            Return EditorControlInstance
        End Function

    End Class

    ''' <summary>
    ''' Descriptor for the framework Separator. It holds a custom color and a style flag. It does
    ''' not override CreateEditorInstance, so the base preview sizing is used unchanged.
    ''' </summary>
    <Serializable()> <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.Custom.Separator")> _
    Public Class Separator
        Inherits BaseControl

        ''' <summary>
        ''' Defaults match the DefaultValue attributes below: ActiveCaption for the color and
        ''' StyleFlag.System for the style.
        ''' </summary>
        Private _customColor As Color = SystemColors.ActiveCaption
        Private _style As FW.Forms.Controls.Separator.StyleFlag = FW.Forms.Controls.Separator.StyleFlag.System

        Public Sub New()
            MyBase.New(GetType(FW.Forms.Controls.Separator), My.Resources._16_VSToolBox_Separator)
            _origin = OriginFlag.Custom
            BackColor = SystemColors.Control
            ForeColor = SystemColors.ControlText
        End Sub

        <Category("Appearance (Separator)"), _
        DefaultValue(GetType(Color), "ActiveCaption"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property CustomColor() As Color
            Get
                Return _customColor
            End Get
            Set(ByVal value As Color)
                _customColor = value
            End Set
        End Property

        <Category("Appearance (Separator)"), _
        DefaultValue(GetType(FW.Forms.Controls.Separator.StyleFlag), "System"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property Style() As FW.Forms.Controls.Separator.StyleFlag
            Get
                Return _style
            End Get
            Set(ByVal value As FW.Forms.Controls.Separator.StyleFlag)
                _style = value
            End Set
        End Property

        ''' <summary>
        ''' After the base settings, CustomColor goes to the control's SeparatorCustomColor and
        ''' Style goes to SeparatorStyle. Each is written only when it differs.
        ''' </summary>
        Public Overrides Sub Apply(ByVal control As Object)
            MyBase.Apply(control)
            ' The cast throws InvalidCastException for any target that isn't the framework
            ' Separator.
            With CType(control, FW.Forms.Controls.Separator)
                If _customColor <> .SeparatorCustomColor Then .SeparatorCustomColor = _customColor
                If _style <> .SeparatorStyle Then .SeparatorStyle = _style
            End With
        End Sub

    End Class

    ''' <summary>
    ''' Descriptor for the framework SimpleGradientPanel: a two-color gradient with a border. Like
    ''' GradientPanel, it passes "Container" to the base constructor.
    ''' </summary>
    <Serializable()> <XmlType("VellaZa.Framework.AppFramework.Theming.BaseControls.Custom.SimpleGradientPanel")> _
    Public Class SimpleGradientPanel
        Inherits BaseControl

        ''' <summary>
        ''' These fields have no initializers. The constructor assigns every one of them through its
        ''' property, so the starting values live there and must match the DefaultValue attributes.
        ''' </summary>
        Private _GradientDirection As LinearGradientMode
        Private _StartColor As Color
        Private _EndColor As Color
        Private _BorderColor As Color
        ''' <summary>
        ''' This is the Windows Forms BorderStyle enum, not the framework Borders type used by
        ''' GradientPanel.
        ''' </summary>
        Private _BorderStyle As BorderStyle

        Public Sub New()
            MyBase.New(GetType(FW.Forms.Controls.SimpleGradientPanel), My.Resources._16_VSToolBox_SimpleGradientPanel, "Container")
            ' These defaults follow the same order as the properties. Each one equals the
            ' DefaultValue on its property, so a fresh descriptor serializes none of them.
            GradientDirection = LinearGradientMode.Vertical
            StartColor = Color.LightGray
            EndColor = SystemColors.Control
            BorderColor = SystemColors.ButtonShadow
            BorderStyle = BorderStyle.None
            _origin = OriginFlag.Custom
            BackColor = SystemColors.Control
            ForeColor = SystemColors.ControlText
        End Sub

        <Category("Appearance (SimpleGradientPanel)"), _
        DefaultValue(GetType(LinearGradientMode), "Vertical"), _
        DisplayName("Gradient Direction"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property GradientDirection() As LinearGradientMode
            Get
                Return _GradientDirection
            End Get
            Set(ByVal value As LinearGradientMode)
                _GradientDirection = value
            End Set
        End Property

        <Category("Appearance (SimpleGradientPanel)"), _
        DefaultValue(GetType(Color), "LightGray"), _
        DisplayName("Color, Start"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property StartColor() As Color
            Get
                Return _StartColor
            End Get
            Set(ByVal value As Color)
                _StartColor = value
            End Set
        End Property

        <Category("Appearance (SimpleGradientPanel)"), _
        DefaultValue(GetType(Color), "Control"), _
        DisplayName("Color, End"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property EndColor() As Color
            Get
                Return _EndColor
            End Get
            Set(ByVal value As Color)
                _EndColor = value
            End Set
        End Property

        <Category("Appearance (SimpleGradientPanel)"), _
        DefaultValue(GetType(Color), "ButtonShadow"), _
        DisplayName("Border Color"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property BorderColor() As Color
            Get
                Return _BorderColor
            End Get
            Set(ByVal value As Color)
                _BorderColor = value
            End Set
        End Property

        <Category("Appearance (SimpleGradientPanel)"), _
        DefaultValue(GetType(BorderStyle), "None"), _
        DisplayName("Border Style"), _
        Description(""), _
        Browsable(True), _
        XmlAttribute()> _
        Public Property BorderStyle() As BorderStyle
            Get
                Return _BorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                _BorderStyle = value
            End Set
        End Property

        ''' <summary>
        ''' Runs the base Apply, then writes the gradient direction, both colors, and the border
        ''' color and style to the framework SimpleGradientPanel, skipping any value that already
        ''' matches.
        ''' </summary>
        Public Overrides Sub Apply(ByVal control As Object)
            MyBase.Apply(control)
            With CType(control, FW.Forms.Controls.SimpleGradientPanel)
                If _GradientDirection <> .GradientDirection Then .GradientDirection = _GradientDirection
                If _StartColor <> .StartColor Then .StartColor = _StartColor
                If _EndColor <> .EndColor Then .EndColor = _EndColor
                If _BorderColor <> .BorderColor Then .BorderColor = _BorderColor
                If _BorderStyle <> .BorderStyle Then .BorderStyle = _BorderStyle
            End With
        End Sub

        ''' <summary>
        ''' Rebuilds the preview through the base on every call. The width stretches to the editor's
        ''' right edge and the height is fixed at 50, whatever editorSize.Height is. For example, a
        ''' width of 300 and a Left of 12 give a 288 by 50 preview.
        ''' </summary>
        Public Overrides Function CreateEditorInstance(ByVal editorSize As System.Drawing.Size) As System.Windows.Forms.Control
            MyBase.CreateEditorInstance(editorSize)
            _editorControlInstance.Size = New Size(editorSize.Width - _editorControlInstance.Left, 50)
            Return EditorControlInstance
        End Function

    End Class

End Namespace
