Imports System.IO
Imports FS.Main
Imports Xunit

''' <summary>
''' The Extras menu of the main window (ctxMenu_Extras_*): Folder creator, File attributes, RegEx
''' editor, DateTime editor, Interface editor and Language editor.
''' </summary>
Public Class ExtrasTests
  Inherits TestWithTempFolder

  <Fact>
  Public Sub TheFolderCreatorCreatesNumberedFoldersFromTheMask()
    TestApp.Instance()
    ' The root is the per-test temporary folder, so the created folders start from an empty
    ' directory.
    Dim root As String = _folder
    Dim settings = Startup.AppSettings.FolderCreator
    ' The six settings the form can write back are captured here, so the Finally block restores
    ' them for later tests.
    Dim before = (settings.RootPath, settings.ActivePanel, settings.Numbered_NamingMask, settings.Numbered_StartFrom, settings.Numbered_Until, settings.Numbered_Step)
    Try
      ' An existing folder is skipped, not created again.
      Directory.CreateDirectory(Path.Combine(root, "Disc 3"))
      Dim creator As FS.Main.Forms.Extras.FolderCreator = Screens.Opened(Of FS.Main.Forms.Extras.FolderCreator)(Sub() Common.Forms.Main.ctxMenu_Extras_FolderCreator.PerformClick())
      Dim report As String = Nothing
      TestApp.OnUi(Sub()
                     ' Start 1, until 5 and step 2 give indices 1, 3 and 5, so the mask names Disc
                     ' 1, Disc 3 and Disc 5; Disc 3 already exists.
                     creator.tabMain.ActiveVerticalTabPage = creator.tabMain_Numbered
                     creator.txtRootPath.Text = root
                     creator.txtNameMask.Text = "Disc {index}"
                     creator.radNumbered_Sequences.Checked = True
                     creator.numNumbered_Sequences_StartFrom.Value = 1
                     creator.numNumbered_Sequences_Until.Value = 5
                     creator.numNumbered_Sequences_Step.Value = 2
                     creator.cmdStart.PerformClick()
                     ' The preview holds the run's report and is read before the form closes.
                     report = creator.rtbPreview.Text
                     creator.Close()
                   End Sub)

      ' All three folders exist afterwards, whether created now or beforehand.
      Assert.Equal({"Disc 1", "Disc 3", "Disc 5"}, Directory.GetDirectories(root).Select(Function(d) Path.GetFileName(d)).OrderBy(Function(n) n).ToArray())
      ' \b keeps a count of 2 from matching a longer number such as 20.
      Assert.Matches("Created Folders: 2\b", report)
      Assert.Matches("Skipped Folders: 1\b", report)
      Assert.Matches("Errored Folders: 0\b", report)
      ' The mask typed in the form is written back to the shared settings.
      Assert.Equal("Disc {index}", settings.Numbered_NamingMask)
      ' Closing the form clears the main window's reference to it.
      Assert.Null(Common.Forms.FolderCreator)
    Finally
      settings.RootPath = before.RootPath
      settings.ActivePanel = before.ActivePanel
      settings.Numbered_NamingMask = before.Numbered_NamingMask
      settings.Numbered_StartFrom = before.Numbered_StartFrom
      settings.Numbered_Until = before.Numbered_Until
      settings.Numbered_Step = before.Numbered_Step
    End Try
  End Sub

  <Fact>
  Public Sub FileAttributesAreSetOnThePickedFiles()
    TestApp.Instance()
    Dim folder As String = _folder
    Dim picked As String = Path.Combine(folder, "picked.txt")
    Dim other As String = Path.Combine(folder, "other.txt")
    File.WriteAllText(picked, "a")
    File.WriteAllText(other, "b")
    ' The settings list is saved so the Finally block can put it back.
    Dim files As List(Of String) = Startup.AppSettings.Extras.FileAttributes.Files
    Dim stamp As New DateTime(2001, 2, 3, 4, 5, 6)
    Try
      ' The form takes its files from this settings list, so only picked.txt is listed.
      Startup.AppSettings.Extras.FileAttributes.Files = New List(Of String) From {picked}
      Dim form As FS.Main.Forms.Extras.FileAttributes = Screens.Opened(Of FS.Main.Forms.Extras.FileAttributes)(Sub() Common.Forms.Main.ctxMenu_Extras_FileAttributes.PerformClick())
      Dim count As String = Nothing
      TestApp.OnUi(Sub()
                     ' The count is read as the form opens, before any change is applied.
                     count = form.tbrMain_FileCount.Text
                     form.chkReadOnly.Checked = True
                     form.chkDateTime_LastWritten.Checked = True
                     form.dtpDateTime_LastWritten.Value = stamp
                     form.tbrMain_Start.PerformClick()
                     form.Close()
                   End Sub)
      Screens.Settle()

      Assert.Equal("Files: 1", count)
      Assert.True(File.GetAttributes(picked).HasFlag(FileAttributes.ReadOnly))
      Assert.Equal(stamp, File.GetLastWriteTime(picked))
      ' other.txt is untouched, so only the listed files are changed.
      Assert.False(File.GetAttributes(other).HasFlag(FileAttributes.ReadOnly))
    Finally
      Startup.AppSettings.Extras.FileAttributes.Files = files
      ' ReadOnly is cleared because File.Delete refuses read-only files.
      File.SetAttributes(picked, FileAttributes.Normal)
    End Try
  End Sub

  <Fact>
  Public Sub TheRegexEditorOpensFromTheMenuAndTestsAPattern()
    TestApp.Instance()
    ' The editor is found by its form name, and its controls by name through EditorControl.
    Dim editor As Form = Screens.OpenedNamed("RegExEditor", Sub() Common.Forms.Main.ctxMenu_Extras_RegexEditor.PerformClick())
    Dim result As String = Nothing
    TestApp.OnUi(Sub()
                   EditorControl(Of Control)(editor, "rtbMatch_Regex").Text = "\.mp3$"
                   ' Of the two lines only the first ends in .mp3, so the result names Song.mp3
                   ' alone.
                   EditorControl(Of Control)(editor, "rtbMatch_TestData").Text = "D:\Music\Song.mp3" & vbLf & "D:\Video\Film.mp4"
                   EditorControl(Of Button)(editor, "cmdResult_Test").PerformClick()
                   result = EditorControl(Of Control)(editor, "rtbResult").Text
                   ' The footer's Button1 closes the editor.
                   Screens.PressFooter(editor, "Button1")
                 End Sub)
    Screens.Settle()

    Assert.Contains("Song.mp3", result)
    Assert.DoesNotContain("Film.mp4", result)
  End Sub

  <Fact>
  Public Sub TheRegexEditorHighlightsPastABlankLineAndLabelsTheCaptureDetails()
    TestApp.Instance()
    Dim editor As Form = Screens.OpenedNamed("RegExEditor", Sub() Common.Forms.Main.ctxMenu_Extras_RegexEditor.PerformClick())
    Dim result As String = Nothing
    Dim start As Integer
    TestApp.OnUi(Sub()
                   EditorControl(Of Control)(editor, "rtbMatch_Regex").Text = "b\.mp3$"
                   ' The middle line holds two spaces, so a highlight that skips blank lines would
                   ' land at the wrong offset.
                   EditorControl(Of Control)(editor, "rtbMatch_TestData").Text = "a.mp3" & vbLf & "  " & vbLf & "xb.mp3"
                   ' Extended results add the capture details that the second assertion reads.
                   EditorControl(Of CheckBox)(editor, "chkResult_ExtendedResults").Checked = True
                   EditorControl(Of Button)(editor, "cmdResult_Test").PerformClick()
                   result = EditorControl(Of Control)(editor, "rtbResult").Text
                   ' After the test the selection marks the highlighted match, so its start is the
                   ' match's offset in the whole text box.
                   start = EditorControl(Of RichTextBox)(editor, "rtbMatch_TestData").SelectionStart
                   EditorControl(Of CheckBox)(editor, "chkResult_ExtendedResults").Checked = False
                   Screens.PressFooter(editor, "Button1")
                 End Sub)
    Screens.Settle()

    ' "a.mp3" (5), the blank line (2) and two line breaks come before the match at index 1.
    Assert.Equal(5 + 2 + 2 + 1, start)
    ' "b.mp3" starts at index 1 of "xb.mp3" and is 5 characters long.
    Assert.Matches("Capture\[0\]\s+Index : 1\s+Length: 5\s", result)
  End Sub

  <Fact>
  Public Sub TheDateTimeEditorOpensFromTheMenuAndShowsAnExampleOfTheFormat()
    TestApp.Instance()
    Dim editor As Form = Screens.OpenedNamed("DateTimeEditor", Sub() Common.Forms.Main.ctxMenu_Extras_DateTimeEditor.PerformClick())
    Dim texts As String = Nothing
    TestApp.OnUi(Sub()
                   ' "yyyy" formats as the four-digit year.
                   EditorControl(Of Control)(editor, "txtFormat").Text = "yyyy"
                   texts = String.Join("|", editor.Controls.Find("labExample", True).Select(Function(c) c.Text))
                   ' When no control is named labExample, the text of every control is searched
                   ' instead.
                   If texts.Length = 0 Then texts = String.Join("|", AllControls(editor).Select(Function(c) c.Text))
                   Screens.PressFooter(editor, "Button1")
                 End Sub)
    Screens.Settle()

    Assert.Contains(Date.Now.Year.ToString(), texts)
  End Sub

  <Fact>
  Public Sub TheInterfaceEditorOpensFromTheMenuAndResetsTheTheme()
    TestApp.Instance()
    Dim editor As FS.Main.Forms.Extras.InterfaceEditor = Screens.Opened(Of FS.Main.Forms.Extras.InterfaceEditor)(Sub() Common.Forms.Main.ctxMenu_Extras_InterfaceEditor.PerformClick())
    ' The angle is saved before the editor changes it, so the Finally block can restore it.
    Dim angle As Integer = Startup.AppSettings.Theme.Banner_GradientAngle
    Try
      Dim shownAngle As Integer
      TestApp.OnUi(Sub()
                     ' The main window's header takes the new angle at once, before anything is
                     ' saved.
                     editor.numWindowBanners_GradientAngle.Value = 33
                     shownAngle = Common.Forms.Main.graHeader.GradientAngle
                     ' Reset puts the theme back, so the settings no longer hold 33.
                     editor.tbrMain_Reset.PerformClick()
                   End Sub)

      Assert.Equal(33, shownAngle)
      Assert.NotEqual(33, Startup.AppSettings.Theme.Banner_GradientAngle)
    Finally
      TestApp.OnUi(Sub() editor.Close())
      Startup.AppSettings.Theme.Banner_GradientAngle = angle
    End Try
    ' Closing the editor clears the main window's reference to it.
    Assert.Null(Common.Forms.InterfaceEditor)
  End Sub

  <Fact>
  Public Sub TheInterfaceEditorSavesTheThemeToAFileAndLoadsItBack()
    TestApp.Instance()
    Dim themeFile As String = Path.Combine(_folder, "theme.fui")
    ' The theme object itself is kept, because a load puts a new object in its place.
    Dim original As FS.Plugins.SettingsClasses.Theme = Startup.AppSettings.Theme
    Dim angle As Integer = original.Banner_GradientAngle
    Dim editor As FS.Main.Forms.Extras.InterfaceEditor = Screens.Opened(Of FS.Main.Forms.Extras.InterfaceEditor)(Sub() Common.Forms.Main.ctxMenu_Extras_InterfaceEditor.PerformClick())
    Try
      Dim shown As (Editor As Decimal, Header As Integer)
      TestApp.OnUi(Sub()
                     editor.numWindowBanners_GradientAngle.Value = 45
                     ClickAnsweringDialogs(editor.tbrMain_Save, themeFile)
                     ' The angle is changed to 10, so only the load can bring back 45.
                     editor.numWindowBanners_GradientAngle.Value = 10
                     ClickAnsweringDialogs(editor.tbrMain_Load, themeFile)
                     shown = (editor.numWindowBanners_GradientAngle.Value, Common.Forms.Main.graHeader.GradientAngle)
                   End Sub)

      ' The theme file stores the angle under its property name, followed by its value.
      Assert.Matches("""Banner_GradientAngle"":\s*45", File.ReadAllText(themeFile))
      ' Both the editor's box and the main window's header show the loaded angle.
      Assert.Equal((45D, 45), shown)
      ' Loading replaces the Theme object rather than editing the one in place.
      Assert.NotSame(original, Startup.AppSettings.Theme)
      Assert.Equal(45, Startup.AppSettings.Theme.Banner_GradientAngle)
      ' Values that were not edited are carried through the file unchanged.
      Assert.Equal(original.Banner_Start.ToArgb(), Startup.AppSettings.Theme.Banner_Start.ToArgb())
    Finally
      original.Banner_GradientAngle = angle
      ' The original object goes back into the settings and is applied to the main window again,
      ' undoing the loaded theme.
      Startup.AppSettings.Theme = original
      TestApp.OnUi(Sub()
                     editor.Close()
                     FS.Main.Theming.Theme.Apply(CType(Common.Forms.Main, Form))
                   End Sub)
    End Try
  End Sub

  <Fact>
  Public Sub TheLanguageEditorOpensFromTheMenuOverTheMainWindow()
    Dim app As FW.AppFramework.App = TestApp.Instance()
    Dim editor As FW.AppFramework.Forms.Editors.LanguageEditor = Screens.Opened(Of FW.AppFramework.Forms.Editors.LanguageEditor)(Sub() Common.Forms.Main.ctxMenu_Extras_LanguageEditor.PerformClick())
    Try
      ' The app keeps the open editor as its LanguageEditorForm.
      Assert.Same(editor, app.LanguageEditorForm)
    Finally
      TestApp.OnUi(Sub() editor.Close())
    End Try
  End Sub

  <Fact>
  Public Sub ATranslationInTheLanguageEditorStaysAfterSwitchingToStringsAndBack()
    Dim editor As FW.AppFramework.Forms.Editors.LanguageEditor = Screens.Opened(Of FW.AppFramework.Forms.Editors.LanguageEditor)(Sub() Common.Forms.Main.ctxMenu_Extras_LanguageEditor.PerformClick())
    Dim node As FW.AppFramework.Forms.Editors.LanguageEditor.ControlNode = Nothing
    Dim original As String = Nothing
    Dim after As (Original As String, Translated As String)
    Try
      TestApp.OnUi(Sub()
                     ' The first listed control of the main window that has a caption.
                     node = ControlNodes(editor.tvwSections.Nodes).First(Function(n) TypeOf n.Control Is Control AndAlso Not TypeOf n.Control Is Form AndAlso n.LanguageProperties.OriginalText <> "")
                     original = node.LanguageProperties.OriginalText
                     editor.tvwSections.SelectedNode = node
                     editor.txtProperties_Translated.Text = "Translated caption"
                     ' Switching to the second section and back rebuilds the tree, so the node is
                     ' looked up again by its control.
                     editor.cboSections.SelectedIndex = 1
                     editor.cboSections.SelectedIndex = 0
                     Dim shown = ControlNodes(editor.tvwSections.Nodes).First(Function(n) n.Control Is node.Control)
                     after = (shown.LanguageProperties.OriginalText, shown.LanguageProperties.TranslatedText)
                   End Sub)

      Assert.Equal(original, after.Original)
      Assert.Equal("Translated caption", after.Translated)
    Finally
      TestApp.OnUi(Sub()
                     ' Reset undoes the test translation so it does not carry over to other tests.
                     If node IsNot Nothing Then node.LanguageProperties.Reset()
                     editor.Close()
                   End Sub)
    End Try
  End Sub

  Private Shared Function ControlNodes(nodes As TreeNodeCollection) As IEnumerable(Of FW.AppFramework.Forms.Editors.LanguageEditor.ControlNode)
    ' The tree is flattened depth first with each node before its children; every node is cast, so
    ' a node of any other type throws.
    Return nodes.Cast(Of TreeNode)().SelectMany(Function(n) ControlNodes(n.Nodes).Prepend(DirectCast(n, FW.AppFramework.Forms.Editors.LanguageEditor.ControlNode)))
  End Function

End Class
