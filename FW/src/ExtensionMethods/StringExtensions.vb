Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Security
Imports System.Text
Imports System.Windows.Forms

Namespace ExtensionMethods

    ''' <summary>
    ''' Several extensions here share names with String instance methods, such as StartsWith,
    ''' EndsWith, Replace, Trim, TrimStart and TrimEnd. VB prefers an instance method whenever its
    ''' arguments fit, so these extensions only run for argument lists String has no overload for.
    ''' Calls made inside this module on a String bind the same way.
    ''' </summary>
    Public Module StringExtensions

        ''' <summary>
        ''' Convert a text reference of a RGB colour into a system.drawing.colour
        ''' </summary>
        ''' <param name="value">RGB colour in the following forms "#RRGGBB" or "RRGGBB"</param>
        ''' <param name="conversionFrom">System that is the source of the color</param>
        ''' <returns>Colour if successful, else Colour.Empty</returns>
        <Extension()>
        Public Function ToColor(value As String, conversionFrom As ColorConversionTypes) As Color

            ' Only Html is handled. Any other value, or text FromHtml rejects, falls through to
            ' the end, where VB returns the default Color, which is Color.Empty.
            If conversionFrom = ColorConversionTypes.Html Then
                Try
                    ' "#" is added only when missing, so "FF8000" and "#FF8000" give the same
                    ' colour.
                    Return ColorTranslator.FromHtml(If(value.StartsWith("#"), String.Empty, "#") & value)
                Catch ex As Exception
                End Try
            End If

        End Function

        ''' <summary>
        ''' Convert a string to a Secure String by appending each character individually.
        ''' </summary>
        ''' <param name="value">The string to be converted.</param>
        ''' <param name="nullifyString">If true, then the original contents of value are set to null.</param>
        ''' <returns>Secure String of same content as value.</returns>
        <Extension()>
        Public Function ToSecureString(value As String, Optional nullifyString As Boolean = True) As SecureString

            Dim sec As New SecureString()
            ' Characters are appended one at a time, in order. A Nothing value throws here when it
            ' is enumerated.
            For Each chr As Char In value
                sec.AppendChar(chr)
            Next

            If nullifyString Then value = Nothing

            Return sec

        End Function

        ''' <summary>
        ''' Returns the left part of the string of specified length, with or without ellipsis
        ''' </summary>
        ''' <param name="text">The string</param>
        ''' <param name="length">Length to truncate at</param>
        ''' <param name="includeEllipsis">Whether the ellipsis should be added</param>
        ''' <returns>Truncated string</returns>
        <Extension()>
        Public Function Left(ByVal text As String, ByVal length As Int32, ByVal includeEllipsis As Boolean) As String

            ' Text at or under length is returned unchanged and without an ellipsis.
            If text.Length <= length Then Return text
            ' The ellipsis is added after the cut, so the result can be up to length + 3
            ' characters. For example, "Hello world" at 5 gives "Hello...".
            Return (text.Substring(0, length) + (If(includeEllipsis, "...", "")))

        End Function

        ''' <summary>
        ''' Returns the left part of the string of specified length with ellipsis
        ''' </summary>
        ''' <param name="text">The string</param>
        ''' <param name="length">Length to truncate at</param>
        ''' <returns>Truncated string with ellipsis</returns>
        <Extension()>
        Public Function Left(ByVal text As String, ByVal length As Int32) As String

            Return Left(text, length, True)

        End Function

        ''' <summary>
        ''' Returns the rightmost portion of the string to the specified length
        ''' </summary>
        ''' <param name="text">The string</param>
        ''' <param name="length">Required length of return string</param>
        ''' <returns>The rightmost portion of the string to the specified length</returns>
        <Extension()>
        Public Function Right(ByVal text As String, ByVal length As Int32) As String

            If (length >= text.Length) Then Return text
            ' For example, "abcdef" with length 3 gives "def".
            Return text.Substring((text.Length - length))

        End Function

        ''' <summary>
        ''' Checks whether the string starts with one of the provided values
        ''' </summary>
        ''' <param name="text">The string to check</param>
        ''' <param name="values">String values to check for</param>
        ''' <returns>String starts with one of the provided values</returns>
        <Extension()>
        Public Function StartsWith(ByVal text As String, ByVal ParamArray values() As String) As Boolean

            If values.IsEmpty() Then Throw New ArgumentException("value cannot be null (Nothing in Visual Basic) or empty.", "value")
            For Each str As String In values
                ' Matching ignores case and uses the invariant culture. The first entry that
                ' matches returns True.
                If text.StartsWith(str, True, System.Globalization.CultureInfo.InvariantCulture) Then Return True
            Next
            Return False

        End Function

        ''' <summary>
        ''' Checks whether the string ends with one of the provided values
        ''' </summary>
        ''' <param name="text">The string to check</param>
        '''<param name="values">String values to check for</param>
        ''' <returns>String ends with one of the provided values</returns>
        <Extension()>
        Public Function EndsWith(ByVal text As String, ByVal ParamArray values() As String) As Boolean

            If (values.IsEmpty) Then Throw New ArgumentNullException("values", "Values cannot be null (Nothing in Visual Basic).")
            For Each str As String In values
                ' Matching ignores case and uses the invariant culture. The first entry that
                ' matches returns True.
                If text.EndsWith(str, True, System.Globalization.CultureInfo.InvariantCulture) Then Return True
            Next
            Return False

        End Function

        ''' <summary>
        ''' Checks if a string contains invalid filesystem characters
        ''' </summary>
        ''' <param name="value">Name to check</param>
        ''' <param name="checkFilename">Check 1: Check filename characters, or alternatively pathname characters</param>
        ''' <param name="checkPathname">Check 2: If true, check pathname characters (Windows explicitly forbids this in the filename itself)</param>
        ''' <returns>True if invalid characters present, false if they are not.</returns>
        <Extension()>
        Public Function ContainsInvalidOsCharacters(value As String, Optional checkFilename As Boolean = True, Optional checkPathname As Boolean = True) As Boolean

            Dim invalidPathChars As Char() = Path.GetInvalidPathChars()
            Dim invalidFileChars As Char() = Path.GetInvalidFileNameChars()

            ' Each check returns True on its first hit. With both flags False, the result is
            ' always False.
            If checkPathname Then

                For Each c As Char In invalidPathChars
                    If value.Contains(c) Then Return True
                Next

            End If


            ' The invalid file-name set includes '\', '/' and ':', so a full path such as
            ' C:\dir\a.txt reports True unless checkFilename is False.
            If checkFilename Then

                For Each c As Char In invalidFileChars
                    If value.Contains(c) Then Return True
                Next

            End If

            Return False

        End Function

        ''' <summary>
        ''' Checks for string containing a field as determined by the delimiter
        ''' </summary>
        ''' <param name="value">The string to be checked</param>
        ''' <param name="delimiter">The delimiter that determines the fields</param>
        ''' <param name="field">The field to be checked</param>
        ''' <param name="fieldIndex">The index of the field (0-based)</param>
        ''' <returns>True if the string is delimited and contains the field at the specified index</returns>
        <Extension>
        Public Function ContainsField(value As String, delimiter As String, field As String, Optional fieldIndex As Integer = 0, Optional stringSplitOptions As StringSplitOptions = StringSplitOptions.RemoveEmptyEntries) As Boolean

            If value Is Nothing Then Throw New ArgumentNullException("value", "String cannot be null (Nothing in Visual Basic).")
            If value.Length = 0 Then Return False
            ' Text without the delimiter returns False here, even when the whole text equals
            ' field.
            If Not value.Contains(delimiter) Then Return False

            ' RemoveEmptyEntries, the default, drops empty fields and shifts the indexes. "a,,b"
            ' split on "," gives {"a", "b"}, so fieldIndex 1 is "b".
            Dim fields As String() = value.Split(New String() {delimiter}, stringSplitOptions)
            If fields.Length <= fieldIndex Then Return False
            ' Matching ignores case by lowercasing both sides with the current culture. A Nothing
            ' field throws here.
            Return fields(fieldIndex).ToLower() = field.ToLower()

        End Function

        ''' <summary>
        ''' Returns the value 'text' if it contains non-zero-length string, or else returns String.Empty.
        ''' </summary>
        ''' <param name="text">The string.</param>
        ''' <returns>Either the string itself, or if the string is empty, String.Empty.</returns>
        <Extension()>
        Public Function GetStringOrEmpty(text As String) As String

            If text Is Nothing Then
                Return String.Empty
            Else
                Return text
            End If

        End Function

        ''' <summary>
        ''' True for Nothing or "". With trim True, text of nothing but whitespace counts as empty too.
        ''' </summary>
        <Extension()>
        Public Function IsEmpty(text As String, trim As Boolean) As Boolean

            If text Is Nothing Then
                Return True
            ElseIf trim Then
                Return text.Trim.Length = 0
            End If

            Return text.Length = 0

        End Function

        <Extension()>
        Public Function IsEmpty(text As String) As Boolean

            Return text Is Nothing OrElse text.Length = 0

        End Function

        <Extension()>
        Public Function IsNotEmpty(text As String, trim As Boolean) As Boolean

            Return Not IsEmpty(text, trim)

        End Function

        <Extension()>
        Public Function IsNotEmpty(text As String) As Boolean

            Return Not IsEmpty(text)

        End Function

        ''' <summary>
        ''' Returns emptyValue when the text is Nothing or ""; otherwise notEmptyValue, or the text
        ''' itself when notEmptyValue is Nothing.
        ''' </summary>
        <Extension()>
        Public Function IfEmpty(text As String, emptyValue As String, Optional notEmptyValue As String = Nothing) As String

            If IsEmpty(text) Then Return emptyValue
            Return If(notEmptyValue, text)

        End Function

        ''' <summary>
        ''' Repeats the specified string multiple times, putting them together in a group.
        ''' Calling a function is used to prevent unwanted operator precedence calculations in VB.NET
        ''' </summary>
        ''' <param name="text">The text.</param>
        ''' <param name="repetitions">The number of repetitions.</param>
        ''' <returns>The string concatenated together.</returns>
        <Extension()>
        Public Function Repeat(text As String, repetitions As Integer) As String

            If text Is Nothing Then Return Nothing

            If text.Length = 0 OrElse repetitions = 0 Then Return String.Empty

            ' Capacity is the final length plus one, so the builder does not grow while appending.
            Dim builder As New StringBuilder(text.Length * repetitions + 1)

            For count As Integer = 1 To repetitions
                builder.Append(text)
            Next

            Return builder.ToString()

        End Function

        ''' <summary>
        ''' Replaces a string within a string with a replacement.
        ''' </summary>
        ''' <param name="text">The string.</param>
        ''' <param name="replaceWith">The string to replace with.</param>
        ''' <param name="find">The strings to find and replace.</param>
        ''' <returns>The new string.</returns>
        <Extension()>
        Public Function Replace(text As String, replaceWith As String, ParamArray find() As String) As String

            If text.IsEmpty() Then Return text
            If find.IsEmpty() Then Throw New ArgumentNullException("text", "Requires at least one string to find.")

            For Each str As String In find
                ' Start 1 and Count -1 cover the whole string and every occurrence, and
                ' CompareMethod.Text makes the match case-insensitive. Each find string works on
                ' the previous result, so a later entry can match text inserted by an earlier
                ' replacement.
                text = Strings.Replace(text, str, replaceWith, 1, -1, CompareMethod.Text)
            Next

            Return text

        End Function

        ''' <summary>
        ''' Returns a URI from the text string.
        ''' </summary>
        ''' <param name="text">The string to Uri-ify.</param>
        ''' <returns>A Uri based on the text, or nothing if the text is invalid.</returns>
        ''' <remarks>Will return a Uri for both absolute and relative paths.</remarks>
        <Extension()>
        Public Function ToUri(text As String) As Uri

            Dim result As Uri = Nothing
            ' RelativeOrAbsolute accepts most text as a relative Uri, so Nothing is returned only
            ' for text Uri rejects outright, such as Nothing itself.
            If Uri.TryCreate(text, UriKind.RelativeOrAbsolute, result) Then Return result
            Return Nothing

        End Function

        ''' <summary>
        ''' Returns a URI of the given kind from the text. With suppressErrors True, text that is not
        ''' a valid URI gives Nothing; with False, the Uri constructor's exception reaches the caller.
        ''' </summary>
        <Extension()>
        Public Function ToUri(text As String, suppressErrors As Boolean, uriKind As UriKind) As Uri

            If Not suppressErrors Then Return New Uri(text, uriKind)

            Dim result As Uri = Nothing
            If Uri.TryCreate(text, uriKind, result) Then Return result
            Return Nothing

        End Function

        ''' <summary>
        ''' Checks for the existence of the directory
        ''' </summary>
        ''' <param name="path">Directory path to check for</param>
        ''' <returns>True if the directory exists, else false</returns>
        <Extension()>
        Public Function IsDirectory(path As String, Optional throwOnError As Boolean = False) As Boolean

            Return IO.Directory.IsDirectory(path, throwOnError).Successful

        End Function

        ''' <summary>
        ''' Determines whether the given path refers to an existing file on disk.
        ''' </summary>
        ''' <param name="fileName">The path.</param>
        ''' <returns>True if the path refers to an existing file.</returns>
        <Extension()>
        Public Function IsFile(fileName As String, Optional throwOnError As Boolean = False) As Boolean

            If throwOnError AndAlso fileName IsNot Nothing AndAlso fileName.Length > 0 Then Return System.IO.File.Exists(System.IO.Path.GetFullPath(fileName))
            Return IO.File.IsFile(fileName)

        End Function

        ''' <summary>
        ''' Makes the filename suitable for NTFS filesystem.
        ''' </summary>
        ''' <param name="value">Filename.</param>
        ''' <param name="removeReservedNames">If true, replace legal characters but reserved NTFS names with Null string.</param>
        ''' <returns>Purified string.</returns>
        <Extension()>
        Public Function MakeFilesystemLegal(value As String, Optional removeReservedNames As Boolean = False) As String

            Return IO.File.MakeFilesystemLegal(value, removeReservedNames)

        End Function

        ''' <summary>
        ''' Determines whether [contains invalid file name characters] [the specified name].
        ''' <remarks>Even though NTFS allows file and directory names to contain the characters that are allowed in FAT file names, Windows reserves the characters &lt; &gt; : "" / \ | ? * for NTFS file and directory names. Therefore, you will need to choose between a FAT file name and an NTFS file name if you are using any of the reserved NTFS characters in your file name.
        ''' </remarks>
        ''' </summary>
        ''' <param name="value">The name.</param>
        <Extension()>
        Public Function SubstituteIllegalCharacters(value As String) As String

            Dim characterSubstitutions As New Dictionary(Of String, String)

            characterSubstitutions.Add(":", ";")
            characterSubstitutions.Add("?", "")
            characterSubstitutions.Add("""", "'")
            characterSubstitutions.Add("|", "")
            characterSubstitutions.Add("<", "")
            characterSubstitutions.Add(">", "")
            characterSubstitutions.Add("\", "")
            characterSubstitutions.Add("/", "")
            characterSubstitutions.Add("*", "")

            ' No replacement value is itself a key, so the order the dictionary yields does not
            ' change the result. For example, "a:b?" always becomes "a;b".
            For Each kv As KeyValuePair(Of String, String) In characterSubstitutions
                ' This call binds to the String.Replace(String, String) instance method, not to
                ' this module's Replace extension.
                value = value.Replace(kv.Key, kv.Value)
            Next

            Return value

        End Function

        ''' <summary>
        ''' Gets the name of the file (without extension).
        ''' </summary>
        ''' <param name="value">The filename</param>
        ''' <returns>Name only of the file.</returns>
        <Extension()>
        Public Function Name(value As String) As String
            Return IO.File.GetName(value)
        End Function

        ''' <summary>
        ''' Gets the Shannon entropy of a particular string, returning the decimal number of bits per character (theoretically 0 - 8)
        ''' </summary>
        ''' <param name="value">The string to check.</param>
        ''' <returns>The average number of bits per character required to represent the string in this instance</returns>
        <Extension()>
        Public Function ShannonEntropy(value As String) As Double

            Dim characterCount As New Dictionary(Of Char, Integer)

            For Each c As Char In value
                If Not characterCount.ContainsKey(c) Then
                    characterCount.Add(c, 1)
                Else
                    characterCount(c) += 1
                End If
            Next

            Dim entropy As Double = 0.0
            ' An empty string leaves the dictionary empty, so the loop below is skipped and 0 is
            ' returned without dividing by zero.
            Dim len As Integer = value.Length

            For Each kv As KeyValuePair(Of Char, Integer) In characterCount
                Dim rf As Double = CDbl(kv.Value()) / CDbl(len)
                ' Log base 2 comes from change of base. "aabb" has two characters at frequency 0.5
                ' each, giving 1.0 bit; "abcd" gives 2.0. The maximum is log2 of the number of
                ' distinct UTF-16 chars.
                entropy -= rf * (System.Math.Log(rf) / System.Math.Log(2))
            Next

            Return entropy

        End Function

        ''' <summary>
        ''' Removes white space from a string.
        ''' </summary>
        ''' <param name="text">The string.</param>
        ''' <returns>The string with no spaces.</returns>
        <Extension()>
        Public Function RemoveSpaces(text As String) As String

            Dim output As New StringBuilder(text.Length)

            For Each chr As Char In text
                ' Char.IsWhiteSpace also matches tabs, line breaks and non-breaking spaces, so
                ' these are removed along with spaces.
                If Not Char.IsWhiteSpace(chr) Then
                    output.Append(chr)
                End If
            Next

            Return output.ToString()

        End Function

        ''' <summary>
        ''' Removes the number of characters from the left of the string.
        ''' </summary>
        ''' <param name="text">The string.</param>
        ''' <param name="count">The number of characters to remove.</param>
        ''' <returns>The trimmed string.</returns>
        <Extension()>
        Public Function RemoveLeft(text As String, count As Integer) As String

            If text Is Nothing OrElse text.Length = 0 Then Return text
            If count = 0 Then Return text
            ' A count equal to or greater than the length yields an empty string.
            If count > text.Length Then Return String.Empty
            ' For example, "abcdef" with count 2 gives "cdef".
            Return text.Substring(count)

        End Function

        ''' <summary>
        ''' Removes the number of characters from the right of the string.
        ''' </summary>
        ''' <param name="text">The string.</param>
        ''' <param name="count">The number of characters to remove.</param>
        ''' <returns>The trimmed string.</returns>
        <Extension()>
        Public Function RemoveRight(text As String, count As Integer) As String

            If text Is Nothing OrElse text.Length = 0 Then Return text
            If count = 0 Then Return text
            If count > text.Length Then Return String.Empty
            ' For example, "abcdef" with count 2 gives "abcd".
            Return text.Substring(0, text.Length - count)

        End Function


        ''' <summary>
        ''' Removes all trimString-s from the start and the end of the string
        ''' </summary>
        ''' <param name="value">The value.</param>
        ''' <param name="trimStrings">The strings that are to be trimmed from the start and the end of the string.</param>
        ''' <returns>String without any trimstrings at the start or the end.</returns>
        <Extension>
        Public Function Trim(value As String, ParamArray trimStrings As String()) As String

            If value.IsEmpty() Then Return value

            If trimStrings Is Nothing Then
                Throw New ArgumentNullException("trimStrings", $"{NameOf(trimStrings)} cannot be null (Nothing in Visual Basic).")
            End If

            Dim trimString As String = Nothing

            ' Every leading trim runs before any trailing trim. Each entry is stripped repeatedly,
            ' but the list is walked only once, so order matters. With {"a", "b"}, "baab" loses
            ' its leading "b" and then its trailing "b", giving "aa"; the leading "a" exposed by
            ' "b" is not revisited.
            For Each str As String In trimStrings
                ' Empty entries are skipped because an empty string always matches and removes
                ' nothing, so the While loop would never end.
                If Not str.IsEmpty() Then
                    trimString = str.ToUpper()
                    ' Matching ignores case by upper-casing both sides with the current culture.
                    ' StartsWith(String) here is also a current-culture comparison.
                    While value.ToUpper().StartsWith(trimString)
                        value = value.Substring(trimString.Length)
                    End While
                End If
            Next

            For Each str As String In trimStrings
                If str.IsEmpty() Then Continue For
                trimString = str.ToUpper()
                While value.ToUpper().EndsWith(trimString)
                    value = value.Substring(0, value.Length - trimString.Length)
                End While
            Next

            Return value

        End Function

        ''' <summary>
        ''' Removes all trimStrings from the start of the string.
        ''' </summary>
        ''' <param name="value">The value.</param>
        ''' <param name="trimStrings">The strings that are to be trimmed from the start of the string.</param>
        ''' <returns>String without any trimstrings at the start.</returns>
        <Extension>
        Public Function TrimStart(value As String, ParamArray trimStrings As String()) As String

            If value.IsEmpty() Then Return value

            If trimStrings Is Nothing Then
                Throw New ArgumentNullException("trimStrings", $"{NameOf(trimStrings)} cannot be null (Nothing in Visual Basic).")
            End If

            For Each str As String In trimStrings
                If str.IsEmpty() Then Continue For
                While value.ToUpperInvariant().StartsWith(str.ToUpper())
                    value = value.Substring(str.ToUpper().Length)
                End While
            Next
            ' The second, identical pass strips entries exposed by later ones. With {"a", "b"},
            ' "baba" becomes "aba" after the first pass and "a" after the second. Only two passes
            ' are made, so longer alternations can remain.
            For Each str As String In trimStrings
                If str.IsEmpty() Then Continue For
                While value.ToUpperInvariant().StartsWith(str.ToUpper())
                    value = value.Substring(str.ToUpper().Length)
                End While
            Next

            Return value

        End Function

        ''' <summary>
        ''' Removes all instances of the trimString from the start of the string.
        ''' E.g. Called with "&lt;diary&gt;&lt;diary&gt;text" would become "text" after this function is called.
        ''' </summary>
        ''' <param name="value">The value.</param>
        ''' <param name="trimString">The string that is to be trimmed from the start of the string.</param>
        ''' <returns>String without a trimstring at the start.</returns>
        <Extension()>
        Public Function TrimStart(value As String, trimString As String) As String

            If value.IsEmpty() Then Return value
            ' An empty trim string is rejected because StartsWith("") is always true and
            ' Substring(0) removes nothing, so the loop below would never end.
            If trimString.IsEmpty() Then Throw New ArgumentNullException("trimString", $"{NameOf(trimString)} cannot be null (Nothing in Visual Basic).")

            trimString = trimString.ToUpper()

            While value.ToUpper().StartsWith(trimString)
                value = value.Substring(trimString.Length)
            End While

            Return value

        End Function

        ''' <summary>
        ''' Removes all instances of the trimString from the end of the string.
        ''' </summary>
        ''' <param name="value">The value.</param>
        ''' <param name="trimString">The string that is to be trimmed from the end of the string.</param>
        ''' <returns>String that doesn't end with trimString.</returns>
        <Extension()>
        Public Function TrimEnd(value As String, trimString As String) As String

            If value.IsEmpty() Then Return value
            ' Rejected for the same reason: EndsWith("") is always true and nothing would be
            ' removed, so the loop would never end.
            If trimString.IsEmpty() Then Throw New ArgumentNullException("trimString", $"{NameOf(trimString)} cannot be null (Nothing in Visual Basic).")

            trimString = trimString.ToUpper()

            While value.ToUpper().EndsWith(trimString)
                value = value.Substring(0, value.Length - trimString.Length)
            End While

            Return value

        End Function

        ''' <summary>
        ''' Removes all instances of trimStrings at the end of the string.
        ''' </summary>
        ''' <param name="value">The value.</param>
        ''' <param name="trimStrings">The strings that are to be trimmed from the end of the string.</param>
        ''' <returns>String without any trimstrings at the end.</returns>
        <Extension()>
        Public Function TrimEnd(value As String, ParamArray trimStrings As String()) As String

            If value.IsEmpty() Then Return value

            If trimStrings Is Nothing Then
                Throw New ArgumentNullException("trimStrings", $"{NameOf(trimStrings)} cannot be null (Nothing in Visual Basic).")
            End If

            For Each str As String In trimStrings
                If str.IsEmpty() Then Continue For
                While value.ToUpper().EndsWith(str.ToUpper())
                    value = value.Substring(0, value.Length - str.Length)
                End While
            Next
            ' The second pass strips endings exposed by later entries. With {"a", "b"}, "abab"
            ' becomes "aba" after the first pass and "a" after the second.
            For Each str As String In trimStrings
                If str.IsEmpty() Then Continue For
                While value.ToUpper().EndsWith(str.ToUpper())
                    value = value.Substring(0, value.Length - str.Length)
                End While
            Next

            Return value

        End Function

        Public Function IndexOf(value As String, find As String, Optional mode As IndexModes = IndexModes.Start, Optional findCount As Integer = 1) As Integer

            Throw New NotImplementedException("Not done yet, sorry!")

        End Function

        ''' <summary>
        ''' Returns the string left of the delimiter specified.
        ''' </summary>
        ''' <param name="value">The full string</param>
        ''' <param name="delimiter">Delimiter to go up to</param>
        ''' <returns>String to the left of the delimiter</returns>
        <Extension()>
        Public Function GetLeftOf(value As String, delimiter As Char) As String

            If Not value.Contains(delimiter) Then Return String.Empty
            ' The first occurrence is used, so "a=b=c" with '=' gives "a".
            Dim index = value.IndexOf(delimiter)

            ' A delimiter at position 0 yields an empty string, the same as no delimiter.
            If index <= 0 Then
                Return String.Empty
            Else
                Return value.Substring(0, index)
            End If

        End Function

        ''' <summary>
        ''' Returns the string right of the delimiter specified.
        ''' </summary>
        ''' <param name="value">The full string</param>
        ''' <param name="delimiter">Delimiter to go from</param>
        ''' <returns>String to the right of the delimiter</returns>
        <Extension()>
        Public Function GetRightOf(value As String, delimiter As Char) As String

            If Not value.Contains(delimiter) Then Return String.Empty
            ' The result starts just past the first occurrence, so "a=b=c" with '=' gives "b=c".
            Dim index = value.IndexOf(delimiter) + 1

            ' A delimiter in the last position yields an empty string.
            If index >= value.Length Then
                Return String.Empty
            Else
                Return value.Substring(index)
            End If

        End Function

        ''' <summary>
        ''' Determines the string that appears before the "upto" string.
        ''' </summary>
        ''' <param name="text">The text.</param>
        ''' <param name="upto">The string to select up to.</param>
        ''' <returns>The string before the "upto" string appears.</returns>
        ''' <exception cref="System.ArgumentNullException">text;upto;text is null.</exception>
        ''' Example usage: StringUpto(SourceFullFilename, ".") will get the left of the filename without the extension
        ''' Useful for parsing HTML i.e. get the string upto a particular HTML tag, but efficiency is questionable for this application
        <Extension()>
        Public Function StringUpto(text As String, upto As String) As String

            If text.IsEmpty() Then
                Throw New ArgumentNullException(NameOf(text), $"{NameOf(text)} is null (Nothing in Visual Basic) or empty.")
            End If

            If upto.IsEmpty() Then
                Throw New ArgumentNullException(NameOf(upto), $"{NameOf(upto)} is null (Nothing in Visual Basic) or empty.")
            End If

            ' The search is culture-sensitive and case-sensitive, and finds the first occurrence.
            ' For example, "a.b.txt" with "." gives "a".
            Dim index As Integer = text.IndexOf(upto, StringComparison.CurrentCulture)

            ' A match at position 0 returns an empty string, the same as no match.
            If index > 0 Then
                Return text.Substring(0, index)
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Determines the string that appears after the "from" string.
        ''' </summary>
        ''' <param name="text">The text.</param>
        ''' <param name="from">The string to select from.</param>
        ''' <returns>The string after the "from" string appears.</returns>
        ''' <exception cref="System.ArgumentNullException">text;from;text is null.</exception>
        <Extension()>
        Public Function StringFrom(text As String, from As String) As String

            If text.IsEmpty() Then
                Throw New ArgumentNullException(NameOf(text), $"{NameOf(text)} is null (Nothing in Visual Basic) or empty.")
            End If

            If from.IsEmpty() Then
                Throw New ArgumentNullException(NameOf(from), $"{NameOf(from)} is null (Nothing in Visual Basic) or empty.")
            End If

            Dim index As Integer = text.IndexOf(from, StringComparison.CurrentCulture)

            ' A match at position 0 returns an empty string, the same as no match.
            If index > 0 Then
                ' The result starts at the match, so it includes the from string. For example,
                ' "file.txt" with "." gives ".txt".
                Return text.Substring(index)
            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' Removes all types of line endings!
        ''' </summary>
        ''' <param name="value">String to be sanitised.</param>
        ''' <returns>String sanitised.</returns>
        <Extension>
        Public Function StripLineEndings(value As String) As String

            If value Is Nothing Then
                Throw New ArgumentNullException("text", "Text is null (Nothing in Visual Basic) or empty.")
            End If

            If value.Length = 0 Then Return String.Empty
            ' CR and LF are removed independently, so lines are joined with no separator. For
            ' example, "a\r\nb" becomes "ab".
            Return value.Replace(ControlChars.Cr, String.Empty).Replace(ControlChars.Lf, String.Empty)

        End Function

        ''' <summary>
        ''' Prepends a prefix to the specified string if the specified string is not empty or null; else, leaves the string empty/null.
        ''' </summary>
        ''' <param name="value">The string to potentially prepend.</param>
        ''' <param name="stringToCheckForEmpty">The string to check for empty, instead of the value.</param>
        ''' <param name="prefix">The prefix.</param>
        ''' <returns>value prepended with prefix if stringToCheckForEmpty is not empty, else value.</returns>
        <Extension()>
        Public Function PrefixIfNotEmpty(value As String, stringToCheckForEmpty As String, prefix As String) As String

            ' Only stringToCheckForEmpty decides, so an empty value can still receive the prefix.
            If stringToCheckForEmpty.IsNotEmpty() Then
                Return prefix & value
            Else
                Return value
            End If

        End Function

        ''' <summary>
        ''' Returns a string of the same length as the original, with each character substituted for 'character'.
        ''' </summary>
        ''' <param name="text">The string to be converted.</param>
        ''' <param name="character">The substitution character.</param>
        ''' <returns>The string masked.</returns>
        <Extension()>
        Public Function Mask(text As String, character As Char) As String

            If text Is Nothing Then Throw New ArgumentNullException("text", "Text is null (Nothing in Visual Basic) or empty.")

            If text.Length = 0 Then Return String.Empty

            Dim builder As New StringBuilder(text.Length)
            ' Append(Char, Int32) writes the mask character text.Length times in one call.
            builder.Append(character, text.Length)
            Return builder.ToString()

        End Function

        ''' <summary>
        ''' Masks the specified string using * characters.
        ''' Calls the function Mask(string, char).
        ''' </summary>
        ''' <param name="text">The string to be masked.</param>
        ''' <returns></returns>
        <Extension()>
        Public Function Mask(text As String) As String
            Return text.Mask("*"c)
        End Function

        ''' <summary>
        ''' Returns the string wrapped by the characters added at the start and end of the string
        ''' </summary>
        ''' <param name="text">The text.</param>
        ''' <param name="start">The start character.</param>
        ''' <param name="[end]">The end character (if excluded, it's the same as start).</param>
        ''' <returns></returns>
        ''' <exception cref="System.ArgumentNullException">text;Text is null (Nothing in Visual Basic) or empty.</exception>
        <Extension()>
        Public Function Wrap(text As String, start As String, Optional [end] As String = Nothing) As String

            If text Is Nothing Then Throw New ArgumentNullException("text", "Text is null (Nothing in Visual Basic) or empty.")
            ' Only Nothing copies start, so an empty end stays empty. For example, "x".Wrap("(",
            ' "") gives "(x".
            If [end] Is Nothing Then [end] = start
            Wrap = $"{start}{text}{[end]}"

        End Function

        ''' <summary>
        ''' Wrap a string around after a certain number of characters without splitting words like StringBuilder does
        ''' </summary>
        ''' <param name="text">The text to wrap</param>
        ''' <param name="lineLength">The length of each line</param>
        ''' <param name="prefix">Prefix to add to every line</param>
        ''' <param name="suffix">Suffix to add to the end of every line (usually vbCrLf)</param>
        ''' <returns></returns>
        <Extension>
        Public Function CharacterWrap(text As String, lineLength As Integer, prefix As String, suffix As String) As String

            If text.IsEmpty() Then Return text

            If prefix Is Nothing Then prefix = String.Empty
            If suffix Is Nothing Then suffix = String.Empty
            ' Prefix and suffix count against lineLength. For example, 80 with prefix "> " and no
            ' suffix leaves 78 text characters per line.
            lineLength -= (prefix.Length + suffix.Length)
            ' If the prefix and suffix use up the whole width, the text is returned unwrapped and
            ' without a prefix.
            If lineLength <= 0 Then Return text

            Dim result As New StringBuilder
            Dim charCount = 0

            For Each chr As Char In text
                charCount += 1

                ' charCount is 1 at the first character of every line, so the prefix starts each
                ' line, not only the first.
                If charCount = 1 AndAlso prefix.Length > 0 Then
                    result.Append(prefix)
                End If

                result.Append(chr)

                If charCount = lineLength Then
                    ' AppendLine writes the suffix and then Environment.NewLine. The last, partial
                    ' line gets neither; text whose length is an exact multiple of the width ends
                    ' with both.
                    result.AppendLine(suffix)
                    charCount = 0
                End If
            Next

            Return result.ToString()

        End Function

        ''' <summary>
        ''' Wrap a string around after a certain number of characters without splitting words like StringBuilder does
        ''' </summary>
        ''' <param name="text">The text to wrap</param>
        ''' <param name="lineLength">The length of each line</param>
        ''' <returns></returns>
        <Extension>
        Public Function CharacterWrap(text As String, lineLength As Integer) As String
            Return CharacterWrap(text:=text, lineLength:=lineLength, prefix:=Nothing, suffix:=Nothing)
        End Function

        ''' <summary>
        ''' Unwraps the specified string.
        ''' </summary>
        ''' <param name="text">The text.</param>
        ''' <param name="wrapCharacter">The wrap character.</param>
        ''' <returns></returns>
        ''' <exception cref="System.ArgumentNullException">text;text parameter is null (Nothing in Visual Basic) or empty.</exception>
        <Extension()>
        Public Function Unwrap(text As String, wrapCharacter As Char) As String

            If text Is Nothing OrElse text.Length = 0 Then
                Throw New ArgumentNullException(NameOf(text), $"{NameOf(text)} parameter is null (Nothing in Visual Basic) or empty.")
            End If

            If Not text.StartsWith(wrapCharacter) AndAlso Not text.EndsWith(wrapCharacter) Then Return text
            ' String.Trim(Char) removes every repeat of the character at both ends, even when only
            ' one side was wrapped. For example, "''a''" gives "a".
            Return text.Trim(wrapCharacter)

        End Function

        ''' <summary>
        ''' Check for the number of instances of a particular character (without regard to case)
        ''' </summary>
        ''' <param name="text">The string to check</param>
        ''' <param name="character">The character to check for</param>
        ''' <returns>A count of the number of instances of the specified character</returns>
        <Extension()>
        Public Function GetCharacterCount(text As String, character As Char) As Integer

            If text Is Nothing OrElse text.Length = 0 Then Return 0

            ' Both the text and the character are lowercased with the current culture, so 'A' and
            ' 'a' count together.
            text = text.ToLower()
            character = Char.ToLower(character)
            Dim count = 0
            For Each c As Char In text
                If c = character Then count += 1
            Next
            Return count

        End Function

        ''' <summary>
        ''' Return the number on lines of a string.
        ''' </summary>
        ''' <param name="value">The string.</param>
        ''' <returns>The line count.</returns>
        <Extension>
        Public Function GetLineCount(value As String) As Integer

            If value.IsEmpty() Then Return 0
            ' Only LF characters are counted, so a CRLF counts once and a lone CR is not a line
            ' break.
            Dim rowCount As Integer = value.Length - value.Replace(ControlChars.Lf, String.Empty).Length
            ' A final line without a trailing LF still counts. "a\nb" gives 2, "a\nb\n" gives 2,
            ' and "a\n" gives 1.
            If value(value.Length - 1) <> ControlChars.Lf Then rowCount += 1
            Return rowCount

        End Function

        ''' <summary>
        ''' Purifies the specified string, i.e. all characters with negative Ascii codes. In ASCII there are a lot of accent marks that aren't
        ''' placed on characters on current/future keyboards.
        ''' </summary>
        ''' <param name="text">The string to be purified.</param>
        ''' <returns>The 'purified' string.</returns>
        <Extension()>
        Public Function Purify(text As String) As String

            If text Is Nothing Then Throw New ArgumentNullException("text", "Text is null (Nothing in Visual Basic).")
            Dim pure As New StringBuilder(text.Length)

            For i As Int32 = 0 To text.Length - 1
                ' Asc maps each character through the current ANSI code page, so the result
                ' depends on the culture. Characters whose Asc value is zero or negative are
                ' dropped, and NUL is always dropped.
                If Asc(text.Substring(i, 1)) > 0 Then pure.Append(text.Substring(i, 1))
            Next

            Return pure.ToString()

        End Function

        ''' <summary>
        ''' Capitalise initial letter of string.
        ''' </summary>
        ''' <param name="text">The string to be coverted.</param>
        ''' <returns>String with initial capital letter.</returns>
        <Extension()>
        Public Function CapitaliseInitial(text As String) As String

            If text Is Nothing Then Throw New ArgumentNullException("text", "Text is null (Nothing in Visual Basic) or empty.")
            If text.Length <= 1 Then Return text.ToUpper()

            ' The rest of the text is lowercased, so "hELLO" gives "Hello".
            Return $"{text.Substring(0, 1).ToUpper()}{text.Substring(1).ToLower()}"
        End Function

        ''' <summary>
        ''' Randomise the case of a string - upper case and lower case.
        ''' </summary>
        ''' <param name="text">The string to have casing randomised.</param>
        ''' <returns>The string with randomised casing.</returns>
        <Extension>
        Public Function RandomiseCase(text As String) As String

            If text Is Nothing Then Throw New ArgumentNullException("text", "Text is null (Nothing in Visual Basic) or empty.")

            Dim value As New StringBuilder(text.Length)

            For Each c As Char In text
                ' Next(0, 2) yields 0 or 1. Characters without case are appended unchanged either
                ' way.
                If Utility.Randomisation.Random.Next(0, 2) = 0 Then
                    value.Append(Char.ToLower(c))
                Else
                    value.Append(Char.ToUpper(c))
                End If
            Next

            Return value.ToString()
        End Function

        ''' <summary>
        ''' Alternate the case of a string, i.e. upper, lower, upper, lower...
        ''' </summary>
        ''' <param name="text"></param>
        ''' <returns></returns>
        ''' <exception cref="System.ArgumentNullException">text;Text is null (Nothing in Visual Basic) or empty.</exception>
        <Extension()>
        Public Function AlternateCase(text As String, startWithInitial As Boolean) As String

            If text Is Nothing Then Throw New ArgumentNullException("text", "Text is null (Nothing in Visual Basic) or empty.")

            Dim value As New StringBuilder(text.Length)
            Dim flag As Boolean = startWithInitial

            For Each c As Char In text
                If flag Then
                    value.Append(Char.ToUpper(c))
                Else
                    value.Append(Char.ToLower(c))
                End If
                ' The flag flips on every character, spaces and punctuation included. For example,
                ' "a b" with startWithInitial True gives "A B".
                flag = Not flag
            Next

            Return value.ToString()
        End Function

        ''' <summary>
        ''' Alternates the case of a string with the initial letter upper case (the assumption behind the overload is to say alternate case).
        ''' </summary>
        ''' <param name="text">The string to be used.</param>
        ''' <returns>The string converted to alternate case, with the initial character in upper case.</returns>
        <Extension>
        Public Function AlternateCase(text As String) As String
            Return AlternateCase(text, True)
        End Function


        ''' <summary>
        ''' Capitalises the first letter of each word in the text, splitting by spaces.
        ''' In the wordExceptions string array, all words in the exclusion list will not be capitalised.
        ''' </summary>
        ''' <param name="text">The text.</param>
        ''' <param name="wordExceptions">Word exceptions where the first letter should NOT be capitalised.</param>
        ''' <returns></returns>
        ''' <exception cref="System.ArgumentNullException">text;text is null (Nothing in Visual Basic) or empty.</exception>
        ''' Note: This does NOT test if the word is in the LAST position. Only use in non-English grammar such as Spanish which excludes Articles,
        ''' prepositions and conjunctions from having their initial letter capitalised.
        ''' 
        ''' Extra spaces, between words or at the end of the string, are kept as they are.
        <Extension()>
        Public Function CapitaliseWords(text As String, wordExceptions As String()) As String

            If text Is Nothing Then Throw New ArgumentNullException(NameOf(text), $"{NameOf(text)} is null (Nothing in Visual Basic) or empty.")
            If text.Length = 0 Then Return String.Empty

            Dim words As String() = text.Split(" "c)
            Dim workingString As New StringBuilder(text.Length)
            Dim bypassCapitalisation As Boolean

            For Each word As String In words


                If wordExceptions.IsNotEmpty() Then

                    For Each exception As String In wordExceptions
                        ' Exceptions match regardless of case, and an excepted word is appended
                        ' exactly as typed rather than lowercased.
                        If word.ToLower() = exception.ToLower() Then
                            bypassCapitalisation = True
                            Exit For
                        End If
                    Next

                End If

                ' A letter on its own, or the empty word between two spaces, is passed through ToUpper as a whole
                If word.Length <= 1 Then
                    If Not bypassCapitalisation Then
                        workingString.Append(word.ToUpper()) : workingString.Append(" ")
                    Else
                        workingString.Append(word) : workingString.Append(" ")
                    End If
                Else
                    If Not bypassCapitalisation Then
                        ' The rest of each word is lowercased, so "mcDONALD" becomes "Mcdonald".
                        workingString.Append(word.Substring(0, 1).ToUpper()) : workingString.Append(word.Substring(1).ToLower()) : workingString.Append(" ")
                    Else
                        workingString.Append(word) : workingString.Append(" ")
                    End If
                End If
                ' The flag is reset so that one excepted word does not leave the next word
                ' uncapitalised.
                bypassCapitalisation = False
            Next

            Dim result As String = workingString.ToString()
            ' This drops the single space appended after the last word.
            Return result.Substring(0, result.Length - 1)
        End Function

        ''' <summary>
        ''' Capitalises the words.
        ''' </summary>
        ''' <param name="text">The text.</param>
        ''' <returns></returns>
        <Extension()>
        Public Function CapitaliseWords(text As String) As String
            Return text.CapitaliseWords(Nothing)
        End Function

        ''' <summary>
        ''' Get the currently selected filter extension of a file dialog.
        ''' Requires that the file dialog's Filter property be non-empty.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <returns>The currently selected extension.</returns>
        <Extension>
        Public Function GetSelectedFilterExtension(value As FileDialog) As String

            If value.Filter.IsEmpty() Then Throw New ArgumentNullException("FileDialog.Filter", "The file dialog's Filter property is empty; it needs to have at least one filter defined.")

            ' Filter alternates description and pattern, as in "Text|*.txt|All|*.*", and
            ' FilterIndex is 1-based, so pattern i sits at split index 2*i-1. A FilterIndex of 0
            ' is treated as 1. A FilterIndex beyond the number of filters throws
            ' IndexOutOfRangeException.
            Dim extension As String = value.Filter.Split("|"c)(System.Math.Max(value.FilterIndex, 1) * 2 - 1)
            If extension.IsEmpty() Then Return Nothing
            ' Path.GetExtension keeps the text from the last dot, and every dot is then removed.
            ' So "*.txt" gives "txt", "*.*" gives "*", and "*.jpg;*.png" gives "png".
            If extension.Contains(".") Then extension = Path.GetExtension(extension).Replace(".", String.Empty)
            Return extension

        End Function


        ' Use to escape special characters in regular expressions that are used for string literals
        ' e.g. to replace "+" a "." must be used instead, but if there are multiple characters near
        ' (or equal to) a reserved character, then they must be escaped with a back slash "\" to
        ' avoid errors and be treated as literals rather than potential special characters.

        Private escapeCharsRegex() As Char = New Char() {"\"c, "|"c, "+"c, "."c, "-"c, "("c, ")"c, "["c, "]"c, "*"c, "?"c, "^"c, "$"c, "#"c, "{"c, "}"c}

        ''' <summary>
        ''' Escape special character in regular expressions used as string literals
        ''' </summary>
        ''' <param name="value">string with special characters that needs to be escaped</param>
        ''' <returns>Escaped string literal</returns>
        <Extension()>
        Public Function EscapeRegex(value As String) As String

            If value.IsEmpty() Then Return value

            ' Backslash is first in escapeCharsRegex, so backslashes already in the text are
            ' doubled before any other character gains one. If it came later, the backslashes just
            ' inserted would be doubled too: "+" would become "\\+" instead of "\+".
            For Each chr As Char In escapeCharsRegex
                If Not value.Contains("\" & New String(escapeCharsRegex)) Then
                    value = value.Replace(chr, "\" & chr)
                End If
            Next

            Return value

        End Function

        ''' <summary>
        ''' Escape special characters to use a WMI Instance Name
        ''' </summary>
        ''' <param name="value">vString</param>
        ''' <returns>Escaped string</returns>
        <Extension()>
        Public Function EscapeWmiInstanceName(value As String) As String

            'Replace special characters
            If value Is Nothing Then Return value
            ' Parentheses become brackets and '#', '/' and '\' become underscores; everything
            ' else, including ':', is kept. For example, "Disk (C:) #1" gives "Disk [C:] _1".
            Return value.Replace("("c, "["c).Replace(")"c, "]"c).Replace("#"c, "_"c).Replace("/"c, "_"c).Replace("\"c, "_"c)

        End Function


        ''' <summary>
        ''' Escape and wrap a string in double quotes for CSV formatting.
        ''' </summary>
        ''' <param name="value">String to escape and wrap in double quotes</param>
        ''' <returns>String escaped and wrapped in double quotes if necessary</returns>
        <Extension()>
        Public Function EscapeAsCsv(value As String) As String

            Dim shouldWrap As Boolean

            If value.Contains(""""c) Then
                ' Embedded quotes are doubled, so a"b becomes "a""b" once wrapped.
                value = value.Replace("""", """""")
                shouldWrap = True
            End If

            ' A comma or a line break alone also forces wrapping. Without a quote, a comma or a
            ' line break, the value is returned as it is.
            If value.Contains(","c) OrElse value.Contains(vbCr) OrElse value.Contains(vbLf) Then shouldWrap = True
            If Not shouldWrap Then Return value
            Return value.Wrap("""")

        End Function

        ''' <summary>
        ''' Debug the string to the console window.
        ''' </summary>
        ''' <param name="text">String to print to the console window.</param>
        <Extension()>
        Public Sub DebugPrint(text As String)

            Console.WriteLine("-------------------------------------")
            Console.WriteLine("String Length: " & text.Length)

            For Each chr As Char In text
                If chr < " "c Then
                    ' Characters below space index DebugPrint_LowNames by their code, which holds
                    ' one name for each of 0 to 31. Output looks like "<LF> U+000a", with
                    ' lowercase hex.
                    Console.WriteLine("  <{0}> U+{1:x4}", DebugPrint_LowNames(AscW(chr)), AscW(chr))
                ElseIf chr > ChrW(127) Then
                    Console.WriteLine("  (Possibly non-printable) U+{0:x4}", AscW(chr))
                Else
                    Console.WriteLine("  {0} U+{1:x4}", chr, AscW(chr))
                End If
            Next

            Console.WriteLine("-------------------------------------")
        End Sub

        ' This can be used as a reference as far as IN range is concerned
        Private DebugPrint_LowNames() As String = New String() {
              "NUL", "SOH", "STX", "ETX", "EOT", "ENQ", "ACK", "BEL",
              "BS", "HT", "LF", "VT", "FF", "CR", "SO", "SI",
              "DLE", "DC1", "DC2", "DC3", "DC4", "NAK", "SYN", "ETB",
              "CAN", "EM", "SUB", "ESC", "FS", "GS", "RS", "US"
         }

        ''' <summary>
        ''' Returns a string with all non-numeric characters removed.
        ''' </summary>
        ''' <param name="text">String to be checked</param>
        ''' <returns>String only containing numeric characters.</returns>
        <Extension()>
        Public Function NumericOnly(text As String) As String

            If text Is Nothing Then Throw New ArgumentNullException("text", "Text is null (Nothing in Visual Basic) or empty.")

            If text.Length = 0 Then Return String.Empty

            Dim value As New StringBuilder(text.Length)
            For Each c As Char In text
                ' Char.IsNumber accepts any Unicode number, such as '½' or superscript digits, not
                ' only 0 to 9.
                If Char.IsNumber(c) Then value.Append(c)
            Next

            Return value.ToString()
        End Function

        ''' <summary>
        ''' Save a string to a file.
        ''' Note: Uses default text encoding and there is no corresponding ToTextFile
        ''' </summary>
        ''' <param name="value">String to save</param>
        ''' <param name="fileName">Filename to save to</param>
        ''' <returns>True if file saved successfully, false if not</returns>
        <Extension()>
        Public Function ToFile(value As String, fileName As String) As (Successful As Boolean, ErrorMessage As String)

            Return IO.File.ToFile(fileName, value)

        End Function

        ''' <summary>
        ''' Load a string as a System.Drawing.Image
        ''' </summary>
        ''' <param name="value">File to be loaded</param>
        ''' <param name="convertToPixelFormat">Pixel format required to build the image</param>
        ''' <returns>The image loaded from the file</returns>
        <Extension()>
        Public Function LoadAsImage(value As String, Optional convertToPixelFormat As PixelFormat = PixelFormat.Undefined) As Image

                Return IO.File.LoadImage(value, convertToPixelFormat)

        End Function

        ''' <summary>
        ''' Load a string as a string
        ''' </summary>
        ''' <param name="value">File to be loaded</param>
        ''' <returns>String if file successfully loaded, or else the default string if specified; else returns Nothing</returns>
        <Extension()>
        Public Function LoadAsString(value As String, Optional defaultString As String = Nothing) As (Text As String, ErrorMessage As String)

            Return IO.File.LoadString(value, defaultString)

        End Function

        ''' <summary>
        ''' Save a string to disk.
        ''' </summary>
        ''' <param name="value"></param>
        ''' <param name="fileName"></param>
        ''' <returns></returns>
        <Extension()>
        Public Function SaveAsString(value As String, fileName As String) As (Successful As Boolean, ErrorMessage As String)

            Return IO.File.ToFile(fileName, value)

        End Function

        ''' <summary>
        ''' Checks whether a file exists on the local disk.
        ''' </summary>
        ''' <param name="fileName">The name of the file's presence to be tested.</param>
        ''' <returns>True if file exists on the local disk, else false.</returns>
        <Extension()>
        Public Function ExistsOnDisk(fileName As String) As (Successful As Boolean, ErrorMessage As String)

            Return IO.File.Exists(fileName)

        End Function

        ''' <summary>
        ''' Checks whether a directory exists on the local disk.
        ''' </summary>
        ''' <param name="path">The path of the directory to be tested for presence.</param>
        ''' <returns>True if file exists on the local disk, else false.</returns>
        <Extension()>
        Public Function DirectoryExistsOnDisk(path As String) As (Successful As Boolean, ErrorMessage As String)

            Return IO.Directory.Exists(path)

        End Function

        <Extension()>
        Public Function DirectoryIsWriteable(value As String, Optional applicationName As String = "VellaZa.Suite.FileSystem") As (Successful As Boolean, ErrorMessage As String)

            Return IO.Directory.IsWriteable(value, applicationName)

        End Function

        ''' <summary>
        ''' Explore a directory or path
        ''' </summary>
        ''' <param name="path">Directory path or path to the file to be explored</param>
        ''' <param name="preSelect">Whether the file should be preselected if not a directory</param>
        ''' <returns>True if successful, false if not</returns>
        <Extension()>
        Public Function ExploreDirectory(path As String, Optional preSelect As Boolean = False) As (Successful As Boolean, ErrorMessage As String)

            Return IO.Directory.Explore(path, preSelect)

        End Function

        ''' <summary>
        ''' Launch specified local URL in Browser
        ''' </summary>
        ''' <param name="value">The url to load</param>
        ''' <returns>True if the browser is successfully launched, else false</returns>
        <Extension>
        Public Function LaunchInBrowser(value As String) As (Successful As Boolean, ErrorMessage As String)

            Return Shell.LaunchBrowser(value)

        End Function

        ''' <summary>
        ''' Attempt to rename a string on the local disk
        ''' </summary>
        ''' <param name="originalName">Original name of the string</param>
        ''' <param name="newName">Renamed name of the string</param>
        ''' <param name="deleteIfExists">Delete the renamed string if it exists before attempting to rename</param>
        ''' <returns>True if the string is successfully renamed, else false</returns>
        <Extension>
        Public Function RenameOnDisk(originalName As String, newName As String, Optional deleteIfExists As Boolean = True) As (Successful As Boolean, ErrorMessage As String)

            Return IO.File.Rename(originalName, newName, deleteIfExists)

        End Function

        <Extension()>
        Public Function CreateDirectory(path As String) As (Success As Boolean, Created As Boolean, Message As String)

            Return IO.Directory.Create(path)

        End Function

        ''' <summary>
        ''' Attempt to delete the specified path from the local disk
        ''' </summary>
        ''' <param name="path">The path of the directory to be deleted</param>
        ''' <param name="deleteToRecycleBin">Whether the directory should be deleted to the recycle bin</param>
        ''' <param name="keepFolderItself">Whether the original folder should be kept after emptying</param>
        ''' <returns>True if successful, else false</returns>
        <Extension>
        Public Function DeleteDirectoryFromDisk(path As String, Optional deleteToRecycleBin As Boolean = False, Optional keepFolderItself As Boolean = False) As (Successful As Boolean, ErrorMessage As String)

            Return IO.Directory.Delete(path, deleteToRecycleBin, keepFolderItself)

        End Function

        ''' <summary>
        ''' Attempt to delete (or recycle) a string from the local disk
        ''' </summary>
        ''' <param name="fileName">Name the string to be deleted including its full path</param>
        ''' <param name="deleteToRecycleBin">Whether the string should be deleted to the recycle bin</param>
        ''' <returns>True if string is successfully recycled or deleted, false if not</returns>
        <Extension()>
        Public Function DeleteFromDisk(fileName As String, Optional deleteToRecycleBin As Boolean = False) As (Successful As Boolean, ErrorMessage As String)

            Return IO.File.Delete(fileName, deleteToRecycleBin)

        End Function

        ''' <summary>
        ''' Get the SizeOnDisk (as an Int64) of a string
        ''' </summary>
        ''' <param name="fileName">The string</param>
        ''' <returns>SizeOnDisk (as Int64) if successful, else -1</returns>
        <Extension()>
        Public Function SizeOnDisk(fileName As String) As (Successful As Boolean, Size As Int64)

            Return IO.File.FileSize(fileName)

        End Function

        ''' <summary>
        ''' Saves the text to a file without blocking the caller.
        ''' </summary>
        ''' <returns>Item1 True if the file was written, Item2 the error message if not.</returns>
        <Extension()>
        Public Function ToFileAsync(value As String, fileName As String) As Task(Of (Successful As Boolean, ErrorMessage As String))

            Return Task.Run(Function() IO.File.ToFile(fileName, value))

        End Function

        ''' <summary>
        ''' Puts the text on the clipboard in the given format, trying up to attempts times while
        ''' another process holds the clipboard.
        ''' </summary>
        ''' <returns>Item1 True if the text was set, Item2 an error message if not.</returns>
        <Extension()>
        Public Function ToClipboard(value As String, format As TextDataFormat, attempts As Integer) As (Success As Boolean, ErrorMessage As String)

            If Clipboard.SetText(value, format, attempts) Then Return (True, Nothing)
            Return (False, "The clipboard could not be opened.")

        End Function

        ''' <summary>
        ''' Puts the text on the clipboard as Unicode text, trying up to attempts times.
        ''' </summary>
        <Extension()>
        Public Function ToClipboard(value As String, attempts As Integer) As (Success As Boolean, ErrorMessage As String)

            Return ToClipboard(value, TextDataFormat.UnicodeText, attempts)

        End Function

        ''' <summary>
        ''' Escapes the characters Markdown gives a meaning to (\ ` * _ { } [ ] ( ) # + - . ! | &lt; &gt;) with a
        ''' backslash, so the text shows as written. Nothing stays Nothing.
        ''' </summary>
        <Extension()>
        Public Function ToEscapedMarkdown(text As String) As String

            If IsEmpty(text) Then Return text

            Const specials As String = "\`*_{}[]()#+-.!|<>"
            Dim result As New StringBuilder(text.Length * 2)
            For Each c As Char In text
                If specials.IndexOf(c) >= 0 Then result.Append("\"c)
                result.Append(c)
            Next
            Return result.ToString

        End Function

        ''' <summary>
        ''' Puts prefix before every line of the text, e.g. "> " to quote it.
        ''' </summary>
        <Extension()>
        Public Function PrefixEachLine(text As String, prefix As String) As String

            If text Is Nothing Then Return Nothing

            Dim lines As String() = text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(New Char() {ChrW(10)})
            Return String.Join(Environment.NewLine, lines.Select(Function(line) prefix & line))

        End Function

        ''' <summary>
        ''' Replaces only the first occurrence of find (case-sensitive); text without it comes back unchanged.
        ''' </summary>
        <Extension()>
        Public Function ReplaceFirst(text As String, find As String, replaceWith As String) As String

            If IsEmpty(text) OrElse IsEmpty(find) Then Return text

            Dim index As Integer = text.IndexOf(find, StringComparison.Ordinal)
            If index < 0 Then Return text
            Return text.Substring(0, index) & replaceWith & text.Substring(index + find.Length)

        End Function

        ''' <summary>
        ''' As <see cref="SubstituteIllegalCharacters(String)"/>; with removeCharacters True every character
        ''' a file name can't hold is dropped instead, so "C:\" gives "C".
        ''' </summary>
        <Extension()>
        Public Function SubstituteIllegalCharacters(value As String, removeCharacters As Boolean) As String

            If Not removeCharacters Then Return SubstituteIllegalCharacters(value)
            If value Is Nothing Then Return Nothing

            Return New String(value.Where(Function(c) Array.IndexOf(IO.File.IllegalFilenameCharacters, c) < 0).ToArray)

        End Function

        ''' <summary>
        ''' The root of the path: "C:\Music\Rock" gives "C:\", "\\server\share\x" gives "\\server\share";
        ''' a relative path gives "".
        ''' </summary>
        <Extension()>
        Public Function GetRootPath(path As String) As String

            If IsEmpty(path) Then Return String.Empty

            Try
                Return If(System.IO.Path.GetPathRoot(path), String.Empty)
            Catch ex As Exception
                Return String.Empty
            End Try

        End Function

        ''' <summary>
        ''' The component of the path at the given position counted from the start, 1 being the root:
        ''' for "C:\Music\Rock" 1 gives "C:", 2 "Music" and 3 "Rock". A position past the path's depth gives
        ''' what fallback says.
        ''' </summary>
        <Extension()>
        Public Function GetPathComponentFromStart(path As String, index As Integer, fallback As PathComponentFallback, defaultValue As String) As String

            Dim components As String() = If(path, String.Empty).Split(New Char() {"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
            If index >= 1 AndAlso index <= components.Length Then Return components(index - 1)

            Return If(fallback = PathComponentFallback.DefaultValue, defaultValue, String.Empty)

        End Function

        ''' <summary>
        ''' What <see cref="GetPathComponentFromStart"/> gives for a position the path doesn't have.
        ''' </summary>
        Public Enum PathComponentFallback As Integer
            ''' <summary>An empty string.</summary>
            Empty = 0
            ''' <summary>The defaultValue passed in.</summary>
            DefaultValue = 1
        End Enum

        ''' <summary>
        ''' Opens the file with the program registered for it, without blocking the caller.
        ''' </summary>
        ''' <returns>Item1 True if it was started, Item2 the error message if not.</returns>
        <Extension()>
        Public Function LaunchAsync(fileName As String) As Task(Of (Successful As Boolean, ErrorMessage As String))

            Return Task.Run(Function()
                                Dim result = Shell.Launch(fileName)
                                Return (result.Item1, result.Item2)
                            End Function)

        End Function

        ''' <summary>
        ''' Opens the folder in the file manager without blocking the caller (see <see cref="ExploreDirectory"/>).
        ''' </summary>
        <Extension()>
        Public Function ExploreDirectoryAsync(path As String, Optional preSelect As Boolean = False) As Task(Of (Successful As Boolean, ErrorMessage As String))

            Return Task.Run(Function() IO.Directory.Explore(path, preSelect))

        End Function

        ''' <summary>
        ''' Loads the file as an image without blocking the caller.
        ''' </summary>
        ''' <returns>Item1 the image (Nothing if it couldn't be loaded), Item2 the error message then.</returns>
        <Extension()>
        Public Function LoadAsImageAsync(fileName As String, Optional convertToPixelFormat As PixelFormat = PixelFormat.Undefined) As Task(Of (Image As Image, ErrorMessage As String))

            Return Task.Run(Function()
                                Dim image As Image = IO.File.LoadImage(fileName, convertToPixelFormat)
                                Return (image, If(image Is Nothing, $"'{fileName}' could not be loaded as an image.", Nothing))
                            End Function)

        End Function

        ''' <summary>
        ''' Loads the file as text without blocking the caller (see <see cref="LoadAsString"/>).
        ''' </summary>
        <Extension()>
        Public Function LoadAsStringAsync(fileName As String, Optional defaultString As String = Nothing) As Task(Of (Text As String, ErrorMessage As String))

            Return Task.Run(Function() IO.File.LoadString(fileName, defaultString))

        End Function

        ''' <summary>
        ''' True when the text starts with any of the values; ignoreCase compares without regard to case.
        ''' </summary>
        <Extension()>
        Public Function StartsWith(text As String, values As String(), ignoreCase As Boolean) As Boolean

            If values Is Nothing OrElse values.Length = 0 Then
                Throw New ArgumentException("values cannot be null (Nothing in Visual Basic) or empty.", NameOf(values))
            End If

            For Each v As String In values
                If text.StartsWith(v, ignoreCase, Globalization.CultureInfo.InvariantCulture) Then Return True
            Next

            Return False

        End Function

        ''' <summary>
        ''' The text without the given ending, when it ends with it (case-sensitive); "C:\Data\" with "\" gives "C:\Data".
        ''' </summary>
        <Extension()>
        Public Function RemoveIfEndsWith(text As String, ending As String) As String

            If IsEmpty(text) OrElse IsEmpty(ending) Then Return text
            If text.EndsWith(ending, StringComparison.Ordinal) Then Return text.Substring(0, text.Length - ending.Length)
            Return text

        End Function

        ''' <summary>
        ''' The text without the given start, when it starts with it (case-sensitive); "\Music" with "\" gives "Music".
        ''' </summary>
        <Extension()>
        Public Function RemoveIfStartsWith(text As String, start As String) As String

            If IsEmpty(text) OrElse IsEmpty(start) Then Return text
            If text.StartsWith(start, StringComparison.Ordinal) Then Return text.Substring(start.Length)
            Return text

        End Function

        ''' <summary>
        ''' The text cut to at most length characters (no ellipsis); a length of 0 or less gives "".
        ''' </summary>
        <Extension()>
        Public Function MaxLength(text As String, length As Integer) As String

            If text Is Nothing Then Return Nothing
            If length <= 0 Then Return String.Empty
            Return If(text.Length <= length, text, text.Substring(0, length))

        End Function

        ''' <summary>
        ''' The path one folder up: "C:\Music\Rock\" and "C:\Music\Rock" both give "C:\Music". A root has no parent,
        ''' and gives Nothing.
        ''' </summary>
        <Extension()>
        Public Function BackOnePath(path As String) As String

            If IsEmpty(path) Then Return path
            Dim trimmed As String = path.TrimEnd("\"c, "/"c)
            If trimmed.Length = 0 Then Return Nothing
            If trimmed.EndsWith(":") Then trimmed &= System.IO.Path.DirectorySeparatorChar
            Return System.IO.Path.GetDirectoryName(trimmed)

        End Function

        ''' <summary>
        ''' The component of the path at the given position counted from the start, "" past the path's depth.
        ''' </summary>
        <Extension()>
        Public Function GetPathComponentFromStart(path As String, index As Integer) As String

            Return GetPathComponentFromStart(path, index, PathComponentFallback.Empty, String.Empty)

        End Function

        ''' <summary>
        ''' Reads "x,y" (also "x;y" or "x y") as a point. Text that isn't two whole numbers throws a FormatException.
        ''' </summary>
        <Extension()>
        Public Function ToPoint(text As String) As Point

            If text Is Nothing Then Throw New ArgumentNullException(NameOf(text))
            Dim parts As String() = text.Split(New Char() {","c, ";"c, " "c}, StringSplitOptions.RemoveEmptyEntries)
            If parts.Length <> 2 Then Throw New FormatException($"'{text}' is not a point written as x,y.")
            Return New Point(Integer.Parse(parts(0).Trim, Globalization.CultureInfo.InvariantCulture), Integer.Parse(parts(1).Trim, Globalization.CultureInfo.InvariantCulture))

        End Function

        ''' <summary>
        ''' Picks one of the entries of the text at random (see <see cref="Utility.Randomisation.Pick(String, String, String)"/>).
        ''' </summary>
        <Extension()>
        Public Function Pick(text As String, Optional splitOn As String = vbCrLf, Optional encodeLineFeeds As String = "|") As String

            Return Utility.Randomisation.Pick(text, splitOn, encodeLineFeeds)

        End Function

        ''' <summary>
        ''' Opens the file with the program registered for it.
        ''' </summary>
        ''' <returns>Item1 True if it was started, Item2 the error message if not.</returns>
        <Extension()>
        Public Function Launch(fileName As String) As (Successful As Boolean, ErrorMessage As String)

            Dim result = Shell.Launch(fileName)
            Return (result.Item1, result.Item2)

        End Function

        ''' <summary>
        ''' The full paths of the folder's subfolders, at every depth; Nothing when the folder can't be read.
        ''' </summary>
        <Extension()>
        Public Function GetDirectories(path As String) As List(Of String)

            Try
                Return System.IO.Directory.GetDirectories(path, "*", SearchOption.AllDirectories).ToList
            Catch ex As Exception
                Return Nothing
            End Try

        End Function

        ''' <summary>
        ''' Lists the folder's files at every depth (see <see cref="IO.Directory.GetFilesFast"/>).
        ''' </summary>
        <Extension()>
        Public Function GetFilesFast(path As String, Optional searchPattern As String = "*") As IO.Directory.FileItems

            Return IO.Directory.GetFilesFast(path, searchPattern)

        End Function

        ''' <summary>
        ''' The file name with another extension (see <see cref="System.IO.Path.ChangeExtension"/>); Nothing removes it.
        ''' </summary>
        <Extension()>
        Public Function ChangeExtension(fileName As String, extension As String) As String

            Return System.IO.Path.ChangeExtension(fileName, extension)

        End Function

        ''' <summary>
        ''' True when the name, or any folder name in the path, is one Windows keeps for a device, such as CON, NUL,
        ''' COM1 or LPT1 (with or without an extension).
        ''' </summary>
        <Extension()>
        Public Function IsReservedFileName(fileName As String) As Boolean

            If IsEmpty(fileName, True) Then Return False
            Return fileName.Split(New Char() {"\"c, "/"c}).Any(Function(part) IO.File.IsReservedName(part))

        End Function

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum ColorConversionTypes As Integer
            ''' <summary>
            ''' ToColor acts only on this member.
            ''' </summary>
            Html = 0
        End Enum

        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum IndexModes As Integer
            Start = 0
            [End] = 1
        End Enum

    End Module

End Namespace
