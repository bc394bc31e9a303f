Imports System.Runtime.CompilerServices

Namespace ExtensionMethods

    ''' <summary>
    ''' Three-state values (<see cref="AutoBoolean"/>, <see cref="InheritableBoolean"/>) shown in a three-state check box:
    ''' True is Checked, False is Unchecked, Auto/Inherit is Indeterminate.
    ''' </summary>
    Public Module AutoBooleanExtensions

        <Extension()>
        Public Function ToCheckState(value As AutoBoolean) As CheckState
            Select Case value
                Case AutoBoolean.True : Return CheckState.Checked
                Case AutoBoolean.False : Return CheckState.Unchecked
                Case Else : Return CheckState.Indeterminate
            End Select
        End Function

        <Extension()>
        Public Function ToInheritableBoolean(checkBox As CheckBox) As InheritableBoolean
            Select Case checkBox.CheckState
                Case CheckState.Checked : Return InheritableBoolean.True
                Case CheckState.Unchecked : Return InheritableBoolean.False
                Case Else : Return InheritableBoolean.Inherit
            End Select
        End Function

    End Module

End Namespace
