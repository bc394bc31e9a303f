Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Common

  ''' <summary>
  ''' Command-line conventions shared by FileSieve4.exe and FileSieve4.Launcher.exe.
  ''' </summary>
  <XmlType("FS.Plugins.Common.CommandLine")>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  Public Class CommandLine

    ''' <summary>
    ''' Separate the paths of /sources= (e.g. /sources="C:\A"|"D:\B"). The first one is what the
    ''' launcher writes, so it must stay a single character; | cannot occur in a path.
    ''' </summary>
    Public Shared ReadOnly SourceDelimiters As Char() = {"|"c}

  End Class

End Namespace
