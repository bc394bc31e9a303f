Imports System.ComponentModel
Imports System.Xml.Serialization

''' <summary>
''' Opens the shared editor forms (Regex editor, DateTime format editor) for the program and its
''' plugins.
''' </summary>
<XmlType("FS.Plugins.Dialogs")>
<EditorBrowsable(EditorBrowsableState.Advanced)>
Public Class Dialogs

  ''' <summary>
  ''' Shows the Regex editor modally for the active Profile. With a parent text box its text is
  ''' edited and written back when the user clicks Use.
  ''' </summary>
  Public Shared Function ShowRegexEditor(ByVal parentTextBox As TextBox) As DialogResult

    Using editor As New Forms.RegExEditor(Profile.ActiveProfile, parentTextBox)
      Return editor.ShowDialog(If(parentTextBox Is Nothing, Nothing, parentTextBox.FindForm))
    End Using

  End Function

  ''' <summary>
  ''' Shows the DateTime format editor modally over the owner. With a parent text box its text is
  ''' edited and written back when the user clicks Use.
  ''' </summary>
  Public Shared Function ShowDateTimeEditor(ByVal owner As IWin32Window, ByVal parentTextBox As TextBox) As DialogResult

    Using editor As New Forms.DateTimeEditor(parentTextBox)
      Return editor.ShowDialog(owner)
    End Using

  End Function

End Class
