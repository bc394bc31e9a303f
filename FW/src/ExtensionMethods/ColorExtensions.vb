Imports System.Runtime.CompilerServices

Namespace ExtensionMethods

    ''' <summary>
    ''' <see cref="Utility.Color"/>'s helpers called on a <see cref="System.Drawing.Color"/>.
    ''' </summary>
    Public Module ColorExtensions

        ''' <summary>
        ''' The colour with every RGB channel moved by rgbAmount, kept within 0 to 255.
        ''' </summary>
        <Extension()>
        Public Function ChangeColorBrightness(value As System.Drawing.Color, rgbAmount As Integer) As System.Drawing.Color
            Return Utility.Color.ChangeColorBrightness(value, rgbAmount)
        End Function

        ''' <summary>
        ''' Black for a light colour, white for a dark one.
        ''' </summary>
        <Extension()>
        Public Function GetContrastingColor(value As System.Drawing.Color) As System.Drawing.Color
            Return Utility.Color.GetContrastingColor(value)
        End Function

    End Module

End Namespace
