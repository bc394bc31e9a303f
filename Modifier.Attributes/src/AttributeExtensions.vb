Imports System.Runtime.CompilerServices

''' <summary>
''' Converts between a three-state CheckBox and Settings.Attribute: Checked sets the attribute,
''' Unchecked clears it and Indeterminate ignores it.
''' </summary>
Friend Module AttributeExtensions

    <Extension()>
    Friend Function ToAttribute(ByVal state As CheckState) As Settings.Attribute
        Select Case state
            Case CheckState.Checked
                Return Settings.Attribute.Checked
            Case CheckState.Unchecked
                Return Settings.Attribute.Unchecked
            Case Else
                Return Settings.Attribute.Ignore
        End Select
    End Function

    <Extension()>
    Friend Function ToCheckState(ByVal attribute As Settings.Attribute) As CheckState
        Select Case attribute
            Case Settings.Attribute.Checked
                Return CheckState.Checked
            Case Settings.Attribute.Unchecked
                Return CheckState.Unchecked
            Case Else
                Return CheckState.Indeterminate
        End Select
    End Function

End Module
