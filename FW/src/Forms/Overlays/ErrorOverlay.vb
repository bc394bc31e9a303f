' A form that closes itself when its surface is clicked.
Option Explicit On
Option Strict On
Option Infer Off

Namespace Forms.Overlays
<System.Xml.Serialization.XmlTypeAttribute("VellaZa.Framework.Forms.Overlays.ErrorOverlay")>
Public Class ErrorOverlay

#Region "Constructors"

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

#End Region ' Constructors

#Region "Events"

    Private Sub ErrorOverlay_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Only clicks on the form itself close it. Child controls raise their own Click events.
    ''' </summary>
    Private Sub ErrorOverlay_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub


#End Region ' Events

End Class
End Namespace
