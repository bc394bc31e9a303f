' Replaces characters that are not allowed in OS file names using ordered find/replace pairs,
' either supplied by the caller or taken from a default table that is built on first use and
' cached in a shared field. Substitutions whose Find text contains a slash or backslash are
' skipped unless removePathSeparators is True, so full paths can keep their separators.
#Region " Imports "

Imports System.Xml.Serialization
Imports FW.ExtensionMethods

#End Region

Namespace Utility

  <XmlType("FS.Plugins.Utility.String")>
  Public Class [String]

    ''' <summary>
    ''' Filled on first use by the two-argument overload and reused by every later call.
    ''' </summary>
    Private Shared removeIllegalOsCharactersSubstutions As List(Of InvalidSubstitution)

    Public Shared Function RemoveInvalidOsCharacters(substitutions As List(Of InvalidSubstitution),
                                                     value As String,
                                                     removePathSeparators As Boolean) As String

      If value Is Nothing Then Return value

      ' Returns early when nothing invalid is present, so the caller's substitutions are not
      ' applied at all in that case.
      If Not value.ContainsInvalidOsCharacters(True, True) Then
        Return value
      End If

      Dim add As Boolean = True
      For Each substitution As InvalidSubstitution In substitutions
        ' add is reset to True after each pass so that one skipped separator substitution does not
        ' suppress the next.
        If Not removePathSeparators AndAlso substitution.Find.Contains("\") Then add = False
        If Not removePathSeparators AndAlso substitution.Find.Contains("/") Then add = False
        If add Then
          value = value.Replace(substitution.Find, substitution.Replace)
        End If
        add = True
      Next

      Return value

    End Function

    Public Shared Function RemoveInvalidOsCharacters(value As String,
                                                     removePathSeparators As Boolean) As String

      If value Is Nothing Then Return value

      If removeIllegalOsCharactersSubstutions Is Nothing Then

        removeIllegalOsCharactersSubstutions = New List(Of InvalidSubstitution)

        With removeIllegalOsCharactersSubstutions

          .Add(New InvalidSubstitution("<", ""))
          .Add(New InvalidSubstitution(">", ""))
          ' Replacements apply in list order, so "C:\x" becomes "C - x" when removePathSeparators
          ' is True and "C - \x" when it is False.
          .Add(New InvalidSubstitution(":", " - "))
          ' Chr(34) is the double quote, which is turned into a single quote instead of being
          ' dropped.
          .Add(New InvalidSubstitution(Chr(34), "'"))
          .Add(New InvalidSubstitution("/", ""))
          .Add(New InvalidSubstitution("\", ""))
          .Add(New InvalidSubstitution("|", ""))
          .Add(New InvalidSubstitution("?", ""))
          .Add(New InvalidSubstitution("*", ""))

        End With

      End If

      Dim add As Boolean = True
      For Each substitution As InvalidSubstitution In removeIllegalOsCharactersSubstutions
        If Not removePathSeparators AndAlso substitution.Find.Contains("\") Then add = False
        If Not removePathSeparators AndAlso substitution.Find.Contains("/") Then add = False
        If add Then
          value = value.Replace(substitution.Find, substitution.Replace)
        End If
        add = True
      Next

      Return value

    End Function

  End Class

End Namespace
