''' <summary>
''' A variable that can be set to <see cref="True"/>, <see cref="False"/>, or <see cref="Auto"/> for automatic determination.
''' </summary>
<System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> Public Enum AutoBoolean
    ''' <summary>
    ''' Simply the <see cref="AutoBoolean"/> equivalent of <see cref="Boolean.True" />.
    ''' </summary>
    [True] = -1
    ''' <summary>
    ''' Simply the <see cref="AutoBoolean"/> equivalent of <see cref="Boolean.False" />.
    ''' </summary>
    [False] = 0
    ''' <summary>
    ''' The value of the <see cref="AutoBoolean"/> is automatically determined by the algorithm.
    ''' </summary>
    Auto = 1
End Enum
