Namespace Forms.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RichTextBox
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _borderPen IsNot Nothing Then _borderPen.Dispose()

                If _fontBold IsNot Nothing Then _fontBold.Dispose()
                If _fontItalic IsNot Nothing Then _fontItalic.Dispose()
                If _fontRegular IsNot Nothing Then _fontRegular.Dispose()
                If _fontUnderline IsNot Nothing Then _fontUnderline.Dispose()

                If components IsNot Nothing Then components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.rtbRichTextBox = New System.Windows.Forms.RichTextBox
        Me.SuspendLayout()
        '
        'rtbRichTextBox
        '
        Me.rtbRichTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtbRichTextBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbRichTextBox.Location = New System.Drawing.Point(4, 4)
        Me.rtbRichTextBox.Name = "rtbRichTextBox"
        Me.rtbRichTextBox.Size = New System.Drawing.Size(361, 240)
        Me.rtbRichTextBox.TabIndex = 0
        Me.rtbRichTextBox.Text = ""
        '
        'RichTextBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.Controls.Add(Me.rtbRichTextBox)
        Me.Name = "RichTextBox"
        Me.Size = New System.Drawing.Size(369, 248)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents rtbRichTextBox As System.Windows.Forms.RichTextBox

End Class
End Namespace
