''' <summary>
''' A variable that can be set to <see cref="True"/>, <see cref="False"/>, or <see cref="Inherit"/> indicating that it sets the inherit status.
''' </summary>
<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> Public Enum InheritableBoolean
    ''' <summary>
    ''' Simply the <see cref="InheritableBoolean"/> equivalent of <see cref="Boolean.True" />.
    ''' </summary>
    [True] = -1
    ''' <summary>
    ''' Simply the <see cref="InheritableBoolean"/> equivalent of <see cref="Boolean.False" />.
    ''' </summary>
    [False] = 0
    ''' <summary>
    ''' Indicates that the item's value is dependent on a parent value.
    ''' </summary>
    Inherit = 1
End Enum
