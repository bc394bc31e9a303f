Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Xunit

Namespace MethodPlugins

  ''' <summary>
  ''' Method.FindReplace: regex rules tried on the old full path build the new folder and name
  ''' from |n captures.
  ''' </summary>
  Public Class MethodFindReplaceTests

    ''' <summary>
    ''' The plugin's name, used both to make fresh settings with PluginRun.Fresh and to get the
    ''' instance that processes files with PluginRun.Loaded.
    ''' </summary>
    Private Const Name As String = "Method.FindReplace"

    ''' <summary>
    ''' Adds one rule to the settings' rule list and returns it. The rule type lives in the plugin's
    ''' assembly, so it is made by name from the settings object's assembly and filled late-bound;
    ''' rules are tried in the order they are added.
    ''' </summary>
    Private Shared Function Rule(settings As Object, find As String, pathReplace As String, fileReplace As String, Optional enabled As Boolean = True) As Object
      Dim entry As Object = settings.GetType().Assembly.CreateInstance("Method.FindReplace.Types.FindReplace")
      entry.FileFindText = find
      entry.PathReplaceText = pathReplace
      entry.FileReplaceText = fileReplace
      entry.IsEnabled = enabled
      settings.FindReplaceEntries.Add(entry)
      Return entry
    End Function

    <Fact>
    Public Sub CapturesBuildTheNewFolderAndName()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      ' Worked example: "2024_sales.txt" gives |1 = "2024" and |2 = "sales", so the folder becomes
      ' "Reports\2024" and the name "sales.txt". "notes.txt" has no four digits and underscore, so
      ' it does not match.
      Rule(settings, "(\d{4})_(\w+)\.txt$", "Reports\|1", "|2.txt")

      ' The rule is put on the fresh settings before PluginRun.Loaded(Name) runs, and the items
      ' come back in the order the files are passed.
      Dim items = PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakeFile(source, "2024_sales.txt"), MakeFile(source, "notes.txt"))

      Assert.True(items(0).IsProcessed)
      Assert.Equal(Path.Combine(dest, "Reports", "2024", "sales.txt"), items(0).NewFile.DestinationPathAndFileName.Replace("\", "/"))
      Assert.False(items(1).IsProcessed)
    End Sub

    <Fact>
    Public Sub ATwoDigitCaptureIsNotTakenForCaptureOne()
      Dim source = TempFolder(), dest = TempFolder()
      ' With ten groups, "|10" must be read as group 10 ("j") and not as |1 followed by "0", which
      ' would give "a0". So "|10|1.txt" becomes "ja.txt", and the empty path template keeps the
      ' folder.
      Rule(PluginRun.Fresh(Name).Settings, "(a)(b)(c)(d)(e)(f)(g)(h)(i)(j)\.txt$", "", "|10|1.txt")

      Assert.Equal("ja.txt", PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakeFile(source, "abcdefghij.txt")).Single().NewFile.FileName)
    End Sub

    <Fact>
    Public Sub AnEmptyTemplateKeepsThatPartAndADisabledRuleIsSkipped()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      ' This disabled rule would match and rename the file to "renamed.jpg"; it is skipped, so the
      ' second rule decides.
      Rule(settings, "photo", "", "renamed.jpg", enabled:=False)
      ' "|1s" makes the folder "photos" from the capture "photo", and the empty file template
      ' keeps the name "photo.jpg".
      Rule(settings, "(photo)", "|1s", "")

      Dim item = PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakeFile(source, "photo.jpg")).Single()

      Assert.True(item.IsProcessed)
      Assert.Equal("photos", item.NewFile.Path)
      Assert.Equal("photo.jpg", item.NewFile.FileName)
    End Sub

    ''' <summary>
    ''' The first three cases leave Find blank, with a file template, a path template or nothing;
    ''' the last has an unclosed group that the regex parser refuses.
    ''' </summary>
    <Theory>
    <InlineData("", "", "|1.txt", "blank Find value but the File Replace")>
    <InlineData("", "|1", "", "blank Find value but the Path Replace")>
    <InlineData("", "", "", "blank Find and Replace values")>
    <InlineData("(unclosed", "x", "", "not valid")>
    Public Sub ValidateRefusesABadRule(find As String, pathReplace As String, fileReplace As String, message As String)
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.TestData = "C:\a\b.txt"
      Rule(settings, find, pathReplace, fileReplace)

      AssertValidateFails(Name, message)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheRulesAndSavesEdits()
      Dim settings = PluginRun.Fresh(Name).Settings
      Rule(settings, "a(\d)", "x", "y")
      Rule(settings, "b", "p", "q")
      UseHostedEditor(Name, settings, Sub(editor)
                                        Dim list = EditorControl(Of ListView)(editor, "lvwEntries")
                                        Assert.Equal(2, list.Items.Count)
                                        ' The text boxes show the second rule, and the edits below
                                        ' land in that rule, not the first.
                                        Assert.Equal("b", EditorControl(Of TextBox)(editor, "txtFile_Find").Text)
                                        Assert.Equal("p", EditorControl(Of TextBox)(editor, "txtPath_Replace").Text)

                                        EditorControl(Of TextBox)(editor, "txtFile_Replace").Text = "|0.txt"
                                        ' A list item's tick is its rule's enabled flag, so
                                        ' unticking the first item disables FindReplaceEntries(0)
                                        ' in the settings straight away.
                                        list.Items(0).Checked = False
                                        EditorControl(Of TextBox)(editor, "txtTestData").Text = "bob"

                                        Assert.Equal("|0.txt", settings.FindReplaceEntries(1).FileReplaceText)
                                        Assert.False(settings.FindReplaceEntries(0).IsEnabled)
                                        Assert.Equal("bob", settings.TestData)
                                        Assert.True(editor.IsModified)
                                      End Sub)
    End Sub

    <Fact>
    Public Sub TheEditorListsADisabledRuleUnticked()
      Dim settings = PluginRun.Fresh(Name).Settings
      Rule(settings, "a", "x", "y", enabled:=False)
      UseHostedEditor(Name, settings, Sub(editor) Assert.False(EditorControl(Of ListView)(editor, "lvwEntries").Items.Cast(Of ListViewItem).Single().Checked))
    End Sub

    <Fact>
    Public Sub TheEditorSavesTheRuleListToAnFfrFileAndLoadsItBack()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      Rule(settings, "(\d+)\.log$", "Logs\|1", "")
      ' Inside the callback the list has been saved, cleared and loaded back; the path template
      ' survives with its backslash and "|1".
      SaveClearAndLoadRuleList(Name, settings, Sub(editor)
                                                 Assert.Equal(1, EditorControl(Of ListView)(editor, "lvwEntries").Items.Count)
                                                 Assert.Equal("Logs\|1", settings.FindReplaceEntries(0).PathReplaceText)
                                               End Sub)
      ' After reloading, "app42.log" gives |1 = "42", so the folder is "Logs\42".
      Dim item = PluginRun.Process(PluginRun.Loaded(Name), dest, source, MakeFile(source, "app42.log")).Single()
      Assert.Equal("Logs\42", item.NewFile.Path)
    End Sub

  End Class

End Namespace
