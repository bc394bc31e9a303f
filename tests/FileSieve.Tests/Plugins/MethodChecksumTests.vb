Imports System.IO
Imports System.Windows.Forms
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Checksum: files whose hash is in the database (.fcd) get the folder and name recorded
  ''' for it; the editor builds the database from a folder.
  ''' </summary>
  Public Class MethodChecksumTests

    ''' <summary>
    ''' The plugin name shared by Fresh, Loaded and the hosted editor, so they all act on the same
    ''' plugin's settings.
    ''' </summary>
    Private Const Name As String = "Method.Checksum"

    ''' <summary>Builds a database of <paramref name="folder"/> with the editor's Create button.</summary>
    Friend Shared Function CreateWithEditor(settings As Object, folder As String, hashType As String, Optional includeTimes As Boolean = False) As String
      ' Each database is written into its own new temporary folder.
      Dim database = Path.Combine(TempFolder(), "known.fcd")
      UseHostedEditor(Name, settings, Sub(editor)
                                        EditorControl(Of TextBox)(editor, "txtCreateDatabase_Database").Text = database
                                        EditorControl(Of TextBox)(editor, "txtCreateDatabase_SourceFolder").Text = folder
                                        Dim combo = EditorControl(Of FW.Forms.Controls.ComboBoxEx)(editor, "cboCreateDatabase_HashType")
                                        ' The combo entry is chosen by its data, which is the
                                        ' hash-type enum member with the given name; the assert
                                        ' fails if no such entry exists.
                                        Assert.True(combo.SelectItemByData(EnumMember(settings.CreateDatabaseHashType, hashType)))
                                        ' The time-stamp option is set on the settings object
                                        ' directly rather than through a control.
                                        If includeTimes Then settings.CreateDatabaseIncludeTimeStamps = True
                                        EditorControl(Of Button)(editor, "cmdCreateDatabase_Create").PerformClick()
                                        Dim until = Date.Now.AddSeconds(20)
                                        ' The editor is disabled while the database is built.
                                        ' Messages are pumped until it is enabled again or 20
                                        ' seconds pass, and a timeout then shows up as a wrong
                                        ' status label.
                                        Do
                                          Application.DoEvents()
                                        Loop Until editor.Enabled OrElse Date.Now > until
                                        Assert.Equal("Created!", EditorControl(Of Label)(editor, "labCreateDatabase_Status").Text)
                                        ' A modified editor means the host keeps the changed
                                        ' settings.
                                        Assert.True(editor.IsModified)
                                      End Sub)
      Return database
    End Function

    <Fact>
    Public Sub MatchingFilesGetTheRecordedFolderAndName()
      Dim known = TempFolder(), source = TempFolder(), dest = TempFolder()
      MakeFile(known, Path.Combine("Albums", "Intro.mp3"), "first song")
      MakeFile(known, "Cover.jpg", "a cover")
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.DatabaseFile = CreateWithEditor(settings, known, "Sha1")

      ' Files are matched on content alone: "track01.mp3" has the same contents as
      ' Albums\Intro.mp3 and "img.jpg" the same as Cover.jpg, so each takes the recorded relative
      ' folder and name under dest, while "other.txt" is unknown.
      Dim items = PluginRun.Process(PluginRun.Loaded(Name), dest, source,
                                    MakeFile(source, "track01.mp3", "first song"), MakeFile(source, "img.jpg", "a cover"), MakeFile(source, "other.txt", "unknown"))

      Assert.Equal(Path.Combine(dest, "Albums", "Intro.mp3"), items(0).NewFile.DestinationPathAndFileName)
      Assert.Equal(Path.Combine(dest, "Cover.jpg"), items(1).NewFile.DestinationPathAndFileName)
      Assert.False(items(2).IsProcessed)
    End Sub

    <Fact>
    Public Sub TheChosenHashTypeAndTimeStampsAreRecordedAndUsed()
      Dim known = TempFolder(), source = TempFolder(), dest = TempFolder()
      Dim original = MakeFile(known, "a.txt", "contents")
      Dim written = New Date(2001, 2, 3, 4, 5, 6)
      System.IO.File.SetLastWriteTime(original, written)
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.DatabaseFile = CreateWithEditor(settings, known, "Md5", includeTimes:=True)

      Dim json = System.IO.File.ReadAllText(settings.DatabaseFile)
      ' Md5 is stored as HashType 0, and its hex digest is 32 characters long.
      Assert.Equal(0L, Newtonsoft.Json.Linq.JObject.Parse(json)("HashType").ToObject(Of Long))
      Assert.Equal(32, Newtonsoft.Json.Linq.JObject.Parse(json)("Items")(0)("Hash").ToString().Length)

      ' "b.txt" has the same contents as "a.txt", so it takes the name "a.txt" and the write time
      ' recorded with it.
      Dim item = PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakeFile(source, "b.txt", "contents")).Single()

      Assert.Equal("a.txt", item.NewFile.FileName)
      Assert.Equal(written, item.NewFile.SetLastWriteTime.Value)
    End Sub

    <Fact>
    Public Sub ValidateRefusesAMissingOrEmptyDatabase()
      Dim settings = PluginRun.Fresh(Name).Settings
      Dim plugin = PluginRun.Loaded(Name)
      ' With no database set, Validate returns Failed, not Error.
      Assert.Equal(ValidateResult.ValidateStatuses.Failed, plugin.Validate(Nothing).Status)

      settings.DatabaseFile = Path.Combine(TempFolder(), "none.fcd")
      ' A path to a file that does not exist is reported as unloadable.
      Assert.Contains("Couldn't seem to load", plugin.Validate(Nothing).Message)

      ' A JSON file with only a Name and no Items loads but counts as holding no files.
      settings.DatabaseFile = MakeFile(TempFolder(), "empty.fcd", "{""Name"":""x""}")
      Assert.Contains("didn't seem to contain any files", plugin.Validate(Nothing).Message)
    End Sub

  End Class

End Namespace
