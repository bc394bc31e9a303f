' Form that holds a reference to the App passed to its constructor; its load and closing handlers
' do nothing.
Namespace AppFramework.Forms
Friend Class UpdateManager

    Private app As App
    Public Sub New(app As App)
        MyBase.New()
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.app = app
    End Sub

    Private Sub Updates_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub


    Private Sub Updates_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub
End Class
End Namespace
