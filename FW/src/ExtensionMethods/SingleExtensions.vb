Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.SingleExtensions")>
Public Module SingleExtensions

    ''' <summary>
    ''' Converts the numberic value to it's percentage representation.
    ''' </summary>
    ''' <param name="value">The numberic value.</param>
    <Extension()>
    Public Function ToPercentageString(ByVal value As Single) As String
        ' No rounding is applied: 0.125 gives "12.5%". The number is formatted with the current
        ' culture.
        Return String.Format("{0}%", (value * 100).ToString)
    End Function

    <Extension()>
    Public Function ToInteger(ByVal value As Single) As Integer
        ' CInt rounds half to even: 2.5 gives 2 and 3.5 gives 4. Out-of-range values throw
        ' OverflowException.
        Return CInt(value)
    End Function

End Module
End Namespace
