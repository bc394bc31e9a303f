' Declares a control class whose constructor only calls InitializeComponent.
Namespace Forms.Controls.Metro
Public Class MetroAcrylicLayer

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
End Namespace
