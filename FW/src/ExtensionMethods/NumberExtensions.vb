Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
''' <summary>
''' Numeric conversions, clamps, percentages, power-of-two helpers, written numbers and file-size
''' formatting for Decimal, Single, Integer, Long and ULong.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.NumberExtensions")>
Public Module NumberExtensions

#Region " Decimal Extensions "
    ''' <summary>
    ''' Converts a specified <see cref='Decimal'/> value to its equivalent <see cref='Short' /> number.
    ''' Note: A slight loss of precision may occur.
    ''' </summary>
    ''' <param name="value">The value to convert.</param>
    <Extension()>
    Public Function ToShort(ByVal value As Decimal) As Short
        ' CShort rounds half to even instead of truncating: 2.5D gives 2 and 3.5D gives 4. Values
        ' outside -32768 to 32767 throw OverflowException.
        Return CShort(value)
    End Function

    ''' <summary>
    ''' Converts a specified <see cref='Decimal'/> value to its equivalent 32-bit signed <see cref='Integer' /> number.
    ''' Note: A slight loss of precision may occur.
    ''' </summary>
    ''' <param name="value">The value to convert.</param>
    <Extension()>
    Public Function ToInteger(ByVal value As Decimal) As Integer
        ' Same half-to-even rounding: 1.5D gives 2 and 2.5D gives 2. Out-of-range values throw
        ' OverflowException.
        Return CInt(value)
    End Function

    ''' <summary>
    ''' Clamps value into min to max. There is no check that min is at most max. If min is larger,
    ''' value itself is never returned: below min gives min, anything else gives max.
    ''' </summary>
    <Extension()>
    Public Function EnsureBetween(ByVal value As Decimal, ByVal min As Decimal, ByVal max As Decimal) As Decimal
        If (value < min) Then Return min
        If (value > max) Then Return max
        Return value
    End Function
#End Region

#Region " Single Extensions "
    ''' <summary>
    ''' Ensures that the specified value lies between specified minimum and maximum values.
    ''' </summary>
    ''' <param name="value">A decimal number.</param>
    ''' <param name="min">The minimum value that the specified value can be.</param>
    ''' <param name="max">The maximum value that the specified value can be.</param>
    <Extension()>
    Public Function EnsureBetween(ByVal value As Single, ByVal min As Single, ByVal max As Single) As Single
        ' NaN fails both comparisons and comes back unchanged.
        If (value < min) Then Return min
        If (value > max) Then Return max
        Return value
    End Function
#End Region

#Region " Integer Extensions "
    ''' <summary>
    ''' Compares two integers and returns the maximum of them.
    ''' </summary>
    ''' <param name="value">The first integer to compare.</param>
    ''' <param name="maxValue">The other integer to compare.</param>
    <Extension()>
    Public Function Max(ByVal value As Integer, ByVal maxValue As Integer) As Integer
        Return If(value > maxValue, value, maxValue)
    End Function

    ''' <summary>
    ''' Calculates the percentage value from a percentage value.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="maximumValue">The maximum value that the 'value' parameter could be.</param>
    <Extension()>
    Public Function ToPercentage(ByVal value As Integer, ByVal maximumValue As Integer) As Double
        ' Only 0 of 0 is special-cased. Any other value over a zero maximum follows Double
        ' division and gives Infinity or -Infinity instead of throwing. Example: 25 of 200 gives
        ' 12.5.
        If (value = 0 AndAlso maximumValue = 0) Then Return 0
        Return CDbl(value) / CDbl(maximumValue) * 100
    End Function

    ''' <summary>
    ''' Converts the number to it's equivalent <see cref="Boolean"/> representation.
    ''' </summary>
    ''' <param name="value">The number.</param>
    <Extension()>
    Public Function ToBoolean(ByVal value As Integer) As Boolean
        ' Any non-zero value, negatives included, is True. Only 0 is False.
        Return CBool(value)
    End Function

    ''' <summary>
    ''' Ensures that the specified value lies between specified minimum and maximum values.
    ''' </summary>
    ''' <param name="value">A number.</param>
    ''' <param name="min">The minimum value that the specified value can be.</param>
    ''' <param name="max">The maximum value that the specified value can be.</param>
    <Extension()>
    Public Function EnsureBetween(ByVal value As Integer, ByVal min As Integer, ByVal max As Integer) As Integer
        If (value < min) Then Return min
        If (value > max) Then Return max
        Return value
    End Function

    ''' <summary>
    ''' syntax: var myValueToPowOf2 = myNumeric.ToNearestPower(); (aka 2^x)
    ''' </summary>
    <Extension()>
    Public Function GetNearestPower(ByVal value As Integer, Optional ByVal toThePowerOf As Integer = 2) As Integer
        ' With the default argument the exponent is rounded to the nearest whole number: 5 gives 4
        ' (log2 is 2.32) and 6 gives 8 (log2 is 2.58). A value of 0 gives 0, because Log(0) is
        ' negative infinity.
        Return CInt(System.Math.Pow(2, System.Math.Round((System.Math.Log(value) / System.Math.Log(toThePowerOf)))))
    End Function

    ''' <summary>
    ''' syntax: var myValueToPowOf2 = myNumeric.ToNextPower(); (aka 2^x)
    ''' </summary>
    ''' <remarks>
    ''' See also: GetNearestPower
    ''' </remarks>
    <Extension()>
    Public Function GetNextPower(ByVal value As Integer, Optional ByVal toThePowerOf As Integer = 2) As Integer
        ' The exponent is rounded up, so 5 gives 8 and 9 gives 16.
        Return CInt(System.Math.Pow(2, System.Math.Ceiling((System.Math.Log(value) / System.Math.Log(toThePowerOf)))))
    End Function

    ''' <summary>
    ''' Converts the specified number to it's equivalent number in words.
    ''' <html><br /></html>
    ''' For example: <c>Dim myNumber as Integer = 1234
    ''' <html><br /></html>myNumber 'returns 'One Thousand Two Hundreds Thirty Four'</c>
    ''' </summary>
    ''' <param name="value">A number.</param>
    <Extension()>
    Public Function ToWrittenNumber(ByVal value As Integer) As String
        ' Trim removes the trailing space left by the recursive parts. Zero therefore yields an
        ' empty string, not a word.
        Return doToWrittenNumber(value).Trim()
    End Function
    ''' <summary>
    ''' Works from the largest group down. Each group recurses on its quotient and its remainder,
    ''' and every branch leaves trailing spaces. Example: 1234 gives "One Thousand " plus "Two
    ''' Hundreds Thirty Four ", which is trimmed by the caller.
    ''' </summary>
    Private Function doToWrittenNumber(ByVal value As Integer) As String
        Select Case value
            Case 0
                Return ""
            Case 1 To 19
                Dim numbersArray() As String =
                    {"One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten", "Eleven", "Twelve",
                    "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
                ' The index is value - 1 because the table starts at One. Zero is handled by the
                ' case above.
                Return String.Format("{0} ", numbersArray(value - 1))
            Case 20 To 99
                Dim numbersArray() As String =
                    {"Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}
                ' value \ 10 - 2 maps the tens digits 2 to 9 onto indexes 0 to 7. For 40 the units
                ' call returns "", so the result ends in a space.
                Return String.Format("{0} {1}", numbersArray(value \ 10 - 2), doToWrittenNumber(value Mod 10))
            Case 100 To 199
                Return String.Format("One Hundred {0}", doToWrittenNumber(value Mod 100))
            Case 200 To 999
                ' The hundreds word already ends in a space, so no separator goes before Hundreds:
                ' 300 gives "Three Hundreds ".
                Return String.Format("{0}Hundreds {1}", doToWrittenNumber(value \ 100), doToWrittenNumber(value Mod 100))
            Case 1000 To 1999
                Return String.Format("One Thousand {0}", doToWrittenNumber(value Mod 1000))
            Case 2000 To 999999
                ' Example: 2500 gives "Two Thousands Five Hundreds ".
                Return String.Format("{0}Thousands {1}", doToWrittenNumber(value \ 1000), doToWrittenNumber(value Mod 1000))
            Case 1000000 To 1999999
                Return String.Format("One Million {0}", doToWrittenNumber(value Mod 1000000))
            ' Select Case takes the first matching case, so this range only applies from 2000000
            ' upward.
            Case 1000000 To 999999999
                Return String.Format("{0}Millions {1}", doToWrittenNumber(value \ 1000000), doToWrittenNumber(value Mod 1000000))
            Case 1000000000 To 1999999999
                Return String.Format("One Billion {0}", doToWrittenNumber(value Mod 1000000000))
            Case Else
                Return String.Format("{0}Billion {1}", doToWrittenNumber(value \ 1000000000), doToWrittenNumber(value Mod 1000000000))
        End Select
    End Function

    <Extension()>
    Public Function LoWord(i As Integer) As Short
        Dim bytes() As Byte = BitConverter.GetBytes(i)
        ' BitConverter follows the machine's byte order. On little-endian Windows, offset 0 holds
        ' the low 16 bits, so &H12345678 gives &H5678.
        Return BitConverter.ToInt16(bytes, 0)
    End Function

    <Extension()>
    Public Function HiWord(i As Integer) As Short
        Dim bytes() As Byte = BitConverter.GetBytes(i)
        ' On little-endian Windows, offset 2 holds the high 16 bits, so &H12345678 gives &H1234.
        Return BitConverter.ToInt16(bytes, 2)
    End Function

    <Extension()>
    Public Function IntLoWord(word As Integer) As Short
        ' The mask keeps 15 bits so CShort cannot overflow. Bit 15 is dropped, so &H8001 gives 1,
        ' which differs from LoWord.
        Return CShort(word And &H7FFF)
    End Function

    <Extension()>
    Public Function IntHiWord(word As Integer) As Short
        ' The arithmetic shift keeps the sign, so the result always fits a Short: -1 gives -1 and
        ' &H12345678 gives &H1234.
        Return CShort(word >> 16)
    End Function

    <Extension()>
    Public Function ToInteger(ByVal value As Integer) As Short
        ' CShort throws OverflowException outside -32768 to 32767.
        Return CShort(value)
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="sizeFormat">The format of the size.</param>
    ''' <param name="format">The general format.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241L.ToFormattedFilesize()
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesize(ByVal value As Integer, ByVal sizeFormat As String, ByVal format As String) As String
        ' Each step divides only when the size is strictly above 1024, so exactly 1024 stays
        ' "1,024 bytes". Example: 5115241 becomes 4995.35 KB, then 4.88 MB. Integer values never
        ' reach past GB.
        Dim size As Double = CDbl(value)
        Dim unit As String = "bytes"
        If (size > 1024) Then size /= 1024 : unit = "KB"
        If (size > 1024) Then size /= 1024 : unit = "MB"
        If (size > 1024) Then size /= 1024 : unit = "GB"

        ' With no size format, every unit uses N0, so 4.88 MB prints as "5 MB". N0 separators
        ' follow the current culture.
        If sizeFormat.IsEmpty(True) Then
            Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
        Else
            ' Byte counts are whole numbers, so they keep N0 even when a custom format is given.
            If unit = "bytes" Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            Else
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If
        End If
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241.ToFormattedFilesize()
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesize(ByVal value As Integer) As String
        Return ToFormattedFilesize(value, Nothing, "%size% %unit%")
    End Function

#End Region

#Region " Long Extensions "
    ''' <summary>
    ''' Convert bytes to kilobytes
    ''' </summary>
    <Extension()>
    Public Function ToKilobytes(ByVal value As Long) As Long
        ' Integer division truncates: 1023 gives 0 and 2047 gives 1.
        Return value \ 1024
    End Function

    ''' <summary>
    ''' Convert bytes to megabytes
    ''' </summary>
    <Extension()>
    Public Function ToMegabytes(ByVal value As Long) As Long
        ' Truncates at each step, so 1048575 bytes gives 0.
        Return (value \ 1024) \ 1024
    End Function

    ''' <summary>
    ''' Convert bytes to gigabytes
    ''' </summary>
    <Extension()>
    Public Function ToGigabytes(ByVal value As Long) As Long
        Return ((value \ 1024) \ 1024) \ 1024
    End Function

    ''' <summary>
    ''' Convert bytes to terabytes
    ''' </summary>
    <Extension()>
    Public Function ToTerabytes(ByVal value As Long) As Long
        Return (((value \ 1024) \ 1024) \ 1024) \ 1024
    End Function

    ''' <summary>
    ''' Compares two integers and returns the maximum of them.
    ''' </summary>
    ''' <param name="value1">The first integer to compare.</param>
    ''' <param name="value2">The other integer to compare.</param>
    <Extension()>
    Public Function Max(ByVal value1 As Long, ByVal value2 As Long) As Long
        If (value1 > value2) Then Return value1
        Return value2
    End Function

    ''' <summary>
    ''' Ensures that the specified value lies between specified minimum and maximum values.
    ''' </summary>
    <Extension()>
    Public Function EnsureBetween(ByVal value As Long, ByVal min As Long, ByVal max As Long) As Long
        If (value < min) Then Return min
        If (value > max) Then Return max
        Return value
    End Function

    ''' <summary>
    ''' Converts the specified <see cref='Long'/> value to its equivalent System.Int32 number.
    ''' </summary>
    <Extension()>
    Public Function ToInteger(ByVal value As Long) As Integer
        Return CInt(value)
    End Function

    ''' <summary>
    ''' Converts the specified <see cref='Long'/> value to its equivalent <see cref='Short' /> number.
    ''' </summary>
    <Extension()>
    Public Function ToShort(ByVal value As Long) As Short
        Return CShort(value)
    End Function

    ''' <summary>
    ''' Calculates the percentage value from a percentage value.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="maximumValue">The maximum value that the 'value' parameter could be.</param>
    <Extension()>
    Public Function ToPercentage(ByVal value As Long, ByVal maximumValue As Long) As Double
        ' Only 0 of 0 is special-cased. A non-zero value over 0 gives Infinity.
        If (value = 0 AndAlso maximumValue = 0) Then Return 0
        Return CDbl(value) / CDbl(maximumValue) * 100
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <remarks>
    ''' See also: <see cref="ToFormattedFilesize(Long, String, String)"/>
    ''' </remarks>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241L.ToFormattedFilesize()
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesize(ByVal value As Long) As String
        Return ToFormattedFilesize(value, Nothing, "%size% %unit%")
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="sizeFormat">The format of the size.</param>
    ''' <remarks>
    ''' See also: <see cref="ToFormattedFilesize(Long, String, String)"/>
    ''' </remarks>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241L.ToFormattedFilesize("N0")
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesize(ByVal value As Long, ByVal sizeFormat As String) As String
        Return ToFormattedFilesize(value, sizeFormat, "%size% %unit%")
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="sizeFormat">The format of the size.</param>
    ''' <param name="format">The general format.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241L.ToFormattedFilesize("N0", "%size% %unit%")
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesize(ByVal value As Long, ByVal sizeFormat As String, ByVal format As String) As String
        ' Same scaling as the Integer overload, with one more step to TB for large Long values.
        Dim size As Double = CDbl(value)
        Dim unit As String = "bytes"
        If (size > 1024) Then size /= 1024 : unit = "KB"
        If (size > 1024) Then size /= 1024 : unit = "MB"
        If (size > 1024) Then size /= 1024 : unit = "GB"
        If (size > 1024) Then size /= 1024 : unit = "TB"

        If sizeFormat.IsEmpty(True) Then
            ' Without a size format, GB and TB keep two decimals while smaller units are rounded
            ' to whole numbers. 5368709120 bytes gives "5.00 GB".
            Return format.Replace("%size%", If(unit = "TB" OrElse unit = "GB", size.ToString("0.00"), size.ToString("N0"))).Replace("%unit%", unit)
        Else
            If unit = "bytes" Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            Else
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If
        End If
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format (KB max).
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241L.ToFormattedFilesizeKBMax()
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesizeKBMax(ByVal value As Long) As String
        Dim size As Double = CDbl(value)
        Dim unit As String = "bytes"
        ' Stops at KB: 5115241 gives "4,995 KB", with the separator taken from the current
        ' culture.
        If (size > 1024) Then size /= 1024 : unit = "KB"
        Return String.Format("{0} {1}", size.ToString("N0"), unit)
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format (MB max).
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="sizeFormat">The format of the size.</param>
    ''' <param name="format">The general format.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241L.ToFormattedFilesizeMBMax("N0", "%size% %unit%")
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesizeMBMax(ByVal value As Long, ByVal sizeFormat As String, ByVal format As String) As String
        Dim size As Double = CDbl(value)
        Dim unit As String = "bytes"
        If (size > 1024) Then size /= 1024 : unit = "KB"
        If (size > 1024) Then size /= 1024 : unit = "MB"

        If sizeFormat.IsEmpty(True) Then
            Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
        Else
            If unit = "bytes" Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            Else
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If
        End If
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format (MB max).
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241L.ToFormattedFilesizeMBMax()
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesizeMBMax(ByVal value As Long) As String
        Dim size As Double = CDbl(value)
        Dim unit As String = "bytes"
        If (size > 1024) Then size /= 1024 : unit = "KB"
        If (size > 1024) Then size /= 1024 : unit = "MB"
        ' Stops at MB: 5115241 gives "5 MB".
        Return String.Format("{0} {1}", size.ToString("N0"), unit)
    End Function
#End Region

#Region " ULong Extensions "

    ''' <summary>
    ''' Converts a filesize to a human readable format.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241UL.ToFormattedFilesize()
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesize(ByVal value As ULong) As String
        Return ToFormattedFilesize(value, Nothing, "%size% %unit%")
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="sizeFormat">The format of the size.</param>
    ''' <param name="format">The general format.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241UL.ToFormattedFilesize("N0", "%size% %unit%")
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesize(ByVal value As ULong, ByVal sizeFormat As String, ByVal format As String) As String
        ' Zero returns an empty string, not a template filled with "0 bytes". The Integer and Long
        ' overloads differ here. CDec converts a ULong exactly.
        If (CDec(value) = 0) Then Return "" ' value zero?
        Dim size As Double = CDbl(value)
        Dim unit As String = "bytes"
        If (size > 1024) Then size /= 1024 : unit = "KB"
        If (size > 1024) Then size /= 1024 : unit = "MB"
        If (size > 1024) Then size /= 1024 : unit = "GB"
        If (size > 1024) Then size /= 1024 : unit = "TB"

        If sizeFormat.IsEmpty(True) Then
            Dim sizeString As String
            If (unit = "GB" OrElse unit = "TB") Then
                ' FORMAT 0.00 FOR GB TB
                sizeString = size.ToString("0.00")

                ' The "0.00" format always writes two decimals, so a trailing "00" means they are
                ' zero. In that case the value is reprinted without decimals: 5.00 GB becomes "5
                ' GB", while 5.50 stays as it is.
                If (sizeString.EndsWith("00", StringComparison.OrdinalIgnoreCase)) Then
                    ' NO FORMAT IF TOTAL
                    sizeString = size.ToString("0")
                End If
            Else
                ' FORMAT THOUSANDS BY DEFAULT
                sizeString = size.ToString("N0")
            End If

            Return format.Replace("%size%", sizeString).Replace("%unit%", unit)
        Else
            If unit = "bytes" Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            Else
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If
        End If
    End Function

    ''' <summary>
    ''' Converts a filesize to a human readable format (MB max).
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="sizeFormat">The format of the size.</param>
    ''' <param name="format">The general format.</param>
    ''' <example>
    ''' <code>
    ''' txtFileSize.Text = 5115241UL.ToFormattedFilesizeMBMax("N0", "%size% %unit%")
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function ToFormattedFilesizeMBMax(ByVal value As ULong, ByVal sizeFormat As String, ByVal format As String) As String
        Dim size As Double = CDbl(value)
        Dim unit As String = "bytes"
        If (size > 1024) Then size /= 1024 : unit = "KB"
        If (size > 1024) Then size /= 1024 : unit = "MB"

        If sizeFormat.IsEmpty(True) Then
            Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
        Else
            If unit = "bytes" Then
                Return format.Replace("%size%", size.ToString("N0")).Replace("%unit%", unit)
            Else
                Return format.Replace("%size%", size.ToString(sizeFormat)).Replace("%unit%", unit)
            End If
        End If
    End Function

    ''' <summary>
    ''' Calculates the percentage value from a percentage value.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="maximumValue">The maximum value that the 'value' parameter could be.</param>
    <Extension()>
    Public Function ToPercentage(ByVal value As ULong, ByVal maximumValue As ULong) As Double
        ' CDec keeps the ULong comparison exact. Only 0 of 0 is special-cased; any value over 0
        ' gives Infinity.
        If (CDec(value) = 0 AndAlso CDec(maximumValue) = 0) Then
            Return 0.0
        Else
            Return CDbl(value) / CDbl(maximumValue) * 100.0
        End If
    End Function
#End Region

End Module
End Namespace
