Imports System.IO
Imports System.Windows.Forms
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Tag: the target folder is a mask of the file's audio tags (read with TagLib).
  ''' </summary>
  Public Class MethodTagTests

    Private Const Name As String = "Method.Tag"

    ''' <summary>A short silent MP3 (MPEG-1 layer III frames), tagged with TagLib.</summary>
    Private Shared Function MakeSong(folder As String, fileName As String, ParamArray genres As String()) As String
      Dim file = Path.Combine(folder, fileName)
      Dim frame(416) As Byte
      frame(0) = &HFF : frame(1) = &HFB : frame(2) = &H90 : frame(3) = &H0
      Using stream = System.IO.File.Create(file)
        For i = 1 To 20
          stream.Write(frame, 0, frame.Length)
        Next
      End Using
      Using song = TagLib.File.Create(file)
        song.Tag.Album = "Gold"
        song.Tag.Performers = {"Ann", "Bob"}
        song.Tag.Genres = genres
        song.Tag.Year = 1999
        song.Tag.Track = 3
        song.Save()
      End Using
      Return file
    End Function

    <Fact>
    Public Sub TheDefaultMaskBuildsGenreAndAlbumFolders()
      Dim source = TempFolder(), dest = TempFolder()
      FreshSettings(Name)

      Dim item = PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakeSong(source, "song.mp3", "Rock", "Pop")).Single()

      Assert.True(item.IsProcessed)
      Assert.Equal("Rock, Pop\Gold - Ann, Bob (1999)", item.NewFile.Path)
    End Sub

    <Theory>
    <InlineData(True, "Hip; Hop; Jazz\03")>
    <InlineData(False, "Hip\Hop\Jazz\03")>
    Public Sub TheDelimiterJoinsGenresAndReplacesTheirSlashes(replace As Boolean, expected As String)
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = FreshSettings(Name)
      settings.NameMask = "%GENRES%\%TRACK%"
      settings.ReplaceTagFieldDelimiter = replace
      settings.TagFieldDelimiter = "; "

      Dim item = PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakeSong(source, "song.mp3", "Hip/Hop", "Jazz")).Single()

      Assert.Equal(expected, item.NewFile.Path)
    End Sub

    <Fact>
    Public Sub TheExtensionLimitSkipsOtherFilesUntilItIsSwitchedOff()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = FreshSettings(Name)
      settings.NameMask = "%ALBUM_TITLE%"
      settings.LimitExifFormats = "flac"
      Dim song = MakeSong(source, "song.mp3", "Rock")
      Dim text = MakeFile(source, "notes.txt")

      Assert.False(PluginRun.Process(PluginRun.Loaded(Name), dest, source, song).Single().IsProcessed)

      settings.LimitExifToFormats = False
      Dim items = PluginRun.Process(PluginRun.Loaded(Name), dest, source, song, text)
      Assert.Equal("Gold", items(0).NewFile.Path)
      Assert.False(items(1).IsProcessed)
    End Sub

    <Fact>
    Public Sub ValidateRefusesAnEmptyMask()
      Dim settings = FreshSettings(Name)
      settings.NameMask = " "
      Assert.Equal(ValidateResult.ValidateStatuses.Error, PluginRun.Loaded(Name).Validate(Nothing).Status)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheSettingsAndSavesEdits()
      Dim settings = FreshSettings(Name)
      settings.ReplaceTagFieldDelimiter = False
      settings.TagFieldDelimiter = " + "
      TestApp.OnUi(Sub()
                     Dim editor = HostEditor(Name, settings)
                     Try
                       Assert.False(EditorControl(Of CheckBox)(editor, "chkReplaceGenreSlash").Checked)
                       Assert.False(EditorControl(Of TextBox)(editor, "txtReplaceGenreSlash").Enabled)
                       Assert.Equal(" + ", EditorControl(Of TextBox)(editor, "txtReplaceGenreSlash").Text)

                       EditorControl(Of TextBox)(editor, "txtNameMask").Text = "%ALBUM_ARTISTS% - %YEAR%"
                       EditorControl(Of CheckBox)(editor, "chkReplaceGenreSlash").Checked = True
                       EditorControl(Of CheckBox)(editor, "chkLimitToFormats").Checked = False

                       Assert.Equal("Father Ted, Dougal McGuire - 1996", EditorControl(Of Label)(editor, "labExample").Text)
                       Assert.Equal("%ALBUM_ARTISTS% - %YEAR%", settings.NameMask)
                       Assert.True(settings.ReplaceTagFieldDelimiter)
                       Assert.False(settings.LimitExifToFormats)
                       Assert.True(editor.IsModified)
                     Finally
                       CloseEditor(editor)
                     End Try
                   End Sub)
    End Sub

  End Class

End Namespace
