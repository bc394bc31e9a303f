Imports System.IO
Imports System.Windows.Forms
Imports FS.Plugins
Imports Xunit

Namespace ModifierPlugins

  ''' <summary>
  ''' Modifier.Casing: recases the target path, name and extension of items the Method processed,
  ''' then forces listed words to lower/upper case.
  ''' </summary>
  Public Class ModifierCasingTests

    Private Const Name As String = "Modifier.Casing"

    <Fact>
    Public Sub RecasesPathNameAndExtensionSeparately()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.PathCase = EnumMember(settings.PathCase, "UpperCase")
      settings.FilenameCase = EnumMember(settings.FilenameCase, "WordCase")
      settings.ExtensionCase = EnumMember(settings.ExtensionCase, "LowerCase")

      ' The second file has no extension and is skipped. The first gives the name "my best report"
      ' and the extension "Txt", recased to "My Best Report" and "txt", while the method's folder
      ' comes out upper case as "TXT".
      Dim item = ModifiedBesideASkippedFile(Name, "my best report.Txt", "no extension")

      Assert.Equal("TXT", item.NewFile.Path)
      Assert.Equal("My Best Report.txt", item.NewFile.FileName)
    End Sub

    ''' <summary>
    ''' Both lists hold "abc". LowerUpper applies the lower list first and the upper list last, so
    ''' "ABC" wins; UpperLower ends on the lower list, giving "abc". "OF" is only in the lower list,
    ''' so it stays "of" despite word case.
    ''' </summary>
    <Theory>
    <InlineData("LowerUpper", "The Best of ABC.PDF")>
    <InlineData("UpperLower", "The Best of abc.PDF")>
    Public Sub ForcedWordsKeepTheirCaseAndTheOrderDecidesWordsInBothLists(order As String, expected As String)
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.FilenameCase = EnumMember(settings.FilenameCase, "WordCase")
      ' The force lists separate their words with "|".
      settings.ForceLowerCase = "of|abc"
      settings.ForceUpperCase = "abc"
      settings.ForceOrder = EnumMember(settings.ForceOrder, order)

      ' The extension "PDF" keeps its case, because ExtensionCase is left at its default.
      Dim item = MethodThenModifier(Name, dest, source, {MakeFile(source, "the best OF abc.PDF")}).Single()

      Assert.Equal(expected, item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub WordCaseKeepsADoubleSpaceInTheName()
      Dim source = TempFolder(), dest = TempFolder()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.FilenameCase = EnumMember(settings.FilenameCase, "WordCase")

      Dim item = MethodThenModifier(Name, dest, source, {MakeFile(source, "the  best.txt")}).Single()

      ' Word case capitalises each word without collapsing the double space.
      Assert.Equal("The  Best.txt", item.NewFile.FileName)
    End Sub

    <Fact>
    Public Sub TheEditorShowsTheCasingsAndSavesTheChosenOnes()
      Dim settings = PluginRun.Fresh(Name).Settings
      settings.FilenameCase = EnumMember(settings.FilenameCase, "UpperCase")
      settings.ForceLowerCase = "mp3"
      UseHostedEditor(Name, settings, Sub(editor)
                                        ' The combo boxes show display names; the path case, left
                                        ' at its default, shows "- no change -".
                                        Assert.Equal("UPPER CASE", EditorControl(Of ComboBox)(editor, "cboFilename").Text)
                                        Assert.Equal("- no change -", EditorControl(Of ComboBox)(editor, "cboPath").Text)
                                        Assert.Equal("mp3", EditorControl(Of TextBox)(editor, "txtForceLower").Text)

                                        ' Index 3 in the extension list is upper case, as the
                                        ' assertions below show.
                                        EditorControl(Of ComboBox)(editor, "cboExtension").SelectedIndex = 3
                                        EditorControl(Of TextBox)(editor, "txtForceUpper").Text = "Song"

                                        Assert.Equal("UpperCase", settings.ExtensionCase.ToString)
                                        Assert.Equal("Song", settings.ForceUpperCase)
                                        ' The example preview is upper case, yet its extension
                                        ' stays "mp3", the word in the force-lower list.
                                        Assert.EndsWith("SONG NAME.mp3", EditorControl(Of Label)(editor, "labExample2").Text)
                                        Assert.True(editor.IsModified)
                                      End Sub)
    End Sub

  End Class

End Namespace
