Imports System.ComponentModel
Imports FW.Themes

Namespace Forms.Controls.Metro

    ''' <summary>
    ''' A Metro label that looks and acts like a link: its text is drawn in the themed colour
    ''' (<see cref="MetroBaseLabelControl.ThemeColor"/>), underlined while the pointer is over it, and
    ''' grey on an inactive MetroForm or when disabled.
    ''' </summary>
    <DefaultEvent("Click"), DefaultProperty("Text")>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Metro.MetroLinkLabel")>
    Public Class MetroLinkLabel
        Inherits MetroBaseLabelControl

        Private _hovering As Boolean

        Public Sub New()
            MyBase.New()
            Cursor = Cursors.Hand
            TabStop = True
            ThemeColor = AccentedColor.Accent
        End Sub

        ''' <summary>
        ''' The themed colour is resolved at paint time, so it follows ThemeColor, the theme and the
        ''' form's activity.
        ''' </summary>
        Private Function TextColor() As Color
            If Not Enabled Then Return MetroBackend.ActiveTheme.Colors.ControlGreyText
            If _metroForm IsNot Nothing AndAlso Not _metroForm.IsActive Then Return MetroBackend.ActiveTheme.Colors.AccentGreyText
            Return MetroBackend.GetThemedColor(_themeColor, BackColor, ForeColor)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.EndEllipsis
            Select Case TextAlign
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                    flags = flags Or TextFormatFlags.HorizontalCenter
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Right
            End Select
            Select Case TextAlign
                Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                    flags = flags Or TextFormatFlags.VerticalCenter
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    flags = flags Or TextFormatFlags.Bottom
            End Select
            Using f As New Font(Font, If(_hovering AndAlso Enabled, Font.Style Or FontStyle.Underline, Font.Style))
                TextRenderer.DrawText(e.Graphics, Text, f, ClientRectangle, TextColor(), flags)
            End Using
            If Focused AndAlso ShowFocusCues Then ControlPaint.DrawFocusRectangle(e.Graphics, ClientRectangle)
        End Sub

        Protected Overrides Sub OnMouseEnter(e As EventArgs)
            _hovering = True
            Invalidate()
            MyBase.OnMouseEnter(e)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            _hovering = False
            Invalidate()
            MyBase.OnMouseLeave(e)
        End Sub

        Protected Overrides Sub OnEnabledChanged(e As EventArgs)
            MyBase.OnEnabledChanged(e)
            Invalidate()
        End Sub

        ''' <summary>
        ''' Enter and Space click the focused link, like a LinkLabel.
        ''' </summary>
        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Space Then OnClick(EventArgs.Empty)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            Invalidate()
        End Sub

    End Class

End Namespace
