Imports System.Windows.Forms
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Tag: the target folder is a mask of the file's audio tags (read with TagLib).
  ''' </summary>
  Public Class MethodTagTests

    Private Const Name As String = "Method.Tag"

    <Fact>
    Public Sub TheDefaultMaskBuildsGenreAndAlbumFolders()
      PluginRun.Fresh(Name)

      ' The album "Gold", artists "Ann, Bob" and year 1999 in the expected folder come from the
      ' tags MakeSong writes. The two genres are joined with ", ", and the genre folder sits above
      ' the album folder.
      Dim item = ProcessAlone(Name, Function(source) MakeSong(source, "song.mp3", "Rock", "Pop"))

      Assert.True(item.IsProcessed)
      Assert.Equal("Rock, Pop\Gold - Ann, Bob (1999)", item.NewFile.Path)
    End Sub

    ''' <summary>
    ''' With replacement on, the slash in "Hip/Hop" becomes "; " and the genres are joined by it,
    ''' giving "Hip; Hop; Jazz". With it off, the slash and the join both end up as folder
    ''' separators, giving "Hip\Hop\Jazz".
    ''' </summary>
    <Theory>
    <InlineData(True, "Hip; Hop; Jazz\03")>
    <InlineData(False, "Hip\Hop\Jazz\03")>
    Public Sub TheDelimiterJoinsGenresAndReplacesTheirSlashes(replace As Boolean, expected As String)
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.NameMask = "%GENRES%\%TRACK%"
      settings.ReplaceTagFieldDelimiter = replace
      settings.TagFieldDelimiter = "; "

      Dim item = ProcessAlone(Name, Function(source) MakeSong(source, "song.mp3", "Hip/Hop", "Jazz"))

      Assert.Equal(expected, item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub TheExtensionLimitSkipsOtherFilesUntilItIsSwitchedOff()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.NameMask = "%ALBUM_TITLE%"
      ' Only "flac" files are allowed while the limit is on, so the mp3 is skipped.
      settings.LimitExifFormats = "flac"
      Dim song = MakeSong(source, "song.mp3", "Rock")
      Dim text = MakeFile(source, "notes.txt")

      Assert.False(PluginRun.Process(PluginRun.Loaded(Name), dest, source, song).Single().IsProcessed)

      ' With the limit off the song is processed, yet notes.txt still is not.
      settings.LimitExifToFormats = False
      Dim items = PluginRun.Process(PluginRun.Loaded(Name), dest, source, song, text)
      Assert.Equal("Gold", items(0).NewFile.Path)
      Assert.False(items(1).IsProcessed)
    End Sub

    <Fact>
    Public Sub ValidateRefusesAnEmptyMask()
      Dim settings = PluginRun.Fresh(Name).Settings
      ' A mask of a single space counts as empty.
      settings.NameMask = " "
      Assert.Equal(ValidateResult.ValidateStatuses.Error, PluginRun.Loaded(Name).Validate(Nothing).Status)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheSettingsAndSavesEdits()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.ReplaceTagFieldDelimiter = False
      settings.TagFieldDelimiter = " + "
      UseHostedEditor(Name, settings, Sub(editor)
                                        Assert.False(EditorControl(Of CheckBox)(editor, "chkReplaceGenreSlash").Checked)
                                        ' While the checkbox is unticked the delimiter box is
                                        ' disabled, but it still shows the stored delimiter.
                                        Assert.False(EditorControl(Of TextBox)(editor, "txtReplaceGenreSlash").Enabled)
                                        Assert.Equal(" + ", EditorControl(Of TextBox)(editor, "txtReplaceGenreSlash").Text)

                                        ' Ticking the box turns ReplaceTagFieldDelimiter on in the
                                        ' settings at once.
                                        EditorControl(Of CheckBox)(editor, "chkReplaceGenreSlash").Checked = True
                                        EditMaskWithoutLimit(editor, settings, "%ALBUM_ARTISTS% - %YEAR%", "Father Ted, Dougal McGuire - 1996")
                                        Assert.True(settings.ReplaceTagFieldDelimiter)
                                      End Sub)
    End Sub

  End Class

End Namespace
