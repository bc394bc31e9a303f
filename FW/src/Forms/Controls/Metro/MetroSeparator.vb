' Paints a solid bar that fills its display rectangle with one brush chosen by RecreateColors.
' When the control is enabled on an active MetroForm, the brush is _foreThemeBrush, which the
' constructor sets up through ForeTheme = Accent. Otherwise it is the theme's grey text brush.
Imports System.ComponentModel

Namespace Forms.Controls.Metro
<ToolboxItem(True),
DefaultProperty("ForeTheme")>
<Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroSeparator")> _
Public Class MetroSeparator
	Inherits MetroBaseControl

	Private activeFillBrush As Brush

	Public Sub New()
		InitializeComponent()
		' ResizeRedraw repaints the whole area on each resize, so the fill always covers the new
		' size.
		SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.ContainerControl, True)
		BackColor = Color.Transparent
		ForeTheme = Themes.AccentedColor.Accent
		RecreateColors()
	End Sub

	Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
		e.Graphics.FillRectangle(activeFillBrush, DisplayRectangle)
		MyBase.OnPaint(e)
	End Sub

	Public Overrides Sub RecreateColors()
		' The brush is chosen before the base call, which may invalidate the control and repaint
		' it with this brush.
		activeFillBrush = If((_metroForm IsNot Nothing) AndAlso _metroForm.IsActive AndAlso Enabled, _foreThemeBrush, MetroBackend.ActiveTheme.Brushes.ControlGreyText)
		MyBase.RecreateColors()
	End Sub

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroSeparator.Mode")> _
    Public Enum Mode
        Normal
        Contrast
        Light
        LightLight
        Dark
        DarkDark
    End Enum
End Class
End Namespace
