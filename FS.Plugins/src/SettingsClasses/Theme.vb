' Holds the colors and gradient settings for themed menu buttons, windows and banners as
' auto-properties with initial values. Each default is declared twice: once as the initializer,
' and once either as a DefaultValue attribute or, where the default is a system color with no
' constant form, as a ShouldSerialize method. Both forms let the property grid mark and reset
' changed values, and let XmlSerializer leave out properties still at their defaults. The
' initializer and the declared default must therefore be changed together.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Xml.Serialization

Namespace SettingsClasses
''' <summary>
''' The XmlType name fixes the type name in serialized data, so renaming or moving the class leaves
''' the XML it reads and writes unchanged.
''' </summary>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
<XmlType("FS.Plugins.SettingsClasses.Theme")> _
Public Class Theme
    <Category(""), DefaultValue(GetType(System.Drawing.Color), "Transparent"), Browsable(True), Description("")> _
    Public Property Menu_Button_Normal_Start As Color = Color.Transparent
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Function ShouldSerializeMenu_Button_Normal_Start() As Boolean
        ' Compares ARGB values rather than Color objects, because a color built from the same
        ' numbers as Transparent does not equal the named Color.Transparent. Any such color counts
        ' as the default and is not written.
        Return (Not _Menu_Button_Normal_Start.ToArgb.Equals(Color.Transparent.ToArgb))
    End Function

    <Category(""), DefaultValue(GetType(System.Drawing.Color), "Transparent"), Browsable(True), Description("")> _
    Public Property Menu_Button_Normal_End As Color = Color.Transparent
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Function ShouldSerializeMenu_Button_Normal_End() As Boolean
        Return (Not _Menu_Button_Normal_End.ToArgb.Equals(Color.Transparent.ToArgb))
    End Function

    ''' <summary>
    ''' The converter reads three numbers as red, green and blue at full opacity, so this default
    ''' matches the initializer FromArgb(245, 185, 60).
    ''' </summary>
    <Category(""), Browsable(True), DefaultValue(GetType(Color), "245,185,60"), Description("")> _
    Public Property Menu_Button_Highlight_Start As Color = Color.FromArgb(245, 185, 60)

    <Category(""), Browsable(True), DefaultValue(GetType(Color), "255,241,155"), Description("")> _
    Public Property Menu_Button_Highlight_End As Color = Color.FromArgb(255, 241, 155)

    ''' <summary>
    ''' With four numbers the first is alpha, so 128 makes the checked colors about half
    ''' transparent.
    ''' </summary>
    <Category(""), Browsable(True), DefaultValue(GetType(Color), "128,245,185,60"), Description("")> _
    Public Property Menu_Button_Checked_Start As Color = Color.FromArgb(128, 245, 185, 60)

    <Category(""), Browsable(True), DefaultValue(GetType(Color), "128,255,241,155"), Description("")> _
    Public Property Menu_Button_Checked_End As Color = Color.FromArgb(128, 255, 241, 155)

    <Category(""), Browsable(True), DefaultValue(GetType(Color), "215,155,30"), Description("")> _
    Public Property Menu_Button_Checked_Highlight_Border As Color = Color.FromArgb(215, 155, 30)

    <Category(""), Browsable(True), DefaultValue(GetType(Color), "245,185,60"), Description("")> _
    Public Property Menu_Button_Checked_Lowlight_Border As Color = Color.FromArgb(245, 185, 60)

    <Category(""), Browsable(True), DefaultValue(GetType(Color), "214,181,100"), Description("")> _
    Public Property Menu_Button_Border As Color = Color.FromArgb(214, 181, 100)

    <Category(""), Browsable(True), DefaultValue(GetType(LinearGradientMode), "Vertical"), Description("")> _
    Public Property Menu_Button_GradientDirection As LinearGradientMode = LinearGradientMode.Vertical


    <Category(""), Browsable(True), DefaultValue(GetType(Color), "230,230,230"), Description("")> _
    Public Property Main_Window_Background_Base As Color = Color.FromArgb(230, 230, 230)

    <Category(""), Browsable(True), Description("")> _
    Public Property Window_Background_Base As Color = SystemColors.Control
    ''' <summary>
    ''' SystemColors.Control follows the user's system color scheme, so no fixed DefaultValue fits.
    ''' This decides at run time and writes the color only when it differs from the current system
    ''' value.
    ''' </summary>
    Public Function ShouldSerializeWindow_Background_Base() As Boolean
        Return (Not Window_Background_Base.ToArgb.Equals(SystemColors.Control.ToArgb))
    End Function

    <Category(""), Browsable(True), Description(""), DefaultValue(GetType(Color), "White")> _
    Public Property Window_Background_Start As Color = Color.White

    <Category(""), Browsable(True), Description(""), DefaultValue(GetType(Color), "230,230,230")> _
    Public Property Window_Background_End As Color = Color.FromArgb(230, 230, 230)

    <Category(""), Browsable(True), Description(""), DefaultValue(GetType(Color), "Gainsboro")> _
    Public Property Banner_Start As Color = Color.Gainsboro
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Function ShouldSerializeBanner_Start() As Boolean
        Return (Not _Banner_Start.ToArgb.Equals(Color.Gainsboro.ToArgb))
    End Function

    <Category(""), Browsable(True), Description("")> _
    Public Property Banner_Middle As Color = SystemColors.Info
    <Browsable(False), EditorBrowsable(EditorBrowsableState.Never)> _
    Public Function ShouldSerializeBanner_Middle() As Boolean
        ' Uses the same run-time comparison against the current system info color.
        Return (Not Banner_Middle.ToArgb.Equals(SystemColors.Info.ToArgb))
    End Function

    <Category(""), Browsable(True), Description(""), DefaultValue(GetType(Color), "Gainsboro")> _
    Public Property Banner_End As Color = Color.Gainsboro

    <Category(""), Browsable(True), Description(""), DefaultValue(GetType(LinearGradientMode), "Vertical")> _
    Public Property Banner_GradientDirection As LinearGradientMode = LinearGradientMode.Vertical

    ''' <summary>
    ''' DefaultValue(0) matches the Integer's own initial value, so an unchanged angle is left out
    ''' of the XML.
    ''' </summary>
    <Category(""), Browsable(True), Description(""), DefaultValue(0)> _
    Public Property Banner_GradientAngle As Integer

End Class
End Namespace
