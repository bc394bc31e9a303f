Namespace Forms

    ''' <summary>
    ''' Converts colours between RGB and HSV. All components run from 0 to 255, hue included (255
    ''' is a full turn).
    ''' </summary>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.ColorHandler")>
    Public NotInheritable Class ColorHandler

        ''' <summary>
        ''' Private constructor: the class only holds shared conversion functions and is never
        ''' instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Components are plain Integers with no range check; values outside 0–255 are clamped only
        ''' when converted to a Color or to HSV.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.ColorHandler.RGB")>
        Public Structure RGB
            Public Red As Integer
            Public Green As Integer
            Public Blue As Integer

            Public Sub New(ByVal r As Integer, ByVal g As Integer, ByVal b As Integer)
                Red = r
                Green = g
                Blue = b
            End Sub

            Public Overrides Function ToString() As String
                Return String.Format("({0}, {1}, {2})", Red, Green, Blue)
            End Function
        End Structure

        ''' <summary>
        ''' Hue uses the same 0–255 scale as the other components, not degrees; HSVtoRGB and
        ''' RGBtoHSV scale it to and from 0–360.
        ''' </summary>
        <System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.ColorHandler.HSV")>
        Public Structure HSV
            Public Hue As Integer
            Public Saturation As Integer
            Public Value As Integer

            Public Sub New(ByVal h As Integer, ByVal s As Integer, ByVal v As Integer)
                Hue = h
                Saturation = s
                Value = v
            End Sub

            Public Overrides Function ToString() As String
                Return String.Format("({0}, {1}, {2})", Hue, Saturation, Value)
            End Function
        End Structure

        Public Shared Function ColorToRGB(ByVal color As Color) As RGB
            Return New RGB(color.R, color.G, color.B)
        End Function

        ''' <summary>
        ''' Each component is clamped because Color.FromArgb throws ArgumentException outside 0–255;
        ''' Red 300 becomes 255 and -5 becomes 0.
        ''' </summary>
        Public Shared Function RGBToColor(ByVal rgb As RGB) As Color
            Return Color.FromArgb(Clamp(rgb.Red), Clamp(rgb.Green), Clamp(rgb.Blue))
        End Function

        Public Shared Function HSVtoColor(ByVal hsv As HSV) As Color
            Return RGBToColor(HSVtoRGB(hsv))
        End Function

        Public Shared Function ColorToHSV(ByVal color As Color) As HSV
            Return RGBtoHSV(ColorToRGB(color))
        End Function

        Public Shared Function HSVtoRGB(ByVal h As Integer, ByVal s As Integer, ByVal v As Integer) As RGB
            Return HSVtoRGB(New HSV(h, s, v))
        End Function

        Public Shared Function HSVtoRGB(ByVal hsv As HSV) As RGB
            ' Hue is wrapped with Mod 256 and then mapped onto degrees. Hue 255 gives exactly 360,
            ' which the check below folds back to 0, so both ends of the scale mean red.
            Dim h As Double = (hsv.Hue Mod 256) / 255.0 * 360.0
            Dim s As Double = Clamp(hsv.Saturation) / 255.0
            Dim v As Double = Clamp(hsv.Value) / 255.0
            Dim r, g, b As Double
            ' With no saturation the colour is a grey and hue plays no part: HSV(0, 0, 128) gives
            ' r = g = b = 128/255, which is returned as (128, 128, 128).
            If s = 0 Then
                r = v : g = v : b = v
            Else
                ' The hue falls in one of six 60 degree sectors.
                If h >= 360 Then h = 0
                h /= 60
                ' sector picks which channel is highest and which is lowest. fraction is the
                ' position inside the sector. p is the lowest channel, q falls and t rises across
                ' the sector. For hue 0 with saturation and value 255, sector is 0 and fraction is
                ' 0, so t = p = 0 and the result is (255, 0, 0).
                Dim sector As Integer = CInt(System.Math.Floor(h))
                Dim fraction As Double = h - sector
                Dim p As Double = v * (1 - s)
                Dim q As Double = v * (1 - s * fraction)
                Dim t As Double = v * (1 - s * (1 - fraction))
                Select Case sector
                    Case 0 : r = v : g = t : b = p
                    Case 1 : r = q : g = v : b = p
                    Case 2 : r = p : g = v : b = t
                    Case 3 : r = p : g = q : b = v
                    Case 4 : r = t : g = p : b = v
                    Case Else : r = v : g = p : b = q
                End Select
            End If
            ' CInt rounds to the nearest integer, with halves going to the even number, so each
            ' channel lands in 0–255.
            Return New RGB(CInt(r * 255), CInt(g * 255), CInt(b * 255))
        End Function

        Public Shared Function RGBtoHSV(ByVal rgb As RGB) As HSV
            Dim r As Double = Clamp(rgb.Red) / 255.0
            Dim g As Double = Clamp(rgb.Green) / 255.0
            Dim b As Double = Clamp(rgb.Blue) / 255.0
            ' max becomes the value. Saturation is delta/max, so black, where max is 0, gets
            ' saturation 0 and nothing is divided by zero.
            Dim max As Double = System.Math.Max(r, System.Math.Max(g, b))
            Dim min As Double = System.Math.Min(r, System.Math.Min(g, b))
            Dim delta As Double = max - min
            Dim h As Double = 0
            Dim s As Double = If(max = 0, 0, delta / max)
            ' Hue is counted in sixths of a turn from whichever channel is largest. Pure blue (0,
            ' 0, 255) has b as max, so h = 4 + 0 = 4, or 240 degrees, which rounds to hue 170.
            If delta <> 0 Then
                If r = max Then
                    h = (g - b) / delta
                ElseIf g = max Then
                    h = 2 + (b - r) / delta
                Else
                    h = 4 + (r - g) / delta
                End If
                h *= 60
                ' When red is largest and blue is above green, h comes out negative; adding 360
                ' brings it back into 0–360 before it is scaled to 0–255.
                If h < 0 Then h += 360
            End If
            Return New HSV(CInt(h / 360.0 * 255), CInt(s * 255), CInt(max * 255))
        End Function

        ''' <summary>
        ''' Bounds any component to 0–255 before it is used as a Color channel or a 0–1 fraction.
        ''' </summary>
        Private Shared Function Clamp(ByVal value As Integer) As Integer
            Return System.Math.Max(0, System.Math.Min(255, value))
        End Function

    End Class

End Namespace
