Namespace Forms.Controls
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class SimpleGradientPanel
        Inherits System.Windows.Forms.Panel

        'Component overrides dispose to clean up the component list.
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    If _bitmap IsNot Nothing Then _bitmap.Dispose()
                    If _borderPen IsNot Nothing Then _borderPen.Dispose()
                    If _gradientBrush IsNot Nothing Then _gradientBrush.Dispose()
                    _image = Nothing
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        'Required by the Control Designer
        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container
        End Sub

    End Class
End Namespace
