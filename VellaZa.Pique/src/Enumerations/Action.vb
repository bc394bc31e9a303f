' Whether to keep going after a failure or stop at once.
Namespace Enumerations
    Public Enum Action
        TryAndContinue
        ExitImmediately
    End Enum
End Namespace
