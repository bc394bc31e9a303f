Imports System.IO
Imports FS.Main
Imports FS.Plugins
Imports Xunit

''' <summary>
''' Overwrite rules (Destination panel - Rule editor / Options): the rules made in the editor are
''' applied by the run when a file is already at its target; the options choose the duplicate check.
''' </summary>
Public Class OverwriteRulesTests

  ''' <summary>Runs the test with the overwrite rules feature on and the Destination panel's Rule editor and Options buttons enabled (the licence would enable them with it), then turns them off again.</summary>
  Private Shared Sub WithRulesOn(test As Action)
    ' The feature flag goes on before the buttons are enabled, and the Finally turns both off
    ' again even when the test throws, so later tests never see the rules feature left on.
    Common.Features._overwriteRules = True
    Try
      ' Enabling the buttons runs through TestApp.OnUi because the main window's controls belong
      ' to the UI thread.
      TestApp.OnUi(Sub()
                     Common.Forms.Main.cmdDestination_OverwriteRules_RuleEditor.Enabled = True
                     Common.Forms.Main.cmdDestination_OverwriteRules_Options.Enabled = True
                   End Sub)
      test()
    Finally
      TestApp.OnUi(Sub()
                     Common.Forms.Main.cmdDestination_OverwriteRules_RuleEditor.Enabled = False
                     Common.Forms.Main.cmdDestination_OverwriteRules_Options.Enabled = False
                   End Sub)
      Common.Features._overwriteRules = False
    End Try
  End Sub

  ''' <summary>
  ''' The first run copies a.txt holding "first". The source file is then rewritten, and a second
  ''' run with a Rename rule has to keep both versions side by side.
  ''' </summary>
  <Fact>
  Public Sub ARenameRuleMadeInTheEditorRenamesTheCopyWhenTheTargetExists()
    Using scratch As New ScratchProfile("Rules Test")
      WithRulesOn(Sub()
                    ' This run puts a.txt in the destination, so the second run finds its target
                    ' already there and the overwrite rules come into play.
                    ScratchProfile.Run()
                    ' "second, longer" is 14 characters against the 5 of "first", so the size
                    ' check below cannot call the two files duplicates.
                    File.WriteAllText(Path.Combine(scratch.Source, "a.txt"), "second, longer")

                    ' Same name and a different size: not a duplicate, so the rules decide.
                    Dim options As FS.Main.Forms.OverwriteRulesOptions = Screens.Opened(Of FS.Main.Forms.OverwriteRulesOptions)(Sub() Common.Forms.Main.cmdDestination_OverwriteRules_Options.PerformClick())
                    ' Metadata comparison on name and size: the names match but the sizes differ.
                    ' The footer's second button accepts the window and writes the choice to the
                    ' profile.
                    TestApp.OnUi(Sub()
                                   options.radCompareMetadata.Checked = True
                                   options.chkCompareMetadata_FileName.Checked = True
                                   options.chkCompareMetadata_FileSize.Checked = True
                                   options.graFooter.Button2.PerformClick()
                                 End Sub)
                    ' Settle lets the Options window finish closing before the Rule editor is
                    ' opened.
                    Screens.Settle()
                    Dim editor As FS.Main.Forms.OverwriteRulesEditor = Screens.Opened(Of FS.Main.Forms.OverwriteRulesEditor)(Sub() Common.Forms.Main.cmdDestination_OverwriteRules_RuleEditor.PerformClick())
                    TestApp.OnUi(Sub()
                                   ' Clear comes before the preset so that the editor holds only
                                   ' the Rename rule, and Single() below depends on that. Without
                                   ' Clear, leftover rules would make Single() throw.
                                   editor.tbrRules_Clear.PerformClick()
                                   editor.tbrRules_Presets_Rename.PerformClick()
                                 End Sub)
                    ' A screenshot is taken only when the FS_SHOTS variable is set, and otherwise
                    ' nothing happens.
                    ScratchProfile.Shot("overwriterules")
                    TestApp.OnUi(Sub() editor.graFooter.Button2.PerformClick())
                    Screens.Settle()

                    ' Single() fails the test unless the editor left exactly one rule in the
                    ' profile.
                    Assert.Equal(Rule.Actions.RenameUsingMask, scratch.Profile.OverwriteRules.Single().Action)

                    ' a.txt now exists in the destination and is not a duplicate, so the Rename
                    ' rule gives the new copy another name and does not overwrite the old one.
                    ScratchProfile.Run()

                    Dim copies As String() = ScratchProfile.Copies(scratch.Destination)
                    ' The texts are sorted, so the test does not depend on the order in which
                    ' GetFiles returns the copies. Exactly two copies must exist, one holding each
                    ' content.
                    Assert.Equal({"first", "second, longer"}, copies.Select(Function(f) File.ReadAllText(f)).OrderBy(Function(t) t).ToArray())
                    ' The first copy keeps the plain name a.txt, which shows that the second run
                    ' renamed the new file and left the old one in place.
                    Assert.Contains(copies, Function(f) Path.GetFileName(f) = "a.txt")
                  End Sub)
    End Using
  End Sub

  <Fact>
  Public Sub TheEditorSavesItsRulesToAListFileAndLoadsThemBack()
    Using scratch As New ScratchProfile("Rules List Test")
      ' The list file sits in the scratch folder, so it is deleted along with that folder on
      ' Dispose.
      Dim list As String = Path.Combine(scratch.Folder, "rules.fso")
      WithRulesOn(Sub()
                    Dim editor As FS.Main.Forms.OverwriteRulesEditor = Screens.Opened(Of FS.Main.Forms.OverwriteRulesEditor)(Sub() Common.Forms.Main.cmdDestination_OverwriteRules_RuleEditor.PerformClick())
                    TestApp.OnUi(Sub()
                                   editor.tbrRules_Clear.PerformClick()
                                   editor.tbrRules_Presets_Rename.PerformClick()
                                   ' New adds a second rule after the preset. It is changed to
                                   ' Ignore with a pattern for .log files and then unticked, so a
                                   ' disabled rule also goes through the save and load.
                                   editor.tbrRules_New.PerformClick()
                                   editor.cboAction.SelectItemByData(Rule.Actions.Ignore, -1)
                                   editor.txtRegEx.Text = "\.log$"
                                   editor.lvwRules.Items(1).Checked = False
                                   ' ClickAnsweringDialogs answers the save dialog with the path
                                   ' in list.
                                   PluginsA.ClickAnsweringDialogs(editor.tbrRules_Save, list)
                                 End Sub)
                    ' The list is saved as JSON, so the backslash in \.log$ is escaped and appears
                    ' in the file as \\.log$.
                    Assert.Contains("""RegEx"":""\\.log$""", File.ReadAllText(list))

                    TestApp.OnUi(Sub()
                                   ' Clear followed by New leaves a single blank rule. The checks
                                   ' below expect exactly the two saved rules, so loading has to
                                   ' replace the list and not add to it.
                                   editor.tbrRules_Clear.PerformClick()
                                   editor.tbrRules_New.PerformClick()
                                   PluginsA.ClickAnsweringDialogs(editor.tbrRules_Load, list)
                                 End Sub)
                    ScratchProfile.Shot("overwriterules_loaded")
                    TestApp.OnUi(Sub() editor.graFooter.Button2.PerformClick())
                    Screens.Settle()

                    ' The rules are read from the profile only after the editor has been accepted
                    ' with its second footer button.
                    Dim rules As List(Of Rule) = scratch.Profile.OverwriteRules.ToList()
                    ' The preset rule works on NewFilenameExtension. The rule added with New keeps
                    ' the field it was given, NewPathFilenameExtension.
                    Assert.Equal({Fields.NewFilenameExtension, Fields.NewPathFilenameExtension}, rules.Select(Function(r) r.Field).ToArray())
                    Assert.Equal({Rule.Actions.RenameUsingMask, Rule.Actions.Ignore}, rules.Select(Function(r) r.Action).ToArray())
                    Assert.Equal({".*", "\.log$"}, rules.Select(Function(r) r.RegEx).ToArray())
                    Assert.Equal({True, False}, rules.Select(Function(r) r.IsEnabled).ToArray())
                    ' The preset's rename mask adds a number in parentheses before the extension.
                    Assert.Equal("%file_name% (%file_number%).%file_ext%", rules(0).RenameMask)
                  End Sub)
    End Using
  End Sub

  <Fact>
  Public Sub TheOptionsWindowSetsTheDuplicateCheckToAHashOfTheContent()
    Using scratch As New ScratchProfile("Options Test")
      WithRulesOn(Sub()
                    Dim options As FS.Main.Forms.OverwriteRulesOptions = Screens.Opened(Of FS.Main.Forms.OverwriteRulesOptions)(Sub() Common.Forms.Main.cmdDestination_OverwriteRules_Options.PerformClick())
                    TestApp.OnUi(Sub()
                                   ' Content comparison is chosen, with SHA-256 as the hash.
                                   options.radCompareContent.Checked = True
                                   options.cboCompareHashes_Hash.SelectItemByData(ProfileClasses.OverwriteOptionsClass.ComparisonHashes.sha256, -1)
                                 End Sub)
                    ScratchProfile.Shot("overwriteoptions")
                    TestApp.OnUi(Sub() options.graFooter.Button2.PerformClick())
                    Screens.Settle()

                    Assert.Equal(ProfileClasses.OverwriteOptionsClass.ComparisonMethods.Content, scratch.Profile.OverwriteOptions.ComparisonMethod)
                    Assert.Equal(ProfileClasses.OverwriteOptionsClass.ComparisonHashes.sha256, scratch.Profile.OverwriteOptions.ComparisonContentHashAlgorithm)
                    ' The main window's Options label has to show the same summary text the
                    ' profile produces, which proves the label was refreshed after the window was
                    ' accepted.
                    Assert.Equal(scratch.Profile.GetOverwriteOptionsSummary(), Common.Forms.Main.labDestination_OverwriteRules_Options.Text)
                  End Sub)
    End Using
  End Sub

  ''' <summary>Sets the duplicate check in the Options window and the Rename preset in the Rule editor.</summary>
  Private Shared Sub RenameWith(setOptions As Action(Of FS.Main.Forms.OverwriteRulesOptions))
    ' setOptions gets the open Options window on the UI thread, before its accept button is
    ' clicked. Callers must already be inside WithRulesOn, because the two buttons clicked here
    ' are only enabled there.
    Dim options As FS.Main.Forms.OverwriteRulesOptions = Screens.Opened(Of FS.Main.Forms.OverwriteRulesOptions)(Sub() Common.Forms.Main.cmdDestination_OverwriteRules_Options.PerformClick())
    TestApp.OnUi(Sub()
                   setOptions(options)
                   options.graFooter.Button2.PerformClick()
                 End Sub)
    Screens.Settle()
    ' Every test that uses this helper gets the same single Rename preset rule, after Clear has
    ' removed any others.
    Dim editor As FS.Main.Forms.OverwriteRulesEditor = Screens.Opened(Of FS.Main.Forms.OverwriteRulesEditor)(Sub() Common.Forms.Main.cmdDestination_OverwriteRules_RuleEditor.PerformClick())
    TestApp.OnUi(Sub()
                   editor.tbrRules_Clear.PerformClick()
                   editor.tbrRules_Presets_Rename.PerformClick()
                   editor.graFooter.Button2.PerformClick()
                 End Sub)
    Screens.Settle()
  End Sub

  <Fact>
  Public Sub WithNoMetadataFieldInTheProfileNoFileCountsAsADuplicate()
    Using scratch As New ScratchProfile("No Fields Test")
      WithRulesOn(Sub()
                    ' The first run copies "first", so the second run meets an existing target.
                    ScratchProfile.Run()
                    File.WriteAllText(Path.Combine(scratch.Source, "a.txt"), "second, longer")
                    ' Metadata comparison is selected here, and the next step empties its field
                    ' list directly in the profile.
                    RenameWith(Sub(options) options.radCompareMetadata.Checked = True)
                    ' The Options window asks for at least one field, but a profile file can hold none.
                    TestApp.OnUi(Sub() scratch.Profile.OverwriteOptions.ComparisonMetadataFields = ProfileClasses.OverwriteOptionsClass.ComparisonFields.None)

                    ' With no fields to compare, the files cannot be counted as duplicates. The
                    ' Rename rule therefore keeps both contents.
                    ScratchProfile.Run()

                    Assert.Equal({"first", "second, longer"}, ScratchProfile.Copies(scratch.Destination).Select(Function(f) File.ReadAllText(f)).OrderBy(Function(t) t).ToArray())
                  End Sub)
    End Using
  End Sub

  <Fact>
  Public Sub TheContentCheckComparesANumberedCopyBeforeCountingItADuplicate()
    Using scratch As New ScratchProfile("Content Numbers Test")
      WithRulesOn(Sub()
                    ' The destination starts with a.txt holding "first".
                    ScratchProfile.Run()
                    RenameWith(Sub(options)
                                 options.radCompareContent.Checked = True
                                 options.cboCompareHashes_Hash.SelectItemByData(ProfileClasses.OverwriteOptionsClass.ComparisonHashes.Sha256, -1)
                               End Sub)
                    ' New content gets the next free number; content already held by a numbered copy is skipped.
                    For Each text As String In {"second, longer", "third, longest", "second, longer"}
                      ' There are four runs in all. "second, longer" differs from "first" by hash
                      ' and gets a numbered copy. "third, longest" differs from both and gets the
                      ' next number. The repeated "second, longer" matches the numbered copy and
                      ' is skipped.
                      File.WriteAllText(Path.Combine(scratch.Source, "a.txt"), text)
                      ScratchProfile.Run()
                    Next

                    ' Exactly three copies remain. A fourth copy would mean the numbered copy was
                    ' never compared.
                    Assert.Equal({"first", "second, longer", "third, longest"}, ScratchProfile.Copies(scratch.Destination).Select(Function(f) File.ReadAllText(f)).OrderBy(Function(t) t).ToArray())
                  End Sub)
    End Using
  End Sub

End Class
