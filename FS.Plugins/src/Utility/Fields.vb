' Maps a Fields value to the matching text for an Item. Old and New name parts come from OldFile
' and NewFile, and size, dates and attributes always come from OldFile. Each result is returned as
' a String.
Imports System.IO
Imports System.Xml.Serialization

Namespace Utility

  <XmlType("FS.Plugins.Utility.Fields")>
  Public Class Fields

    ''' <summary>
    ''' Gets a Field from an Item object.
    ''' </summary>
    ''' <param name="item">The Item that holds the Field data.</param>
    ''' <param name="field">One of the Fields values.</param>
    ''' <returns>The Value of the Fields.</returns>
    Public Shared Function GetField(item As Item, field As Plugins.Fields) As String

      ' Each case returns at once, so the order of the cases does not affect the result.
      Select Case field

        Case Plugins.Fields.OldFilename

          ' GetFileNameWithoutExtension removes only the last extension: "report.tar.gz" gives
          ' "report.tar", while GetExtension below gives ".gz" with its leading dot.
          Return Path.GetFileNameWithoutExtension(item.OldFile.FileName)

        Case Plugins.Fields.OldExtension

          Return Path.GetExtension(item.OldFile.FileName)

        Case Plugins.Fields.OldPathFilenameExtension

          Return item.OldFile.PathAndFilename

        Case Plugins.Fields.OldPath

          Return item.OldFile.Path

        Case Plugins.Fields.OldFilenameExtension

          Return item.OldFile.FileName

        Case Plugins.Fields.NewFilename

          Return Path.GetFileNameWithoutExtension(item.NewFile.FileName)

        Case Plugins.Fields.NewExtension

          Return Path.GetExtension(item.NewFile.FileName)

        Case Plugins.Fields.NewPathFilenameExtension

          Return item.NewFile.PathAndFileName

        Case Plugins.Fields.NewPath

          Return item.NewFile.Path

        Case Plugins.Fields.NewFilenameExtension

          Return item.NewFile.FileName

        Case Plugins.Fields.FileSize

          ' Size and dates are read from OldFile only, and ToString formats them using the current
          ' culture.
          Return item.OldFile.FileSize.ToString

        Case Plugins.Fields.FileDateAccessed

          Return item.OldFile.LastAccessTime.ToString

        Case Plugins.Fields.FileDateCreated

          Return item.OldFile.CreationTime.ToString

        Case Plugins.Fields.FileDateModified

          Return item.OldFile.LastWriteTime.ToString

        Case Plugins.Fields.FileAttributes

          ' If Attributes formats as a list such as "ReadOnly, Archive", removing the spaces gives
          ' "ReadOnly,Archive".
          Return item.OldFile.Attributes.ToString.Replace(" ", "")

        Case Else

          ' Any Fields value that has no case above ends up here, so a new Fields member needs its
          ' own case.
          Throw New ArgumentOutOfRangeException("field", String.Format("{0} argument is of an unknown value: {1}", NameOf(field), field.ToString))

      End Select

    End Function

  End Class

End Namespace
