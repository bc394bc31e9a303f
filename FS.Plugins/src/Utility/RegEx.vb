' Wraps System.Text.RegularExpressions so callers can check a pattern or test a match without
' handling exceptions: a bad pattern becomes a failed ValidationResult or a False match.
' IsMatchingEverything uses the shared RegexMatchAll list to spot catch-all patterns, and both
' checks default to case-insensitive matching.
#Region " Imports "

Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization

Imports FW.ExtensionMethods

#End Region

Namespace Utility

  <XmlType("FS.Plugins.Utility.RegEx")>
  Public Class RegEx

    ''' <summary>
    ''' Matched by exact string equality, so a variant such as "^.*$" is not recognized as matching
    ''' everything.
    ''' </summary>
    Public Shared ReadOnly RegexMatchAll() As String = {".*", ".+"}

    <DebuggerStepThrough()>
    Public Shared Function Validate(ByVal pattern As String,
                                    Optional ByVal options As RegexOptions = RegexOptions.IgnoreCase,
                                    Optional ByVal input As String = "test input") As ValidationResult

      ' Runs the pattern against a throwaway input only so an invalid or null pattern throws here;
      ' the exception message becomes the result's Error.
      Try
        System.Text.RegularExpressions.Regex.IsMatch(input, pattern, options)
      Catch ex As Exception
        Return New ValidationResult(pattern, options, False, ex.Message)
      End Try

      Return New ValidationResult(pattern, options, True)

    End Function

    Public Shared Function IsMatch(ByVal input As String, ByVal pattern As String,
                                   Optional ByVal options As RegexOptions = RegexOptions.IgnoreCase) As Boolean

      ' Any exception, whether from the pattern or the input, is swallowed and reported as no
      ' match.
      Try
        Return System.Text.RegularExpressions.Regex.IsMatch(input, pattern, options)
      Catch ex As Exception
      End Try

      Return False

    End Function

    Public Shared Function IsMatchingEverything(ByVal pattern As String,
                                                Optional ByVal treatEmptyAsMatch As Boolean = True) As Boolean

      ' An empty pattern counts as match-all unless treatEmptyAsMatch is False, in which case the
      ' list lookup below returns False for it.
      If treatEmptyAsMatch AndAlso pattern.IsEmpty(True) Then Return True

      Return RegexMatchAll.Contains(pattern)

    End Function

    <XmlType("FS.Plugins.Utility.RegEx.ValidationResult")>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class ValidationResult

      Public Sub New(ByVal pattern As String, ByVal regExOptions As RegexOptions, ByVal isValid As Boolean, Optional ByVal [error] As String = Nothing)
        _RegEx = pattern
        _RegExOptions = regExOptions
        _IsValid = isValid
        _Error = [error]
      End Sub

      Public ReadOnly Property RegEx As String = ""

      Public ReadOnly Property RegExOptions As RegexOptions = RegexOptions.None

      Public ReadOnly Property IsValid As Boolean

      Public ReadOnly Property [Error] As String = ""

    End Class

  End Class

End Namespace
