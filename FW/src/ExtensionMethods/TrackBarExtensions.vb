' Reapplies range and value to a TrackBar and, when one is given, a paired NumericUpDown, so both
' share the same bounds.
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms


Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.TrackBarExtensions")>
    Public Module TrackBarExtensions

        <Extension()>
        Public Sub Reset(ByVal trackBar As TrackBar,
         ByVal minimumValue As Integer,
         ByVal maximumValue As Integer,
         ByVal value As Integer,
         Optional numericUpDown As NumericUpDown = Nothing)

            If ControlExtensions.IsNotAvailable(trackBar) Then Throw New InvalidOperationException($"{NameOf(value)} is null (Nothing in Visual Basic) or disposed.")

            trackBar.Maximum = maximumValue
            trackBar.Minimum = minimumValue
            ' Value is set after both bounds so it is checked against the new range; a value
            ' outside that range makes the setter throw ArgumentOutOfRangeException.
            trackBar.Value = value

            If numericUpDown IsNot Nothing Then
                ' The NumericUpDown receives the same integers, widened to Decimal, in the same
                ' order.
                numericUpDown.Maximum = maximumValue
                numericUpDown.Minimum = minimumValue
                numericUpDown.Value = value
            End If

        End Sub

    End Module

End Namespace
