' Friend form class that handles its own Load and FormClosing events; both handlers have empty
' bodies.
Namespace AppFramework.Forms
Friend Class Toast

    Private Sub Toast_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub Toast_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub
End Class
End Namespace
