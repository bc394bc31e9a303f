Imports System.IO
Imports FS.Main
Imports FS.Plugins
Imports Xunit

''' <summary>
''' The Source Item Editor, opened from the Edit button of the source items list: rules, limits and
''' the preview, saved with the profile.
''' </summary>
Public Class SourceItemEditorTests
  Inherits TestWithTempFolder

  ''' <summary>The source item the test added (the test's folder, with keep.txt and drop.log).</summary>
  Private _item As SourceItem

  ''' <summary>
  ''' Each test gets two files in its own folder so a rule can be seen to keep one and drop the
  ''' other: keep.txt matches the "\.txt$" rules used below and drop.log does not.
  ''' </summary>
  Public Sub New()
    File.WriteAllText(Path.Combine(_folder, "keep.txt"), "a")
    File.WriteAllText(Path.Combine(_folder, "drop.log"), "b")
  End Sub

  ''' <summary>Adds the folder as a source item, selects it in the main window's list and presses Edit.</summary>
  Private Function EditSourceItem() As FS.Main.Forms.SourceItemEditor
    ' Starts the shared test application before any of Core, Common or the main window is used.
    TestApp.Instance()
    Dim added As SourceItem = Nothing
    ' Profile and list view changes are made on the UI thread; the item is captured into a local
    ' and only stored in _item once the lambda has run.
    TestApp.OnUi(Sub()
                   Assert.True(Core.Profiles.AddSourceItem(_folder, True))
                   ' The asserts rely on AddSourceItem appending, so the new item is the last one
                   ' in the active profile.
                   added = Core.Profiles.Active.SourceItems.Last()
                   Core.Profiles.DisplaySourceItems(Common.Forms.Main.lvwSourceItems_List)
                   For Each li As ListViewItem In Common.Forms.Main.lvwSourceItems_List.Items
                     ' Rows are matched by reference on their Tag, so only the row of the new item
                     ' is selected and Edit opens that one.
                     li.Selected = li.Tag Is added
                   Next
                 End Sub)
    _item = added
    ' Opened returns the editor form that the Edit click brings up.
    Return Screens.Opened(Of FS.Main.Forms.SourceItemEditor)(Sub() Common.Forms.Main.tbrSourceItems_Edit.PerformClick())
  End Function

  ''' <summary>Removes the test's source item from the profile, then the folder.</summary>
  Public Overrides Sub Dispose()
    ' _item is Nothing when a test failed before EditSourceItem stored it, and then there is
    ' nothing to remove.
    If _item IsNot Nothing Then
      TestApp.OnUi(Sub()
                     Core.Profiles.Active.SourceItems.Remove(_item)
                     Core.Profiles.DisplaySourceItems(Common.Forms.Main.lvwSourceItems_List)
                     ' The profile is saved so its file no longer lists the folder before the base
                     ' class deletes it.
                     Core.Profiles.Save()
                   End Sub)
    End If
    MyBase.Dispose()
  End Sub

  ''' <summary>The texts of the preview tree: the folder, its files and subfolders, and theirs.</summary>
  Private Shared Function PreviewTexts(editor As FS.Main.Forms.SourceItemEditor) As List(Of String)
    ' Only three levels are collected: the roots, their children and the children of those; deeper
    ' nodes are not listed.
    Dim preview As New List(Of String)
    For Each root As TreeNode In editor.tvwPreview_Files.Nodes
      preview.Add(root.Text)
      For Each n As TreeNode In root.Nodes
        preview.Add(n.Text)
        For Each f As TreeNode In n.Nodes
          preview.Add(f.Text)
        Next
      Next
    Next
    Return preview
  End Function

  <Fact>
  Public Sub ARuleAddedInTheEditorIsSavedWithTheProfileAndFiltersThePreview()
    Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem()
    Dim preview As List(Of String) = Nothing
    TestApp.OnUi(Sub()
                   ' Add creates a new rule, and the radio button and regex box set next apply to
                   ' that rule.
                   editor.tbrSearch_List_Add.PerformClick()
                   ' The Search option is stored as the Allow pattern type, as the assert on
                   ' PatternType shows.
                   editor.radSearchRules_Type_Search.Checked = True
                   editor.txtSearchRules_Regex.Text = "\.txt$"
                   editor.numAdvancedSettings_Options_MaximumFolderDepth.Value = 3
                   ' The preview is rebuilt so that it reflects the rule just typed.
                   Screens.ClickLink(editor.lnkPreview_Refresh)
                   preview = PreviewTexts(editor)
                   ' Button1 of the footer closes the editor; the asserts below rely on it having
                   ' written the edits into _item.
                   editor.graFooter.Button1.PerformClick()
                 End Sub)
    Screens.Settle()

    Assert.Contains(preview, Function(t) t.EndsWith("keep.txt"))
    Assert.DoesNotContain(preview, Function(t) t.EndsWith("drop.log"))
    Dim rule As RegexPattern = Assert.Single(_item.RegexPatterns)
    Assert.Equal("\.txt$", rule.Pattern)
    Assert.Equal(RegexPattern.RegexPatternTypes.Allow, rule.PatternType)
    Assert.Equal(3, _item.MaximumFolderDepth)
    Dim saved As String = File.ReadAllText(Core.Profiles.Active.FileName)
    ' The profile file holds the pattern with its backslash escaped, so the saved text contains
    ' "\\.txt$" rather than "\.txt$".
    Assert.Contains("\\.txt$", saved)
  End Sub

  <Fact>
  Public Sub AnIgnoreRuleLeavesOutTheMatchingFilesInThePreview()
    Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem()
    Dim preview As String = Nothing
    TestApp.OnUi(Sub()
                   editor.tbrSearch_List_Add.PerformClick()
                   editor.radSearchRules_Type_Ignore.Checked = True
                   editor.txtSearchRules_Regex.Text = "\.txt$"
                   ' Immediate rules: the first rule that matches a file decides, so an ignore
                   ' rule is followed by a rule that lets the rest through.
                   editor.tbrSearch_List_Add.PerformClick()
                   editor.radSearchRules_Type_Search.Checked = True
                   editor.txtSearchRules_Regex.Text = ".*"
                   Screens.ClickLink(editor.lnkPreview_Refresh)
                   ' The texts are joined with "|" so the asserts can check for substrings in one
                   ' string.
                   preview = String.Join("|", PreviewTexts(editor))
                   editor.graFooter.Button1.PerformClick()
                 End Sub)
    Screens.Settle()

    Assert.Contains("drop.log", preview)
    Assert.DoesNotContain("keep.txt", preview)
    ' Rules keep the order they were added in: the Ignore rule first, then the Allow rule.
    Assert.Equal({RegexPattern.RegexPatternTypes.Ignore, RegexPattern.RegexPatternTypes.Allow}, _item.RegexPatterns.Select(Function(r) r.PatternType).ToArray())
  End Sub

  <Fact>
  Public Sub ThePreviewShowsEachSubfolderOnceAndFollowsTheIncludeSubFoldersBox()
    ' FullName is kept because the subfolder's node in the preview is found by comparing its text
    ' with the full path.
    Dim subFolder As String = Directory.CreateDirectory(Path.Combine(_folder, "sub")).FullName
    File.WriteAllText(Path.Combine(subFolder, "b.txt"), "b")
    File.WriteAllText(Path.Combine(subFolder, "c.txt"), "c")
    Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem()
    Dim inSubFolder As String() = Nothing
    Dim topOnly As List(Of String) = Nothing
    TestApp.OnUi(Sub()
                   editor.tbrSearch_List_Add.PerformClick()
                   editor.radSearchRules_Type_Search.Checked = True
                   editor.txtSearchRules_Regex.Text = "\.txt$"
                   Screens.ClickLink(editor.lnkPreview_Refresh)
                   ' Takes the nodes under the first root whose text is the subfolder path and
                   ' flattens their children; if the subfolder were listed twice its files would
                   ' appear twice and the equality below would fail.
                   inSubFolder = editor.tvwPreview_Files.Nodes(0).Nodes.Cast(Of TreeNode)().Where(Function(n) n.Text = subFolder).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)()).Select(Function(n) n.Text).ToArray()
                   ' With subfolders switched off, the refresh below should list only the
                   ' top-level files.
                   editor.chkAdvancedSettings_General_IncludeSubFolders.Checked = False
                   Screens.ClickLink(editor.lnkPreview_Refresh)
                   topOnly = PreviewTexts(editor)
                   editor.graFooter.Button1.PerformClick()
                 End Sub)
    Screens.Settle()

    ' Each node text is compared from after its first space, and sorted, so the order of the files
    ' does not matter.
    Assert.Equal({"b.txt", "c.txt"}, inSubFolder.Select(Function(t) t.Substring(t.IndexOf(" ") + 1)).OrderBy(Function(t) t).ToArray())
    Assert.Contains(topOnly, Function(t) t.EndsWith("keep.txt"))
    Assert.DoesNotContain(topOnly, Function(t) t.EndsWith("b.txt"))
  End Sub

  <Fact>
  Public Sub TheRegexButtonOpensTheRegexTesterOnTheRuleAndOkWritesItBack()
    Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem()
    TestApp.OnUi(Sub()
                   editor.tbrSearch_List_Add.PerformClick()
                   editor.txtSearchRules_Regex.Text = "abc"
                 End Sub)
    ' The tester is opened on the rule's regex box, so it starts with "abc" and writes back into
    ' that box.
    Dim tester As FS.Main.Forms.RegexTester = Screens.Opened(Of FS.Main.Forms.RegexTester)(Sub() Common.Forms.ShowRegexTester(editor.txtSearchRules_Regex))
    Dim shown As String = Nothing
    TestApp.OnUi(Sub()
                   shown = tester.rtbRegex.Text
                   tester.rtbRegex.Text = "^keep\..+$"
                   ' Button2 of the tester's footer writes its expression back into the editor's
                   ' regex box.
                   tester.graFooter.Button2.PerformClick()
                 End Sub)
    Screens.Settle()
    ' The editor is closed with Button1 only after the tester has closed, so the written-back text
    ' reaches _item.
    TestApp.OnUi(Sub() editor.graFooter.Button1.PerformClick())
    Screens.Settle()

    Assert.Equal("abc", shown)
    Assert.Equal("^keep\..+$", Assert.Single(_item.RegexPatterns).Pattern)
  End Sub

  <Fact>
  Public Sub TheRulesAreExportedToAFileAndImportedBackSkippingTheRulesStillListed()
    Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem()
    Dim rules As String = Path.Combine(_folder, "rules.sir")
    TestApp.OnUi(Sub()
                   editor.tbrSearch_List_Add.PerformClick()
                   editor.txtSearchRules_Regex.Text = "\.txt$"
                   editor.tbrSearch_List_Add.PerformClick()
                   editor.radSearchRules_Type_Ignore.Checked = True
                   editor.txtSearchRules_Regex.Text = "\.log$"
                   ' Both rules are exported while both are listed.
                   PluginsA.ClickAnsweringDialogs(editor.tbrSearch_List_Menu_Export, rules)
                 End Sub)
    Dim exported As String = File.ReadAllText(rules)
    TestApp.OnUi(Sub()
                   ' The second rule is still selected: it goes, the first stays listed.
                   editor.tbrSearch_List_Remove.PerformClick()
                   PluginsA.ClickAnsweringDialogs(editor.tbrSearch_List_Menu_Import, rules)
                   editor.graFooter.Button1.PerformClick()
                 End Sub)
    Screens.Settle()

    Assert.Contains("\\.txt$", exported)
    Assert.Contains("\\.log$", exported)
    ' Two rules, not three: the \.txt$ rule is not imported again, and the \.log$ rule comes back
    ' after it.
    Assert.Equal({"\.txt$", "\.log$"}, _item.RegexPatterns.Select(Function(r) r.Pattern).ToArray())
    Assert.Equal({RegexPattern.RegexPatternTypes.Allow, RegexPattern.RegexPatternTypes.Ignore}, _item.RegexPatterns.Select(Function(r) r.PatternType).ToArray())
  End Sub

  <Fact>
  Public Sub TheRegexTesterSavesItsExpressionToAFileAndLoadsItBack()
    Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem()
    Dim saved As String = Path.Combine(_folder, "expression.txt")
    TestApp.OnUi(Sub() editor.tbrSearch_List_Add.PerformClick())
    Dim tester As FS.Main.Forms.RegexTester = Screens.Opened(Of FS.Main.Forms.RegexTester)(Sub() Common.Forms.ShowRegexTester(editor.txtSearchRules_Regex))
    Dim written As String = Nothing
    TestApp.OnUi(Sub()
                   tester.rtbRegex.Text = "^keep\..+$"
                   ' The file written here is checked further down against the expression typed
                   ' before the save.
                   PluginsA.ClickAnsweringDialogs(tester.tbrMain_Test_SaveRegEx, saved)
                   written = File.ReadAllText(saved)
                   ' The box is changed so that the load below can be seen to restore the saved
                   ' expression.
                   tester.rtbRegex.Text = "changed"
                   PluginsA.ClickAnsweringDialogs(tester.tbrMain_Test_LoadRegEx, saved)
                   tester.graFooter.Button2.PerformClick()
                 End Sub)
    Screens.Settle()
    TestApp.OnUi(Sub() editor.graFooter.Button1.PerformClick())
    Screens.Settle()

    Assert.Equal("^keep\..+$", written)
    ' Only the expression loaded from the file reaches the rule, not the "changed" text.
    Assert.Equal("^keep\..+$", Assert.Single(_item.RegexPatterns).Pattern)
  End Sub

End Class
