' Supplies a string comparer that can be passed to any sorting API taking IComparer(Of String).
Imports System.Collections.Generic

Namespace Sorters
    Public Class NaturalSort : Implements IComparer(Of String)

        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare

        End Function

    End Class
End Namespace
