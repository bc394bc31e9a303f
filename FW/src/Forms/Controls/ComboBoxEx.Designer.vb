Namespace Forms.Controls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ComboBoxEx
    Inherits System.Windows.Forms.ComboBox

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            MetroBackend.RemoveSubscription(Me.Subscription)
        Catch ex As Exception
        End Try
        Try
            If disposing AndAlso Not (Me.components Is Nothing) Then
                If Not (Me.lgbBackground Is Nothing) Then
                    Me.lgbBackground.Dispose()
                End If
                If Not (Me.highlightBrush Is Nothing) Then
                    Me.highlightBrush.Dispose()
                End If
                Me.components.Dispose()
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'ComboBoxEx
        '
        Me.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Size = New System.Drawing.Size(231, 21)
        Me.ResumeLayout(False)

    End Sub

End Class
End Namespace
