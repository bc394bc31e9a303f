' Dims a parent control behind a black backdrop at 0.3 opacity, then shows a given overlay above
' it at full opacity; the error helper puts a message in a label and sends it through the same
' path.
Imports System.Xml.Serialization
Imports FW.Forms.Overlays
Imports FW.ExtensionMethods.ControlExtensions

Namespace Forms.Controls
    <XmlType("VellaZa.Framework.Forms.Controls.Overlay")>
    Public NotInheritable Class Overlay
        Public Sub New()
        End Sub

        Public Shared Sub ShowDialog(ByVal parent As Control, ByVal overlay As BaseOverlay)
            ' A null or disposed parent is rejected before any overlay is created.
            If parent.IsNotAvailable Then Throw New ArgumentNullException(NameOf(parent), $"{NameOf(parent)} is either null (Nothing in Visual Basic) or disposed.")
            Dim backoverlay As New BaseOverlay() With {.TargetOpacity = 0.3, .BackColor = Color.Black}
            overlay.TargetOpacity = 1
            ' Matching BackColor and TransparencyKey makes the overlay's background see-through,
            ' so its child controls appear over the backdrop.
            overlay.BackColor = Color.Fuchsia
            overlay.TransparencyKey = Color.Fuchsia
            ' The backdrop starts first, so the overlay started after it and brought to front
            ' stays above it.
            backoverlay.Start(parent)
            overlay.Start(parent)
            overlay.BringToFront()
        End Sub

        Public Shared Sub ShowErrorOverlay(ByVal parent As Control, ByVal message As String)
            If parent.IsNotAvailable Then Throw New ArgumentNullException(NameOf(parent), $"{NameOf(parent)} is either null (Nothing in Visual Basic) or disposed.")
            Dim overlay As New ErrorOverlay()
            ' Filling the overlay with a centered label centers the message across the whole
            ' overlay.
            Dim label As New Label() With {.Text = message, .TextAlign = ContentAlignment.MiddleCenter, .Dock = DockStyle.Fill}
            overlay.Controls.Add(label)
            ShowDialog(parent, overlay)
        End Sub
    End Class
End Namespace
