' Declares a public class in the Forms.Editors namespace whose body defines no members or
' behavior.
Namespace Forms.Editors
Public Class SourceItemsEditor

End Class
End Namespace
