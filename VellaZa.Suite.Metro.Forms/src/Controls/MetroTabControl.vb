' Tab control that paints only a plain background and then draws each tab's caption itself in the
' theme's caption font. The selected tab is shown in the control text color and the other tabs in
' the accent color.
Namespace Controls
Public Class MetroTabControl
    Inherits TabControl

    Public Sub New()
        InitializeComponent()

        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or
                ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor Or
                ControlStyles.UserPaint, True)
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        ' Background cannot be painted twice, so just paint an empty background.
        MyBase.OnPaintBackground(e)

        ' Only the base background is painted before this, so the tab captions are the only
        ' foreground drawn.
        PaintForeground(e)

    End Sub

    Private Sub PaintForeground(e As PaintEventArgs)

        For i = 0 To TabPages.Count - 1
            DrawTab(i, e.Graphics)
        Next

    End Sub

    Private Sub DrawTab(index As Integer, g As Graphics)
        Dim tab = TabPages(index)
        ' GetTabRect supplies the header bounds, so the text follows the base control's tab sizing
        ' and is drawn over the control's BackColor.
        Dim tabSpace = GetTabRect(index)

        If SelectedIndex = index Then
            TextRenderer.DrawText(g, tab.Text, MetroBackend.ActiveTheme.Fonts.Caption, tabSpace, MetroBackend.ActiveTheme.Colors.ControlText, BackColor)
        Else
            TextRenderer.DrawText(g, tab.Text, MetroBackend.ActiveTheme.Fonts.Caption, tabSpace, MetroBackend.ActiveTheme.Colors.Accent, BackColor)
        End If

    End Sub

    Private Sub MetroTabControl_DrawItem(sender As Object, e As DrawItemEventArgs) Handles MyBase.DrawItem
        ' Only writes the item state to the console; nothing is drawn here.
        Console.WriteLine(e.State.ToString)
    End Sub
End Class
End Namespace
