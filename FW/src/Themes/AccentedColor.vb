Imports System.Xml.Serialization

Namespace Themes
    ''' <summary>
    ''' Names a colour of the active theme (see <see cref="MetroBackend.GetThemedColor"/>), or the
    ''' control's own BackColor/ForeColor.
    ''' </summary>
    <XmlType("VellaZa.Framework.Themes.AccentedColor")>
    Public Enum AccentedColor
        Accent
        AccentDark
        AccentDarkDark
        AccentDarkest
        AccentLight
        AccentLightest
        AccentLightLight
        AccentText
        Control
        ControlDark
        ControlGreyText
        ControlText
        BackColor
        ForeColor
    End Enum
End Namespace
