' Supplies tool strip and menu colours to WinForms professional rendering: each
' ProfessionalColorTable override here returns a private backing field. The fields start with
' fixed values. The constructor stores the owning theme and then calls UpdateColors, which
' overwrites most fields from that theme's palette, or from MetroBackend.ActiveTheme when the
' theme is Nothing. Colours are copied at that moment, so later palette edits reach the renderer
' only after UpdateColors runs again. Fields that UpdateColors does not write keep their initial
' values for the life of the table.
Namespace Themes.Renderers
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Themes.Renderers.MetroColorTable")>
    Public Class MetroColorTable
        Inherits ProfessionalColorTable

#Region "Class Variables"

        ''' <summary>
        ''' Source of the palette for UpdateColors; when it is Nothing, UpdateColors reads the
        ''' active theme's palette instead.
        ''' </summary>
        Dim _BaseTheme As BaseTheme
        ''' <summary>
        ''' Starts as White; the constructor replaces it with the
        ''' DesktopWindowManager.ColorizationColor value read at construction time.
        ''' </summary>
        Dim colorizationColor As Color = Color.White

        ''' <summary>
        ''' Every field that UpdateColors reassigns has its initializer value replaced before the
        ''' constructor returns, so change UpdateColors, not these initializers, to alter what a
        ''' renderer receives for those fields.
        ''' </summary>
        Dim _toolStripBorder As Color = Color.FromArgb(242, 242, 242)
        Dim _toolStripDropDownBackground As Color = Color.FromArgb(253, 253, 253)
        Dim _toolStripGradientBegin As Color = Color.FromArgb(252, 252, 252)
        Dim _toolStripGradientMiddle As Color = Color.FromArgb(248, 248, 248)
        Dim _toolStripGradientEnd As Color = Color.FromArgb(240, 240, 240)
        Dim _toolStripPanelGradientBegin As Color = Color.FromArgb(240, 240, 240)
        Dim _toolStripPanelGradientEnd As Color = Color.FromArgb(252, 252, 252)
        Dim _toolStripContentPanelGradientBegin As Color = Color.FromArgb(63, 0, 64)
        Dim _toolStripContentPanelGradientEnd As Color = Color.FromArgb(252, 252, 252)
        Dim _statusStripGradientBegin As Color = SystemColors.ButtonFace
        Dim _statusStripGradientEnd As Color = Color.FromArgb(252, 252, 252)

        ''' <summary>
        ''' UpdateColors reassigns every field in this group except _buttonPressedHighlight,
        ''' _buttonPressedHighlightBorder and _buttonSelectedHighlightBorder, which therefore keep
        ''' Color.Purple.
        ''' </summary>
        Dim _buttonCheckedHighlightBorder As Color = Color.Purple
        Dim _buttonCheckedHighlight As Color = Color.Purple
        Dim _buttonCheckedGradientBegin As Color = Color.Purple
        Dim _buttonCheckedGradientMiddle As Color = Color.Purple
        Dim _buttonCheckedGradientEnd As Color = Color.Purple
        Dim _buttonPressedHighlight As Color = Color.Purple
        Dim _buttonPressedHighlightBorder As Color = Color.Purple
        Dim _buttonPressedBorder As Color = Color.Purple
        Dim _buttonPressedGradientBegin As Color = Color.Purple
        Dim _buttonPressedGradientMiddle As Color = Color.Purple
        Dim _buttonPressedGradientEnd As Color = Color.Purple
        Dim _buttonSelectedBorder As Color = Color.Orange
        Dim _buttonSelectedHighlight As Color = Color.Purple
        Dim _buttonSelectedHighlightBorder As Color = Color.Purple
        Dim _buttonSelectedGradientBegin As Color = Color.Purple
        Dim _buttonSelectedGradientMiddle As Color = Color.Purple
        Dim _buttonSelectedGradientEnd As Color = Color.Purple

        Dim _checkBackground As Color = Color.FromArgb(196, 225, 255)
        Dim _checkPressedBackground As Color = Color.FromArgb(153, 204, 255)
        Dim _checkSelectedBackground As Color = Color.FromArgb(153, 204, 255)

        ''' <summary>
        ''' The grip colours are never written by UpdateColors, so they stay the same whatever the
        ''' accent is.
        ''' </summary>
        Dim _gripLight As Color = SystemColors.Window
        Dim _gripDark As Color = Color.FromArgb(184, 184, 184)

        Dim _imageMarginGradientBegin As Color = Color.FromArgb(252, 252, 252)
        Dim _imageMarginGradientMiddle As Color = Color.FromArgb(248, 248, 248)
        Dim _imageMarginGradientEnd As Color = SystemColors.Control
        Dim _imageMarginRevealedGradientBegin As Color = Color.FromArgb(249, 249, 249)
        Dim _imageMarginRevealedGradientMiddle As Color = Color.WhiteSmoke
        Dim _imageMarginRevealedGradientEnd As Color = Color.FromArgb(242, 242, 242)

        ''' <summary>
        ''' UpdateColors replaces the border, pressed and selected entries here, but not
        ''' _menuItemSelectedGradientBegin/End or the menu strip gradient, which keep these values.
        ''' </summary>
        Dim _menuBorder As Color = Color.Gray
        Dim _menuItemBorder As Color = SystemColors.Highlight
        Dim _menuItemPressedGradientBegin As Color = Color.FromArgb(252, 252, 252)
        Dim _menuItemPressedGradientMiddle As Color = Color.WhiteSmoke
        Dim _menuItemPressedGradientEnd As Color = Color.FromArgb(248, 248, 248)
        Dim _menuItemSelected As Color = Color.FromArgb(196, 225, 255)
        Dim _menuItemSelectedGradientBegin As Color = Color.FromArgb(194, 224, 255)
        Dim _menuItemSelectedGradientEnd As Color = Color.FromArgb(194, 224, 255)
        Dim _menuStripGradientBegin As Color = SystemColors.ButtonFace
        Dim _menuStripGradientEnd As Color = Color.FromArgb(252, 252, 252)

        ''' <summary>
        ''' Neither the overflow-button fields nor the rafting-container fields below are
        ''' reassigned, so the overflow button gradient stays fully transparent.
        ''' </summary>
        Dim _overflowButtonGradientBegin As Color = Color.Transparent
        Dim _overflowButtonGradientMiddle As Color = Color.Transparent
        Dim _overflowButtonGradientEnd As Color = Color.Transparent

        Dim _raftingContainerGradientBegin As Color = SystemColors.ButtonFace
        Dim _raftingContainerGradientEnd As Color = Color.FromArgb(252, 252, 252)

        Dim _separatorLight As Color = Color.FromArgb(189, 189, 189)
        Dim _separatorDark As Color = SystemColors.ButtonHighlight

#End Region

#Region "New"

        ''' <summary>
        ''' _BaseTheme must be set before UpdateColors runs, so the palette comes from the given
        ''' theme; passing Nothing makes UpdateColors read MetroBackend.ActiveTheme instead.
        ''' </summary>
        Public Sub New(theme As BaseTheme)
            _BaseTheme = theme
            colorizationColor = DesktopWindowManager.ColorizationColor
            UpdateColors()
        End Sub

#End Region

#Region "Properties"

        ''' <summary>
        ''' Has no setter and the field is written only in the constructor, so the table keeps the
        ''' same source theme for its lifetime, although that theme's colours may change.
        ''' </summary>
        <System.ComponentModel.Category("Behavior"),
            System.ComponentModel.Description(""),
            System.ComponentModel.Browsable(True)>
        Public ReadOnly Property BaseTheme As BaseTheme
            Get
                Return _BaseTheme
            End Get
        End Property

#End Region


#Region "Overrides"

        ''' <summary>
        ''' Each override below only returns its field. Renderers therefore see either the
        ''' initializer value or the result of the most recent UpdateColors call; nothing is
        ''' computed per call.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripBorder As System.Drawing.Color
            Get
                Return _toolStripBorder
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripDropDownBackground As System.Drawing.Color
            Get
                Return _toolStripDropDownBackground
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientBegin As System.Drawing.Color
            Get
                Return _toolStripGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientEnd As System.Drawing.Color
            Get
                Return _toolStripGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripGradientMiddle As System.Drawing.Color
            Get
                Return _toolStripGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripPanelGradientBegin As System.Drawing.Color
            Get
                Return _toolStripPanelGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripPanelGradientEnd As System.Drawing.Color
            Get
                Return _toolStripPanelGradientEnd
            End Get
        End Property
        ''' <summary>
        ''' UpdateColors sets both content-panel ends to SystemColors.Window, so after construction
        ''' the (63, 0, 64) initializer is not what this property returns.
        ''' </summary>
        Public Overrides ReadOnly Property ToolStripContentPanelGradientBegin As System.Drawing.Color
            Get
                Return _toolStripContentPanelGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ToolStripContentPanelGradientEnd As System.Drawing.Color
            Get
                Return _toolStripContentPanelGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property StatusStripGradientBegin As System.Drawing.Color
            Get
                Return _statusStripGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property StatusStripGradientEnd As System.Drawing.Color
            Get
                Return _statusStripGradientEnd
            End Get
        End Property

        ''' <summary>
        ''' After UpdateColors the checked highlight pair is Color.Red and the selected highlight is
        ''' AccentLight, while the selected highlight border stays Purple from its initializer.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonCheckedHighlightBorder As System.Drawing.Color
            Get
                Return _buttonCheckedHighlightBorder
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedHighlight As System.Drawing.Color
            Get
                Return _buttonCheckedHighlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedHighlightBorder As System.Drawing.Color
            Get
                Return _buttonPressedHighlightBorder
            End Get
        End Property
        ''' <summary>
        ''' ButtonPressedHighlight and ButtonPressedHighlightBorder return values that UpdateColors
        ''' never writes.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonPressedHighlight As System.Drawing.Color
            Get
                Return _buttonPressedHighlight
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedHighlightBorder As System.Drawing.Color
            Get
                Return _buttonSelectedHighlightBorder
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedHighlight As System.Drawing.Color
            Get
                Return _buttonSelectedHighlight
            End Get
        End Property

        ''' <summary>
        ''' The checked gradient runs AccentLightLight, then AccentLightest, then Color.White.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonCheckedGradientBegin As System.Drawing.Color
            Get
                Return _buttonCheckedGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientMiddle As System.Drawing.Color
            Get
                Return _buttonCheckedGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonCheckedGradientEnd As System.Drawing.Color
            Get
                Return _buttonCheckedGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedBorder As System.Drawing.Color
            Get
                Return _buttonPressedBorder
            End Get
        End Property
        ''' <summary>
        ''' The pressed gradient starts at AccentLightLight, and its middle and end are both
        ''' SystemColors.Window, so its second half is a single colour.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonPressedGradientBegin As System.Drawing.Color
            Get
                Return _buttonPressedGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientMiddle As System.Drawing.Color
            Get
                Return _buttonPressedGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonPressedGradientEnd As System.Drawing.Color
            Get
                Return _buttonPressedGradientEnd
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedBorder As System.Drawing.Color
            Get
                Return _buttonSelectedBorder
            End Get
        End Property

        ''' <summary>
        ''' The selected gradient starts at SystemColors.Window and moves through AccentLightLight
        ''' to AccentLightest; the selected border is AccentLightLight.
        ''' </summary>
        Public Overrides ReadOnly Property ButtonSelectedGradientBegin As System.Drawing.Color
            Get
                Return _buttonSelectedGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedGradientMiddle As System.Drawing.Color
            Get
                Return _buttonSelectedGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ButtonSelectedGradientEnd As System.Drawing.Color
            Get
                Return _buttonSelectedGradientEnd
            End Get
        End Property

        ''' <summary>
        ''' The plain check background is Accent, while the pressed and selected states share
        ''' AccentDark, so colour alone does not tell those two states apart.
        ''' </summary>
        Public Overrides ReadOnly Property CheckBackground As System.Drawing.Color
            Get
                Return _checkBackground
            End Get
        End Property
        Public Overrides ReadOnly Property CheckPressedBackground As System.Drawing.Color
            Get
                Return _checkPressedBackground
            End Get
        End Property
        Public Overrides ReadOnly Property CheckSelectedBackground As System.Drawing.Color
            Get
                Return _checkSelectedBackground
            End Get
        End Property
        Public Overrides ReadOnly Property GripLight As System.Drawing.Color
            Get
                Return _gripLight
            End Get
        End Property
        Public Overrides ReadOnly Property GripDark As System.Drawing.Color
            Get
                Return _gripDark
            End Get
        End Property
        ''' <summary>
        ''' All six image-margin properties return AccentLightest after UpdateColors. A gradient
        ''' whose stops are equal fills flat, so the margin is one solid tint in both its normal and
        ''' revealed forms.
        ''' </summary>
        Public Overrides ReadOnly Property ImageMarginGradientBegin As System.Drawing.Color
            Get
                Return _imageMarginGradientBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginGradientMiddle As System.Drawing.Color
            Get
                Return _imageMarginGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginGradientEnd As System.Drawing.Color
            Get
                Return _imageMarginGradientEnd
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientBegin As System.Drawing.Color
            Get
                Return _imageMarginRevealedGradientBegin
            End Get
        End Property

        Public Overrides ReadOnly Property ImageMarginRevealedGradientMiddle As System.Drawing.Color
            Get
                Return _imageMarginRevealedGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property ImageMarginRevealedGradientEnd As System.Drawing.Color
            Get
                Return _imageMarginRevealedGradientEnd
            End Get
        End Property

        ''' <summary>
        ''' MenuBorder and MenuItemBorder both return Accent after UpdateColors.
        ''' </summary>
        Public Overrides ReadOnly Property MenuBorder As System.Drawing.Color
            Get
                Return _menuBorder
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemBorder As System.Drawing.Color
            Get
                Return _menuItemBorder
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientBegin As System.Drawing.Color
            Get
                Return _menuItemPressedGradientBegin
            End Get
        End Property

        Public Overrides ReadOnly Property MenuItemPressedGradientMiddle As System.Drawing.Color
            Get
                Return _menuItemPressedGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemPressedGradientEnd As System.Drawing.Color
            Get
                Return _menuItemPressedGradientEnd
            End Get
        End Property
        ''' <summary>
        ''' MenuItemSelected follows the palette as AccentLightLight, but the selected gradient pair
        ''' below keeps its fixed initial colour, so the two can differ.
        ''' </summary>
        Public Overrides ReadOnly Property MenuItemSelected As System.Drawing.Color
            Get
                Return _menuItemSelected
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemSelectedGradientBegin As System.Drawing.Color
            Get
                Return _menuItemSelectedGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property MenuItemSelectedGradientEnd As System.Drawing.Color
            Get
                Return _menuItemSelectedGradientEnd
            End Get
        End Property
        ''' <summary>
        ''' The menu strip gradient is not refreshed by UpdateColors; it runs from
        ''' SystemColors.ButtonFace to the fixed (252, 252, 252) value.
        ''' </summary>
        Public Overrides ReadOnly Property MenuStripGradientBegin As System.Drawing.Color
            Get
                Return _menuStripGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property MenuStripGradientEnd As System.Drawing.Color
            Get
                Return _menuStripGradientEnd
            End Get
        End Property

        Public Overrides ReadOnly Property OverflowButtonGradientBegin As System.Drawing.Color
            Get
                Return _overflowButtonGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property OverflowButtonGradientMiddle As System.Drawing.Color
            Get
                Return _overflowButtonGradientMiddle
            End Get
        End Property
        Public Overrides ReadOnly Property OverflowButtonGradientEnd As System.Drawing.Color
            Get
                Return _overflowButtonGradientEnd
            End Get
        End Property

        ''' <summary>
        ''' The rafting container gradient stays at its initial values, ButtonFace to (252, 252,
        ''' 252).
        ''' </summary>
        Public Overrides ReadOnly Property RaftingContainerGradientBegin As System.Drawing.Color
            Get
                Return _raftingContainerGradientBegin
            End Get
        End Property
        Public Overrides ReadOnly Property RaftingContainerGradientEnd As System.Drawing.Color
            Get
                Return _raftingContainerGradientEnd
            End Get
        End Property

        ''' <summary>
        ''' After UpdateColors, SeparatorLight is Transparent and SeparatorDark is AccentLightLight.
        ''' </summary>
        Public Overrides ReadOnly Property SeparatorLight As System.Drawing.Color
            Get
                Return _separatorLight
            End Get
        End Property
        Public Overrides ReadOnly Property SeparatorDark As System.Drawing.Color
            Get
                Return _separatorDark
            End Get
        End Property

#End Region

#Region "SubRoutines"

        ''' <summary>
        ''' Copies colours from the palette into the backing fields. It is public, so callers can
        ''' run it again after the palette changes; each call writes the same set of fields and
        ''' leaves the rest untouched. Color is a value type, so the fields hold copies, not links
        ''' to the palette.
        ''' </summary>
        Public Sub UpdateColors()
            ' The active theme is looked up on each call, so a table built with Nothing follows
            ' whichever theme is active at the time of the latest refresh.
            Dim Colors As BaseTheme.BaseColors = If(BaseTheme Is Nothing, MetroBackend.ActiveTheme.Colors, BaseTheme.Colors)

            _buttonSelectedBorder = Colors.AccentLightLight
            _buttonSelectedHighlight = Colors.AccentLight
            _buttonSelectedGradientBegin = SystemColors.Window
            _buttonSelectedGradientMiddle = Colors.AccentLightLight
            _buttonSelectedGradientEnd = Colors.AccentLightest
            ' Pressed buttons start at AccentLightLight and fade to Window, roughly the reverse of
            ' the selected gradient, which starts at Window.
            _buttonPressedGradientBegin = Colors.AccentLightLight
            _buttonPressedGradientMiddle = SystemColors.Window
            _buttonPressedGradientEnd = SystemColors.Window

            _menuBorder = Colors.Accent
            _menuItemBorder = Colors.Accent
            ' All three pressed menu-item stops use AccentLightest, which gives a flat pressed
            ' fill.
            _menuItemPressedGradientBegin = Colors.AccentLightest
            _menuItemPressedGradientMiddle = Colors.AccentLightest
            _menuItemPressedGradientEnd = Colors.AccentLightest
            _menuItemSelected = Colors.AccentLightLight
            _checkBackground = Colors.Accent
            _checkSelectedBackground = Colors.AccentDark
            _checkPressedBackground = Colors.AccentDark

            ' All three tool strip gradient stops are the plain Accent, so the strip fills with
            ' one solid colour. For example, a MetroTheme accent of DeepSkyBlue gives a flat
            ' DeepSkyBlue strip.
            _toolStripGradientBegin = Colors.Accent
            _toolStripGradientMiddle = Colors.Accent
            _toolStripGradientEnd = Colors.Accent

            ' With a Transparent border the strip outline adds no colour of its own over the
            ' accent background.
            _toolStripBorder = Color.Transparent

            _toolStripDropDownBackground = SystemColors.Window

            _toolStripContentPanelGradientBegin = SystemColors.Window
            _toolStripContentPanelGradientEnd = SystemColors.Window

            _toolStripPanelGradientBegin = SystemColors.Window
            _toolStripPanelGradientEnd = SystemColors.Window

            _buttonCheckedGradientBegin = Colors.AccentLightLight
            _buttonCheckedGradientMiddle = Colors.AccentLightest
            _buttonCheckedGradientEnd = Color.White
            ' The checked highlight and its border are fixed at Red, independent of the palette.
            _buttonCheckedHighlight = Color.Red
            _buttonCheckedHighlightBorder = Color.Red

            _buttonPressedBorder = Colors.Accent

            _imageMarginGradientBegin = Colors.AccentLightest
            _imageMarginGradientMiddle = Colors.AccentLightest
            _imageMarginGradientEnd = Colors.AccentLightest
            _imageMarginRevealedGradientBegin = Colors.AccentLightest
            _imageMarginRevealedGradientMiddle = Colors.AccentLightest
            _imageMarginRevealedGradientEnd = Colors.AccentLightest

            _separatorLight = Color.Transparent
            _separatorDark = Colors.AccentLightLight

            ' The status strip uses the same solid Accent as the tool strip.
            _statusStripGradientBegin = Colors.Accent
            _statusStripGradientEnd = Colors.Accent

            ' Clears only the local variable; the theme's palette is not affected.
            Colors = Nothing
        End Sub

#End Region

    End Class

End Namespace
