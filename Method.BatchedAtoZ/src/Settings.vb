' Holds the plugin's settings, which are XML-serialized with the profile: the
' character-to-directory mappings, the per-directory file limit and the naming mask for batch
' directories. When a run starts with an empty mapping list, the plugin calls CreateDefaults. When
' a file limit is set, it calls ResetMappingFileCounts, and it reads the mappings through the
' Mappings list.
Imports System.ComponentModel, System.Xml.Serialization

<XmlType("FS.Plugins.Method.BatchedAtoZ.Settings"), DebuggerDisplay("Mappings: {Mappings.Count}, FolderMergeLimit: {FolderMergeLimit}")>
Public Class Settings

  ''' <summary>
  ''' Sets the defaults matching the DefaultValue attributes, so a freshly created object and one
  ''' read without these elements agree.
  ''' </summary>
  Public Sub New()
    FolderMergeLimit = 50
    FileLimitNamingMask = "{name} {index}"
  End Sub

  <Category("Behavior"), Description("The number of files under this value that are to be merged."), Browsable(True), DefaultValue(50)>
  Public Property FolderMergeLimit As Integer


  ''' <summary>
  ''' Zero turns batching off, and Plugin.Process then puts files straight into each mapping's path.
  ''' </summary>
  <Category("Behavior"), Description(""), Browsable(True), DefaultValue(0)>
  Public Property FileLimitCount As Integer


  ''' <summary>
  ''' {name} is replaced with the mapping's path and {index} with the batch number; with no number,
  ''' {index} becomes empty and the result is trimmed.
  ''' </summary>
  <Category("Behavior"), Description(""), Browsable(True), DefaultValue("{name} {index}")>
  Public Property FileLimitNamingMask As String


  <Category("Behavior"), Description(""), Browsable(True)>
  Public Property Mappings As New List(Of MappedItem)
  ''' <summary>
  ''' XmlSerializer calls this ShouldSerialize method, so an empty or missing list is left out of
  ''' the XML rather than written as an empty element.
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced), Browsable(False)>
  Public Function ShouldSerializeMappings() As Boolean
    Return (_Mappings IsNot Nothing AndAlso _Mappings.Count > 0)
  End Function


  ''' <summary>
  ''' Appends, without clearing: digits go to "0-9", letters go to groups of five ("a-e" through
  ''' "p-t") plus "u-z" for the last six, and "*" catches everything else as "_other".
  ''' </summary>
  Public Sub CreateDefaults()
    If Mappings Is Nothing Then Mappings = New List(Of MappedItem)
    Mappings.Add(New MappedItem("0", "0-9"))
    Mappings.Add(New MappedItem("1", "0-9"))
    Mappings.Add(New MappedItem("2", "0-9"))
    Mappings.Add(New MappedItem("3", "0-9"))
    Mappings.Add(New MappedItem("4", "0-9"))
    Mappings.Add(New MappedItem("5", "0-9"))
    Mappings.Add(New MappedItem("6", "0-9"))
    Mappings.Add(New MappedItem("7", "0-9"))
    Mappings.Add(New MappedItem("8", "0-9"))
    Mappings.Add(New MappedItem("9", "0-9"))
    Mappings.Add(New MappedItem("a", "a-e"))
    Mappings.Add(New MappedItem("b", "a-e"))
    Mappings.Add(New MappedItem("c", "a-e"))
    Mappings.Add(New MappedItem("d", "a-e"))
    Mappings.Add(New MappedItem("e", "a-e"))
    Mappings.Add(New MappedItem("f", "f-j"))
    Mappings.Add(New MappedItem("g", "f-j"))
    Mappings.Add(New MappedItem("h", "f-j"))
    Mappings.Add(New MappedItem("i", "f-j"))
    Mappings.Add(New MappedItem("j", "f-j"))
    Mappings.Add(New MappedItem("k", "k-o"))
    Mappings.Add(New MappedItem("l", "k-o"))
    Mappings.Add(New MappedItem("m", "k-o"))
    Mappings.Add(New MappedItem("n", "k-o"))
    Mappings.Add(New MappedItem("o", "k-o"))
    Mappings.Add(New MappedItem("p", "p-t"))
    Mappings.Add(New MappedItem("q", "p-t"))
    Mappings.Add(New MappedItem("r", "p-t"))
    Mappings.Add(New MappedItem("s", "p-t"))
    Mappings.Add(New MappedItem("t", "p-t"))
    Mappings.Add(New MappedItem("u", "u-z"))
    Mappings.Add(New MappedItem("v", "u-z"))
    Mappings.Add(New MappedItem("w", "u-z"))
    Mappings.Add(New MappedItem("x", "u-z"))
    Mappings.Add(New MappedItem("y", "u-z"))
    Mappings.Add(New MappedItem("z", "u-z"))
    Mappings.Add(New MappedItem("*", "_other"))
  End Sub

  ''' <summary>
  ''' Returns the first mapping whose FirstCharacter equals the argument exactly, so the match is
  ''' case-sensitive and not limited to one character; returns Nothing when none matches.
  ''' </summary>
  Public Function GettingMappedItemByFirstCharacter(firstCharacter As String) As MappedItem
    For Each item As MappedItem In Mappings
      If item.FirstCharacter = firstCharacter Then Return item
    Next
    Return Nothing
  End Function


  ''' <summary>
  ''' Zeroes every mapping's counter before a run, so Process starts counting each mapping from
  ''' scratch.
  ''' </summary>
  Friend Sub ResetMappingFileCounts()
    For Each item As MappedItem In Mappings
      item.FileCount = 0
    Next
  End Sub
End Class
