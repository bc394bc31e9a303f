Imports System.Runtime.CompilerServices

''' <summary>
''' Joins a multi-value tag field (genres, performers, ...) into one string.
''' </summary>
Friend Module StringArrayExtensions

    ''' <summary>
    ''' Example: {"Rock", "Pop"} with "; " gives "Rock; Pop"; an empty delimiter gives the usual
    ''' list form "Rock, Pop" (as the editor's example shows). Nothing or an empty array gives "".
    ''' </summary>
    <Extension()>
    Friend Function AsString(ByVal values As String(), ByVal delimiter As String) As String
        If values Is Nothing Then Return ""
        Return String.Join(If(String.IsNullOrEmpty(delimiter), ", ", delimiter), values)
    End Function

End Module
