Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.ParentRename: the new path and name come from a mask of the parent folder's and the
  ''' file's details; a regular expression filters the files, and one file per folder can be set.
  ''' </summary>
  Public Class ParentRenameTests
    Inherits SourceFolderTests

    ''' <summary>A file in a folder below the source folder.</summary>
    Private Function MakeFile(folder As String, name As String) As String
      ' The folder is made below _source, which comes from SourceFolderTests.
      Dim file As String = Path.Combine(Directory.CreateDirectory(Path.Combine(_source, folder)).FullName, name)
      ' The content is the name itself, so the size equals the name's length: "beach.jpg" gives 9
      ' bytes.
      System.IO.File.WriteAllText(file, name)
      ' A fixed write time for the mask's date code.
      System.IO.File.SetLastWriteTime(file, #3/5/2021 10:00:00 AM#)
      Return file
    End Function

    <Fact>
    Public Sub TheDefaultMaskRenamesTheFileAfterItsFolder()
      ' The default mask names the file after its folder "Holiday", keeps the extension and gives
      ' no subfolder.
      Dim item = Run(PluginRun.Fresh("Method.ParentRename"), MakeFile("Holiday", "IMG_0001.jpg")).Single

      Assert.True(item.IsProcessed)
      Assert.Equal("", item.NewFile.Path)
      Assert.Equal("Holiday.jpg", item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub TheMasksFolderPartAndFileCodesWithTheDateFormatBuildTheNewPath()
      Dim plugin = PluginRun.Fresh("Method.ParentRename")
      ' Worked example: the folder part gives "Holiday", and "beach", the date 20210305 in
      ' yyyyMMdd form and the size 9 give "beach-20210305-9.jpg".
      plugin.Settings.NamingMask = "%PARENT_NAME%\%FILE_NAME%-%FILE_LASTWRITETIME%-%FILE_SIZE%.%FILE_EXT%"
      plugin.Settings.DateFormatting = "yyyyMMdd"
      Dim item = Run(plugin, MakeFile("Holiday", "beach.jpg")).Single

      Assert.Equal("Holiday", item.NewFile.Path)
      Assert.Equal("beach-20210305-9.jpg", item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub TheRegularExpressionAndOneFilePerFolderLeaveTheOtherFiles()
      Dim plugin = PluginRun.Fresh("Method.ParentRename")
      plugin.Settings.RegularExpression = "\.jpg$"
      plugin.Settings.LimitToOneFilePerDirectory = True
      ' notes.txt fails the pattern. a.jpg is the first match in Holiday, so b.jpg is left. c.JPG
      ' in Party still matches, so the pattern ignores case, and the new name keeps ".JPG".
      Dim items = Run(plugin, MakeFile("Holiday", "notes.txt"), MakeFile("Holiday", "a.jpg"), MakeFile("Holiday", "b.jpg"), MakeFile("Party", "c.JPG"))

      Assert.Equal({False, True, False, True}, items.Select(Function(i) i.IsProcessed))
      Assert.Equal("Party.JPG", items(3).NewFile.FileName)
    End Sub

    <Fact>
    Public Sub AnEmptyMaskABadPatternOrABadDateFormatIsAnError()
      Dim plugin = PluginRun.Fresh("Method.ParentRename")
      ' The default settings pass.
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)

      plugin.Settings.NamingMask = " "
      Assert.StartsWith("A naming mask hasn't been specified", plugin.Validate(Nothing).Message)

      ' Each bad setting is tried on a fresh plugin, so only that one fault is in play.
      plugin = PluginRun.Fresh("Method.ParentRename")
      plugin.Settings.RegularExpression = "[unclosed"
      Assert.StartsWith("Regular Expression error", plugin.Validate(Nothing).Message)

      plugin = PluginRun.Fresh("Method.ParentRename")
      ' A lone "%" is refused as a date format.
      plugin.Settings.DateFormatting = "%"
      Assert.StartsWith("Date Formatting error", plugin.Validate(Nothing).Message)
    End Sub

  End Class

End Namespace
