Option Explicit On
Option Infer Off
Option Strict On

Imports System.Runtime.CompilerServices
Imports System.Security
Imports System.Windows.Forms

Namespace ExtensionMethods

    Public Module PictureBoxExtensions

        <Extension()>
        Public Sub SetupMetroImageContrast(ByVal pictureBox As PictureBox,
                                           Optional ByVal contrast As Single = 0.5F,
                                           Optional ByVal brightness As Single = 0.0F)

            If pictureBox.Image IsNot Nothing Then
                ' Repeated calls reapply the adjustment to the already adjusted image.
                pictureBox.Image = Utility.Image.SetBrightness(pictureBox.Image, contrast, brightness)
            End If

        End Sub

    End Module

End Namespace
