' A settings-backed form that creates many folders under a chosen root path, either from a numeric
' sequence or from the lines of a text file or typed text. Control changes are written straight
' into AppSettings.FolderCreator unless the userFired flag is cleared while code fills the
' controls itself. The ActivePanel property keeps the selected tab, the shared naming-mask box and
' the stored panel value in step. Both the preview link and the Start button go through
' PreviewResults, which checks the root path and mode and then hands off to the Numbered or
' FromText routine with a flag that decides whether folders are really created.
Imports FW.ExtensionMethods

Namespace Forms.Extras
Friend Class FolderCreator

    ''' <summary>
    ''' When False, the change handlers skip writing to AppSettings, so values that code pushes into
    ''' controls are not saved back as if the user had typed them; the ActivePanel setter clears it
    ''' and sets it again around its own control updates.
    ''' </summary>
    Private userFired As Boolean

#Region " Properties "
    ''' <summary>
    ''' Gets or sets the active panel being displayed, and saves it.
    ''' </summary>
    Private Property ActivePanel As FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel
        Get
            Return AppSettings.FolderCreator.ActivePanel
        End Get
        Set(ByVal value As FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel)
            ' The stored value is written first, and the Select below reads it back from
            ' AppSettings rather than from value.
            AppSettings.FolderCreator.ActivePanel = value

            ' Clearing the flag here stops the tab switch and the mask text assignment below from
            ' re-entering tabMain_ActiveVerticalTabPageChanged or txtNameMask_TextChanged and
            ' saving again.
            userFired = False
            Dim enableNameMask As Boolean
            Select Case AppSettings.FolderCreator.ActivePanel
                Case FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Introduction
                    ' The tab is only reassigned when it differs, so setting the property from the
                    ' tab-changed handler does not switch to the same page again.
                    If tabMain.ActiveVerticalTabPage IsNot tabMain_Introduction Then
                        tabMain.ActiveVerticalTabPage = tabMain_Introduction
                    End If

                    ' The Introduction panel has no naming mask, so the box is emptied and the
                    ' mask controls are disabled below.
                    txtNameMask.Clear()
                    enableNameMask = False
                Case FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Numbered
                    If tabMain.ActiveVerticalTabPage IsNot tabMain_Numbered Then
                        tabMain.ActiveVerticalTabPage = tabMain_Numbered
                    End If

                    ' Each mode keeps its own mask in settings; switching panels reloads the
                    ' matching mask into the single shared txtNameMask box.
                    txtNameMask.Text = AppSettings.FolderCreator.Numbered_NamingMask
                    enableNameMask = True
                Case FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.FromText
                    If tabMain.ActiveVerticalTabPage IsNot tabMain_FromText Then
                        tabMain.ActiveVerticalTabPage = tabMain_FromText
                    End If

                    txtNameMask.Text = AppSettings.FolderCreator.FromText_NamingMask
                    enableNameMask = True
            End Select
            ' The label, box and code-menu button share one flag, so all three are enabled or
            ' disabled together.
            labNameMask.Enabled = enableNameMask
            txtNameMask.Enabled = enableNameMask
            cmdNameMask.Enabled = enableNameMask
            ' The setter always leaves userFired True on exit, whatever its value was on entry.
            userFired = True
        End Set
    End Property
#End Region

#Region " Events "
    Private Sub FolderCreator_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.Auto)

        'Update the visual states of the GUI
        tabMain.SelectedTabColor = FW.MetroBackend.ActiveTheme.Colors.Accent

        ' Assigning the stored value back through the property selects the saved tab and loads its
        ' mask before the other controls are filled.
        ActivePanel = AppSettings.FolderCreator.ActivePanel

        SettingsToGui()
        userFired = True
    End Sub

    Private Sub FolderCreator_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clears the shared reference held in Common.Forms so it no longer points at this form
        ' once it closes.
        Common.Forms.FolderCreator = Nothing
    End Sub
#End Region

#Region " GUI Events "
    Private Sub tabMain_ActiveVerticalTabPageChanged(sender As Object, e As FW.Forms.Controls.VerticalTabControl.ActiveVerticalTabPageChangedEventArgs) Handles tabMain.ActiveVerticalTabPageChanged
        ' Tab changes made by the ActivePanel setter arrive here with userFired False and are
        ' ignored, which prevents a loop between the handler and the setter.
        If userFired = False Then Exit Sub

        If e.NewTab Is tabMain_Introduction Then
            AppSettings.FolderCreator.ActivePanel = FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Introduction
        ElseIf e.NewTab Is tabMain_Numbered Then
            AppSettings.FolderCreator.ActivePanel = FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Numbered
        ElseIf e.NewTab Is tabMain_FromText Then
            AppSettings.FolderCreator.ActivePanel = FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.FromText
        Else
            ' For a tab that matches none of the three pages the stored panel is left unchanged,
            ' and the line below reapplies it.
            App.Message(String.Format("An unknown tab was selected: {0}", e.NewTab.Name), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
        End If

        ' Running the setter with the value just stored refreshes the mask box and the enabled
        ' state of the mask controls for the new tab.
        ActivePanel = AppSettings.FolderCreator.ActivePanel
    End Sub

    Private Sub txtRootPath_TextChanged(sender As Object, e As System.EventArgs) Handles txtRootPath.TextChanged
        ' This runs before the userFired check, so the explore button also tracks text that
        ' SettingsToGui loads.
        cmdRootPathExplore.Enabled = txtRootPath.Text.Trim.Length > 0

        If userFired = False Then Exit Sub

        ' The trimmed path is stored, while the box keeps whatever the user typed, including
        ' spaces.
        AppSettings.FolderCreator.RootPath = txtRootPath.Text.Trim
    End Sub

    Private Sub cmdRootPathExplore_Click(sender As System.Object, e As System.EventArgs) Handles cmdRootPathExplore.Click
        Dim base As String = txtRootPath.Text.Trim
        If base.Length = 0 Then
            App.Message("There isn't any path specified that can be explored.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, "\t\", "|")
            Exit Sub
        End If

        ' ExploreDirectory returns a pair whose first item reports success and whose second holds
        ' the error text shown below.
        Dim result = base.ExploreDirectory(False)
        If result.Item1 = False Then
            App.Message(String.Format("There was an error while trying to open the Root Path in Windows.||    Error: {0}", result.Item2), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Hand, "\t\", "|")
        End If
    End Sub

    Private Sub cmdRootPath_Click(sender As System.Object, e As System.EventArgs) Handles cmdRootPath.Click
        dlgFolder.Description = "Select the folder that all generated folders will be created within."
        Dim base As String = txtRootPath.Text.Trim
        ' Starting the dialog at the current path only when one is entered; an empty box leaves
        ' the dialog's previous selection.
        If base.IsNotEmpty Then dlgFolder.SelectedPath = base

        If dlgFolder.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Setting Text raises txtRootPath_TextChanged, which saves the new path to settings.
            txtRootPath.Text = dlgFolder.SelectedPath.Trim
        End If
    End Sub

    Private Sub txtNameMask_TextChanged(sender As Object, e As System.EventArgs) Handles txtNameMask.TextChanged
        If userFired = False Then Exit Sub
        ' No mask is stored for the Introduction panel, and the setter clears the box for it
        ' anyway.
        If ActivePanel = FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Introduction Then Exit Sub

        Select Case ActivePanel
            Case FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Numbered
                ' Each keystroke is saved into the mask belonging to the current panel, so
                ' switching panels never overwrites the other mode's mask.
                AppSettings.FolderCreator.Numbered_NamingMask = txtNameMask.Text
            Case FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.FromText
                AppSettings.FolderCreator.FromText_NamingMask = txtNameMask.Text
            Case Else
                App.Message("An unknown panel is selected!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
        End Select
    End Sub

    Private Sub cmdNameMask_Click(sender As Object, e As System.EventArgs) Handles cmdNameMask.Click
        If ActivePanel = FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Introduction Then Exit Sub

        Select Case ActivePanel
            Case FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Numbered
                ' The code menu opens just under the button's left edge, at an offset of one pixel
                ' across and the button's height down.
                ctxNumbered_NamingMask.Show(cmdNameMask, New Point(1, cmdNameMask.Height))
            Case FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.FromText
                ctxFromText_NamingMask.Show(cmdNameMask, New Point(1, cmdNameMask.Height))
            Case Else
                App.Message("An unknown panel is selected!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
        End Select
    End Sub

    Private Sub lnkPreviewResults_LinkClicked(sender As Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPreviewResults.LinkClicked
        ' The preview simulates the run without creating anything, then appends placeholder totals
        ' in place of real counts.
        Me.Cursor = Cursors.WaitCursor

        ' Drawing is suspended around the whole batch of appends and resumed before the box
        ' scrolls to the end.
        rtbPreview.SuspendDrawing()

        ' The return value is ignored here, since every step has already been written into
        ' rtbPreview.
        PreviewResults(True)

        With rtbPreview
            .AddLine()
            .Add("Created Folders: ", FontStyle.Bold)
            .AddLine(" - none; preview mode -", Color.DodgerBlue)
            .Add("Skipped Folders: ", FontStyle.Bold)
            .AddLine(" - none; preview mode -", Color.DarkOrange)
            .Add("Errored Folders: ", FontStyle.Bold)
            .AddLine(" - none; preview mode -", Color.Red)
        End With

        rtbPreview.ResumeDrawing()
        rtbPreview.ScrollToCaret()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub cmdStart_Click(sender As System.Object, e As System.EventArgs) Handles cmdStart.Click
        'Ensure the root path is writeable
        'Create the folders

        '1) Is Root Path writeable?
        If txtRootPath.Text.DirectoryIsWriteable("FileSieve: Folder Creator").Item1 = False Then
            With rtbPreview
                .AddLine()
                .Add("  Error: ", FontStyle.Bold, Color.Red)
                .Add("The ", FontStyle.Regular, Color.Maroon)
                .Add("Root Path", FontStyle.Italic, Color.Red)
                .AddLine(" does not appear to be writeable!", FontStyle.Regular, Color.Maroon)
            End With
            Exit Sub
        End If

        Me.Cursor = Cursors.WaitCursor

        ' Passing False makes the mode routines really create folders and count the outcomes
        ' instead of only listing the names.
        Dim result = PreviewResults(False)

        Me.Cursor = Cursors.Default

        With rtbPreview
            .AddLine()
            .Add("Created Folders: ")
            ' Counts are formatted with "N0", so a total of 1500 appears with group separators and
            ' no decimals.
            .AddLine(result.Item2.ToString("N0"), Color.DodgerBlue)
            .Add("Skipped Folders: ")
            .AddLine(result.Item3.ToString("N0"), Color.DarkOrange)
            .Add("Errored Folders: ")
            .AddLine(result.Item4.ToString("N0"), Color.Maroon)
            .ScrollToCaret()
        End With
    End Sub

    Private Sub numNumbered_Sequences_StartFrom_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numNumbered_Sequences_StartFrom.ValueChanged
        If userFired = False Then Exit Sub
        ' NumericUpDown values are Decimal; CInt converts them for the Integer settings.
        AppSettings.FolderCreator.Numbered_StartFrom = CInt(numNumbered_Sequences_StartFrom.Value)
    End Sub

    Private Sub numNumbered_Sequences_Until_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numNumbered_Sequences_Until.ValueChanged
        If userFired = False Then Exit Sub
        AppSettings.FolderCreator.Numbered_Until = CInt(numNumbered_Sequences_Until.Value)
    End Sub

    Private Sub numNumbered_Sequences_Step_ValueChanged(sender As System.Object, e As System.EventArgs) Handles numNumbered_Sequences_Step.ValueChanged
        If userFired = False Then Exit Sub
        AppSettings.FolderCreator.Numbered_Step = CInt(numNumbered_Sequences_Step.Value)
    End Sub

    Private Sub radFromText_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles radFromText_TextFile.CheckedChanged,
        radFromText_Text.CheckedChanged

        ' Both radio buttons share this handler, and the two groups are enabled according to which
        ' button raised the event.
        grpFromText_TextFile.Enabled = (sender Is radFromText_TextFile)
        grpFromText_Text.Enabled = (sender Is radFromText_Text)

        If userFired = False Then Exit Sub

        If sender Is radFromText_TextFile Then
            AppSettings.FolderCreator.FromText_Mode = FS.Plugins.SettingsClasses.FolderCreator.FromTextMode.TextFile
        ElseIf sender Is radFromText_Text Then
            AppSettings.FolderCreator.FromText_Mode = FS.Plugins.SettingsClasses.FolderCreator.FromTextMode.Text
        Else
            App.Message("Unknown FromText mode selected!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
        End If
    End Sub

    Private Sub txtFromText_TextFile_Text_TextChanged(sender As Object, e As System.EventArgs) Handles txtFromText_TextFile_Text.TextChanged
        ' Both buttons depend on a file path being present, so the second simply copies the state
        ' of the first.
        cmdFromText_TextFile_TextExplore.Enabled = txtFromText_TextFile_Text.TextLength > 0
        cmdFromText_TextFile_Text_ToText.Enabled = cmdFromText_TextFile_TextExplore.Enabled

        If userFired = False Then Exit Sub
        AppSettings.FolderCreator.FromText_File = txtFromText_TextFile_Text.Text
    End Sub

    Private Sub cmdFromText_TextFile_Text_Click(sender As Object, e As System.EventArgs) Handles cmdFromText_TextFile_Text.Click
        dlgFile.Title = "Select text file to create folders from..."
        dlgFile.Filter = "Text Files (*.txt, *.asc)|*.txt;*.asc|All Files (*.*)|*.*"
        ' Pre-filling the dialog with the current path lets it open at the previously chosen file.
        If txtFromText_TextFile_Text.TextLength > 0 Then dlgFile.FileName = txtFromText_TextFile_Text.Text

        If dlgFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtFromText_TextFile_Text.Text = dlgFile.FileName
        End If
    End Sub

    Private Sub cmdFromText_TextFile_TextExplore_Click(sender As Object, e As System.EventArgs) Handles cmdFromText_TextFile_TextExplore.Click
        Dim result = txtFromText_TextFile_Text.Text.ExistsOnDisk
        ' Explorer is only opened when ExistsOnDisk reports the path as present; otherwise the
        ' click does nothing and shows no message.
        If result.Item1 = False Then Exit Sub

        txtFromText_TextFile_Text.Text.ExploreDirectory(True)
    End Sub

    Private Sub cmdFromText_TextFile_Text_ToText_Click(sender As Object, e As System.EventArgs) Handles cmdFromText_TextFile_Text_ToText.Click
        'Is there anything in the text file to load?
        Dim size As Long = txtFromText_TextFile_Text.Text.SizeOnDisk.Item2
        If size <= 0 Then
            App.Message("The entered text file does not appear to exist or is empty.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, "\t\", "|")
            Exit Sub
        End If

        'Is the text file text?
        Dim load = txtFromText_TextFile_Text.Text.LoadAsString(Nothing)
        ' LoadAsString returns the content and an error message; content the IsEmpty(True) check
        ' treats as empty is reported together with whatever error text came back.
        If load.Item1.IsEmpty(True) Then
            App.Message(String.Format("There was an error loading the contents of the specified text file.||    Error: {0}", load.Item2), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Hand, "\t\", "|")
            Exit Sub
        End If

        'All done! Set the text textbox (txtFromText_Text_Text) and switch to it
        txtFromText_Text_Text.Text = load.Item1.Trim
        ' Checking the Text button raises radFromText_CheckedChanged, which switches the stored
        ' mode to Text, and the text assignment above has already saved FromText_Text.
        radFromText_Text.Checked = True
    End Sub

    Private Sub txtFromText_Text_Text_TextChanged(sender As Object, e As System.EventArgs) Handles txtFromText_Text_Text.TextChanged
        If userFired = False Then Exit Sub
        AppSettings.FolderCreator.FromText_Text = txtFromText_Text_Text.Text
    End Sub

    Private Sub ctxNameMask_Click(sender As Object, e As System.EventArgs) Handles ctxNumbered_NamingMask_Sequence_Index.Click,
        ctxNumbered_NamingMask_Sequence_StartFrom.Click, ctxNumbered_NamingMask_Sequence_Until.Click, ctxNumbered_NamingMask_Sequence_Step.Click,
        ctxFromText_NamingMask_LineLength.Click, ctxFromText_NamingMask_LineIndex.Click, ctxFromText_NamingMask_LineText.Click

        ' Each menu item carries its placeholder code, such as {index}, in
        ' ShortcutKeyDisplayString, so one handler serves every item in both menus.
        Dim code As String = DirectCast(sender, ToolStripMenuItem).ShortcutKeyDisplayString
        If code.IsEmpty(True) Then
            App.Message("The selected menu item doesn't contain a code!", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
            Exit Sub
        End If

        ' Assigning SelectedText inserts the code at the caret or replaces the selection, and the
        ' resulting TextChanged saves the updated mask.
        txtNameMask.SelectedText = code
    End Sub
#End Region

#Region " Methods "
    Private Sub SettingsToGui()
        '1) Load settings into the GUI
        '2) Set the GUI to the current settings

        txtRootPath.Text = AppSettings.FolderCreator.RootPath

        ' These assignments run with userFired True after the ActivePanel setter above, so their
        ' change handlers write the same values back to settings.
        numNumbered_Sequences_StartFrom.Value = AppSettings.FolderCreator.Numbered_StartFrom
        numNumbered_Sequences_Until.Value = AppSettings.FolderCreator.Numbered_Until
        numNumbered_Sequences_Step.Value = AppSettings.FolderCreator.Numbered_Step

        txtFromText_TextFile_Text.Text = AppSettings.FolderCreator.FromText_File
        txtFromText_Text_Text.Text = AppSettings.FolderCreator.FromText_Text
        ' A stored mode matching neither value leaves both radio buttons as they are.
        If AppSettings.FolderCreator.FromText_Mode = FS.Plugins.SettingsClasses.FolderCreator.FromTextMode.Text Then
            radFromText_Text.Checked = True
        ElseIf AppSettings.FolderCreator.FromText_Mode = FS.Plugins.SettingsClasses.FolderCreator.FromTextMode.TextFile Then
            radFromText_TextFile.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Simulate the performance of creating folders based on the settings, showing the results in the 
    ''' attached RichTextBox.
    ''' </summary>
    ''' <returns>(
    '''     0: Boolean;
    '''     1: Integer;     created;
    '''     2: Integer;     skipped;
    '''     3: Integer      errored
    ''' )</returns>
    ''' <remarks>If the boolean value returned is False the Integer values must all be interpreted as invalid.</remarks>
    Private Function PreviewResults(isPreview As Boolean) As (Boolean, Integer, Integer, Integer)
        ' Clearing the box first means each run shows only its own report; the callers append
        ' their totals after this returns.
        With rtbPreview
            .Clear()
            If isPreview = True Then
                .AddLine("Running preview...", FontStyle.Italic)
            Else
                .AddLine("Running...", FontStyle.Italic)
            End If

            .AddLine()
            .Add("  Root Path: ", FontStyle.Bold)
            ' IsNotEmpty is called on the TextBox itself here, while the existence check below
            ' uses its Text.
            If txtRootPath.IsNotEmpty Then
                .AddLine(txtRootPath.Text)
            Else
                .Add(" error - ", FontStyle.Bold, Color.Red)
                .Add("please specify the ")
                .AddLine("Root Path.", FontStyle.Italic)
            End If

            ' Reaching the mode step requires a non-empty root path that DirectoryExistsOnDisk
            ' reports as existing; otherwise the run stops with (False, 0, 0, 0) and nothing is
            ' created.
            If txtRootPath.Text.IsEmpty(True) OrElse txtRootPath.Text.DirectoryExistsOnDisk.Item1 = False Then
                .AddLine()
                .Add("  Error: ", FontStyle.Bold, Color.Red)
                .Add("The ", FontStyle.Regular, Color.Maroon)
                .Add("Root Path", FontStyle.Italic, Color.Red)
                .AddLine(" does not appear to exist!", FontStyle.Regular, Color.Maroon)
                Return (False, 0, 0, 0)
            End If

            .Add("  Mode: ", FontStyle.Bold)
            ' The mode is read from AppSettings rather than from the visible tab; the two match
            ' because the tab handler stores every switch.
            If AppSettings.FolderCreator.ActivePanel = FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Introduction Then
                .Add(" error - ", FontStyle.Bold, Color.Red)
                .Add("Introduction", FontStyle.Italic, Color.Red)
                .AddLine(" tab is selected; please select another tab.")
                Return (False, 0, 0, 0)
            Else
                .AddLine(AppSettings.FolderCreator.ActivePanel.ToString)
                If AppSettings.FolderCreator.ActivePanel = FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.Numbered Then
                    'We're dealing with "Numbered" mode
                    Return PreviewResults_Numbered(isPreview)
                ElseIf AppSettings.FolderCreator.ActivePanel = FS.Plugins.SettingsClasses.FolderCreator.FolderCreatorPanel.FromText Then
                    'We're dealing with "From Text" mode
                    Return PreviewResults_FromText(isPreview)
                Else
                    'Shouldn't be here!
                    Return (False, 0, 0, 0)
                End If
            End If
        End With
    End Function

    ''' <summary>
    ''' Validates the mask and the sequence values, writing each problem to the preview, then loops
    ''' over the sequence building one folder name per value and creating it when isPreview is
    ''' False.
    ''' </summary>
    Private Function PreviewResults_Numbered(isPreview As Boolean) As (Boolean, Integer, Integer, Integer)
        Dim createdFolders As Integer = 0
        Dim skippedFolders As Integer = 0
        Dim erroredFolders As Integer = 0
        Dim isValid As Boolean = True

        'Assimilate all of the data
        Dim baseFolder As String = txtRootPath.Text
        Dim namingMask As String = txtNameMask.Text
        With rtbPreview
            'NameMask (Make sure it isn't empty)
            .Add("  Naming Mask: ", FontStyle.Bold)
            If namingMask.IsNotEmpty Then
                .AddLine(namingMask)
            Else
                .Add(" error - ", FontStyle.Bold, Color.Red)
                .Add("please specify a ")
                .AddLine("Naming Mask.", FontStyle.Italic)
                isValid = False
            End If

            'Numbered Mode
            .Add("  Numbered Mode: ", FontStyle.Bold)
            ' When radNumbered_Sequences is not checked, the whole block is skipped and the
            ' function still reports success with zero counts.
            If radNumbered_Sequences.Checked Then
                .AddLine("Sequences")

                .Add("  Start From: ", FontStyle.Bold)
                .Add(numNumbered_Sequences_StartFrom.Value.ToString)
                .Add(", Until: ", FontStyle.Bold)
                .Add(numNumbered_Sequences_Until.Value.ToString)
                .Add(", Step: ", FontStyle.Bold)
                .AddLine(numNumbered_Sequences_Step.Value.ToString)

                ' All checks run before any early exit, so every problem is listed at once; for
                ' example Start 10, Until 1, Step 2 reports both the higher Start From and the
                ' positive Step.
                If numNumbered_Sequences_StartFrom.Value > numNumbered_Sequences_Until.Value Then
                    '       Until is less than Start From
                    .AddLine()
                    .Add("  Error: ", FontStyle.Bold, Color.Red)
                    .Add("Start From", FontStyle.Italic, Color.Red)
                    .Add(" has a higher value than ", FontStyle.Regular, Color.Red)
                    .Add("Until", FontStyle.Italic, Color.Red)
                    .AddLine("!", FontStyle.Regular, Color.Red)
                    isValid = False
                End If

                ' A For loop with Step 0 never advances past its start value, so zero is rejected
                ' here.
                If numNumbered_Sequences_Step.Value = 0 Then
                    '       Step cannot be 0 otherwise a loop will be never-ending
                    .AddLine()
                    .Add("  Error: ", FontStyle.Bold, Color.Red)
                    .Add("Step", FontStyle.Italic, Color.Red)
                    .AddLine(" cannot be zero otherwise the sequence cannot continue!", FontStyle.Regular, Color.Red)
                    isValid = False
                End If

                ' When Start From equals Until neither direction check applies, and any non-zero
                ' step runs the loop exactly once.
                If numNumbered_Sequences_StartFrom.Value < numNumbered_Sequences_Until.Value Then
                    '       Start From is less than Until, ensure Step is positive otherwise a loop will be never-ending
                    If numNumbered_Sequences_Step.Value < 0 Then
                        .AddLine()
                        .Add("  Error: ", FontStyle.Bold, Color.Red)
                        .Add("Step", FontStyle.Italic, Color.Red)
                        .Add(" cannot be a negative value when ", FontStyle.Regular, Color.Red)
                        .Add("Start From", FontStyle.Italic, Color.Red)
                        .Add(" has a lower value than ", FontStyle.Regular, Color.Red)
                        .Add("Until", FontStyle.Italic, Color.Red)
                        .AddLine("!", FontStyle.Regular, Color.Red)
                        isValid = False
                    End If
                End If

                If numNumbered_Sequences_StartFrom.Value > numNumbered_Sequences_Until.Value Then
                    '       Start From is more than Until, ensure Step is negative otherwise a loop will be never-ending
                    If numNumbered_Sequences_Step.Value > 0 Then
                        .AddLine()
                        .Add("  Error: ", FontStyle.Bold, Color.Red)
                        .Add("Step", FontStyle.Italic, Color.Red)
                        .Add(" cannot be a positive value when ", FontStyle.Regular, Color.Red)
                        .Add("Start From", FontStyle.Italic, Color.Red)
                        .Add(" has a higher value than ", FontStyle.Regular, Color.Red)
                        .Add("Until", FontStyle.Italic, Color.Red)
                        .AddLine("!", FontStyle.Regular, Color.Red)
                        isValid = False
                    End If
                End If

                'Create Folders
                .AddLine()
                ' The heading is written even when validation fails, followed by the "none" marker
                ' below.
                .AddLine(If(isPreview = True, "Folders that would be created...", "Creating folders..."), FontStyle.Italic)

                'Ensure everything is valid
                If isValid = False Then
                    .AddLine("    - none -", FontStyle.Italic, Color.Maroon)
                    Return (False, 0, 0, 0)
                End If

                'Create Folders
                Dim largestNumber As Integer = CInt(Math.Max(numNumbered_Sequences_StartFrom.Value, numNumbered_Sequences_Until.Value))
                Dim largestNumberText As String = largestNumber.ToString
                Dim padding As String = "0".Repeat(largestNumberText.Length)
                Dim iVar As Integer
                Dim iVarStart As Integer = CInt(numNumbered_Sequences_StartFrom.Value)
                Dim iVarStop As Integer = CInt(numNumbered_Sequences_Until.Value)
                Dim step_ As Integer = CInt(numNumbered_Sequences_Step.Value)

                Dim createProcess As (Success As Boolean, Created As Boolean, Message As String)

                ' VB evaluates the bounds and step once; for example Start 1, Until 10, Step 3
                ' visits 1, 4, 7 and 10.
                For iVar = iVarStart To iVarStop Step step_
                    'Create the line that represents the directory as well as the result of the directory checks
                    .Add("    Folder")
                    .Add("[", FontStyle.Regular, SystemColors.ScrollBar)
                    .Add(iVar.ToString(padding), FontStyle.Regular, SystemColors.HotTrack)
                    .Add("]", FontStyle.Regular, SystemColors.ScrollBar)
                    .Add(": ", FontStyle.Regular, SystemColors.ControlText)

                    'Get the directory name
                    Dim folderName As String = namingMask
                    ' Placeholders are replaced one after another on a fresh copy of the mask, so
                    ' for mask "Box {index}" and value 7 the name becomes "Box 7" without padding.
                    folderName = folderName.Replace("{startfrom}", iVarStart.ToString)
                    folderName = folderName.Replace("{until}", iVarStop.ToString)
                    folderName = folderName.Replace("{step}", step_.ToString)
                    folderName = folderName.Replace("{index}", iVar.ToString)
                    ' The name is cut to 246 minus the root path length; with a 40-character root
                    ' the name keeps at most 206 characters.
                    folderName = folderName.MaxLength(246 - baseFolder.Length)

                    'Create the path and check for the existance of the path
                    Dim taskPath As String = IO.Path.Combine(baseFolder, folderName)
                    If isPreview = False Then
                        ' CreateDirectory returns a success flag, a created flag and a message; a
                        ' False Success has its message replaced by fixed text before being shown.
                        createProcess = taskPath.CreateDirectory()
                        If createProcess.Success = False Then
                            createProcess.Message = "The directory already exists"
                            .Add("  Error: ", FontStyle.Regular, Color.Red)
                            .Add(createProcess.Message, FontStyle.Italic, Color.Red)
                            .Add(" for folder ", FontStyle.Italic, Color.Red)
                            .AddLine()
                        End If

                        ' Each folder lands in exactly one count: Success False counts as skipped,
                        ' Success True with Created False as errored, and otherwise as created.
                        If createProcess.Success = False Then
                            skippedFolders += 1
                        ElseIf createProcess.Created = False Then
                            erroredFolders += 1
                        Else
                            createdFolders += 1
                        End If
                    End If

                    ' The folder name always ends the line, so any error written above for it
                    ' appears just before the name.
                    .AddLine(folderName, FontStyle.Bold)
                Next
            End If
        End With

        Return (True, createdFolders, erroredFolders, skippedFolders)
    End Function

    ''' <summary>
    ''' Validates the mask and text source, gathers the lines from the file or the text box, then
    ''' builds and creates one folder per line that isn't empty, using its position and content in
    ''' the name.
    ''' </summary>
    Private Function PreviewResults_FromText(isPreview As Boolean) As (Boolean, Integer, Integer, Integer)
        Dim createdFolders As Integer = 0
        Dim skippedFolders As Integer = 0
        Dim erroredFolders As Integer = 0
        ' Counts only lines that produce a folder, so {index} stays consecutive from 0 while
        ' {lineindex} keeps the line's own position.
        Dim indexAll As Integer = 0
        Dim isValid As Boolean = True

        'Assimilate all of the data
        Dim baseFolder As String = txtRootPath.Text
        Dim namingMask As String = txtNameMask.Text
        With rtbPreview
            .Add("  Naming Mask: ", FontStyle.Bold)
            If namingMask.IsNotEmpty Then
                .AddLine(namingMask)
            Else
                .Add(" error - ", FontStyle.Bold, Color.Red)
                .Add("please specify a ")
                .AddLine("Naming Mask.", FontStyle.Italic)
                isValid = False
            End If

            .Add("  From Text Mode: ", FontStyle.Bold)
            If radFromText_TextFile.Checked Then
                '   Text File Mode (if empty, it doesn't exist)
                .AddLine("Text File")

                .Add("  File: ", FontStyle.Bold)
                .Add(txtFromText_TextFile_Text.Text)
                ' An empty path and a missing file both stop the run before the size check, since
                ' neither has a size to read.
                If txtFromText_TextFile_Text.Text.IsEmpty(True) Then
                    .Add("Error: ", FontStyle.Bold, Color.Red)
                    .Add("No file specified.", FontStyle.Italic, Color.Maroon)
                    Return (False, 0, 0, 0)
                ElseIf txtFromText_TextFile_Text.Text.ExistsOnDisk.Item1 = False Then
                    .Add(" Error: ", FontStyle.Bold, Color.Red)
                    .Add("File does not exist.", FontStyle.Italic, Color.Maroon)
                    .AddLine()
                    Return (False, 0, 0, 0)
                End If

                'Size (if zero, the file is empty and the attempt failed)
                Dim size As Long = txtFromText_TextFile_Text.Text.SizeOnDisk.Item2
                .Add(", Size: ", FontStyle.Bold)
                .Add(size.ToFormattedFilesize)
                .AddLine()

                If size <= 0 Then
                    .AddLine()
                    .Add("  Error: ", FontStyle.Bold, Color.Red)
                    .AddLine(" The file appears to be empty.", FontStyle.Italic, Color.Red)
                    Return (False, 0, 0, 0)
                End If
            Else
                '   Text Mode
                .AddLine("Text")
            End If

            Dim lines As String() = Nothing
            If radFromText_TextFile.Checked Then
                'Opened Text File (if empty, file is blank and the attempt failed)
                Dim load = txtFromText_TextFile_Text.Text.LoadAsString(Nothing)
                ' A returned error message takes precedence, so the empty-content branch only runs
                ' when loading reported no error.
                If load.Item2.IsNotEmpty Then
                    .Add("    Error:", FontStyle.Bold, Color.Red)
                    .Add(" couldn't load text file.")
                    .Add(" Reason: ", FontStyle.Bold, Color.Red)
                    .AddLine(load.Item2, FontStyle.Italic, Color.Maroon)
                    Return (False, 0, 0, 0)
                ElseIf load.Item1.IsEmpty(True) Then
                    .Add("    Error:", FontStyle.Bold, Color.Red)
                    .Add(" file appears to be empty.", FontStyle.Italic, Color.Maroon)
                    Return (False, 0, 0, 0)
                End If

                ' Splitting on CR+LF with RemoveEmptyEntries drops blank lines in file mode, while
                ' the Lines property used in text mode keeps them and the loop skips them.
                lines = load.Item1.Split(New String() {ControlChars.NewLine}, StringSplitOptions.RemoveEmptyEntries)
            ElseIf txtFromText_Text_Text.TextLength > 0 Then
                lines = txtFromText_Text_Text.Lines
            Else
                ' With no source text, lines stays Nothing and the run stops at the isValid check
                ' below after the line count is written.
                isValid = False
            End If

            'Line Collection
            .Add("  Lines: ", FontStyle.Bold)
            .Add(If(lines.IsNotEmpty = False, "- none -", lines.Count.ToString("N0")))
            .Add(" [")
            .Add("ignoring empty lines", FontStyle.Regular, Color.DarkGray)
            .AddLine("]", FontStyle.Regular, Color.DarkGray)
            .AddLine()
            .AddLine(If(isPreview = True, "Folders that would be created...", "Creating folders..."), FontStyle.Italic)

            '   Naming Mode Failed
            If isValid = False Then
                .AddLine("    - none -", FontStyle.Italic, Color.Maroon)
                Return (False, 0, 0, 0)
            End If

            Dim iVar As Integer
            ' Padding follows the digit count of the total lines; with 120 lines the format is
            ' "000", so the line at array position 5 shows as "005".
            Dim largestNumber As Integer = lines.Count
            Dim largestNumberText As String = largestNumber.ToString
            Dim padding As String = "0".Repeat(largestNumberText.Length)
            Dim line As String
            Dim createProcess As (Success As Boolean, Created As Boolean, Message As String)

            For iVar = 0 To lines.Count - 1
                'Create the line that represents the directory as well as the result of the directory checks
                line = lines(iVar)
                ' Skipped lines are not numbered in the preview and do not advance indexAll.
                If line.IsEmpty(True) Then Continue For

                .Add("    Folder")
                .Add("[", FontStyle.Regular, SystemColors.ScrollBar)
                .Add(iVar.ToString(padding), FontStyle.Regular, SystemColors.HotTrack)
                .Add("]", FontStyle.Regular, SystemColors.ScrollBar)
                .Add(": ", FontStyle.Regular, SystemColors.ControlText)

                'Get the "Folder" name
                Dim folderName As String = namingMask
                ' For the lines "a", "" and "b" from the text box, "b" gets {index} 1 but
                ' {lineindex} 3, because {lineindex} is the array position plus one.
                folderName = folderName.Replace("{index}", indexAll.ToString)
                folderName = folderName.Replace("{lineindex}", (iVar + 1).ToString)
                folderName = folderName.Replace("{linelength}", line.Length.ToString)
                ' Line content passes through MakeFilesystemLegal before it is placed in the name,
                ' while the numeric placeholders are inserted as plain numbers.
                folderName = folderName.Replace("{linetext}", line.MakeFilesystemLegal(False))

                '   Directory Name
                If folderName.IsEmpty(True) Then
                    .AddLine("warning - line is empty", FontStyle.Italic, Color.DarkOrange)
                Else
                    folderName = folderName.MaxLength(246 - baseFolder.Length)

                    'Create the path and check for the existance of the path
                    Dim taskPath As String = IO.Path.Combine(baseFolder, folderName)
                    If isPreview = False Then
                        createProcess = taskPath.CreateDirectory()
                        If createProcess.Success = False Then
                            createProcess.Message = "The directory already exists"
                            .Add("  Error: ", FontStyle.Regular, Color.Red)
                            .Add(createProcess.Message, FontStyle.Italic, Color.Maroon)
                            .Add(" for folder ", FontStyle.Italic, Color.Red)
                            .AddLine()
                        End If

                        If createProcess.Success = False Then
                            skippedFolders += 1
                        ElseIf createProcess.Created = False Then
                            erroredFolders += 1
                        Else
                            createdFolders += 1
                        End If
                    End If

                    .AddLine(folderName, FontStyle.Bold)
                    ' indexAll advances only after a folder name has been produced, both in
                    ' preview and in real runs.
                    indexAll += 1
                End If
            Next
        End With

        ' isValid is True whenever this line is reached, since every failed check above returns
        ' early.
        Return (isValid, createdFolders, erroredFolders, skippedFolders)
    End Function
#End Region

End Class
End Namespace
