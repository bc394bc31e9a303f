Namespace Forms.Controls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Button
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _borderPen IsNot Nothing Then _borderPen.Dispose()
                If _normalBackPen IsNot Nothing Then _normalBackPen.Dispose()
                If _normalGradientBrush IsNot Nothing Then _normalGradientBrush.Dispose()
                If _checkedBorderGradientBrush IsNot Nothing Then _checkedBorderGradientBrush.Dispose()
                If _checkedBorderGradientPen IsNot Nothing Then _checkedBorderGradientPen.Dispose()
                If _checkedGradientBrush IsNot Nothing Then _checkedGradientBrush.Dispose()
                If _highlightGradientBrush IsNot Nothing Then _highlightGradientBrush.Dispose()
                If _pressedGradientBrush IsNot Nothing Then _pressedGradientBrush.Dispose()
                If _sheenGradientBrush IsNot Nothing Then _sheenGradientBrush.Dispose()
                If _font IsNot Nothing Then _font.Dispose()
                If _fontBold IsNot Nothing Then _fontBold.Dispose()
                If _image IsNot Nothing Then _image.Dispose()
                If _imageCold IsNot Nothing Then _imageCold.Dispose()
                If _imageHot IsNot Nothing Then _imageHot.Dispose()
                If _imageToDraw IsNot Nothing Then _imageToDraw.Dispose()
                If components IsNot Nothing Then components.Dispose()
            End If

        Finally
            MyBase.Dispose(disposing)
        End Try

    End Sub

    Private components As System.ComponentModel.IContainer

    'Required by the Windows Form Designer
    'Do not modify the following procedure using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Button
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "Button"
        Me.Size = New System.Drawing.Size(85, 26)
        Me.ResumeLayout(False)

    End Sub

End Class

End Namespace
