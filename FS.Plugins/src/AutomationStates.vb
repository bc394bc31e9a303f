' Enumerates automation states; None is zero, the default value.
Option Strict On
Option Explicit On

Public Enum AutomationStates
    None
    Running
    Completed
    Failed
End Enum
