' Builds the Metro theme. It picks an accent from the caller's colour, or from
' DesktopWindowManager.ColorizationColor when no colour is given, and swaps a few specific RGB
' values for fixed named colours. It then stores the result as both Colors.Accent and the system
' accent, assigns Segoe UI and Webdings fonts, and attaches renderers built around a
' MetroToolStripRender.
Namespace Themes
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Themes.MetroTheme")>
    Public Class MetroTheme
        Inherits BaseTheme

        Public Sub New(
            Optional defaultAccentColor As System.Nullable(Of Color) = Nothing
            )
            MyBase.New()
            Name = "Metro"

            _isDefaultColor = defaultAccentColor.HasValue

            Dim accent As Color = If(defaultAccentColor.HasValue, defaultAccentColor.Value, DesktopWindowManager.ColorizationColor)

            ' The three tests run in order, compare RGB only and ignore alpha. For example, (10,
            ' 12, 8) fails the first test, passes the second and becomes Silver (192, 192, 192),
            ' which the third test then leaves alone.
            If accent.R = 217 AndAlso accent.G = 217 AndAlso accent.B = 217 Then accent = Color.DeepSkyBlue
            If accent.R <= 16 AndAlso accent.G <= 16 AndAlso accent.B <= 16 Then accent = Color.Silver
            If accent.R >= 240 AndAlso accent.G >= 240 AndAlso accent.B >= 240 Then accent = Color.Gainsboro

            Colors.Accent = accent
            Colors._accentSystem = accent

            Fonts.Header1 = New Font("Segoe UI", 18)
            Fonts.Header2 = New Font("Segoe UI", 16)
            Fonts.Header3 = New Font("Segoe UI", 14)
            Fonts.Header4 = New Font("Segoe UI", 12)
            Fonts.Section = New Font("Segoe UI", 10)
            ' Caption and Section refer to the same Font object.
            Fonts.Caption = Fonts.Section
            Fonts.Body = New Font("Segoe UI", 9)
            Fonts.Glyph = New Font("Webdings", 11)

            MyBase.Renderers = New BaseRenderers(Me, New Renderers.MetroToolStripRender(Me, False))

        End Sub

    End Class

End Namespace
