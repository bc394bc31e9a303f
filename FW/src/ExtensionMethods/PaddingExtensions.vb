Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.PaddingExtensions")>
Public Module PaddingExtensions

    ''' <summary>
    ''' Compares each side one by one, so a negative side also counts as non-empty; for example,
    ''' Padding(0, 0, 0, -1) gives False.
    ''' </summary>
    <Extension()>
    Public Function IsEmpty(ByVal value As System.Windows.Forms.Padding) As Boolean
        ' All four sides must be 0. Any single non-zero side makes the padding non-empty.
        Return value.Top = 0 AndAlso value.Right = 0 AndAlso value.Bottom = 0 AndAlso value.Left = 0
    End Function

    <Extension()>
    Public Function IsNotEmpty(ByVal value As System.Windows.Forms.Padding) As Boolean
        ' Negates IsEmpty, so the two methods always return opposite results.
        Return Not value.IsEmpty()
    End Function

End Module
End Namespace
