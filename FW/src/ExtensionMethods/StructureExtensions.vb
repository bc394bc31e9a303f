' Converts the framework's Sides flags into the WinForms Border3DSide flags used when drawing 3D
' borders. The full set maps straight to Border3DSide.All; any other combination is built up from
' the four individual sides, and an input with none of them yields the default zero value.
Imports FW.Forms.Common

Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.StructureExtensions")>
    Public Module StructureExtensions

        <System.Runtime.CompilerServices.Extension()>
        Public Function ToBorder3DSide(ByVal sides As Structures.Sides) As Border3DSide

            Dim result As Border3DSide

            ' The full-set test comes first because Border3DSide.All also carries the Middle flag,
            ' which the per-side checks below never produce.
            If (sides And Structures.Sides.All) = Structures.Sides.All Then

                result = Border3DSide.All

            Else

                If (sides And Structures.Sides.Left) = Structures.Sides.Left Then result = result Or Border3DSide.Left
                If (sides And Structures.Sides.Right) = Structures.Sides.Right Then result = result Or Border3DSide.Right
                If (sides And Structures.Sides.Top) = Structures.Sides.Top Then result = result Or Border3DSide.Top
                If (sides And Structures.Sides.Bottom) = Structures.Sides.Bottom Then result = result Or Border3DSide.Bottom

            End If

            Return result

        End Function

    End Module

End Namespace
