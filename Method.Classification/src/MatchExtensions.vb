Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions

Friend Module MatchExtensions

  ''' <summary>
  ''' The last capture group (by number) that captured a non-empty value, or Nothing when none
  ''' did. Group 0, the whole match, is not counted. Used for the $last code.
  ''' </summary>
  <Extension()>
  Friend Function GetLastPopulatedRegexGroup(match As Match) As Group
    For groupIndex = match.Groups.Count - 1 To 1 Step -1
      Dim group = match.Groups(groupIndex)
      If group.Success AndAlso group.Value.Length > 0 Then Return group
    Next
    Return Nothing
  End Function

End Module
