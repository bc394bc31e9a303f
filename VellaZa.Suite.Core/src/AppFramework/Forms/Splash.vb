' Shows a splash form placed at the bottom-right with an 8,8 margin and a drop shadow. A click on
' the form or its background, or a key press, closes it. SplashText lets callers change the body
' text drawn by the background control.
Imports VellaZa.Suite.Controls.ExtensionMethods.FormExtensions

Namespace AppFramework.Forms
Public Class Splash
    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            ' Returning True lets the form appear without taking focus from the active window.
            Return True
        End Get
    End Property
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Return Suite.Controls.Common.Form.GetCreateParamsForDropShadow(MyBase.CreateParams)
        End Get

    End Property
    Private Sub Splash_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        SetPosition(Me, FormPosition.BottomRight, New Controls.Common.General.Margin(8, 8))
    End Sub
    Private Sub Splash_Click(sender As Object, e As EventArgs) Handles Me.Click, graBackground.Click
        Me.Close()
    End Sub
    Private Sub Splash_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Me.Close()
    End Sub
    Friend Sub SplashText(text As String)
        graBackground.Body = text
        graBackground.Invalidate()
    End Sub

End Class
End Namespace
