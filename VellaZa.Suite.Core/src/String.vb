Imports System.Text
Imports System.Linq

Imports VellaZa.Suite.Core.Utility.Helpers
Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty

Public Class [String]
    Public Shared Function Random(length As Integer, limited As Boolean) As String
        ' Only 0 throws; a negative length skips the loop and returns an empty string.
        If length = 0 Then
            Throw New ArgumentNullException("totalChars", "totalChars needs to be a positive integer.")
        End If

        Dim m_strLimitedChar As Integer = 65 ' Lowest character
        Dim m_strLimitedCharHighest As Integer = 90 ' Highest character

        Dim m_strExtendedChar As Integer = 33 ' Lowest character
        Dim m_strExtendedCharHighest As Integer = 125 ' Highest character

        ' Create new string builder
        Dim m_strBuilder As New StringBuilder

        ' Random.Next excludes its upper bound, so limited output uses character codes 65 to
        ' 89 and extended output uses 33 to 124.
        For l As Integer = 1 To length

            If Not limited Then
                m_strBuilder.Append(Chr(Utility.Helpers.Random.Next(m_strExtendedChar, m_strExtendedCharHighest)))
            Else
                m_strBuilder.Append(Chr(Utility.Helpers.Random.Next(m_strLimitedChar, m_strLimitedCharHighest)))
            End If

        Next

        Return m_strBuilder.ToString

    End Function

    Public Shared Function Random(length As Integer) As String
        ' Uses the extended character range.
        Return [String].Random(length, False)
    End Function


    ''' <summary>
    ''' Parses a text in the format <c>Command = Value</c>.
    ''' </summary>
    ''' <param name="text">The text to be parsed.</param>
    ''' <param name="command">The command.</param>
    ''' <param name="delimiter">The delimiter.</param>
    ''' <param name="equalsSign">The sign that separates the value from the command.</param>
    ''' <returns>The value.</returns>
    Public Shared Function GetValue(ByVal text As String, ByVal command As String, Optional ByVal delimiter As String = vbTab, Optional ByVal equalsSign As String = "=") As String
        If command.IsEmpty Then
            Throw New ArgumentNullException("command", "Command is null (Nothing in Visual Basic) or empty.")
        End If
        ' Nothing is returned only for Nothing text; when no entry matches, the result is "".
        If text Is Nothing Then Return Nothing
        Dim s As String() = Split(text, delimiter)
        Dim result As String = ""
        Dim pos As Integer
        Dim i As Integer
        If InStr(1, text, equalsSign, CompareMethod.Text) > 0 Then
            For i = 0 To UBound(s)
                ' The key is everything before the first equalsSign. For example,
                ' GetValue("a=1" & vbTab & "b=2", "b") skips "a" and matches "b", returning
                ' "2".
                pos = InStr(s(i), equalsSign) - 1
                If pos < 0 Then pos = 0
                If Mid$(s(i), 1, pos) = command Then
                    ' The value is everything after the first equalsSign, so with the default
                    ' "=" the entry "k=a=b" yields "a=b".
                    result = Mid$(s(i), InStr(s(i), equalsSign) + 1)
                    Exit For
                End If
            Next i
        Else
            result = ""
        End If
        Return result
    End Function

    ''' <summary>
    ''' Replaces the value of a command that is in the format <c>Command = Value</c>.
    ''' </summary>
    ''' <param name="text">The text where the new value will be replaced.</param>
    ''' <param name="command">The command.</param>
    ''' <param name="value">The new value for the command.</param>
    ''' <param name="delimiter">The delimiter.</param>
    ''' <param name="equalsSign">The sign that separates the value from the command.</param>
    ''' <returns>The new text with the replaced value.</returns>
    Public Shared Function SetValue(ByVal text As String, ByVal command As String, ByVal value As String, Optional ByVal delimiter As String = vbTab, Optional ByVal equalsSign As String = "=") As String
        If text.IsEmpty Then
            Throw New ArgumentException("Text is null (Nothing in Visual Basic) or empty.", "text")
        End If
        If command.IsEmpty Then
            Throw New ArgumentException("Command is null (Nothing in Visual Basic) or empty.", "command")
        End If
        Dim result As String = ""
        Dim s As String() = Split(text, delimiter)
        Dim pos As Integer
        Dim i As Integer
        ' Only the first entry whose key matches is replaced; the others are kept in order,
        ' and text with no match is rebuilt unchanged.
        For i = 0 To UBound(s)
            pos = InStr(s(i), equalsSign) - 1
            If pos < 0 Then pos = 0
            If Mid$(s(i), 1, pos) = command Then
                s(i) = s(i).Left(InStr(s(i), equalsSign) - 1) + equalsSign + value
                Exit For
            End If
        Next i
        ' Entries are rejoined, each followed by the delimiter.
        For i = 0 To UBound(s)
            result = result + s(i) + delimiter
        Next i
        ' Cutting the delimiter's length removes the trailing delimiter.
        Return result.Substring(0, result.Length - Len(delimiter))
    End Function

    ''' <summary>
    ''' Nothing returns Nothing, and an empty array is returned as the same instance. Otherwise
    ''' a new array without zero-length entries is returned; elements must not be Nothing,
    ''' because Length is read on each one.
    ''' </summary>
    Public Shared Function RemoveEmptyElementsFromStringArray(ByVal stringArray As String()) As String()
        If stringArray Is Nothing Then Return Nothing
        If stringArray.Length = 0 Then Return stringArray
        Dim arrayList As New ArrayList(stringArray.Length)
        For Each element As String In stringArray
            If element.Length > 0 Then
                arrayList.Add(element)
            End If
        Next
        ' Trim the arraylist
        arrayList.TrimToSize()
        Return DirectCast(arrayList.ToArray(GetType(String)), String())
    End Function

End Class
