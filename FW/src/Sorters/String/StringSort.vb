' Two case-insensitive string comparers for sorting: the first orders ascending, the second
' negates the same comparison to order descending, and in both Nothing sorts before any string.
Imports System
Imports System.Collections.Generic
Namespace Sorters.String

    Public Class SortAscending : Implements IComparer(Of String)
        Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
            If x Is Nothing AndAlso y Is Nothing Then Return 0
            If x Is Nothing Then Return -1
            If y Is Nothing Then Return 1
            Return String.Compare(x, y, True)
        End Function
    End Class

    Public Class SortDecending : Implements IComparer(Of String)
        Public Function Compare(x As String, y As String) As Integer Implements IComparer(Of String).Compare
            If x Is Nothing AndAlso y Is Nothing Then Return 0
            If x Is Nothing Then Return -1
            If y Is Nothing Then Return 1
            ' Only the String.Compare result is negated, so "b" against "a" gives -1; the Nothing
            ' checks above are not negated.
            Return 0 - String.Compare(x, y, True)
        End Function
    End Class
End Namespace
