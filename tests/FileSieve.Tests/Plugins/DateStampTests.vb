Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.DateStamp: the folder is a mask of the file's date codes, or a named folder for files
  ''' older / newer than a target date; files whose date can't be read go to the catch-all folder
  ''' or are ignored.
  ''' </summary>
  Public Class DateStampTests
    Inherits SourceFolderTests

    ''' <summary>
    ''' The base class creates the file, and its last write time is then set so that the Written
    ''' date codes and the Written date field read this exact moment.
    ''' </summary>
    Private Function MakeFile(name As String, written As Date) As String
      Dim file As String = MakeFiles(name).Single
      System.IO.File.SetLastWriteTime(file, written)
      Return file
    End Function

    <Theory>
    <InlineData(True, "2021\03-05\140709")>
    <InlineData(False, "2021\3-5\1479")>
    Public Sub TheNameMaskBuildsTheFolderFromTheDateCodes(leadingZeroes As Boolean, expected As String)
      Dim plugin = PluginRun.Fresh("Method.DateStamp")
      ' Backslashes in the mask separate folder levels, and the codes inside each level are
      ' concatenated.
      plugin.Settings.NameMask_NameMask = "%WRITTEN_YEAR%\%WRITTEN_MONTH%-%WRITTEN_DAY%\%WRITTEN_HOUR%%WRITTEN_MINUTE%%WRITTEN_SECOND%"
      plugin.Settings.NameMask_UseLeadingZeroes = leadingZeroes
      ' 2:07:09 PM is hour 14. With leading zeroes, the result is "2021\03-05\140709"; without
      ' them, it is "2021\3-5\1479" (14, 7, 9 run together).
      Dim item = Run(plugin, MakeFile("scan.pdf", #3/5/2021 2:07:09 PM#)).Single

      Assert.True(item.IsProcessed)
      ' Both sides are normalised to the platform separator so that the comparison holds on any
      ' OS.
      Assert.Equal(expected.Replace("\"c, Path.DirectorySeparatorChar), item.NewFile.Path.Replace("\"c, Path.DirectorySeparatorChar))
    End Sub

    <Fact>
    Public Sub OlderAndNewerModesSendOnlyTheirSideOfTheTargetToTheFolder()
      Dim plugin = PluginRun.Fresh("Method.DateStamp")
      plugin.Settings.Mode = 1 ' FilesOlderThanTargetDate
      plugin.Settings.Older_DateField = 1 ' Written
      plugin.Settings.Older_DateTarget = #1/1/2020#
      plugin.Settings.Older_Folder = "Archive"
      ' Older mode: "old.txt" (2019) is before the 1/1/2020 target and goes to Archive, while
      ' "new.txt" is left unprocessed.
      Dim files = {MakeFile("old.txt", #6/1/2019#), MakeFile("new.txt", #6/1/2022#)}
      Dim items = Run(plugin, files)
      Assert.Equal("Archive", items(0).NewFile.Path)
      Assert.False(items(1).IsProcessed)

      ' The same plugin and the same files are reused. Changing Mode on the settings is enough for
      ' the next Run to swap the sides, with no new instance.
      plugin.Settings.Mode = 2 ' FilesNewerThanTargetDate
      plugin.Settings.Newer_DateField = 1
      plugin.Settings.Newer_DateTarget = #1/1/2020#
      plugin.Settings.Newer_Folder = "Recent"
      items = Run(plugin, files)
      Assert.False(items(0).IsProcessed)
      Assert.Equal("Recent", items(1).NewFile.Path)
    End Sub

    <Fact>
    Public Sub AFileWithoutADateGoesToTheCatchAllUnlessProblemItemsAreIgnored()
      Dim plugin = PluginRun.Fresh("Method.DateStamp")
      plugin.Settings.Mode = 2 ' FilesNewerThanTargetDate
      plugin.Settings.Newer_DateTarget = #1/1/2020#
      plugin.Settings.Newer_Folder = "Recent"
      ' This file is never created, so its date cannot be read. It goes to the default catch-all
      ' "_nodatestamps" rather than to Newer_Folder.
      Dim vanished As String = Path.Combine(_source, "vanished.txt")
      Dim item = Run(plugin, vanished).Single
      Assert.True(item.IsProcessed)
      Assert.Equal("_nodatestamps", item.NewFile.Path)

      ' With IgnoreProblemItems set, the unreadable file is left unprocessed instead of being
      ' caught.
      plugin.Settings.IgnoreProblemItems = True
      Assert.False(Run(plugin, vanished).Single.IsProcessed)
    End Sub

    <Fact>
    Public Sub AnEmptyMaskAnUnsetTargetDateOrAnEmptyFolderIsAnError()
      Dim plugin = PluginRun.Fresh("Method.DateStamp")
      ' The fresh defaults already validate as OK, so the default mask is not empty, and clearing
      ' it is what causes the Error.
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)
      plugin.Settings.NameMask_NameMask = ""
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)

      plugin.Settings.Mode = 1 ' FilesOlderThanTargetDate
      plugin.Settings.Older_Folder = "Archive"
      ' In Older mode, a folder name alone is not enough; an unset target date is reported first.
      Assert.Equal("Invalid date set for Older Target Date.", plugin.Validate(Nothing).Message)
      plugin.Settings.Older_DateTarget = #1/1/2020#
      ' A folder name made only of a space counts as empty.
      plugin.Settings.Older_Folder = " "
      Assert.Equal("Folder name is empty.", plugin.Validate(Nothing).Message)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheModeAndItsEditsAreUsedByTheNextRun()
      Dim plugin = PluginRun.Fresh("Method.DateStamp")
      plugin.Settings.Mode = 1 ' FilesOlderThanTargetDate
      plugin.Settings.Older_DateTarget = #1/1/2020#
      plugin.Settings.Older_Folder = "Archive"
      EditInMethodsWindow(plugin, Sub(editor)
                                    Dim mode = EditorControl(Of ComboBox)(editor, "cboMode")
                                    ' The editor opens on the current settings: Mode 1 shows as
                                    ' index 1, with the Older folder and date filled in.
                                    Assert.Equal(1, mode.SelectedIndex)
                                    Assert.Equal("Archive", EditorControl(Of TextBox)(editor, "txtFilesOlderThanTarget_Folder").Text)
                                    Assert.Equal(#1/1/2020#, EditorControl(Of DateTimePicker)(editor, "dtpFilesOlderThanTarget_TargetDateTime").Value)

                                    mode.SelectedIndex = 2 ' Files Newer than Target Date
                                    EditorControl(Of DateTimePicker)(editor, "dtpFilesNewerThanTarget_TargetDateTime").Value = #1/1/2021#
                                    EditorControl(Of TextBox)(editor, "txtFilesNewerThanTarget_Folder").Text = "Recent"
                                  End Sub)

      ' When the editor closes, the settings hold the edits: Newer mode, a target of 1/1/2021 and
      ' the folder "Recent".
      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)
      ' "old.txt" (6/1/2020) is not newer than the 2021 target and stays unprocessed, while
      ' "new.txt" goes to Recent.
      Dim items = Run(plugin, MakeFile("old.txt", #6/1/2020#), MakeFile("new.txt", #6/1/2021#))
      Assert.False(items(0).IsProcessed)
      Assert.Equal("Recent", items(1).NewFile.Path)
    End Sub

  End Class

End Namespace
