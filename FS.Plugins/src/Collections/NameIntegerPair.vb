Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Collections

  ''' <summary>
  ''' A display name with an integer value (e.g. an enum member), for combo and list boxes: the
  ''' list shows Name, the code reads Value.
  ''' </summary>
  <XmlType("FS.Plugins.Collections.NameIntegerPair")>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Class NameIntegerPair

    Public Sub New(ByVal name As String, ByVal value As Integer)
      Me.Name = name
      Me.Value = value
    End Sub

    Public Property Name As String

    Public Property Value As Integer

    Public Overrides Function ToString() As String
      Return Me.Name
    End Function

  End Class

End Namespace
