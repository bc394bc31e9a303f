' Replaces a picture box's image with the one FW.Utility.Image.SetBrightness returns for the given
' contrast and brightness, which default to 0.5 and 0.0.
Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.PictureBoxExtensions")>
Public Module PictureBoxExtensions

    <Extension()>
    Public Sub SetupMetroImageContrast(ByVal pictureBox As PictureBox, Optional ByVal contrast As Single = 0.5, Optional ByVal brightness As Single = 0.0)
        If pictureBox.IsNotAvailable Then Throw New InvalidOperationException(String.Format("{0} is null (Nothing in Visual Basic) or is disposed.", NameOf(pictureBox)))
        ' A box with no image is left unchanged once the availability check has passed.
        If (pictureBox.Image IsNot Nothing) Then pictureBox.Image = FW.Utility.Image.SetBrightness(pictureBox.Image, contrast, brightness)
    End Sub

End Module
End Namespace
