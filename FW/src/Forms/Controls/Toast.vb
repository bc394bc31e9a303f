' Builds a toast notification and shows it in its own window. The Queue overload that takes a
' title, text, image and options packs them into a ToastProperties and passes that to a
' PlainToastControl. It then wraps the control in a ToastForm and shows the form at once.
Imports System.ComponentModel

Namespace Forms.Controls
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Toast")>
    Public NotInheritable Class Toast

        Public Sub New()
        End Sub


        Public Shared Sub Queue(ByVal toastControl As FW.Forms.Controls.ToastControls.ToastBaseControl, ByVal options As ToastOptions)
        End Sub

        Public Shared Sub Queue(ByVal options As ToastOptions)
        End Sub

        Public Shared Sub Queue(ByVal title As String, ByVal text As String, ByVal image As Image, ByVal options As ToastOptions)

            ' The image is stored as given, so the same Image object ends up in the toast's
            ' picture box.
            Dim toastProperties As New ToastProperties With {.Title = title, .Body = text, .Image = image, .Options = options}
            Dim content As New ToastControls.PlainToastControl(toastProperties)
            Dim toastForm As New ToastForm(content)
            ' Show returns straight away, so the caller keeps running while the toast is on
            ' screen.
            toastForm.Show()

        End Sub

        Public Shared Sub Queue(ByVal title As String, ByVal text As String, ByVal options As ToastOptions)
        End Sub

        Public Shared Sub Queue(ByVal title As String, ByVal text As String, ByVal image As Image)
        End Sub

        Public Shared Sub Queue(ByVal title As String, ByVal text As String)
        End Sub

        Public Shared Sub Queue(ByVal text As String)
        End Sub


        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Toast.ToastProperties")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Class ToastProperties
            Public Property Title As String = ""
            Public Property Body As String = ""
            Public Property Image As Image
            ''' <summary>
            ''' A new ToastProperties starts with no option flags set.
            ''' </summary>
            Public Property Options As ToastOptions = ToastOptions.None
        End Class

        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.Toast.ToastOptions")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <Flags>
        Public Enum ToastOptions
            ''' <summary>
            ''' Flags enum: values are powers of two so they can be combined with Or, and None (0)
            ''' means no option is set.
            ''' </summary>
            None = 0
            KeepOpenOnIdle = 1
        End Enum


    End Class
End Namespace
