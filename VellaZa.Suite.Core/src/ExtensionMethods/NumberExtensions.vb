' Collects numeric helpers as extension methods: narrowing conversions, clamping, percentages,
' power-of-base rounding and readable file sizes. The file-size formatters share one pattern. Each
' converts to Double, divides by 1024 while the value exceeds 1024 up to a per-method unit
' ceiling, then fills the %size% and %unit% placeholders of a template. Overloads without a
' template call the full ones with "%size% %unit%". Each numeric type carries its own copy of the
' scaling logic.
Option Explicit On
Option Strict On

Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty

Namespace ExtensionMethods

    Public Module NumberExtensions

#Region "Decimal"

        ''' <summary>
        ''' Convert.ToInt16 rounds to the nearest whole number and sends ties to the even value, so
        ''' 2.5 gives 2 and 3.5 gives 4. Values outside the Short range throw OverflowException.
        ''' </summary>
        <Runtime.CompilerServices.Extension()>
        Public Function ToShort(ByVal value As Decimal) As Short
            Return Convert.ToInt16(value)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToInteger(ByVal value As Decimal) As Integer
            ' Rounds the same way as ToShort but into the Int32 range, e.g. 7.5 gives 8 and -0.5
            ' gives 0.
            Return Convert.ToInt32(value)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function EnsureBetween(ByVal value As Decimal, ByVal min As Decimal, ByVal max As Decimal) As Decimal

            ' Clamps to the range from min to max. Min is tested first, so with an inverted range
            ' such as min 10 and max 5, the value 7 returns 10.
            If value < min Then
                Return min
            ElseIf value > max Then
                Return max
            End If

            Return value

        End Function

#End Region

#Region "Single"

        <Runtime.CompilerServices.Extension()>
        Public Function EnsureBetween(ByVal value As Single, ByVal min As Single, ByVal max As Single) As Single

            ' For Single, NaN fails both comparisons and is returned unchanged rather than
            ' clamped.
            If value < min Then
                Return min
            ElseIf value > max Then
                Return max
            End If

            Return value

        End Function

#End Region

#Region "Integer"

        <Runtime.CompilerServices.Extension()>
        Public Function Max(ByVal value1 As Integer, ByVal value2 As Integer) As Integer
            If value1 > value2 Then
                Return value1
            Else
                Return value2
            End If
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToPercentage(ByVal value As Integer, ByVal maximumValue As Integer) As Double
            ' Only the 0-of-0 case is guarded. The VB "/" operator turns both Integers into
            ' Doubles, so 1 of 4 gives 25.0, and a nonzero value over a zero maximum yields
            ' infinity instead of an exception.
            If value = 0 AndAlso maximumValue = 0 Then
                Return 0.0
            Else
                Return (value / maximumValue) * 100
            End If
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToBoolean(ByVal value As Integer) As Boolean
            ' Any nonzero value, negatives included, maps to True.
            Return value <> 0
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function EnsureBetween(ByVal value As Integer, ByVal min As Integer, ByVal max As Integer) As Integer

            If value < min Then
                Return min
            ElseIf value > max Then
                Return max
            End If

            Return value

        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetNearestPower(ByVal value As Integer, Optional toThePowerOf As Integer = 2) As Integer
            ' Rounds the exponent, not the value, so the result is the nearest power on a
            ' logarithmic scale. For 6, log2 is about 2.58, which rounds to 3 and gives 8. For 5,
            ' log2 is about 2.32, which rounds to 2 and gives 4. A value of 0 makes Log return
            ' -Infinity, and the result is 0.
            Return CInt(Math.Pow(toThePowerOf, Math.Round((Math.Log([value]) / Math.Log(toThePowerOf)))))
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetNextPower(ByVal value As Integer, Optional toThePowerOf As Integer = 2) As Integer
            ' Takes the ceiling of the exponent. For 5, log2 is about 2.32, raised to 3, giving 8.
            ' For 9, log2 is about 3.17, raised to 4, giving 16.
            Return CInt(Math.Pow(toThePowerOf, Math.Ceiling((Math.Log([value]) / Math.Log(toThePowerOf)))))
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToInteger(ByVal value As Integer) As Short
            ' Narrows to Short. CShort throws OverflowException when value lies outside -32,768 to
            ' 32,767.
            Return CShort(value)
        End Function

#Region "File size - Integer"

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesize(ByVal value As Integer,
                                            ByVal sizeFormat As String,
                                            ByVal format As String) As String

            ' Working in Double keeps fractions through the repeated division, e.g. 1,536 becomes
            ' 1.5 after one step.
            Dim size = CDbl(value)
            Dim unit = "bytes"

            ' Each test is strictly greater than 1024, so exactly 1,024 stays "1,024 bytes". Three
            ' steps cap the unit at GB, and the Integer maximum of 2,147,483,647 ends just under 2
            ' GB.
            If (size > 1024) Then
                size /= 1024
                unit = "KB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "MB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "GB"
            End If

            ' Without a sizeFormat, the size is rounded to a whole number with group separators
            ' (N0). A sizeFormat such as "N2" applies only once a unit above bytes is reached,
            ' because a byte count is already whole. The first and last returns build the same
            ' string.
            If (StringEmptyExtensions.IsEmpty(sizeFormat)) Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            End If
            If (unit <> "bytes") Then
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If

            Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)

        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesize(ByVal value As Integer) As String

            ' Fills the default "%size% %unit%" template. For example, 3,145,728 bytes takes two
            ' divisions and gives "3 MB".
            Return value.ToFormattedFilesize(Nothing, "%size% %unit%")

        End Function

#End Region

#End Region

#Region "Long"

        <Runtime.CompilerServices.Extension()>
        Public Function Max(ByVal value1 As Long, ByVal value2 As Long) As Long
            If value1 > value2 Then
                Return value1
            Else
                Return value2
            End If
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function EnsureBetween(ByVal value As Long, ByVal min As Long, ByVal max As Long) As Long

            If (value < min) Then
                Return min
            ElseIf (value > max) Then
                Return max
            End If

            Return value

        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToInteger(ByVal value As Long) As Integer
            ' CInt throws OverflowException when the Long lies outside the Int32 range, and
            ' ToShort below does the same for the Short range.
            Return CInt(value)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToShort(ByVal value As Long) As Short
            Return CShort(value)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToPercentage(ByVal value As Long, ByVal maximumValue As Long) As Double
            ' Long operands of "/" also become Double. Only 0 of 0 is guarded, and any other value
            ' over a zero maximum gives infinity.
            If value = 0 AndAlso maximumValue = 0 Then
                Return 0.0
            Else
                Return (value / maximumValue) * 100
            End If
        End Function

#Region "File size - Long"

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesize(ByVal aLong As Long) As String
            Return aLong.ToFormattedFilesize(Nothing, "%size% %unit%")
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesize(ByVal aLong As Long,
                                            ByVal sizeFormat As String) As String
            ' Keeps the caller's sizeFormat but fixes the template to "%size% %unit%".
            Return aLong.ToFormattedFilesize(sizeFormat, "%size% %unit%")
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesize(ByVal aLong As Long,
                                            ByVal sizeFormat As String,
                                            ByVal format As String) As String

            ' Uses the same three-step scaling as the Integer version. A Long can pass the GB
            ' ceiling, so 5 TB shows as 5,120 GB.
            Dim size = CDbl(aLong)
            Dim unit = "bytes"

            If (size > 1024) Then
                size /= 1024
                unit = "KB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "MB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "GB"
            End If

            If (StringEmptyExtensions.IsEmpty(sizeFormat)) Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            End If
            If (unit <> "bytes") Then
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If

            Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)

        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesizeKBMax(ByVal aLong As Long) As String

            ' Divides at most once, so anything above 1 KB stays in KB, e.g. 5,242,880 bytes shows
            ' as "5,120 KB". No template or sizeFormat is applied here.
            Dim Size = CDbl(aLong)
            Dim Unit = "bytes"

            If (Size > 1024) Then

                Size /= 1024
                Unit = "KB"

            End If

            Return Size.ToString("N0") & " " & Unit

        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesizeMBMax(ByVal value As Long,
                                                 ByVal sizeFormat As String,
                                                 ByVal format As String) As String

            ' Stops after two divisions, so GB-sized values stay in MB, e.g. 2,147,483,648 bytes
            ' gives 2,048 MB.
            Dim size = CDbl(value)
            Dim unit = "bytes"

            If (size > 1024) Then
                size /= 1024
                unit = "KB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "MB"
            End If

            If (StringEmptyExtensions.IsEmpty(sizeFormat)) Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            End If
            If (unit <> "bytes") Then
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If

            Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)

        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesizeMBMax(ByVal value As Long) As String

            Dim size = CDbl(value)
            Dim unit = "bytes"

            If (size > 1024) Then
                size /= 1024
                unit = "KB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "MB"
            End If

            ' Always uses N0. Unlike the three-argument overload, there is no sizeFormat or
            ' template.
            Return $"{size.ToString("N0")} {unit}"

        End Function

#End Region

#End Region

#Region "ULong (Unsigned Long)"

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesize(ByVal value As ULong,
                                            ByVal sizeFormat As String,
                                            ByVal format As String) As String
            ' CDbl of a ULong keeps about 15 to 16 significant digits, which is more than the
            ' scaled output displays.
            Dim size = CDbl(value)
            Dim unit = "bytes"

            If (size > 1024) Then
                size /= 1024
                unit = "KB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "MB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "GB"
            End If

            If (StringEmptyExtensions.IsEmpty(sizeFormat)) Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            End If
            If (unit <> "bytes") Then
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If

            Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)

        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToFormattedFilesizeMBMax(ByVal aLong As ULong,
                                                 ByVal sizeFormat As String,
                                                 ByVal format As String) As String

            Dim size = CDbl(aLong)
            Dim unit = "bytes"

            If (size > 1024) Then
                size /= 1024
                unit = "KB"
            End If

            If (size > 1024) Then
                size /= 1024
                unit = "MB"
            End If

            If (StringEmptyExtensions.IsEmpty(sizeFormat)) Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            End If
            If (unit <> "bytes") Then
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If

            Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)


        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function ToPercentage(ByVal value As ULong, ByVal maximumValue As ULong) As Double
            ' ULong operands of "/" become Double as well. 0 of 0 returns 0, and any other value
            ' over a zero maximum gives infinity.
            If value = 0 AndAlso maximumValue = 0 Then
                Return 0.0
            Else
                Return (value / maximumValue) * 100
            End If
        End Function

#End Region

    End Module

End Namespace
