Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Xunit

Namespace ModifierPlugins

  ''' <summary>
  ''' Modifier.FindReplace: ordered regex find/replace rules on the new path or file name of the
  ''' items the Method processed.
  ''' </summary>
  Public Class ModifierFindReplaceTests

    Private Const Name As String = "Modifier.FindReplace"

    ''' <summary>
    ''' Adds one rule to the settings' list, made by name from the settings' assembly and filled
    ''' late-bound. The field is set by enum member name. Asking for case sensitivity replaces the
    ''' options with Singleline alone, which drops the ignore-case option the defaults carry.
    ''' </summary>
    Private Shared Function Rule(settings As Object, find As String, replace As String, Optional field As String = "FileName", Optional ignoreCase As Boolean = True) As Object
      Dim entry As Object = settings.GetType().Assembly.CreateInstance("Modifier.FindReplace.Types.FindReplace")
      entry.Find = find
      entry.Replace = replace
      entry.Field = EnumMember(entry.Field, field)
      If Not ignoreCase Then entry.FindRegExOptions = RegexOptions.Singleline
      settings.FindReplaceEntries.Add(entry)
      Return entry
    End Function

    <Fact>
    Public Sub RulesRewriteTheNewNameAndPathInOrder()
      Dim settings = PluginRun.Fresh(Name).Settings
      Rule(settings, "_", " ")
      Rule(settings, "draft (\d+)", "final $1")
      ' Worked example: the first rule turns "report_draft_2.txt" into "report draft 2.txt", which
      ' the second rule needs in order to match "draft 2" and give "report final 2.txt". The third
      ' rule works on the path and turns "txt" into "Documents".
      Rule(settings, "^txt$", "Documents", field:="Path")

      ' The method leaves the extensionless "draft_9" unprocessed, so no rule touches it.
      Dim item = ModifiedBesideASkippedFile(Name, "report_draft_2.txt", "draft_9")

      Assert.Equal("report final 2.txt", item.NewFile.FileName)
      Assert.Equal("Documents", item.NewFile.Path)
    End Sub

    <Theory>
    <InlineData(True, "x.txt")>
    <InlineData(False, "ABC.txt")>
    Public Sub EachRuleDecidesWhetherCaseIsIgnored(ignoreCase As Boolean, expected As String)
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      ' "ABC.txt" matches "abc" only when case is ignored.
      Rule(settings, "abc", "x", ignoreCase:=ignoreCase)

      Dim item = MethodThenModifier(Name, dest, source, {MakeFile(source, "ABC.txt")}).Single()

      Assert.Equal(expected, item.NewFile.FileName)
    End Sub

    <Theory>
    <InlineData("", "blank Find value")>
    <InlineData("([a-", "not valid")>
    Public Sub ValidateRefusesABlankOrInvalidFind(find As String, message As String)
      Dim settings = PluginRun.Fresh(Name).Settings
      Rule(settings, find, "x")

      AssertValidateFails(Name, message)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheRulesAndSavesEdits()
      Dim settings = PluginRun.Fresh(Name).Settings
      Rule(settings, "a", "b")
      Rule(settings, "\.TXT$", ".txt", field:="Path", ignoreCase:=False)
      settings.TestData = "C:\in\Notes.TXT"
      UseHostedEditor(Name, settings, Sub(editor)
                                        Assert.Equal(2, EditorControl(Of ListView)(editor, "lvwEntries").Items.Count)
                                        ' The text boxes show the second rule, and the edits below
                                        ' go to FindReplaceEntries(1).
                                        Assert.Equal("\.TXT$", EditorControl(Of TextBox)(editor, "txtProperties_Find").Text)
                                        Assert.Equal("Path", EditorControl(Of ComboBox)(editor, "cboProperties_Field").Text)
                                        Assert.False(EditorControl(Of CheckBox)(editor, "chkProperties_CaseInsensitive").Checked)

                                        ' The Field combo is set by its item data, the enum
                                        ' member, rather than by index.
                                        EditorControl(Of FW.Forms.Controls.ComboBoxEx)(editor, "cboProperties_Field").SelectItemByData(EnumMember(settings.FindReplaceEntries(1).Field, "FileName"))
                                        EditorControl(Of TextBox)(editor, "txtProperties_Replace").Text = ".text"
                                        EditorControl(Of CheckBox)(editor, "chkProperties_CaseInsensitive").Checked = True

                                        Assert.Equal("FileName", settings.FindReplaceEntries(1).Field.ToString)
                                        Assert.Equal(".text", settings.FindReplaceEntries(1).Replace)
                                        Assert.True(CType(settings.FindReplaceEntries(1).FindRegExOptions, RegexOptions).HasFlag(RegexOptions.IgnoreCase))
                                        ' Worked example: the rule now works on the name with case
                                        ' ignored, so "Notes.TXT" from the test data becomes
                                        ' "Notes.text". The first rule finds no "a" there.
                                        Assert.EndsWith("Notes.text", EditorControl(Of Label)(editor, "txtProperties_Result").Text)
                                        Assert.True(editor.IsModified)
                                      End Sub)
    End Sub

    <Fact>
    Public Sub TheEditorSavesTheRuleListToAnFfrFileAndLoadsItBack()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      Rule(settings, "\s+", "-")
      ' The callback runs once the list has been saved, cleared and loaded back; the single rule
      ' is back in the list.
      SaveClearAndLoadRuleList(Name, settings, Sub(editor) Assert.Equal("\s+", EditorControl(Of ListView)(editor, "lvwEntries").Items(0).Text))
      Dim item = MethodThenModifier(Name, dest, source, {MakeFile(source, "my  summer photo.jpg")}).Single()
      ' "\s+" takes the double space as one run, so each gap becomes a single "-".
      Assert.Equal("my-summer-photo.jpg", item.NewFile.FileName)
    End Sub

  End Class

End Namespace
