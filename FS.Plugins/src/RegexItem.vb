''' <summary>
''' Holds a named regular expression as two plain strings. Both properties serialize as XML
''' attributes and start empty. Nothing here compiles or checks the expression.
''' </summary>
<System.Serializable()>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.RegexItem")>
Public Class RegexItem

#Region "Properties"

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("The name of the item.")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue("")>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property Name() As String = ""

    <System.ComponentModel.Category("Behavior")>
    <System.ComponentModel.Description("The regular expression for the item.")>
    <System.ComponentModel.Browsable(True)>
    <System.ComponentModel.DefaultValue("")>
    <System.Xml.Serialization.XmlAttribute()>
    Public Property Expression() As String = ""

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Stores both values exactly as given, including Nothing.
    ''' </summary>
    Public Sub New(name As String, expression As String)
        Me.Name = name
        Me.Expression = expression
    End Sub

    ''' <summary>
    ''' Keeps the empty defaults, and lets XmlSerializer create instances while reading.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

End Class
