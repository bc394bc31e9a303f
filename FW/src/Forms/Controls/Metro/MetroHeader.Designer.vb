Namespace Forms.Controls.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MetroHeader
    Inherits MetroBaseLabelControl

    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If (disposing AndAlso components IsNot Nothing) Then
                If buffer IsNot Nothing Then
                    buffer.Dispose()
                End If
                stringFormat.Dispose()
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
    End Sub

End Class
End Namespace
