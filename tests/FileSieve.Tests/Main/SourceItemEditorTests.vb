Imports System.IO
Imports FS.Main
Imports FS.Plugins
Imports Xunit

''' <summary>
''' The Source Item Editor, opened from the Edit button of the source items list: rules, limits and
''' the preview, saved with the profile.
''' </summary>
Public Class SourceItemEditorTests

  Private Shared Function NewSourceFolder() As String
    Dim folder As String = Path.Combine(Path.GetTempPath(), "fs-sie-" & Guid.NewGuid().ToString("N"))
    Directory.CreateDirectory(folder)
    File.WriteAllText(Path.Combine(folder, "keep.txt"), "a")
    File.WriteAllText(Path.Combine(folder, "drop.log"), "b")
    Return folder
  End Function

  ''' <summary>Adds the folder as a source item, selects it in the main window's list and presses Edit.</summary>
  Private Shared Function EditSourceItem(folder As String, ByRef item As SourceItem) As FS.Main.Forms.SourceItemEditor
    Dim added As SourceItem = Nothing
    TestApp.OnUi(Sub()
                   Assert.True(Core.Profiles.AddSourceItem(folder, True))
                   added = Core.Profiles.Active.SourceItems.Last()
                   Core.Profiles.DisplaySourceItems(Common.Forms.Main.lvwSourceItems_List)
                   For Each li As ListViewItem In Common.Forms.Main.lvwSourceItems_List.Items
                     li.Selected = li.Tag Is added
                   Next
                 End Sub)
    item = added
    Return Screens.Opened(Of FS.Main.Forms.SourceItemEditor)(Sub() Common.Forms.Main.tbrSourceItems_Edit.PerformClick())
  End Function

  Private Shared Sub RemoveSourceItem(item As SourceItem, folder As String)
    TestApp.OnUi(Sub()
                   Core.Profiles.Active.SourceItems.Remove(item)
                   Core.Profiles.DisplaySourceItems(Common.Forms.Main.lvwSourceItems_List)
                   Core.Profiles.Save()
                 End Sub)
    Directory.Delete(folder, True)
  End Sub

  <Fact>
  Public Sub ARuleAddedInTheEditorIsSavedWithTheProfileAndFiltersThePreview()
    TestApp.Instance()
    Dim folder As String = NewSourceFolder()
    Dim item As SourceItem = Nothing
    Try
      Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem(folder, item)
      Dim preview As New List(Of String)
      TestApp.OnUi(Sub()
                     editor.tbrSearch_List_Add.PerformClick()
                     editor.radSearchRules_Type_Search.Checked = True
                     editor.txtSearchRules_Regex.Text = "\.txt$"
                     editor.numAdvancedSettings_Options_MaximumFolderDepth.Value = 3
                     Screens.ClickLink(editor.lnkPreview_Refresh)
                     For Each root As TreeNode In editor.tvwPreview_Files.Nodes
                       preview.Add(root.Text)
                       For Each n As TreeNode In root.Nodes
                         preview.Add(n.Text)
                         For Each f As TreeNode In n.Nodes
                           preview.Add(f.Text)
                         Next
                       Next
                     Next
                     editor.graFooter.Button1.PerformClick()
                   End Sub)
      Screens.Settle()

      Assert.Contains(preview, Function(t) t.EndsWith("keep.txt"))
      Assert.DoesNotContain(preview, Function(t) t.EndsWith("drop.log"))
      Dim rule As RegexPattern = Assert.Single(item.RegexPatterns)
      Assert.Equal("\.txt$", rule.Pattern)
      Assert.Equal(RegexPattern.RegexPatternTypes.Allow, rule.PatternType)
      Assert.Equal(3, item.MaximumFolderDepth)
      Dim saved As String = File.ReadAllText(Core.Profiles.Active.FileName)
      Assert.Contains("\\.txt$", saved)
    Finally
      If item IsNot Nothing Then RemoveSourceItem(item, folder)
    End Try
  End Sub

  <Fact>
  Public Sub AnIgnoreRuleLeavesOutTheMatchingFilesInThePreview()
    TestApp.Instance()
    Dim folder As String = NewSourceFolder()
    Dim item As SourceItem = Nothing
    Try
      Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem(folder, item)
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
                     preview = String.Join("|", editor.tvwPreview_Files.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode).Concat(n.Nodes.Cast(Of TreeNode).SelectMany(Function(c) c.Nodes.Cast(Of TreeNode)))).Select(Function(n) n.Text))
                     editor.graFooter.Button1.PerformClick()
                   End Sub)
      Screens.Settle()

      Assert.Contains("drop.log", preview)
      Assert.DoesNotContain("keep.txt", preview)
      Assert.Equal({RegexPattern.RegexPatternTypes.Ignore, RegexPattern.RegexPatternTypes.Allow}, item.RegexPatterns.Select(Function(r) r.PatternType).ToArray())
    Finally
      If item IsNot Nothing Then RemoveSourceItem(item, folder)
    End Try
  End Sub

  <Fact>
  Public Sub TheRegexButtonOpensTheRegexTesterOnTheRuleAndOkWritesItBack()
    TestApp.Instance()
    Dim folder As String = NewSourceFolder()
    Dim item As SourceItem = Nothing
    Try
      Dim editor As FS.Main.Forms.SourceItemEditor = EditSourceItem(folder, item)
      TestApp.OnUi(Sub()
                     editor.tbrSearch_List_Add.PerformClick()
                     editor.txtSearchRules_Regex.Text = "abc"
                   End Sub)
      Dim tester As FS.Main.Forms.RegexTester = Screens.Opened(Of FS.Main.Forms.RegexTester)(Sub() Common.Forms.ShowRegexTester(editor.txtSearchRules_Regex))
      Dim shown As String = Nothing
      TestApp.OnUi(Sub()
                     shown = tester.rtbRegex.Text
                     tester.rtbRegex.Text = "^keep\..+$"
                     tester.graFooter.Button2.PerformClick()
                   End Sub)
      Screens.Settle()
      TestApp.OnUi(Sub() editor.graFooter.Button1.PerformClick())
      Screens.Settle()

      Assert.Equal("abc", shown)
      Assert.Equal("^keep\..+$", Assert.Single(item.RegexPatterns).Pattern)
    Finally
      If item IsNot Nothing Then RemoveSourceItem(item, folder)
    End Try
  End Sub

End Class
