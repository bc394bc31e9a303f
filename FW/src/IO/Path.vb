Imports System.Xml.Serialization

Namespace IO
    ''' <summary>
    ''' Path helpers that System.IO.Path lacks.
    ''' </summary>
    <XmlType("Utility.Path")>
    Public NotInheritable Class Path

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Gets the last part of a path: "C:\Docs\Letters\" and "C:\Docs\Letters" both give "Letters".
        ''' A drive root ("C:\") gives itself.
        ''' </summary>
        Public Shared Function GetLastPath(ByVal path As String) As String
            If path Is Nothing OrElse path.Length = 0 Then Return path
            Dim trimmed As String = path.TrimEnd("\"c, "/"c)
            If trimmed.Length = 0 OrElse trimmed.EndsWith(":") Then Return path
            Dim index As Integer = trimmed.LastIndexOfAny({"\"c, "/"c})
            Return If(index < 0, trimmed, trimmed.Substring(index + 1))
        End Function

    End Class
End Namespace
