' Formats a Single fraction as a percentage string with the default Single format, e.g. 0.25 gives
' "25%".
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Runtime.CompilerServices

Namespace ExtensionMethods

    Public Module SingleExtensions

        <Extension()>
        Public Function ToPercentageString(ByVal value As Single) As String
            Return String.Format("{0}%", (value * 100.0F).ToString())
        End Function

    End Module

End Namespace
