Namespace Forms.Controls.Metro

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Public Class MetroPanel

        Private components As System.ComponentModel.IContainer

        <System.Diagnostics.DebuggerStepThrough()>
        Private Sub InitializeComponent()
            components = New System.ComponentModel.Container()
        End Sub

        ''' <summary>
        ''' Clean up any resources being used.
        ''' </summary>
        ''' <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            MetroBackend.RemoveSubscription(Subscription)
            Try
                If disposing AndAlso components IsNot Nothing Then
                    If _backgroundImageProcessed IsNot Nothing Then _backgroundImageProcessed.Dispose()
                    _backThemeBrush?.Dispose()
                    components.Dispose()
                End If
            Finally
                MyBase.Dispose(disposing)
            End Try
        End Sub

    End Class

End Namespace
