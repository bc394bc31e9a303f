Imports System.ComponentModel

Namespace Forms.Controls.Metro

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class TabberPanel

        Protected Overrides Sub Dispose(disposing As Boolean)
            MetroBackend.RemoveSubscription(Subscription)

            Try
                If (disposing AndAlso (components IsNot Nothing)) Then
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

        ''' <summary>
        ''' Required by the Control Designer
        ''' </summary>
        Private components As IContainer

        ''' <summary>
        ''' Initializes the component. 
        ''' </summary>
        <DebuggerStepThrough()>
        Private Sub InitializeComponent()
            SuspendLayout()

            BackColor = Color.Transparent
            Font = New Font("Segoe UI", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))

            ResumeLayout(False)

        End Sub

    End Class

End Namespace
