Imports System.ComponentModel

Namespace Win32.Constants
#Region "GDI"

    ''' <summary>
    ''' The fuOptions flags of ExtTextOut.
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum ETOConsts As Integer
        ''' <summary>
        ''' ETO_NONE is zero, so it means no option is set and can never be detected with a bitwise
        ''' And. Every other member is a single bit, and they are combined with Or.
        ''' </summary>
        ETO_NONE = &H0
        ETO_OPAQUE = &H2
        ETO_CLIPPED = &H4
        ETO_GLYPH_INDEX = &H10
        ETO_RTLREADING = &H80
        ETO_NUMERICSLOCAL = &H400
        ETO_NUMERICSLATIN = &H800
        ETO_IGNORELANGUAGE = &H1000
        ETO_PDY = &H2000
    End Enum

    ''' <summary>
    ''' The uFormat flags of DrawText.
    ''' </summary>
    <Flags(), EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum DrawTextFormatFlags As Integer
        ''' <summary>
        ''' DT_TOP and DT_LEFT are both zero. They are what a format gets when no vertical or
        ''' horizontal alignment bit is set, so a test such as (flags And DT_LEFT) &lt;&gt; 0 is
        ''' never true.
        ''' </summary>
        DT_TOP = &H0
        DT_LEFT = &H0
        DT_CENTER = &H1
        DT_RIGHT = &H2
        DT_VCENTER = &H4
        DT_BOTTOM = &H8
        DT_WORDBREAK = &H10
        DT_SINGLELINE = &H20
        DT_EXPANDTABS = &H40
        DT_TABSTOP = &H80
        DT_NOCLIP = &H100
        DT_EXTERNALLEADING = &H200
        DT_CALCRECT = &H400
        DT_NOPREFIX = &H800
        DT_INTERNAL = &H1000
        DT_EDITCONTROL = &H2000
        DT_PATH_ELLIPSIS = &H4000
        DT_END_ELLIPSIS = &H8000
        DT_MODIFYSTRING = &H10000
        DT_RTLREADING = &H20000
        DT_WORD_ELLIPSIS = &H40000
        DT_NOFULLWIDTHCHARBREAK = &H80000
        DT_HIDEPREFIX = &H100000
        DT_PREFIXONLY = &H200000
    End Enum

    ''' <summary>
    ''' The raster operation codes of BitBlt: how source, destination and brush are combined.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum TernaryRasterOperation As Integer
        ''' <summary>
        ''' Unlike the two enums above, this one has no Flags attribute. Each value is one whole
        ''' operation code passed on its own, not a bit to be combined with the others.
        ''' </summary>
        SRCCOPY = &HCC0020
        SRCPAINT = &HEE0086
        SRCAND = &H8800C6
        SRCINVERT = &H660046
        SRCERASE = &H440328
        NOTSRCCOPY = &H330008
        NOTSRCERASE = &H1100A6
        MERGECOPY = &HC000CA
        MERGEPAINT = &HBB0226
        PATCOPY = &HF00021
        PATPAINT = &HFB0A09
        PATINVERT = &H5A0049
        DSTINVERT = &H550009
        BLACKNESS = &H42
        WHITENESS = &HFF0062
    End Enum

#End Region
End Namespace
