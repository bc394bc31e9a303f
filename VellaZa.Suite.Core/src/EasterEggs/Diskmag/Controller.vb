' Opens the diskmag window for a Database, either modally or modelessly, optionally owned by a
' parent form. Both entry points share one static form reference, and the form is created only
' while that reference is Nothing. Nothing here clears it, so later calls do nothing until other
' code sets it back to Nothing.
Imports System.Windows.Forms

Namespace EasterEggs.Diskmag

    Public Class Controller
        ''' <summary>
        ''' Friend, so it is visible across the assembly. Its type is the namespace's own Form,
        ''' whose constructor takes a Database.
        ''' </summary>
        Friend Shared _diskmagForm As Form

        Public Shared Sub ShowDialog(database As Database, Optional parent As System.Windows.Forms.Form = Nothing)
            If _diskmagForm Is Nothing Then
                _diskmagForm = New Form(database)
                If parent IsNot Nothing Then
                    ' ShowDialog blocks until the window closes, and the shared reference is still
                    ' set afterwards.
                    _diskmagForm.ShowDialog(parent)
                Else
                    _diskmagForm.ShowDialog()
                End If
            End If
        End Sub

        Public Shared Sub Show(database As Database, Optional parent As System.Windows.Forms.Form = Nothing)
            If _diskmagForm Is Nothing Then
                _diskmagForm = New Form(database)
                If parent IsNot Nothing Then
                    _diskmagForm.Show(parent)
                Else
                    _diskmagForm.Show()
                End If
            End If
        End Sub

    End Class

End Namespace
