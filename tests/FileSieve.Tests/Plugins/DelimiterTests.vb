Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Delimiter: the target folder is the file name up to or from the first match of the
  ''' delimiter, or the regular expression's match.
  ''' </summary>
  Public Class DelimiterTests
    Inherits SourceFolderTests

    <Fact>
    Public Sub FolderIsTheNameUpToTheFirstDelimiter()
      Dim plugin = PluginRun.Fresh("Method.Delimiter")
      plugin.Settings.Delimiter = " - "
      ' The folder is the text before the first " - ", so "Artist - Album - Song.mp3" goes to
      ' "Artist".
      Dim item = RunFile(plugin, "Artist - Album - Song.mp3")

      Assert.True(item.IsProcessed)
      Assert.Equal("Artist", item.NewFile.Path)
      ' Only the last " - " segment of the new file name is checked, so the name is shown to end
      ' in "Song.mp3" without pinning the whole name.
      Assert.Equal("Song.mp3", Path.GetFileName(item.NewFile.PathAndFileName).Split({" - "}, StringSplitOptions.None).Last)
    End Sub

    <Theory>
    <InlineData(0, True, "Artist_")>
    <InlineData(1, False, "_Album.mp3")>
    <InlineData(1, True, "Album.mp3")>
    Public Sub MatchTypeAndStartAfterMatchChooseTheSideAndTheDelimiter(matchType As Integer, startAfterMatch As Boolean, expected As String)
      Dim plugin = PluginRun.Fresh("Method.Delimiter")
      plugin.Settings.Delimiter = "_"
      plugin.Settings.MatchType = matchType
      plugin.Settings.StartAfterMatch = startAfterMatch

      ' Traced on "Artist_Album.mp3": MatchType 0 with StartAfterMatch gives "Artist_"; MatchType
      ' 1 without it gives "_Album.mp3"; MatchType 1 with it drops the delimiter to give
      ' "Album.mp3".
      Assert.Equal(expected, RunFile(plugin, "Artist_Album.mp3").NewFile.Path)
    End Sub

    <Fact>
    Public Sub AFileWithoutTheDelimiterIsLeftUnprocessed()
      Dim plugin = PluginRun.Fresh("Method.Delimiter")
      plugin.Settings.Delimiter = "#"
      ' Without a "#" in the name, the file is unprocessed and its new path stays empty.
      Dim item = RunFile(plugin, "plain.txt")

      Assert.False(item.IsProcessed)
      Assert.Equal("", item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub ARegularExpressionDelimiterGivesItsMatch()
      Dim plugin = PluginRun.Fresh("Method.Delimiter")
      plugin.Settings.DelimiterIsRegex = True
      plugin.Settings.Delimiter = "\d{4}"

      Assert.Equal(ValidateResult.ValidateStatuses.OK, plugin.Validate(Nothing).Status)
      ' In regex mode, the folder is the match itself, "2019", not a side of it. A name with no
      ' four-digit run is unprocessed.
      Assert.Equal("2019", RunFile(plugin, "Holiday 2019 beach.jpg").NewFile.Path)
      Assert.False(RunFile(plugin, "no year.jpg").IsProcessed)
    End Sub

    <Fact>
    Public Sub AnEditedPatternIsUsedByTheNextRunEvenWhenOnlyItsCaseChanged()
      Dim plugin = PluginRun.Fresh("Method.Delimiter")
      plugin.Settings.DelimiterIsRegex = True
      plugin.Settings.Delimiter = "\d+"
      Assert.Equal("2019", RunFile(plugin, "Trip2019.jpg").NewFile.Path)

      ' "\D+" differs from "\d+" only in the case of one letter. Getting "Trip" shows that the
      ' edited pattern is used, and not the one from the previous run.
      plugin.Settings.Delimiter = "\D+"
      Assert.Equal("Trip", RunFile(plugin, "Trip2019.jpg").NewFile.Path)
    End Sub

    <Fact>
    Public Sub AnEmptyDelimiterOrABadPatternIsAnError()
      Dim plugin = PluginRun.Fresh("Method.Delimiter")
      ' A fresh plugin's default delimiter is rejected as an Error.
      Assert.Equal(ValidateResult.ValidateStatuses.Error, plugin.Validate(Nothing).Status)

      plugin.Settings.DelimiterIsRegex = True
      plugin.Settings.Delimiter = "(unclosed"
      Dim result = plugin.Validate(Nothing)
      Assert.Equal(ValidateResult.ValidateStatuses.Error, result.Status)
      Assert.StartsWith("Delimiter regular expression is invalid", result.Message)
    End Sub

  End Class

End Namespace
