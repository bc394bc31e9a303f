' Selects or removes items in a ToolStripComboBox. Each method first rejects a null or disposed
' item through ToolStripItemExtensions.IsNotAvailable, and each treats an empty item list as a
' no-op rather than an error.
Imports System.Windows.Forms

Namespace ExtensionMethods

    <System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.ToolStripComboBoxExtensions")>
    Public Module ToolStripComboBoxExtensions

        <System.Runtime.CompilerServices.Extension()>
        Public Function SelectLastItem(ByVal value As ToolStripComboBox) As Object

            If ToolStripItemExtensions.IsNotAvailable(value) Then Throw New ObjectDisposedException("The specified ComboBoxEx control is either null (Nothing in Visual Basic) or disposed.")

            If value.Items.Count = 0 Then
                Return Nothing
            Else
                ' The last item is read before it is assigned so that the same object can be
                ' returned; for example, items A, B and C select and return C.
                Dim _object As Object = value.Items(value.Items.Count - 1)
                value.SelectedItem = _object
                Return _object
            End If
        End Function

        <System.Runtime.CompilerServices.Extension()>
        Public Function RemoveSelectedItem(ByVal value As ToolStripComboBox) As Boolean

            If ToolStripItemExtensions.IsNotAvailable(value) Then Throw New ObjectDisposedException("The specified ComboBoxEx control is either null (Nothing in Visual Basic) or disposed.")

            If value.Items.Count = 0 Then
                Return False
            ElseIf value.SelectedItem Is Nothing Then
                Return False
            Else
                value.Items.RemoveAt(value.SelectedIndex)
                Return True
            End If
        End Function

    End Module

End Namespace
