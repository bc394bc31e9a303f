' Opens one diskmag window for a given Database, either modally or modeless, with an optional
' owner form. Both entry points share one static field that holds the window they create, so any
' call made while that field already holds a form creates and shows nothing.
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace EasterEggs.Diskmag

''' <summary>
''' Provides static methods to control the diskmag.
''' </summary>
<XmlType("VellaZa.Framework.EasterEggs.Diskmag.Controller")>
Public NotInheritable Class Controller

#Region " Fields "

    ''' <summary>
    ''' Shared by ShowDialog and Show. While it is not Nothing, both methods return at once. It is
    ''' Friend, so code elsewhere in the assembly can reach it.
    ''' </summary>
    Friend Shared _diskmagForm As Form

#End Region

#Region " Methods "

    ''' <summary>
    ''' Shows the diskmag form as dialog.
    ''' </summary>
    Public Shared Sub ShowDialog(database As Database, Optional parent As System.Windows.Forms.Form = Nothing)
        If _diskmagForm Is Nothing Then
            ' The form is stored before it is shown, so a call made while it is open, including
            ' one from inside the modal dialog, finds the field set and returns.
            _diskmagForm = New Form(database)
            If parent IsNot Nothing Then
                _diskmagForm.ShowDialog(parent)
            Else
                _diskmagForm.ShowDialog()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the diskmag form.
    ''' </summary>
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

#End Region

End Class

End Namespace
