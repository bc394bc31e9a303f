Imports System.Runtime.CompilerServices

Namespace ExtensionMethods

    ''' <summary>
    ''' Boolean values as the words reports and lists show.
    ''' </summary>
    Public Module BooleanExtensions

        ''' <summary>
        ''' "Yes" for True, "No" for False.
        ''' </summary>
        <Extension()>
        Public Function ToYesNo(value As Boolean) As String
            Return If(value, "Yes", "No")
        End Function

        ''' <summary>
        ''' "Enabled" for True, "Disabled" for False.
        ''' </summary>
        <Extension()>
        Public Function ToEnabledDisabled(value As Boolean) As String
            Return If(value, "Enabled", "Disabled")
        End Function

    End Module

End Namespace
