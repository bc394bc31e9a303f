Imports System.Drawing
Imports System.Xml.Serialization

Namespace Utility
    ''' <summary>
    ''' Utility functionality for colors.
    ''' </summary>
    <XmlType("VellaZa.Framework.Utility.Color")>
    Public NotInheritable Class Color
        ''' <summary>
        ''' Returns a random color.
        ''' </summary>
        ''' <param name="alpha">The color alpha.</param>
        ''' <returns>A random colour.</returns>
        Public Shared Function GetRandomColor(Optional alpha As Integer = 255) As System.Drawing.Color
            ' FromArgb throws ArgumentException when alpha is outside 0 to 255.
            Return System.Drawing.Color.FromArgb(alpha, Randomisation.Random.Next(0, 256), Randomisation.Random.Next(0, 256), Randomisation.Random.Next(0, 256))
        End Function

        ' https://stackoverflow.com/questions/4308463/help-with-formula-to-determine-rgb-values-of-contrasting-text
        ''' <summary>
        ''' Returns a color contrasting to the given color.
        ''' </summary>
        ''' <param name="source">The color to contrast.</param>
        ''' <returns>A contrasting colour.</returns>
        Public Shared Function GetContrastingColor(source As System.Drawing.Color) As System.Drawing.Color

            ' Widening to Integer matters because Byte times Byte stays Byte in Visual Basic and
            ' overflows at 255 * 255. The result runs from 0 to 255. Pure red gives sqrt(255² *
            ' 0.299) ≈ 139.4, so black text; pure blue gives ≈ 86.1, so white.
            Dim Lumination As Double = System.Math.Sqrt(CInt(source.R) * CInt(source.R) * 0.299 + CInt(source.G) * CInt(source.G) * 0.587 + CInt(source.B) * CInt(source.B) * 0.114)

            If Lumination > 130 Then
                Return System.Drawing.Color.Black
            End If

            Return System.Drawing.Color.White
        End Function

        ''' <summary>
        ''' Increase or decrease the given color by an RGB value.
        ''' </summary>
        ''' <param name="color">The source colour.</param>
        ''' <param name="rgbAmount">The RGB value.</param>
        ''' <returns>A new colour.</returns>
        Public Shared Function ChangeColorBrightness(color As System.Drawing.Color, rgbAmount As Integer) As System.Drawing.Color
            ' Alpha is kept. Every channel moves by the same amount and is clamped to 0..255, so
            ' (250, 100, 5) plus 10 gives (255, 110, 15) and minus 10 gives (240, 90, 0).
            Return System.Drawing.Color.FromArgb(color.A,
                                  System.Math.Min(System.Math.Max(0, color.R + rgbAmount), 255),
                                  System.Math.Min(System.Math.Max(0, color.G + rgbAmount), 255),
                                  System.Math.Min(System.Math.Max(0, color.B + rgbAmount), 255))
        End Function
    End Class

End Namespace
