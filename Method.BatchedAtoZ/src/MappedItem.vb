Imports System.ComponentModel, System.Xml.Serialization

<XmlType("FS.Plugins.Method.BatchedAtoZ.MappedItem"), DebuggerDisplay("FirstCharacter: {FirstCharacter}, MappedPath: {MappedPath}")>
Public Class MappedItem

  Public Sub New(firstCharacter As String, mappedPath As String)
    Me.FirstCharacter = firstCharacter : Me.MappedPath = mappedPath
  End Sub

  ''' <summary>
  ''' The XML serializer needs this parameterless constructor.
  ''' </summary>
  Public Sub New()
  End Sub

  ''' <summary>Gets or sets the enabled flag for this instance.</summary>
  <Category("Behavior"), Description(""), Browsable(True), DefaultValue(True)>
  Public Property IsEnabled As Boolean = True
  ''' <summary>
  ''' Per-run count of files placed for this mapping. As a public read/write property it is
  ''' serialized with the settings unless it equals the default of 1.
  ''' </summary>
  <Category("Behavior"), Description(""), Browsable(True), DefaultValue(1)>
  Public Property FileCount As Integer = 1
  ''' <summary>Gets or sets the first character to look for when determining if this mapping is applicable.</summary>
  <Category("Behavior"), Description(""), Browsable(True), DefaultValue("")>
  Public Property FirstCharacter As String
  ''' <summary>Gets or sets the directory path to map if the search criteria is met.</summary>
  <Category("Behavior"), Description(""), Browsable(True), DefaultValue("")>
  Public Property MappedPath As String = ""

End Class
