Imports System.Xml.Serialization
Imports FW.Win32.ShlWapi

Namespace Sorters

  ''' <summary>
  ''' NativeNaturalSort
  ''' </summary>
  <XmlType("VellaZa.Framework.Sorters.NativeNaturalSort")>
  Public Class NativeNaturalSort
    Implements IComparer(Of String)

    ''' <summary>
    ''' A multiplier of 1 keeps ascending order and -1 reverses it. As a ReadOnly field, it can only
    ''' change in the constructor.
    ''' </summary>
    Private ReadOnly sortDescending As Integer = 1

    ''' <summary>
    ''' Creates a new instance of the <see cref="NativeNaturalSort"/> class.
    ''' </summary>
    ''' <param name="descendingSort">if set to <c>true</c> descending sort; otherwise, <c>false</c>.</param>
    Public Sub New(ByVal descendingSort As Boolean)
      If (descendingSort) Then sortDescending = -1
    End Sub

    ''' <summary>
    ''' Creates a new instance of the <see cref="NativeNaturalSort"/> class.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Compares x to y and returns an indication of their relative values.
    ''' </summary>
    ''' <param name="x">The first object to compare.</param>
    ''' <param name="y">The second object to compare.</param>
    ''' <returns>The sorting order of the given elements.</returns>
    Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
      ' StrCmpLogicalW compares runs of digits as numbers, so "file2" sorts before "file10". The
      ' sign of its result is then flipped for descending order.
      Return UnsafeNativeMethods.StrCmpLogicalW(x, y) * sortDescending
    End Function

  End Class

End Namespace
