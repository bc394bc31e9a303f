Imports System.IO
Imports FS.Plugins
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.Classification: a file goes to the first enabled folder (depth first) whose rule
  ''' matches the rule's field of its path; Disallow rules veto a folder; a content rule reads the
  ''' file and its captures ($1, $name, $last) rename the folder and the file.
  ''' </summary>
  Public Class ClassificationTests
    Inherits SourceFolderTests

    ''' <summary>
    ''' xUnit creates a new instance of the test class for each test, so every test gets its own
    ''' loaded plugin, settings object and folder tree.
    ''' </summary>
    Private ReadOnly _plugin As Interfaces.IPlugin = PluginRun.Loaded("Method.Classification")
    ''' <summary>
    ''' The settings type lives in the plugin assembly, so it is created by reflection from the
    ''' loaded plugin's current settings type; every folder and rule below is added to this object,
    ''' which Initialised then hands to the plugin.
    ''' </summary>
    Private ReadOnly _settings As Object = Activator.CreateInstance(_plugin.Settings.GetType)
    ''' <summary>
    ''' Every test hangs its folders under this one top-level folder. The expected paths such as
    ''' "Images" or "Documents\Text" leave out its name, so the root contributes nothing to a file's
    ''' path.
    ''' </summary>
    Private ReadOnly _root As Object = NewFolder("<Root Destination>", Nothing)

    ''' <summary>Gives the plugin the tree built here, as the Methods window does after the editor closed.</summary>
    Private Function Initialised() As Interfaces.IPlugin
      ' Setting the container's Settings and passing the same object to Initialize keeps both
      ' pointing at _settings. Each call re-initialises the same plugin with the tree as it is
      ' now, so a second call sees rules added after the first.
      Dim container = TestApp.Plugin("Method.Classification")
      container.Settings = _settings
      _plugin.Initialize(TestApp.Instance, TestApp.Instance.PluginHost, container, _settings, Nothing)
      Return _plugin
    End Function

    Private Function NewFolder(name As String, parent As Object) As Object
      ' The Folder class is looked up by name in the plugin assembly and built with its name as
      ' the only constructor argument; the late-bound Object lets the tests use Folders, Items and
      ' IsEnabled without a compile-time reference.
      Dim folder As Object = Activator.CreateInstance(_plugin.GetType.Assembly.GetType("Method.Classification.Folder"), name)
      ' A parent of Nothing makes a top-level folder in the settings; otherwise the folder is
      ' nested, and nesting order is what the depth-first search walks.
      If parent Is Nothing Then _settings.Folders.Add(folder) Else parent.Folders.Add(folder)
      Return folder
    End Function

    ''' <summary>A rule as the editor adds it; field 4 is Extension, 3 Filename.</summary>
    Private Function AddRule(folder As Object, name As String, regEx As String, Optional field As Integer = 4) As Object
      Dim itemType As Type = _plugin.GetType.Assembly.GetType("Method.Classification.Item")
      ' Fields is an enum nested in Item, and Enum.ToObject turns the plain integer into that enum
      ' type so the constructor receives the right argument type.
      Dim rule As Object = Activator.CreateInstance(itemType, name, regEx, [Enum].ToObject(itemType.GetNestedType("Fields"), field))
      folder.Items.Add(rule)
      Return rule
    End Function

    Private Function MakeFile(name As String, Optional content As String = "x") As String
      ' Files are written into the base class's source folder, each with a small text body unless
      ' content is given.
      Dim file As String = Path.Combine(_source, name)
      System.IO.File.WriteAllText(file, content)
      Return file
    End Function

    ''' <summary>
    ''' Initialises the plugin with the current tree, then runs the base class's Run; items come
    ''' back in the order of the files, which the assertions index by position.
    ''' </summary>
    Private Overloads Function Run(ParamArray files As String()) As List(Of Item)
      Return Run(Initialised(), files)
    End Function

    <Fact>
    Public Sub FilesGoToTheFolderPathOfTheirFirstMatchingRule()
      AddRule(NewFolder("Images", _root), "Pictures", "\.(jpg|png)$")
      Dim documents = NewFolder("Documents", _root)
      AddRule(NewFolder("Text", documents), "Plain", "\.txt$")
      ' "photo.JPG" must match "\.(jpg|png)$" to reach Images, so rule matching ignores case.
      ' "notes.txt" lands in the nested Documents\Text. "data.bin" matches no rule and stays
      ' unprocessed.
      Dim items = Run(MakeFile("photo.JPG"), MakeFile("notes.txt"), MakeFile("data.bin"))

      Assert.Equal("Images", items(0).NewFile.Path)
      Assert.Equal(Path.Combine("Documents", "Text"), items(1).NewFile.Path)
      Assert.True(items(1).IsProcessed)
      Assert.False(items(2).IsProcessed)
    End Sub

    <Fact>
    Public Sub TheFieldDisallowRulesAndDisabledFoldersDecideTheFolder()
      Dim invoices = NewFolder("Invoices", _root)
      AddRule(invoices, "Invoice", "^invoice", 3)
      ' MatchType 1 turns the rule into a Disallow. "invoice draft.pdf" matches "^invoice" but
      ' also "draft", so Invoices is vetoed and the file falls through to the next folder, while
      ' "Invoice 12.pdf" (capital I) is still accepted.
      AddRule(invoices, "Not drafts", "draft", 3).MatchType = 1 ' Disallow
      Dim off = NewFolder("Off", _root)
      ' Disabling Off stops its own ".*" rule from catching anything, yet its child Rest is still
      ' searched. Both the draft and "report.pdf" therefore end up in Off\Rest.
      off.IsEnabled = False
      AddRule(off, "Everything", ".*")
      AddRule(NewFolder("Rest", off), "Pdf", "\.pdf$")
      Dim items = Run(MakeFile("Invoice 12.pdf"), MakeFile("invoice draft.pdf"), MakeFile("report.pdf"))

      Assert.Equal("Invoices", items(0).NewFile.Path)
      Assert.Equal(Path.Combine("Off", "Rest"), items(1).NewFile.Path)
      Assert.Equal(Path.Combine("Off", "Rest"), items(2).NewFile.Path)
    End Sub

    <Fact>
    Public Sub AContentRuleNamesTheFolderAndTheFileFromItsCaptures()
      Dim rule = AddRule(NewFolder("Version $1", _root), "Readme", "\.txt$")
      ' The filename rule picks a.txt, and then its content is searched. "Ver 12.3" gives $1 =
      ' "12" and minor = "3", so the folder becomes "Version 12".
      rule.ContentText = "Ver (\d+)\.(?<minor>\d+)"
      ' $last resolves to the last capture, which here is minor, so the name becomes
      ' "readme-3-3.txt".
      rule.NewFilename = "readme-$minor-$last.txt"
      ' b.txt passes the filename rule but its content has no match, so the content pattern is a
      ' requirement and the file stays unprocessed.
      Dim items = Run(MakeFile("a.txt", "Product" & vbLf & "Ver 12.3" & vbLf), MakeFile("b.txt", "no version here"))

      Assert.Equal("Version 12", items(0).NewFile.Path)
      Assert.Equal("readme-3-3.txt", items(0).NewFile.FileName)
      Assert.False(items(1).IsProcessed)
    End Sub

    <Theory>
    <InlineData(1, True)>
    <InlineData(0, False)>
    Public Sub ABinaryContentRuleReadsEachByteAsACharacter(readType As Integer, matched As Boolean)
      Dim rule = AddRule(NewFolder("Jpeg", _root), "Any", ".*")
      rule.ContentText = "^\xFF\xD8\xFF"
      ' With ContentReadType 1, each byte becomes one character, so "^\xFF\xD8\xFF" matches the
      ' first three bytes written below. With 0, the same bytes do not match.
      rule.ContentReadType = readType
      Dim file As String = Path.Combine(_source, "image.dat")
      System.IO.File.WriteAllBytes(file, {&HFF, &HD8, &HFF, &HE0, 0, 16, 74, 70, 73, 70})

      Assert.Equal(matched, Run(file).Single.IsProcessed)
    End Sub

    <Fact>
    Public Sub AnEmptyTreeOrABadPatternIsAnError()
      ' The tree holds only the empty root, with no rules at all, and that alone is an Error.
      Assert.Equal(ValidateResult.ValidateStatuses.Error, Initialised().Validate(Nothing).Status)

      ' "(unclosed" cannot compile as a regular expression, and Validate reports it as an Error
      ' with that message.
      AddRule(NewFolder("Broken", _root), "Bad", "(unclosed")
      Dim result = Initialised().Validate(Nothing)
      Assert.Equal(ValidateResult.ValidateStatuses.Error, result.Status)
      Assert.Contains("regular expression does not appear to be valid", result.Message)
    End Sub

    <Fact>
    Public Sub TheTreeSurvivesTheProfilesSaveAndLoad()
      Dim rule = AddRule(NewFolder("Version $1", _root), "Readme", "\.txt$")
      AddRule(NewFolder("Docs", NewFolder("Software", _root)), "Pdf", "\.pdf$")
      rule.ContentText = "Ver (\d+)"
      Dim profile As New Profile("Saved", _source)
      profile.Methods.Add(New ProfileMethodData With {.Method = TestApp.Plugin("Method.Classification"), .MethodSettings = _settings})
      ' Save returns a tuple whose first item reports success.
      Assert.True(profile.Save(_source).Item1)

      ' Read back as the program reads a profile's method settings.
      Dim loaded = DirectCast(Profile.Load(profile.FileName).Methods.Single.MethodSettings, Newtonsoft.Json.Linq.JObject).ToObject(_settings.GetType)
      ' The loaded settings replace _settings for this run, so the results below prove that the
      ' nested Software\Docs folder and the content rule "Ver (\d+)" survived the round trip ("Ver
      ' 7" gives "Version 7").
      Dim container = TestApp.Plugin("Method.Classification")
      container.Settings = loaded
      _plugin.Initialize(TestApp.Instance, TestApp.Instance.PluginHost, container, loaded, Nothing)
      Dim items = Run(_plugin, MakeFile("readme.txt", "Ver 7"), MakeFile("manual.pdf"))

      Assert.Equal("Version 7", items(0).NewFile.Path)
      Assert.Equal(Path.Combine("Software", "Docs"), items(1).NewFile.Path)
    End Sub

    <Fact>
    Public Sub TheEditorsAllPresetIsSavedOnCloseAndUsedByTheNextRun()
      ' The editor form type is found by name in the plugin assembly.
      Dim editorType As Type = _plugin.GetType.Assembly.GetType("Method.Classification.Forms.ClassificationEditor")
      Initialised()
      ' The editor window is opened on the program's UI thread, as its settings editor opens it.
      TestApp.OnUi(Sub()
                     ' The editor is built on _settings itself. Clicking the non-public All preset
                     ' and then closing the window is expected to leave the preset tree in that
                     ' object.
                     Using editor As Form = DirectCast(Activator.CreateInstance(editorType, _settings), Form)
                       editor.Show()
                       Dim presetAll = DirectCast(editorType.GetProperty("tbrFolders_Presets_All", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(editor), ToolStripItem)
                       presetAll.PerformClick()
                       editor.Close()
                     End Using
                   End Sub)

      ' Run re-initialises with the same _settings, so the preset tree picks these folders: png
      ' goes to Media\Graphics\Bitmap, mp3 to Media\Audio and xlsx to Common\Spreadsheets.
      Dim items = Run(MakeFile("holiday.png"), MakeFile("song.mp3"), MakeFile("budget.xlsx"))
      Assert.Equal(Path.Combine("Media", "Graphics", "Bitmap"), items(0).NewFile.Path)
      Assert.Equal(Path.Combine("Media", "Audio"), items(1).NewFile.Path)
      Assert.Equal(Path.Combine("Common", "Spreadsheets"), items(2).NewFile.Path)
    End Sub

  End Class

End Namespace
