' Builds the SmoothMetro theme by filling the inherited palette, brushes and fonts in a single
' constructor pass. The accent comes straight from DesktopWindowManager.ColorizationColor, with no
' replacement of extreme values. The accent variants, contrast and disabled colours are derived
' from it, so Accent must be assigned first. The control colours are translucent black, so their
' visible shade depends on what is painted beneath them.
Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports FW.Themes.BaseTheme

Namespace Themes
    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Themes.SmoothMetro")>
    Public Class SmoothMetro
        Inherits BaseTheme

#Region "New"

        Public Sub New()
            MyBase.New()
            Name = "SmoothMetro"

            MyBase.Colors.Accent = DesktopWindowManager.ColorizationColor

            MyBase.Colors._accentSystem = Colors.Accent

            ' These variants are computed once. AccentDark leaves the accent almost unchanged
            ' (Dark by 0.01) but sets alpha to 128, while AccentDarkDark is darker by 0.1 at alpha
            ' 235.
            MyBase.Colors.AccentLight = ControlPaint.Light(Colors.Accent, 0.33)
            MyBase.Colors.AccentLightLight = ControlPaint.Light(Colors.Accent, 0.65)
            MyBase.Colors.AccentDark = Color.FromArgb(128, ControlPaint.Dark(Colors.Accent, 0.01))
            MyBase.Colors.AccentDarkDark = Color.FromArgb(235, ControlPaint.Dark(Colors.Accent, 0.1))
            MyBase.Colors.AccentContrast = Color.FromArgb(50, Utility.Color.GetContrastingColor(Colors.Accent))
            MyBase.Colors.AccentDisabled = Color.FromArgb(70, Colors.Accent)
            MyBase.Colors.AccentText = Color.White
            MyBase.Colors.AccentGreyText = Color.FromArgb(128, Color.White)
            MyBase.Colors.Control = Color.FromArgb(45, Color.Black)
            MyBase.Colors.ControlLight = Color.FromArgb(25, Color.Black)
            MyBase.Colors.ControlLightLight = Color.FromArgb(11, Color.Black)
            MyBase.Colors.ControlDark = Color.FromArgb(70, Color.Black)
            MyBase.Colors.ControlDarkDark = Color.FromArgb(120, Color.Black)
            MyBase.Colors.ControlText = Color.Black
            ' Reads the ControlText set on the line above, giving black at alpha 170; if these
            ' lines were swapped, the grey would use whatever ControlText held before.
            MyBase.Colors.ControlGreyText = Color.FromArgb(170, Colors.ControlText)

            ' The gradient geometry is fixed: the accent fades to white across 400 pixels
            ' horizontally. LinearGradientBrush tiles by default, so wider areas repeat the fade.
            MyBase.Brushes.Accent =
                New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, 400, 200),
                    Colors.Accent, Color.White, Drawing2D.LinearGradientMode.Horizontal)

            MyBase.Brushes.Control =
                New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, 135, 25),
                    Colors.Control, Colors.ControlLightLight, Drawing2D.LinearGradientMode.Vertical)

            MyBase.Brushes.ControlDark =
                New Drawing2D.LinearGradientBrush(New Rectangle(0, 0, 135, 25),
                    Colors.ControlDarkDark, Colors.ControlLight, Drawing2D.LinearGradientMode.Vertical)

            Fonts.Header1 = New Font("Segoe UI", 18)
            Fonts.Header2 = New Font("Segoe UI", 16)
            Fonts.Header3 = New Font("Segoe UI", 14)
            Fonts.Header4 = New Font("Segoe UI", 12)
            Fonts.Section = New Font("Segoe UI", 10)
            Fonts.Caption = New Font("Segoe UI", 10)
            Fonts.Body = New Font("Segoe UI", 8.25)
            Fonts.Glyph = New Font("Webdings", 11)

        End Sub

#End Region

    End Class

End Namespace
