' Shows one toast's image, title and body. The constructor keeps the properties object, and the
' Load handler copies its fields into the picture box and both labels.
Namespace Forms.Controls.ToastControls

    Partial Public Class PlainToastControl

        Private toastProperties As FW.Forms.Controls.Toast.ToastProperties

        Public Sub New(ByVal toastProperties As FW.Forms.Controls.Toast.ToastProperties)
            InitializeComponent()
            ' Only the reference is kept here, so changes made to the properties object before
            ' Load are still shown.
            Me.toastProperties = toastProperties
        End Sub

        Private Sub PlainToastControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load

            Me.picImage.Image = Me.toastProperties.Image
            Me.labTitle.Text = toastProperties.Title
            Me.labText.Text = toastProperties.Body

        End Sub

    End Class
End Namespace
