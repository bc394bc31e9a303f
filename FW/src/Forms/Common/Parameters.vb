' Answers whether a command-line style argument array holds a given switch, such as /debug or
' -debug. Arguments count only when they begin with one of the switch characters, which default to
' '/' and '-', and the comparison ignores case using the current culture.
Imports FW.ExtensionMethods.ArrayExtensions
Imports FW.ExtensionMethods.StringExtensions
Namespace Forms.Common
    Public Class Parameters
        Public Property Switches As Char()
        Public Property Parameters As String()
        Public Sub New(parameters As String())
            _Switches = New Char() {"/"c, "-"c}
            _Parameters = parameters
        End Sub
        Public Sub New()
            _Switches = New Char() {"/"c, "-"c}
        End Sub
        Public Function Contains(parameter As String) As Boolean
            ' An empty or Nothing query is rejected, while an empty or missing argument array
            ' simply means the switch is absent.
            If parameter.IsEmpty(True) Then Throw New ArgumentNullException(NameOf(parameter), $"{NameOf(parameter)} cannot be empty or null (Nothing in Visual Basic).")
            If _Parameters.IsEmpty Then
                Return False
            Else
                If Switches.IsEmpty Then Throw New ArgumentNullException(NameOf(Switches), $"{NameOf(Switches)} cannot be empty or null (Nothing in Visual Basic).")
                ' The query may be written with or without its switch: "-Debug" and "debug" both
                ' match an argument "/DEBUG".
                If StartsWithSwitch(parameter) Then parameter = parameter.Substring(1)
                parameter = parameter.ToUpper(System.Globalization.CultureInfo.CurrentCulture)
                For Each p As String In _Parameters
                    ' Arguments of a single character, such as "-" alone, and arguments without a
                    ' leading switch character never match.
                    If p.Length > 1 AndAlso StartsWithSwitch(p) AndAlso p.Substring(1).ToUpper(System.Globalization.CultureInfo.CurrentCulture) = parameter Then Return True
                Next
            End If
            Return False
        End Function
        Public Function DoesNotContain(parameter As String) As Boolean
            Return Not Contains(parameter)
        End Function
        Private Function StartsWithSwitch(parameter As String) As Boolean
            For Each s As Char In Switches
                If parameter.StartsWith(s) Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
