' Builds the read-only summary of the active profile shown in the main form's review text box, and
' runs the prechecks that decide whether a profile may be processed. Generate clears the box and
' writes four sections in a fixed order: source items, destination, mirrors and options. Each
' section has its own helper, which appends styled runs through the Add/AddLine extensions and
' uses errorColor to mark missing values. Each IsPrecheck function takes a profile and a quiet
' flag and returns False at the first problem it finds. Unless quiet is set, it explains the
' problem in a dialog and may open the relevant panel. Some prechecks also change the profile
' while they check it: they add a default pattern, clear a missing method or remove missing
' modifiers.
#Region " Imports "

Imports FS.Plugins
Imports FS.Main.Common
Imports FW.ExtensionMethods

#End Region

Namespace Core

    ''' <summary>
    ''' The XmlType attribute gives the class a fixed XML type name for serialization. All members
    ''' are Shared, so the class is never instantiated for its behaviour.
    ''' </summary>
    <System.Xml.Serialization.XmlType("FS.Main.Core.ReviewSettings")>
    Friend Class ReviewSettings

#Region " Variables "

        ''' <summary>
        ''' Shared colour for values that are missing or empty in the summary, such as a blank
        ''' destination path or a source list with no entries.
        ''' </summary>
        Private Shared errorColor As Color = Color.Red

#End Region

#Region " Scan "

        ''' <summary>
        ''' Rebuilds the whole review text from Profiles.Active. Nothing is cleared when there is no
        ''' active profile, so the box keeps whatever it showed before.
        ''' </summary>
        Friend Shared Sub Generate()
            ' Pumps pending window messages before the text box is rebuilt.
            Application.DoEvents()

            If Profiles.Active Is Nothing Then Return
            ' Refreshes the exception reporter's additional data with the active profile's name
            ' and copy mode before any section is generated.
            Startup.App.Exceptions.AdditionalData.Clear("Profile", Profiles.Active.Name)
            Startup.App.Exceptions.AdditionalData.Add("Profile.CopyMode", Profiles.Active.CopyMode.ToString)

            With Common.Forms.Main.rtbReviewSettings_Text
                .Clear()

                ' Each section runs in its own empty Try/Catch, so an exception in one helper
                ' leaves the text it had already written and the later sections still run. The
                ' bare AddLine calls between the helpers give one blank line between sections.
                Try : Generate_SourceItems(Common.Forms.Main.rtbReviewSettings_Text) : Catch ex As Exception : End Try
                .AddLine()
                Try : Generate_Destination(Common.Forms.Main.rtbReviewSettings_Text) : Catch ex As Exception : End Try
                .AddLine()
                Try : Generate_DestinationMirrors(Common.Forms.Main.rtbReviewSettings_Text) : Catch ex As Exception : End Try
                .AddLine()
                Try : Generate_Options(Common.Forms.Main.rtbReviewSettings_Text) : Catch ex As Exception : End Try

            End With

            ' The link label is updated after all sections, whether or not any of them threw.
            Common.Forms.Main.lnkReviewSettings_CopyModeModeState.Text = String.Format("Copy Mode is: {0}", Profiles.Active.CopyMode)

        End Sub

        ''' <summary>
        ''' Writes the "Source Directories" heading, then one line per enabled source item with its
        ''' patterns in grey inside parentheses.
        ''' </summary>
        Private Shared Sub Generate_SourceItems(ByVal rtb As RichTextBox)
            Dim enabled As List(Of SourceItem) = Profiles.GetEnabledSourceItems()

            rtb.Add("Source Directories", FontStyle.Bold)
            ' If the list has entries, the count goes on the heading line in N0 format, so 1234
            ' items show as " [1,234]". If the list is Nothing or empty, a new line with an
            ' indented "- none -" is written in errorColor instead.
            rtb.AddLine(If(enabled IsNot Nothing AndAlso enabled.Count > 0, String.Format(" [{0:N0}]", enabled.Count), String.Format("{0}       - none -", Environment.NewLine)), FontStyle.Regular, If(enabled IsNot Nothing AndAlso enabled.Count > 0, SystemColors.WindowText, errorColor))

            If enabled.IsNotEmpty() Then
                For i As Integer = 0 To enabled.Count - 1
                    Dim item As SourceItem = enabled(i)
                    ' Each item's IsEnabled flag is tested again, so only enabled items are
                    ' printed even though the list came from GetEnabledSourceItems.
                    If item.IsEnabled Then
                        rtb.Add(String.Format("      {0}  (", item.Name))
                        ' The patterns of every RegexPattern type are joined into one string and
                        ' drawn in GrayText. The closing parenthesis on the next call switches the
                        ' colour back to WindowText.
                        rtb.Add(item.GetPatternsAsString(RegexPattern.RegexPatternTypes.All), FontStyle.Regular, SystemColors.GrayText)
                        rtb.AddLine(")", FontStyle.Regular, SystemColors.WindowText)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Writes the destination path, the encoded path when one is required, the overwrite
        ''' options, the enabled overwrite rules and the fallback rule.
        ''' </summary>
        Private Shared Sub Generate_Destination(ByVal rtb As RichTextBox)
            With rtb
                .AddLine("Destination", FontStyle.Bold)

                .Add("      Path: ", FontStyle.Bold)
                .AddLine(If(Profiles.Active.Destination.IsNotEmpty(), Profiles.Active.Destination, "- none -"), FontStyle.Regular, If(Profiles.Active.Destination.IsNotEmpty(), SystemColors.WindowText, errorColor))
                ' The encoded path line appears only when the profile says its destination needs
                ' encoding.
                If Profiles.Active.DestinationRequiresEncoding Then
                    .Add("      Path, Encoded: ", FontStyle.Bold)
                    .AddLine(If(Profiles.Active.DestinationEncoded.IsNotEmpty(), Profiles.Active.DestinationEncoded, "- none -"), FontStyle.Regular, If(Profiles.Active.Destination.IsNotEmpty(), SystemColors.WindowText, errorColor))
                End If

                .Add("      Overwrite Options: ", FontStyle.Bold)
                .AddLine(Profiles.Active.GetOverwriteOptionsSummary())

                .Add("      Rules", FontStyle.Bold)
                ' The enabled-rule count is taken from GetOverwriteRulesEnabledCount. The loop
                ' walks every rule but prints only the enabled ones, so the printed lines should
                ' match that count.
                If Profiles.Active.GetOverwriteRulesEnabledCount() > 0 Then
                    .AddLine(String.Format(" [{0}]", Profiles.Active.GetOverwriteRulesEnabledCount()))
                    For i As Integer = 0 To Profiles.Active.OverwriteRules.Count - 1
                        Dim rule As Rule = Profiles.Active.OverwriteRules(i)
                        If rule.IsEnabled Then
                            .Add(String.Format("            {0} -> {1}", rule.Field, rule.Action))
                            ' Only the RenameUsingMask action has extra data shown: its mask, in
                            ' grey inside parentheses.
                            If rule.Action = Plugins.Rule.Actions.RenameUsingMask Then
                                .Add(" (")
                                .Add(rule.RenameMask, FontStyle.Regular, SystemColors.GrayText)
                                .AddLine(")", FontStyle.Regular, SystemColors.WindowText)
                            Else
                                .AddLine()
                            End If
                        End If
                    Next
                Else
                    ' With no enabled rules the heading reads "Rules: - none -" on a single line.
                    .Add(": ", FontStyle.Bold)
                    .AddLine("- none -", FontStyle.Regular, SystemColors.GrayText)
                End If

                .Add("      Fallback Rule: ", FontStyle.Bold)
                ' The fallback line is written without a line break. Generate's AddLine after this
                ' helper ends it.
                .Add(String.Format("{0} All Existing Items", Profiles.Active.OverwriteNoMatchAction))

            End With
        End Sub

        ''' <summary>
        ''' Lists the mirror destinations. The whole block, heading included, is skipped when the
        ''' profile has no mirrors.
        ''' </summary>
        Private Shared Sub Generate_DestinationMirrors(ByVal rtb As RichTextBox)
            With rtb
                If Profiles.Active.Destinations.Count <> 0 Then
                    .Add("      Mirrors", FontStyle.Bold)
                    ' The bracketed count is the total number of mirrors, but only enabled mirrors
                    ' are listed below it. For example, three mirrors with one disabled show "
                    ' [3]" followed by two paths.
                    .AddLine(String.Format(" [{0}]", Profiles.Active.Destinations.Count))
                    For Each mirror As Destination In Profiles.Active.Destinations
                        If mirror.IsEnabled Then
                            .Add("            ")
                            .AddLine(If(mirror.Path.IsNotEmpty(), mirror.Path, "- none -"), FontStyle.Regular, If(mirror.Path.IsNotEmpty(), SystemColors.WindowText, errorColor))
                        End If
                    Next
                End If
            End With
        End Sub

        ''' <summary>
        ''' Writes the method name, the engine mode, the active modifiers and the copy mode.
        ''' </summary>
        Private Shared Sub Generate_Options(ByVal rtb As RichTextBox)
            With rtb
                .AddLine("Options", FontStyle.Bold)

                .Add("      Method: ", FontStyle.Bold)
                ' The method name needs both ActiveMethod and its Method plugin. The colour test
                ' checks only ActiveMethod.
                .AddLine(If(Profiles.Active.ActiveMethod IsNot Nothing AndAlso Profiles.Active.ActiveMethod.Method IsNot Nothing, Profiles.Active.ActiveMethod.Method.Name, "- none -"), FontStyle.Regular, If(Profiles.Active.ActiveMethod IsNot Nothing, SystemColors.WindowText, errorColor))

                .Add("      Engine Mode: ", FontStyle.Bold)
                If Profiles.Active.ActiveMethod IsNot Nothing AndAlso Profiles.Active.ActiveMethod.Method IsNot Nothing Then
                    ' The engine mode is read from the method plugin's declared capabilities and
                    ' is not stored on the profile.
                    .AddLine(Profiles.Active.ActiveMethod.Method.IPluginFS().Capabilities.ProcessingMode.ToString)
                Else
                    .AddLine(" - none -", FontStyle.Regular, Color.Red)
                End If

                .Add("      Modifiers: ", FontStyle.Bold)
                ' prependComma records that at least one modifier was written, so later names get
                ' a leading ", ". It also picks between ending the line and writing "- none -".
                Dim prependComma As Boolean
                Dim copyModeColor As Color
                If Profiles.Active.ActiveModifiers.IsNotEmpty() Then
                    For i As Integer = 0 To Profiles.Active.ActiveModifiers.Count - 1
                        Dim data As ProfileModifierData = Profiles.Active.ActiveModifiers(i)

                        If prependComma Then .Add(", ")
                        If data.Modifier IsNot Nothing Then
                            ' A modifier whose plugin is loaded is shown by its plugin information
                            ' name. One without a plugin is shown as a bold red-on-black warning,
                            ' and the list continues after it.
                            .Add(data.Modifier.IPluginFS().Information.Name)
                        Else
                            .Add(" PLUGIN MISSING! ", FontStyle.Bold, Color.Red, Color.Black)
                        End If

                        prependComma = True
                    Next
                End If
                If prependComma Then
                    .AddLine()
                Else
                    .AddLine("- none -", FontStyle.Regular, SystemColors.GrayText)
                End If

                ' ForestGreen is the default, so copy modes with no Case below, such as Simulate
                ' and CreateFolders, show in it. Copy is dark green, Move dark red and Delete red.
                copyModeColor = Color.ForestGreen
                If Profiles.Active IsNot Nothing Then
                    Select Case Profiles.Active.CopyMode
                        Case Plugins.Profile.CopyModes.Copy : copyModeColor = Color.FromArgb(0, 80, 0)
                        Case Plugins.Profile.CopyModes.Move : copyModeColor = Color.FromArgb(160, 0, 0)
                        Case Plugins.Profile.CopyModes.Delete : copyModeColor = Color.Red
                    End Select
                Else
                    copyModeColor = errorColor
                End If

                .Add("      Mode: ", FontStyle.Bold)
                .AddLine(If(Profiles.Active IsNot Nothing, Profiles.Active.CopyMode.ToString, "- none -"), FontStyle.Regular, copyModeColor)

            End With
        End Sub

#End Region

#Region " Precheck "

        ''' <summary>
        ''' 'Quiet' parameter sets whether or not to show an error dialog to the user about a problem (true for quiet mode).
        ''' </summary>
        Friend Shared Function IsPrecheckForProcessingModeValid(ByVal profile As Profile, Optional ByVal quiet As Boolean = False) As Boolean
            ' A missing method or missing method plugin passes this check.
            ' IsPrecheckForOptionsValid reports both of those cases with its own dialogs.
            If profile.ActiveMethod Is Nothing Then Return True
            If profile.ActiveMethod.Method Is Nothing Then
                Return True
            End If
            ' CopyModes is treated as bit flags. The check passes only when every bit of the
            ' current mode is present in the plugin's SupportedCopyModes. For example, supported =
            ' Copy Or Move and mode = Delete gives an AND with no Delete bit, so the result
            ' differs from the mode and the check fails.
            If (profile.ActiveMethod.Method.IPluginFS().Capabilities.SupportedCopyModes And profile.CopyMode) <> profile.CopyMode Then
                If Not quiet Then
                    If Msg(String.Format("The {0} method doesn't support the selected {1} copy mode.||View the Options panel?", profile.ActiveMethod.Method.Name, profile.CopyMode), "Unsupported Copy Mode", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.Options)
                    End If
                End If
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Checks the source items in stages, in this order: the list exists and is not empty,
        ''' root-drive paths, at least one enabled item, patterns present, paths exist, no overlap
        ''' with the destination, and valid regular expressions. The first failing stage ends the
        ''' check.
        ''' </summary>
        Friend Shared Function IsPrecheckForSourceItemsValid(ByVal profile As Profile, Optional ByVal quiet As Boolean = False) As Boolean
            If profile Is Nothing Then Return False
            If profile.SourceItems Is Nothing Then Return False
            If profile.SourceItems.Count = 0 Then
                If Not quiet Then
                    If Msg("There are no source items specified.|Please add at least one source item that should be processed.||View the Source Items panel?", "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.SourceItems)
                    End If
                End If
                Return False
            End If

            ' Set when any item is enabled. The loop also runs the root-drive test, so that test
            ' covers disabled items as well.
            Dim oneOrMoreEnabledItems As Boolean
            For i As Integer = 0 To profile.SourceItems.Count - 1
                Dim item As SourceItem = profile.SourceItems(i)
                If item.IsEnabled Then oneOrMoreEnabledItems = True
                If Startup.AppSettings.Advanced.SourceItemRootDriveCheck Then
                    ' With the advanced root-drive setting on, any item whose path ends in ":\",
                    ' such as "C:\", fails the check at once, even before the enabled-item test
                    ' has seen every item.
                    If item.Path.EndsWith(":\", StringComparison.OrdinalIgnoreCase) Then
                        If Not quiet Then Source_CannotBeRootOfDrive()
                        Return False
                    End If
                End If
            Next

            If Not oneOrMoreEnabledItems Then
                If Not quiet Then
                    If Msg("There are no source items that appear to be enabled.|Please enable at least one.||View the Source Items panel?", "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.SourceItems)
                        Common.Forms.Main.lvwSourceItems_List.Focus()
                    End If
                End If
                Return False
            End If

            For i As Integer = 0 To profile.SourceItems.Count - 1
                Dim item As SourceItem = profile.SourceItems(i)
                If item.IsEnabled Then
                    ' An enabled item with no patterns fails in quiet mode. Otherwise the user is
                    ' asked through Source_NoRegexPatterns. A True answer adds a new default
                    ' RegexPattern to the item and checking continues, and a False answer fails
                    ' the check.
                    If item.RegexPatterns.Count = 0 Then
                        If Not quiet Then
                            If Source_NoRegexPatterns(item) Then
                                item.RegexPatterns.Add(New RegexPattern)
                            Else
                                Return False
                            End If
                        Else
                            Return False
                        End If
                    End If
                End If
            Next

            For i As Integer = 0 To profile.SourceItems.Count - 1
                Dim item As SourceItem = profile.SourceItems(i)
                If item.IsEnabled Then
                    ' EnsureExists is a three-state setting. True always requires the directory,
                    ' Auto falls back to the profile's EnsureSourceItemsExist flag, and any other
                    ' value skips the test.
                    If item.EnsureExists = FW.AutoBoolean.True OrElse (item.EnsureExists = FW.AutoBoolean.Auto AndAlso profile.EnsureSourceItemsExist) Then
                        ' DirectoryExistsOnDisk returns a tuple, and its Item1 is the flag tested
                        ' here.
                        If Not item.Path.DirectoryExistsOnDisk().Item1 Then
                            If Not quiet Then
                                If Msg(String.Format("A source item does not appear to exist. If you would like to ignore this error in the future, please uncheck the Ensure All Source Items Exist Before Processing checkbox on the Review Settings page.||    Source Item: {0}||View the Source Items panel?", item.Name), "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Error, "\t\") = DialogResult.Yes Then
                                    ShowPanel(Enumerations.Panels.SourceItems)
                                    Common.Forms.Main.lvwSourceItems_List.Focus()
                                End If
                            End If
                            Return False
                        End If
                    End If
                End If
            Next

            If Not Startup.AppSettings.Items.AllowDestinationAsSourceItem Then
                For i As Integer = 0 To profile.SourceItems.Count - 1
                    Dim item As SourceItem = profile.SourceItems(i)
                    If item.IsEnabled Then
                        ' Both paths drop one trailing backslash and are upper-cased, so
                        ' "D:\Backup\" and "d:\backup" both become "D:\BACKUP" and count as the
                        ' same. The source path is compared with the encoded destination, not the
                        ' raw one.
                        If item.Path.RemoveIfEndsWith("\").ToUpperInvariant = profile.DestinationEncoded.RemoveIfEndsWith("\").ToUpperInvariant Then
                            If Not quiet Then
                                If Msg(String.Format("The root destination path appears to exist as a source item.||Please either remove it from the Source Items list or change the root destination path.||      Source Item: {0}||View the Source Items panel?||Note: You can disable this check within Settings -> Items -> Allow Destination to be Added as a Source Item.", item.Name), "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\") = DialogResult.Yes Then
                                    ShowPanel(Enumerations.Panels.SourceItems)
                                    Common.Forms.Main.lvwSourceItems_List.Focus()
                                End If
                            End If
                            ' The matching row in the source list view is looked up by item name
                            ' and selected whether or not quiet is set.
                            Dim lvi As ListViewItem = Common.Forms.Main.lvwSourceItems_List.FindItemWithText(item.Name)
                            If lvi IsNot Nothing Then Common.Forms.Main.lvwSourceItems_List.SelectItem(lvi)
                            Return False
                        End If
                    End If
                Next
            End If

            For i As Integer = 0 To profile.SourceItems.Count - 1
                Dim item As SourceItem = profile.SourceItems(i)
                If item.IsEnabled Then
                    For j As Integer = 0 To item.RegexPatterns.Count - 1
                        Dim pattern As RegexPattern = item.RegexPatterns(j)
                        ' InitializeRegEx is called here for each enabled pattern of each enabled
                        ' item, including any default pattern added above. Disabled patterns are
                        ' not compiled. On failure, LastInitializeRegExError supplies the text for
                        ' the dialog.
                        If pattern.IsEnabled AndAlso Not pattern.InitializeRegEx() Then
                            If Not quiet Then
                                If Msg(String.Format("The {0} profile has a source item that has an invalid regular expression.{1}{2}    Source Item: {3}{4}    RegEx: {5}{6}    Error: {7}{8}{9}View the Source Items panel?", profile.Name, vbNewLine, vbNewLine, item.Name, vbNewLine, pattern.Pattern, vbNewLine, pattern.LastInitializeRegExError, vbNewLine, vbNewLine), "Profile - Source Item Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\") = DialogResult.Yes Then
                                    ShowPanel(Enumerations.Panels.SourceItems)
                                    Common.Forms.Main.lvwSourceItems_List.Focus()
                                End If
                            End If
                            Return False
                        End If
                    Next
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Checks that a main destination is set, then each mirror's name and path, then each
        ''' enabled overwrite rule's regular expression.
        ''' </summary>
        Friend Shared Function IsPrecheckForDestinationValid(ByVal profile As Profile, Optional ByVal quiet As Boolean = False) As Boolean
            If profile.DestinationEncoded.IsEmpty(True) Then
                If Not quiet Then
                    If Msg("No destination directory has been specified.|View the Options panel?", "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.Destination)
                        Common.Forms.Main.txtDestination_Destination.Focus()
                    End If
                End If
                Return False
            End If

            ' Holds the lower-cased paths of the enabled mirrors already checked, so a repeated
            ' path is caught whatever its case. For example, "E:\Mirror" and "e:\mirror" collide.
            Dim usedPaths As New List(Of String)
            For i As Integer = 0 To profile.Destinations.Count - 1
                Dim mirror As Plugins.Destination = profile.Destinations(i)
                ' Every mirror needs a name, whether it is enabled or not. The path tests below
                ' apply only to enabled mirrors.
                If mirror.Name.IsEmpty(True) Then
                    If Not quiet Then
                        If Msg("There is a destination that does not have a name specified.|Please give it a name.||View the Destination panel?", "No Destination Name", MessageBoxButtons.YesNo, MessageBoxIcon.Error, "\t\") = DialogResult.Yes Then
                            ShowPanel(Enumerations.Panels.Destination)
                            Common.Forms.Main.lnkDestination_MultipleDestinations.Focus()
                        End If
                    End If
                    Return False
                End If

                If mirror.IsEnabled Then
                    If mirror.Path.IsEmpty(True) Then
                        If Not quiet Then
                            If Msg(String.Format("The '{0}' destination does not have a path specified.|Please specify a path in the Destination editor.||View the Destination panel?", mirror.Name), "No Destination Path", MessageBoxButtons.YesNo, MessageBoxIcon.Error, "\t\") = DialogResult.Yes Then
                                ShowPanel(Enumerations.Panels.Destination)
                                Common.Forms.Main.lnkDestination_MultipleDestinations.Focus()
                            End If
                        End If
                        Return False
                    End If

                    ' A mirror whose path is exactly the "%destination%" token, with or without
                    ' one trailing backslash, is rejected because it would resolve to the
                    ' profile's own destination.
                    If mirror.Path.Equals("%destination%", StringComparison.CurrentCultureIgnoreCase) OrElse
                        mirror.Path.Equals("%destination%\", StringComparison.CurrentCultureIgnoreCase) Then
                        If Not quiet Then
                            If Msg(String.Format("The '{0}' destination appears to point to the same location as the Profile's Destination.|Please specify a unique path in the Destination editor.||View the Destination panel?", mirror.Name), "Duplicate Destination Path", MessageBoxButtons.YesNo, MessageBoxIcon.Error, "\t\") = DialogResult.Yes Then
                                ShowPanel(Enumerations.Panels.Destination)
                                Common.Forms.Main.lnkDestination_MultipleDestinations.Focus()
                            End If
                        End If
                        Return False
                    End If

                    If usedPaths.Contains(mirror.Path.ToLower) Then
                        If Not quiet Then
                            If Msg(String.Format("There are two or more destinations that have the same path; destinations should have unique paths.{0}{1}    Name: {2}{3}    Path: {4}||View the Destination panel?", vbNewLine, vbNewLine, mirror.Name, vbCr, mirror.Path), "Duplicate Destination Paths", MessageBoxButtons.YesNo, MessageBoxIcon.Error, "\t\") = DialogResult.Yes Then
                                ShowPanel(Enumerations.Panels.Destination)
                                Common.Forms.Main.lnkDestination_MultipleDestinations.Focus()
                            End If
                        End If
                        Return False
                    End If
                    usedPaths.Add(mirror.Path.ToLower)

                    ' The path has already been added to usedPaths at this point. This test
                    ' compares it, ignoring case, with the encoded main destination as written.
                    If mirror.Path.Equals(profile.DestinationEncoded, StringComparison.CurrentCultureIgnoreCase) Then
                        If Not quiet Then
                            ' This dialog only informs, with an OK button, and the Destination
                            ' panel is opened without asking.
                            Msg(String.Format("The '{0}' mirror is already the main root destination.", mirror.Name), "Mirror is Root! Groot! GROOT!", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
                            ShowPanel(Enumerations.Panels.Destination)
                            Common.Forms.Main.lnkDestination_MultipleDestinations.Focus()
                        End If
                        Return False
                    End If
                End If
            Next

            For i As Integer = 0 To profile.OverwriteRules.Count - 1
                Dim rule As Rule = profile.OverwriteRules(i)
                ' Enabled rules whose pattern is ".*", ".+" or empty are not validated. Every
                ' other enabled rule is tried with IgnoreCase against the sample input "test
                ' input".
                If rule.IsEnabled AndAlso rule.RegEx <> ".*" AndAlso rule.RegEx <> ".+" AndAlso Not rule.RegEx.IsEmpty(True) Then
                    Dim result As Utility.RegEx.ValidationResult = Utility.RegEx.Validate(rule.RegEx, System.Text.RegularExpressions.RegexOptions.IgnoreCase, "test input")
                    If Not result.IsValid Then
                        If Not quiet Then
                            If Msg(String.Format("There is a rule that has an invalid regular expression.{0}{1}    Rule: {2}{3}    Error: {4}{5}{6}Show the Rules editor?", vbNewLine, vbNewLine, rule.RegEx, vbNewLine, result.Error, vbNewLine, vbNewLine), "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, "\t\") = DialogResult.Yes Then
                                ' The rule editor button is clicked only when the OverwriteRules
                                ' feature is available. Otherwise the Yes answer does nothing.
                                If Features.OverwriteRules Then
                                    ShowPanel(Enumerations.Panels.Destination)
                                    Common.Forms.Main.cmdDestination_OverwriteRules_RuleEditor.PerformClick()
                                End If
                            End If
                        End If
                        Return False
                    End If
                End If
            Next

            Return True
        End Function

        ''' <summary>
        ''' Checks, in this order: an active profile, a selected method with its plugin loaded,
        ''' installed modifiers, a known copy mode, a non-zero AllowedModes and whether the copy
        ''' mode's option button is enabled.
        ''' </summary>
        Friend Shared Function IsPrecheckForOptionsValid(ByVal profile As Profile, Optional ByVal quiet As Boolean = False) As Boolean
            ' Set when a missing modifier is removed, so the profile is saved once after the
            ' modifier loop and not after every removal.
            Dim profileSaveRequired As Boolean
            ' Set when the option button for the current copy mode is disabled on the Options
            ' panel.
            Dim copyModeInvalid As Boolean

            If profile Is Nothing Then
                If Not quiet Then
                    If Msg("There is no profile currently active. Please create a new profile, or select an existing one.||View the Source Items panel?", "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.SourceItems)
                        Common.Forms.Main.cmdSourceItems_ProfilesManager.Focus()
                    End If
                End If
                Return False
            End If

            If profile.ActiveMethod Is Nothing Then
                If Not quiet Then
                    If Msg("A Method that should be used for processing the source items hasn't been selected.||View the Options panel?", "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.Options)
                        Common.Forms.Main.cmdOptions_Method.Focus()
                    End If
                End If
                Return False
            End If

            If profile.ActiveMethod.Method Is Nothing Then
                ' The missing method is cleared from the profile before any dialog and regardless
                ' of quiet. A later call therefore fails at the ActiveMethod Is Nothing test
                ' instead of here.
                profile.ActiveMethod = Nothing
                If Not quiet Then
                    If Msg("The currently active Method does not have its plugin installed. You'll need to either select another Method or exit FileSieve, install the missing plugin, and then start FileSieve again.||View the Options panel?", "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.Options)
                        Common.Forms.Main.cmdOptions_Method.Focus()
                    End If
                End If
                Return False
            End If

            If profile.ActiveModifiers.Count > 0 Then
                ' The loop runs from the last index down, so RemoveAt(i) and RemoveModifier shift
                ' only entries that have already been visited.
                For i As Integer = profile.ActiveModifiers.Count - 1 To 0 Step -1
                    Dim data As ProfileModifierData = profile.ActiveModifiers(i)
                    If data Is Nothing OrElse data.Modifier Is Nothing Then
                        ' In quiet mode AndAlso skips the dialog and falls to the Else branch, so
                        ' a missing modifier always fails the check. Answering No fails it too.
                        If Not quiet AndAlso Msg("The Profile indicates it has a Modifier active that isn't actually installed.||You can either say No to below, exit FileSieve, install the missing pluggin, and then running FileSieve again; or you can have FileSieve remove the missing Modifier plugin from the active list by selecting Yes.||Do you want FileSieve to deactivate the missing plugin?", "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Warning, "\t\") = DialogResult.Yes Then
                            ' A Nothing entry is removed by index. An entry whose plugin is
                            ' missing is removed through RemoveModifier by its GUID, and the
                            ' profile is marked for saving only when that call reports a removal.
                            If data Is Nothing Then
                                profile.ActiveModifiers.RemoveAt(i)
                                profileSaveRequired = True
                            ElseIf profile.RemoveModifier(data.ModifierGuid) Then
                                profileSaveRequired = True
                            End If
                        Else
                            Return False
                        End If
                    End If
                Next

                If profileSaveRequired Then Profiles.Save()
            End If

            ' The copy mode must be exactly one of the five named values. Any other value, such as
            ' an unset mode, asks the user to pick one.
            If profile.CopyMode <> Plugins.Profile.CopyModes.Copy AndAlso
                profile.CopyMode <> Plugins.Profile.CopyModes.Move AndAlso
                profile.CopyMode <> Plugins.Profile.CopyModes.Simulate AndAlso
                profile.CopyMode <> Plugins.Profile.CopyModes.CreateFolders AndAlso
                profile.CopyMode <> Plugins.Profile.CopyModes.Delete Then

                If Not quiet Then
                    If Msg("A Copy Mode needs to be selected.||The Copy Mode determines if the source files should be copied, moved, or if the whole process is just simulated.||View the Options panel?", "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.Options)
                        Common.Forms.Main.radOptions_CopyMode_Copy.Focus()
                    End If
                End If
                Return False

            ElseIf profile.AllowedModes = 0 Then

                If Not quiet Then
                    If Msg(String.Format("The active {0} profile does not allow any copy modes at all, thus preventing FileSieve from processing the profile as a whole.||Please use the Profile Manager to enable at least one copy mode.||Display the Profile Manager?", profile.Name), "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\") = DialogResult.Yes Then
                        If Features.MultipleProfiles Then
                            Using frm As New Forms.ProfileManager()
                                frm.ShowDialog(Common.Forms.Main)
                            End Using
                        End If
                    End If
                End If
                Return False
            End If

            ' Whether the current mode is allowed is read from the Enabled state of its option
            ' button on the main form, not from AllowedModes. This assumes the Options panel's
            ' buttons already reflect the profile.
            If profile.CopyMode = Plugins.Profile.CopyModes.Simulate Then
                If Not Common.Forms.Main.radOptions_CopyMode_Simulate.Enabled Then copyModeInvalid = True
            End If

            If profile.CopyMode = Plugins.Profile.CopyModes.CreateFolders Then
                If Not Common.Forms.Main.radOptions_CopyMode_CreateFolders.Enabled Then copyModeInvalid = True
            End If

            If profile.CopyMode = Plugins.Profile.CopyModes.Copy Then
                If Not Common.Forms.Main.radOptions_CopyMode_Copy.Enabled Then copyModeInvalid = True
            End If

            If profile.CopyMode = Plugins.Profile.CopyModes.Move Then
                If Not Common.Forms.Main.radOptions_CopyMode_Move.Enabled Then copyModeInvalid = True
            End If

            If profile.CopyMode = Plugins.Profile.CopyModes.Delete Then
                If Not Common.Forms.Main.radOptions_CopyMode_Delete.Enabled Then copyModeInvalid = True
            End If

            If copyModeInvalid Then
                If Not quiet Then
                    If Msg(String.Format("The {0} Copy Mode isn't in the allowable list of modes for the active profile.||Either change the Copy Mode or change the allowable copy modes for the profile to permit the {1} mode.||View the Options panel?", profile.CopyMode, profile.CopyMode), "Profile Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, "\t\") = DialogResult.Yes Then
                        ShowPanel(Enumerations.Panels.Options)
                    End If
                End If
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Lets the method plugin, then each enabled modifier plugin, validate the profile. The
        ''' first Failed or Error result stops the check.
        ''' </summary>
        Friend Shared Function IsPrecheckForPluginsValid(ByVal profile As Profile, Optional ByVal quiet As Boolean = False) As Boolean
            ' A missing method, plugin or plugin interface returns False with no dialog, even when
            ' quiet is False.
            If profile.ActiveMethod Is Nothing Then Return False
            If profile.ActiveMethod.Method Is Nothing Then Return False
            If profile.ActiveMethod.Method.IPluginFS() Is Nothing Then Return False
            Dim result As Plugins.ValidateResult = profile.ActiveMethod.Method.IPluginFS().Validate(profile)
            ' Only a Failed or Error status blocks processing. Any other status passes.
            If result.Status = Plugins.ValidateResult.ValidateStatuses.Failed OrElse result.Status = Plugins.ValidateResult.ValidateStatuses.Error Then
                If Not quiet Then
                    Msg(String.Format("The {0} method has indicated that the verification has failed and there are invalid settings set.||    Error: {1}", profile.ActiveMethod.Method.Name, result.Message), profile.ActiveMethod.Method.Name, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
                End If
                Return False
            End If

            ' Modifiers with no plugin or with Enabled off are skipped here.
            ' IsPrecheckForOptionsValid handles missing modifiers. For a modifier, a missing
            ' interface or a Nothing result fails the check silently.
            For Each data As ProfileModifierData In profile.ActiveModifiers
                If data.Modifier IsNot Nothing Then
                    If data.Modifier.Enabled Then
                        If data.Modifier.IPluginFS() Is Nothing Then Return False
                        result = data.Modifier.IPluginFS().Validate(profile)
                        If result Is Nothing Then Return False
                        If result.Status = Plugins.ValidateResult.ValidateStatuses.Failed OrElse result.Status = Plugins.ValidateResult.ValidateStatuses.Error Then
                            If Not quiet Then
                                Msg(String.Format("The {0} modifier has indicated that the verification has failed and there are invalid settings set.||    Error: {1}", data.Modifier.Name, result.Message), data.Modifier.Name, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
                            End If
                            Return False
                        End If
                    End If
                End If
            Next

            Return True
        End Function

#End Region

    End Class

End Namespace
