Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization

Namespace ExtensionMethods

  ''' <summary>
  ''' The <see cref="DecimalExtensions"/> module contains extension methods for the <see cref="Decimal"/> class.
  ''' </summary>
  ''' <remarks></remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.ExtensionMethods.DecimalExtensions")>
  Public Module DecimalExtensions

#Region " Methods "

    ''' <summary>
    ''' (<see cref="Extension()"/>) Safely converts this <see cref="Decimal"/> value to a <see cref="Long"/> value.
    ''' </summary>
    ''' <param name="value">The <see cref="Decimal"/> value to convert.</param>
    ''' <returns>The the converted <see cref="Long"/> value, if able, otherwise <c>0</c>.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function ToLong(value As Decimal) As Long
      ' Convert.ToInt64 rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4. A value outside
      ' the Long range returns 0, which cannot be told apart from a real zero.
      Try
        Return Convert.ToInt64(value)
      Catch ex As Exception
        Return 0L
      End Try
    End Function

#End Region

  End Module
End Namespace
