Imports Microsoft.VisualBasic.CompilerServices

Namespace Forms.Controls
<DesignerGenerated()> _
Partial Class Separator
    Inherits System.Windows.Forms.UserControl

    'Separator overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If _bitmap IsNot Nothing Then
                    _bitmap.Dispose()
                End If
                If _separatorCustomColorPen IsNot Nothing AndAlso _separatorCustomColorPen IsNot SystemPens.ActiveCaption Then
                    _separatorCustomColorPen.Dispose()
                End If
                If _foreColorPen IsNot Nothing AndAlso _foreColorPen IsNot SystemPens.ControlText Then
                    _foreColorPen.Dispose()
                End If
                If _disabledForeColorPen IsNot Nothing AndAlso _disabledForeColorPen IsNot SystemPens.ActiveBorder Then
                    _disabledForeColorPen.Dispose()
                End If
                If components IsNot Nothing Then components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'Separator
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Name = "Separator"
        Me.Size = New System.Drawing.Size(235, 22)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
