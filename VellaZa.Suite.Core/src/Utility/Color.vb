Imports System.Drawing
Imports System.Xml.Serialization

Namespace Utility
    ''' <summary>
    ''' A static class used to generate, change colors, etc.
    ''' </summary>
    <XmlType("Utility.Color")> _
    Public NotInheritable Class Color

        ''' <summary>
        ''' Returns a contrast color. For example, to create a negative of a black color, the fucntion returs a white color.
        ''' </summary>
        ''' <param name="sourceColor">The color in which the contrast need to be calculated.</param>
        ''' <returns>The contrast color.</returns>
        Public Shared Function GetContrastingColor(ByVal sourceColor As System.Drawing.Color) As System.Drawing.Color
            Dim r As Integer = sourceColor.R
            Dim g As Integer = sourceColor.G
            Dim b As Integer = sourceColor.B
            ' Each channel jumps to the opposite extreme: below 128 becomes 255, otherwise 0. For
            ' example, (100, 200, 128) gives (255, 0, 0). FromArgb with three values makes the
            ' result opaque.
            If r < 128 Then r = 255 Else r = 0
            If g < 128 Then g = 255 Else g = 0
            If b < 128 Then b = 255 Else b = 0
            Return System.Drawing.Color.FromArgb(r, g, b)
        End Function

        ''' <summary>
        ''' Changes the lightness of a specified color.
        ''' </summary>
        ''' <param name="color">The color.</param>
        ''' <param name="rgbAmount">The ammount.</param>
        ''' <returns>The color with the new brightness.</returns>
        Public Shared Function ChangeColorBrightness(ByVal color As System.Drawing.Color, ByVal rgbAmount As Integer) As System.Drawing.Color
            ' The same amount is added to R, G and B, each clamped to 0..255, and alpha is kept.
            ' For example, (250, 10, 128) with +20 gives (255, 30, 148); a negative amount
            ' darkens.
            Return System.Drawing.Color.FromArgb(color.A, Math.Min(Math.Max(0, color.R + rgbAmount), 255), Math.Min(Math.Max(0, color.G + rgbAmount), 255), Math.Min(Math.Max(0, color.B + rgbAmount), 255))
        End Function

        ''' <summary>
        ''' Returns a random color.
        ''' </summary>
        ''' <returns>The random color.</returns>
        Public Shared Function GetRandomColor() As System.Drawing.Color
            ' The upper bound of Random.Next is exclusive, so each channel lies in 0..254; the
            ' result is opaque.
            Dim r As Integer = Helpers.Random.Next(0, 255)
            Dim g As Integer = Helpers.Random.Next(0, 255)
            Dim b As Integer = Helpers.Random.Next(0, 255)
            Return System.Drawing.Color.FromArgb(r, g, b)
        End Function

        ''' <summary>
        ''' Returns a color as an hexadecimal string.
        ''' </summary>
        ''' <param name="color">The color.</param>
        ''' <returns>The color as an hexadecimal string.</returns>
        Public Shared Function ColorToHex(ByVal color As System.Drawing.Color) As String
            ' Same as the overload below with no prefix.
            Return ColorToHex(color, "")
        End Function

        ''' <summary>
        ''' Returns a color as an hexadecimal string. Sets the prefix that precedes the hexadecimal color.
        ''' </summary>
        ''' <param name="color">The color.</param>
        ''' <param name="prefix">The prefix.</param>
        ''' <returns>The color as an hexadecimal string.</returns>
        Public Shared Function ColorToHex(ByVal color As System.Drawing.Color, ByVal prefix As String) As String
            ' Hex returns uppercase digits without padding, so single digits get a leading zero
            ' and the result is always six digits. For example, (10, 255, 0) gives "0AFF00". Alpha
            ' is not included.
            Dim red As String = Hex(color.R)
            Dim green As String = Hex(color.G)
            Dim blue As String = Hex(color.B)
            If red.Length < 2 Then red = "0" + red
            If green.Length < 2 Then green = "0" + green
            If blue.Length < 2 Then blue = "0" + blue
            Return prefix + red + green + blue
        End Function

        ''' <summary>
        ''' Removes the color tag.
        ''' </summary>
        ''' <param name="colorString">The color string.</param>
        ''' <returns>The color string without de color tag.</returns>
        Public Shared Function RemoveColorTag(ByVal colorString As String) As String
            Dim result As String = ""
            If colorString IsNot Nothing AndAlso colorString.Length > 0 Then
                ' Turns Color.ToString output such as "Color [Red]" into "Red". Matching ignores
                ' case, and every "]" anywhere in the string is removed. Nothing or empty returns
                ' "".
                result = Replace(colorString, "Color [", "", 1, -1, CompareMethod.Text)
                result = Replace(result, "]", "", 1, -1, CompareMethod.Text)
            End If
            Return result
        End Function

    End Class
End Namespace
