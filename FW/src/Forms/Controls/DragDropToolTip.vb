Imports System.ComponentModel

Namespace Forms.Controls

    ''' <summary>
    ''' A small borderless window that follows a drag, saying what the drop would do: "Move to" or
    ''' "Copy to" and the target's text. It never takes the focus.
    ''' </summary>
    <ToolboxItem(False)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.DragDropToolTip")>
    Public Class DragDropToolTip
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Starts as Move, matching the DefaultValue attribute, so Caption reads "Move to" until
        ''' Operation is changed.
        ''' </summary>
        Private _operation As TreeView.DragDropOperation = TreeView.DragDropOperation.Move
        ''' <summary>
        ''' A bold copy of the status font, used for the target text; this form owns it and frees it
        ''' in Dispose.
        ''' </summary>
        Private ReadOnly _boldFont As Font

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            TopMost = True
            BackColor = SystemColors.Info
            ForeColor = SystemColors.InfoText
            Font = SystemFonts.StatusFont
            _boldFont = New Font(Font, FontStyle.Bold)
            ' User painting with double buffering: OnPaint draws everything, so the window does
            ' not flicker while it follows the cursor.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
            ' A starting size only; the constructor does not measure, so the window keeps this
            ' size until Text or Operation triggers Relayout.
            Size = New Size(60, 20)
        End Sub

        ''' <summary>
        ''' Move or Copy, shown before the target text.
        ''' </summary>
        <DefaultValue(GetType(TreeView.DragDropOperation), "Move")>
        Public Property Operation As TreeView.DragDropOperation
            Get
                Return _operation
            End Get
            Set(value As TreeView.DragDropOperation)
                ' An unchanged value returns early, which skips a re-measure and a repaint.
                If _operation = value Then Return
                _operation = value
                Relayout()
            End Set
        End Property

        Public Overrides Property Text As String
            Get
                Return MyBase.Text
            End Get
            Set(value As String)
                ' As with Operation, setting the same text again does no re-measure or repaint.
                If MyBase.Text = value Then Return
                MyBase.Text = value
                Relayout()
            End Set
        End Property

        ''' <summary>
        ''' True lets Show display the window without activating it, so the focus stays where the
        ''' drag started.
        ''' </summary>
        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Private ReadOnly Property Caption As String
            Get
                Return If(_operation = TreeView.DragDropOperation.Copy, "Copy to", "Move to")
            End Get
        End Property

        ''' <summary>
        ''' Sizes the window to fit the caption and the target text.
        ''' </summary>
        Private Sub Relayout()
            Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding
            Dim captionSize As Size = TextRenderer.MeasureText(Caption, Font, Size.Empty, flags)
            Dim textSize As Size = TextRenderer.MeasureText(If(Text, ""), _boldFont, Size.Empty, flags)
            ' The width is the caption, a 4 px gap, the text, and 6 px of margin on each side; the
            ' height adds 4 px above and below. This matches the offsets used in OnPaint. For
            ' example, a caption 40 px wide and 13 high with text 50 px wide and 14 high gives 106
            ' x 22.
            Size = New Size(captionSize.Width + 4 + textSize.Width + 12, System.Math.Max(captionSize.Height, textSize.Height) + 8)
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or TextFormatFlags.NoPadding
            e.Graphics.Clear(BackColor)
            ' The caption is measured again with the same flags, so the bold text starts exactly
            ' where Relayout left room for it.
            Dim captionSize As Size = TextRenderer.MeasureText(Caption, Font, Size.Empty, flags)
            TextRenderer.DrawText(e.Graphics, Caption, Font, New Point(6, 4), ForeColor, flags)
            TextRenderer.DrawText(e.Graphics, If(Text, ""), _boldFont, New Point(6 + captionSize.Width + 4, 4), ForeColor, flags)
            ' The border is drawn last, over the whole client area, so the text never covers it.
            ControlPaint.DrawBorder(e.Graphics, ClientRectangle, SystemColors.InfoText, ButtonBorderStyle.Solid)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' Only the bold font is freed here; the regular Font comes from SystemFonts and is
            ' left alone.
            If disposing Then _boldFont.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
