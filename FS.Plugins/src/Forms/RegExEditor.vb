' Provides a regular-expression test window. The user types a pattern, picks options through
' checkboxes, and fills a test box with one path per line. The test box can be filled from
' built-in sample paths or from the files of a source item in the active profile. A test compiles
' the pattern with the options from GetRegexOptions and matches each test line in turn, listing
' matches in the result box and highlighting them in the test box. ActiveEditorPage decides which
' controls the copy link, options and output refer to. Load hooks the preset menu handlers and
' restores the saved test data. FormClosing saves the test data and unhooks the drop-down
' handlers; OK writes the pattern back to the caller's textbox.
#Region " Imports "

Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization

Imports FW.ExtensionMethods

#End Region

Namespace Forms

    Partial Friend Class RegExEditor

#Region " Enum Declarations "

        ''' <summary>
        '''   Specifies the individual pages that represent the different modes of use of this Regex Editor.
        ''' </summary>
        <XmlType("FS.Plugins.Forms.RegExEditor.EditorPage")>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum EditorPage

            ''' <summary>
            '''   Represents general introduction information about the Regex Editor window.
            ''' </summary>
            Introduction

            ''' <summary>
            '''   The matching mode where the focus is on editing and testing the specified regex pattern for matching
            '''   items on the filesystem* or archives.
            ''' </summary>
            Match

            ''' <summary>
            '''   The replacing mode where the focus is on finding items via regex, and renaming(replacing) those items
            '''   with a user-specified regex replacement.
            ''' </summary>
            Replace

        End Enum

#End Region

#Region " Member Declarations "

        ''' <summary>
        ''' Sample paths filled by PopulateTestFiles during Load; the Files menu handler reads its
        ''' Length, so it must be populated before that menu is used.
        ''' </summary>
        Private testFiles As String()

        Private ReadOnly currentProfile As Profile
        ''' <summary>
        ''' Read once in the constructor, so Load and FormClosing use the same settings object. It
        ''' supplies the saved test data, the highlight colour and the insertion options, and
        ''' receives the test data back on close.
        ''' </summary>
        Private ReadOnly fileSieveSettings As Settings

        ''' <summary>
        ''' Starts at Introduction, so the copy link stays disabled until a tab change selects
        ''' another page.
        ''' </summary>
        Private _activeEditorPage As EditorPage = EditorPage.Introduction
        Private _parentTextBox As TextBox

        ''' <summary>
        ''' Guard flag. While it is False, the Multiline and Singleline handlers do nothing, so a
        ''' change one handler makes to the other box doesn't bounce back. It is also lowered while
        ''' the pattern box is filled from the caller's textbox.
        ''' </summary>
        Private userFired As Boolean

#End Region

#Region " Constructor "

        ''' <summary>
        '''   Initializes a new instance of the <see cref="RegExEditor" /> form.
        ''' </summary>
        ''' <param name="profile">
        '''   Optional. Specifies the profile to test items against, assuming the Regex Editor is being used to try regex
        '''   search expressions.
        ''' </param>
        ''' <param name="parentTextBox">
        '''   Optional. Specifies the textbox from the invoking form that is modified upon the user closing the Regex Editor
        '''   by hitting the "Use" button.
        ''' </param>
        Public Sub New(Optional ByVal profile As Profile = Nothing,
                       Optional ByVal parentTextBox As TextBox = Nothing)

            ' This call is required by the designer.
            InitializeComponent()

            ' Add any initialization after the InitializeComponent() call.
            currentProfile = profile

            ' The settings are captured here rather than looked up again later, so the value saved
            ' on close goes to the object read at construction.
            fileSieveSettings = Settings.ActiveSettings

            ' Populate the class fields with everything that was passed in.
            Me.ParentTextBox = parentTextBox
            ' The ParentTextBox setter has just raised the flag, so it is lowered again here. Load
            ' raises it at its very end, so the option checkboxes only react to changes once the
            ' form has loaded.
            userFired = False

        End Sub

#End Region

#Region " Property Definitions "

        ''' <summary>
        '''   Specifies the active/visible editor page.
        ''' </summary>
        Private Property ActiveEditorPage As EditorPage
            Get

                Return _activeEditorPage

            End Get
            Set(ByVal value As EditorPage)

                ' The setter stores the page first, because the panel rule and the Select below
                ' both read the field.
                _activeEditorPage = value

                ' Hide the text results. Only show the information panel in the result window.
                Dim valueHideText As Boolean = (_activeEditorPage = EditorPage.Introduction _
                                                AndAlso rtbResult.Text.IsEmpty(True) _
                                                )

                ' Visible is compared first, so it is written only when the value actually
                ' changes.
                If panelResultsInformation.Visible <> valueHideText _
                 Then panelResultsInformation.Visible = valueHideText

                ' The copy link works only on the Match page with a non-empty pattern.
                ' rtbMatch_Regex_TextChanged keeps it in step while the pattern is typed.
                Select Case _activeEditorPage

                    Case EditorPage.Introduction
                        lnkCopyRegexToClipboard.Enabled = False

                    Case EditorPage.Match
                        lnkCopyRegexToClipboard.Enabled = (rtbMatch_Regex.TextLength > 0)

                    Case EditorPage.Replace
                        lnkCopyRegexToClipboard.Enabled = False

                End Select

            End Set
        End Property

        Public Property ParentTextBox As TextBox
            Get

                Return _parentTextBox

            End Get
            Set(ByVal value As TextBox)

                ' Assigning the property also loads the caller's text into the pattern box, so the
                ' editor opens on the caller's current expression.
                _parentTextBox = value

                userFired = False

                ' When the textbox is Nothing or not available, the pattern box is cleared instead
                ' of read from it.
                rtbMatch_Regex.Text = If(_parentTextBox.IsAvailable(),
                                         _parentTextBox.Text,
                                         ""
                                         )

                ' This leaves the flag True even during construction; the constructor lowers it
                ' straight after this setter returns.
                userFired = True

            End Set
        End Property

#End Region

#Region " Event Handler Definitions "

        ''' <summary>
        ''' The order matters here. Menus and test data are filled first, the preset handlers are
        ''' hooked next, and userFired is raised last.
        ''' </summary>
        Private Sub RegExEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

            ' Populate lists and everything checkable
            PopulateTestFiles()
            ' Builds the Source Items submenu from the active profile. A click handler is attached
            ' to each entry, so repeated Loads of the same form instance would add the entries
            ' again.
            PopulateTestSourceItems()


            ToolTipEx.SetToolTip(graFooter.Button1, "|Close the Regex Editor without using the entered regular expression.")
            ToolTipEx.SetToolTip(graFooter.Button2, "|Insert the entered regular expression into the textbox.")

            ' Restores the test data that FormClosing saved on the last close of the editor.
            rtbMatch_TestData.Text = fileSieveSettings.Extras.RegexEditor.MatchTestData

            ' Enumerate through all items in the menu, building new menu sections when necessary.
            ' ================================================================================================
            For Each menuEntry As Object In ctxInsert_Regex.Items

                ' Separators are skipped. Every other top-level entry is cast to
                ' ToolStripMenuItem, so an entry of another ToolStrip type would throw here.
                If TypeOf (menuEntry) Is ToolStripSeparator Then
                    ' Do nothing - skip items that are separators.

                Else
                    Dim item As ToolStripMenuItem = CType(menuEntry, ToolStripMenuItem)

                    ' A leaf item counts as a preset when its Tag is a non-blank string. Its
                    ' tooltip shows the pattern, and a click copies the Tag into the pattern box.
                    If item.HasDropDownItems = False Then

                        If item.Tag IsNot Nothing Then

                            ' CType throws if a Tag holds something other than a string.
                            Dim itemRegex As String = CType(item.Tag, String)

                            If Not itemRegex.IsEmpty(True) Then

                                ' The tooltip puts the pattern on its own indented line beneath a
                                ' caption.
                                item.ToolTipText = String.Format("Regular Expression:{0}        {1}", vbCrLf, itemRegex)
                                AddHandler item.Click, AddressOf ctxInsert_Regex_Presets_Item_Click

                            End If

                        End If

                    Else
                        ' Items with drop-downs are passed on. HookContextMenuEvents wires only
                        ' the direct children of such an item and does not recurse further.
                        HookContextMenuEvents(item)
                    End If
                End If

            Next

            ' Assign the form fields. Use the Match type if started directly with a regex pattern,
            ' so it seems a good default choice in such a scenario.

            If ParentTextBox.IsAvailable() Then
                rtbMatch_Regex.Text = ParentTextBox.Text
            Else
                ' With no caller textbox there is nothing to write the pattern into. The Use
                ' button's text is blanked and the other button is relabelled Close.
                graFooter.Button2Text = ""
                graFooter.Button1Text = "&Close"
            End If

            ' If during the assignment of values above, something that trigger's the tabMain's
            ' .ActiveVerticalTabPageChanged event, the need to reapply focus to the Match page.
            tabMain.SelectTabByText("Match")

            ' From here on, checking Multiline or Singleline clears the other box.
            userFired = True

        End Sub

        Private Sub RegExEditor_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles MyBase.KeyDown

            Select Case e.KeyCode

                Case Keys.F5, Keys.BrowserRefresh
                    ' F5 and the browser-refresh key rerun the test through the Test button, so
                    ' they behave exactly like clicking it.
                    cmdResult_Test.PerformClick()

                Case Keys.Escape
                    Dim activeRichTexBox As RichTextBox = If(ActiveEditorPage = EditorPage.Match,
                                                             rtbMatch_Regex,
                                                             rtbMatch_Regex
                                                             )

                    ' Escape selects the whole pattern and focuses it, so the next keystroke
                    ' replaces the pattern.
                    activeRichTexBox.SelectAll()
                    activeRichTexBox.Focus()
            End Select

        End Sub

        Private Sub RegExEditor_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles MyBase.HelpButtonClicked

            ' LaunchBrowser returns a tuple whose Item1 reports success. When it is False, a
            ' message box gives the address so the user can open it by hand.
            If Not FW.Shell.LaunchBrowser("https://docs.example/documentation/usage/regex-tester").Item1 Then MessageBox.Show("There was a problem launching the system's default web-browser. You'll need to manually launch a browser and go to the address: https://docs.example/documentation", "Documentation", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Sub

        Private Sub RegExEditor_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

            ' The test data is saved into the settings so the next Load can restore it.
            fileSieveSettings.Extras.RegexEditor.MatchTestData = rtbMatch_TestData.Text

            ' Unhook required events.
            ' ================================================================================================
            For Each menuEntry As Object In ctxInsert_Regex.Items

                If TypeOf (menuEntry) Is ToolStripSeparator Then
                    ' Do nothing - skip items that are separators.

                Else

                    Dim item As ToolStripMenuItem = CType(menuEntry, ToolStripMenuItem)

                    ' Only items with drop-downs are unhooked here. Handlers attached directly to
                    ' top-level presets in Load stay attached.
                    If item.HasDropDownItems Then
                        UnhookContextMenuEvents(item)
                    End If

                End If

            Next

        End Sub

        Private Sub tabMain_ActiveVerticalTabPageChanged(ByVal sender As Object,
                                                         ByVal e As FW.Forms.Controls.VerticalTabControl.ActiveVerticalTabPageChangedEventArgs
                                                         ) Handles tabMain.ActiveVerticalTabPageChanged

            ' Maps the newly selected vertical tab to an EditorPage. The ActiveEditorPage setter
            ' then updates the information panel and the copy link.
            If e.NewTab Is tabMain_Introduction Then
                ActiveEditorPage = EditorPage.Introduction

            ElseIf e.NewTab Is tabMain_Match Then
                ActiveEditorPage = EditorPage.Match

            ElseIf e.NewTab Is tabMain_Replace Then
                ActiveEditorPage = EditorPage.Replace


            Else
                MessageBox.Show("An unknown tab page has been selected! Oh DEAR, sir!",
                                "Wonky Tab Page!",
                                MessageBoxButtons.OK,
                                MessageBoxIcon.Warning
                                )

            End If

        End Sub


        Private Sub rtbMatch_Regex_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtbMatch_Regex.TextChanged

            ' The link is updated only on the Match page; the setter keeps it disabled on the
            ' other pages.
            If ActiveEditorPage = EditorPage.Match Then lnkCopyRegexToClipboard.Enabled = (rtbMatch_Regex.TextLength > 0)

        End Sub

#Region " Regex Options Check Box Changed Event Handlers "

        ''' <summary>
        ''' Multiline and Singleline are kept mutually exclusive: checking either one clears the
        ''' other.
        ''' </summary>
        Private Sub chkMatch_Regex_Options_Multiline_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMatch_Regex_Options_Multiline.CheckedChanged

            If userFired Then

                ' The flag is lowered while the other box is cleared, so the other box's handler
                ' ignores the change this one causes.
                userFired = False

                ' The other box is cleared only if it is currently checked. Unchecking this box
                ' when the other is already clear changes nothing.
                If chkMatch_Regex_Options_Singleline.Checked Then chkMatch_Regex_Options_Singleline.Checked = False

                userFired = True

            End If

        End Sub

        Private Sub chkMatch_Regex_Options_Singleline_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkMatch_Regex_Options_Singleline.CheckedChanged

            ' Mirror of the Multiline handler, with the roles of the two boxes swapped.
            If userFired Then

                userFired = False

                If chkMatch_Regex_Options_Multiline.Checked Then chkMatch_Regex_Options_Multiline.Checked = False

                userFired = True

            End If

        End Sub

#End Region

        Private Sub lnkMatch_RegEx_Insert_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkMatch_Regex_Insert.LinkClicked

            Dim linkControl As Control = CType(sender, Control)

            ' The preset menu drops just below the link, one pixel in from its left edge.
            If linkControl IsNot Nothing Then ctxInsert_Regex.Show(linkControl, 1, linkControl.Height)

        End Sub

        Private Sub lnkMatch_TestData_Insert_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkMatch_TestData_Insert.LinkClicked

            Dim linkControl As Control = CType(sender, Control)

            ' The test-data menu drops below its link in the same way as the preset menu.
            If linkControl IsNot Nothing Then ctxInsert_TestData.Show(linkControl, 1, linkControl.Height)

        End Sub


        Private Sub graFooter_Button2Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button2Clicked

            ' The pattern is copied into the caller's textbox only when one is available. Pages
            ' other than Match and Replace leave the textbox untouched.
            If ParentTextBox.IsAvailable() Then

                If ActiveEditorPage = EditorPage.Match Then
                    _parentTextBox.Text = rtbMatch_Regex.Text
                ElseIf ActiveEditorPage = EditorPage.Replace Then
                    _parentTextBox.Text = rtbMatch_Regex.Text
                End If

            End If

            ' The result is OK only when a caller textbox exists and Cancel otherwise. Setting
            ' DialogResult closes a modal form.
            Me.DialogResult = If(ParentTextBox.IsAvailable(),
                                 System.Windows.Forms.DialogResult.OK,
                                 System.Windows.Forms.DialogResult.Cancel
                                 )

        End Sub

        Private Sub graFooter_Button1Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button1Clicked

            ' Cancel closes the form without writing anything to the caller's textbox.
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel

        End Sub


        Private Sub ctxInsert_Regex_Presets_Item_Click(ByVal sender As Object, ByVal e As EventArgs)

            Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

            If menuItem.Text IsNot Nothing Then

                ' The Tag holds the preset pattern. A blank Tag leaves the pattern box unchanged.
                Dim regexString As String = CType(menuItem.Tag, String)

                If Not regexString.IsEmpty(True) Then rtbMatch_Regex.Text = regexString

            End If

        End Sub


        Private Sub ctxInsert_TestData_SourceItem_Click(ByVal sender As Object, ByVal e As EventArgs)

            Dim menuItem As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

            If menuItem IsNot Nothing Then

                ' The Tag holds the SourceItem that PopulateTestSourceItems attached to this
                ' entry.
                Dim sourceItem As SourceItem = CType(menuItem.Tag, SourceItem)

                If sourceItem IsNot Nothing Then InsertSourceItemTestData(sourceItem)

            End If

        End Sub

        Private Sub ctxInsert_TestData_Files_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxInsert_TestData_Files.Click

            ' Drawing is suspended while many lines are appended and resumed only after the loop.
            rtbMatch_TestData.SuspendDrawing()

            ' A setting decides whether inserted data replaces the current test data or is
            ' appended to it.
            If fileSieveSettings.Advanced.ClearTestDataUponInsertion Then rtbMatch_TestData.Clear()

            ' The header starts with "#". TestRegex skips lines that start with "#", and blank
            ' lines, so the header is never matched.
            rtbMatch_TestData.Add("# Blank lines and lines preceded by a ", SystemColors.GrayText)
            rtbMatch_TestData.Add("hash", SystemColors.MenuHighlight)
            rtbMatch_TestData.AddLine(" are ignored.", SystemColors.GrayText)
            rtbMatch_TestData.AddLine()

            Dim lastItemIdx As Integer = testFiles.Length - 1

            For index As Integer = 0 To lastItemIdx

                Dim filename As String = testFiles(index)

                If Not filename.IsEmpty(True) Then

                    ' The last path is added with Add rather than AddLine, so the text doesn't end
                    ' with a line break. With 12 paths, indices 0 to 10 end with a break and index
                    ' 11 does not.
                    If index < lastItemIdx Then
                        rtbMatch_TestData.AddLine(filename)
                    Else
                        rtbMatch_TestData.Add(filename)
                    End If

                End If

            Next index

            rtbMatch_TestData.ResumeDrawing()

        End Sub

        Private Sub ctxInsert_TestData_RandomFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ctxInsert_TestData_RandomFiles.Click

        End Sub


        Private Sub lnkCopyRegexToClipboard_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkCopyRegexToClipboard.LinkClicked

            Dim clipboardText As String = ""

            Select Case ActiveEditorPage

                Case EditorPage.Match
                    clipboardText = rtbMatch_Regex.Text

            End Select

            If clipboardText.IsNotEmpty() Then

                ' The confirmation label is shown briefly, and only when the copy reports success
                ' in Item1.
                If clipboardText.ToClipboard(4).Item1 Then labCopyRegexToClipboard_Result.VisibleForDuration(2000)

            End If

        End Sub


        Private Sub cmdMatch_TestRegex_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdResult_Test.Click

            ' Both boxes stop repainting while the test highlights matches and writes output. They
            ' are resumed in the reverse order.
            rtbMatch_TestData.SuspendDrawing()
            rtbResult.SuspendDrawing()

            TestRegex(chkResult_ExtendedResults.Checked)

            rtbResult.ResumeDrawing()
            rtbMatch_TestData.ResumeDrawing()

        End Sub

#End Region

#Region " Method Definitions "

#Region " Private Methods "

        ''' <summary>
        '''   Tests the currently-entered regex expression against the file listing in the test rich textbox.
        ''' </summary>
        ''' <param name="extendedInformation">
        '''   Mandatory. Boolean. Specifies whether to include extra information in the results output.
        ''' </param>
        ''' <returns>
        '''   Boolean. If True, the pattern was successfully matched. If False, no match was found.
        ''' </returns>
        Private Function TestRegex(ByVal extendedInformation As Boolean) As Boolean

            Dim sourceTextBox As RichTextBox = If(ActiveEditorPage = EditorPage.Match, rtbMatch_Regex, rtbMatch_TestData)

            ' Returns False without touching the result box when either box is unavailable.
            If sourceTextBox.IsNotAvailable() Then
                Return False
            End If

            Dim testTextBox As RichTextBox = If(ActiveEditorPage = EditorPage.Match, rtbMatch_TestData, rtbMatch_TestData)

            If testTextBox.IsNotAvailable() Then
                Return False
            End If

            Dim options As RegexOptions
            Dim rx As Regex

            ' Old highlights and results are cleared first, so a rerun shows only the current
            ' matches.
            testTextBox.ClearFormatting()
            rtbResult.Clear()

            rtbResult.AddLine("Running Test...", FontStyle.Bold)
            rtbResult.AddLine()

            ' A blank pattern writes advice to the result box and returns False without matching
            ' anything.
            If sourceTextBox.Text.IsEmpty(True) Then

                rtbResult.AddLine("  No regular expression entered; this is the same as ", SystemColors.GrayText)
                rtbResult.Add("  specifying ", SystemColors.GrayText)
                rtbResult.Add(".*", Color.Red)
                rtbResult.AddLine(" in that it will match all items.", SystemColors.GrayText)
                rtbResult.AddLine()
                rtbResult.Add("  It's best to specify the ", SystemColors.GrayText)
                rtbResult.Add(".*", Color.Red)
                rtbResult.AddLine(" expression explicitly", SystemColors.GrayText)
                rtbResult.AddLine("  so that it's obvious what the expression is doing.", SystemColors.GrayText)

                rtbResult.AddLine()

                rtbResult.Add("  There is no performance difference between the two", SystemColors.WindowFrame)
                rtbResult.Add(".", SystemColors.GrayText)

                Return False

            Else

                rtbResult.Add("  Building regular expression... ", SystemColors.GrayText)

                Try

                    ' Options are read from the checkboxes at the moment the test runs.
                    options = GetRegexOptions()
                    ' The five-second timeout limits each Match call. A pattern that runs too long
                    ' raises an exception in the line loop, which the Catch there reports. An
                    ' invalid pattern fails here instead, and its message is written in red before
                    ' the test returns False.
                    rx = New Regex(sourceTextBox.Text, options, New TimeSpan(0, 0, 5))

                    rtbResult.Add("done", SystemColors.ControlText)
                    rtbResult.AddLine(".", SystemColors.GrayText)

                Catch ex As Exception

                    rtbResult.AddLine()
                    rtbResult.Add("    Error: ", FontStyle.Bold, Color.Maroon)
                    rtbResult.AddLine(ex.Message, Color.Red)

                    Return False
                End Try

            End If

            rtbResult.AddLine("  Items that are were matched... ", SystemColors.GrayText)
            rtbResult.AddLine()

            ' passedChars counts the characters of the lines passed. passedLineBreaks counts
            ' the line breaks passed. Every branch below must add the line's length to the first
            ' and one to the second, or highlights on later lines land in the wrong place.
            Dim passedChars As Integer = 0
            ' Offsets count one character per line break, as the RichTextBox text holds lines.
            ' Lines that are skipped or don't match still advance both counters.
            Dim passedLineBreaks As Integer = 0
            Dim matchCount As Integer = 0
            Dim scrolledToMatch As Boolean

            ' Lines are matched one at a time, so the match for a line is never affected by the
            ' neighbouring lines.
            For Each line As String In testTextBox.Lines

                ' Blank lines and lines starting with "#" are never matched, but their lengths
                ' still count toward the highlight offsets.
                If line.IsEmpty(True) Then
                    passedChars += line.Length
                    passedLineBreaks += 1
                ElseIf line.StartsWith("#") Then
                    ' Line is commented; do not process
                    passedChars += line.Length
                    passedLineBreaks += 1
                Else
                    ' Otherwise, process it.

                    Dim m As Match

                    Try
                        ' A timeout or other match error stops the whole run and returns False.
                        ' Highlights already applied to earlier lines remain.
                        m = rx.Match(line)

                    Catch ex As Exception

                        rtbResult.AddLine()
                        rtbResult.Add("    Error: ", FontStyle.Bold, Color.Maroon)
                        rtbResult.AddLine(ex.Message, Color.Red)

                        Return False
                    End Try

                    If m.Success = False Then

                        passedChars += line.Length
                        passedLineBreaks += 1

                    Else

                        ' Matched lines are numbered from 1 in the result listing, while
                        ' matchCount itself starts at 0.
                        rtbResult.Add("    ")
                        rtbResult.Add("[", SystemColors.ControlDark)
                        rtbResult.Add((matchCount + 1).ToString(), SystemColors.ActiveCaption)
                        rtbResult.Add("] ", SystemColors.ControlDark)

                        rtbResult.AddLine(line, SystemColors.MenuHighlight)

                        ' Extended output lists every group of the match, with group 0 being the
                        ' whole match. For each group it gives the name, index, length and value,
                        ' then every capture. A quantified group can hold several captures.
                        If extendedInformation Then

                            For i As Integer = 0 To (m.Groups.Count - 1)

                                Dim g As Group = m.Groups(i)

                                rtbResult.Add("      Group", SystemColors.ControlText)
                                rtbResult.Add("[", SystemColors.ControlDark)
                                rtbResult.Add(i.ToString(), SystemColors.ActiveCaption)
                                rtbResult.AddLine("]", SystemColors.ControlDark)

                                rtbResult.Add("        Name  : ", SystemColors.ControlText)
                                rtbResult.AddLine(g.Name.ToString(), SystemColors.MenuHighlight)

                                rtbResult.Add("        Index : ", SystemColors.ControlText)
                                rtbResult.AddLine(g.Index.ToString(), SystemColors.MenuHighlight)

                                rtbResult.Add("        Length: ", SystemColors.ControlText)
                                rtbResult.AddLine(g.Length.ToString(), SystemColors.MenuHighlight)

                                rtbResult.Add("        Value : ", SystemColors.ControlText)
                                rtbResult.AddLine(g.Value, SystemColors.MenuHighlight)

                                For j As Integer = 0 To (g.Captures.Count - 1)

                                    Dim c As Capture = g.Captures(j)

                                    rtbResult.Add("        Capture", SystemColors.ControlText)
                                    rtbResult.Add("[", SystemColors.ControlDark)
                                    rtbResult.Add(j.ToString(), SystemColors.ActiveCaption)
                                    rtbResult.AddLine("]", SystemColors.ControlDark)

                                    rtbResult.Add("          Index : ", SystemColors.ControlText)
                                    rtbResult.AddLine(c.Index.ToString(), SystemColors.MenuHighlight)

                                    rtbResult.Add("          Length: ", SystemColors.ControlText)
                                    rtbResult.AddLine(c.Length.ToString(), SystemColors.MenuHighlight)

                                    rtbResult.Add("          Value: ", SystemColors.ControlText)
                                    rtbResult.AddLine(c.Value.ToString(), SystemColors.MenuHighlight)

                                Next
                                rtbResult.AddLine()
                            Next

                            rtbResult.AddLine("    ---------------------------------------------", SystemColors.ScrollBar)

                        End If

                        ' The worked example below shows how the offset is found. With test text
                        ' "a", "bb", "ccc" and pattern "c+", two lines are passed before the
                        ' third, so passedChars=3 and passedLineBreaks=2. With m.Index=0 this
                        ' gives SelectionStart=5, the first "c", and the highlight covers 3
                        ' characters.
                        testTextBox.SelectionStart = passedChars + m.Index + passedLineBreaks
                        testTextBox.SelectionLength = m.Length
                        ' Setting the back colour of the selection highlights only the matched
                        ' part of the line, in the colour taken from the settings.
                        testTextBox.SelectionBackColor = fileSieveSettings.Advanced.MatchBackColor

                        passedChars += line.Length
                        passedLineBreaks += 1

                        matchCount += 1

                        ' scrolledToMatch starts False, so only the first match is scrolled into view.
                        If False = scrolledToMatch Then
                            testTextBox.ScrollToCaret()
                            scrolledToMatch = True
                        End If

                    End If

                End If

            Next

            ' The selection is collapsed so the last match isn't left selected. The back-colour
            ' highlights stay.
            testTextBox.SelectionLength = 0

            If matchCount = 0 Then
                rtbResult.Add("    No matches found", Color.Red)
                rtbResult.Add(".", SystemColors.GrayText)
            End If

            ' Returns True when at least one line matched. The Test button handler ignores this
            ' result.
            Return matchCount > 0

        End Function

        Private Function GetRegexOptions() As RegexOptions

            ' Starts with no flags set. Only the Match page reads the checkboxes, so the
            ' Introduction and Replace pages yield no options.
            Dim options As RegexOptions

            Select Case ActiveEditorPage

                Case EditorPage.Match
                    ' Each checked box ORs in its flag. IgnoreCase with Multiline checked gives
                    ' IgnoreCase Or Multiline.
                    If chkMatch_Regex_Options_IgnoreCase.Checked Then options = options Or RegexOptions.IgnoreCase
                    If chkMatch_Regex_Options_IgnorePatternWhitespace.Checked Then options = options Or RegexOptions.IgnorePatternWhitespace
                    If chkMatch_Regex_Options_Multiline.Checked Then options = options Or RegexOptions.Multiline
                    If chkMatch_Regex_Options_Singleline.Checked Then options = options Or RegexOptions.Singleline
                    If chkMatch_Regex_Options_RightToLeft.Checked Then options = options Or RegexOptions.RightToLeft

            End Select

            Return options
        End Function


        Private Sub InsertSourceItemTestData(ByVal item As SourceItem)

            rtbMatch_TestData.SuspendDrawing()

            If fileSieveSettings.Advanced.ClearTestDataUponInsertion Then rtbMatch_TestData.Clear()

            ' Lists the files under the source item's path, using the item's own search option.
            Dim files As FW.IO.Directory.FileItems = FW.IO.Directory.GetFiles(item.Path, ".*", item.SearchOption)

            ' When no files are found, the method resumes drawing and returns without a header. If
            ' the setting asked for a clear, the box stays cleared.
            If files.Items.Count = 0 Then
                rtbMatch_TestData.ResumeDrawing()
                Return
            End If

            ' lastItemIdx is an index, so up to SourceItemTestDataCount paths are inserted.
            ' For example, with a setting of 50 and 200 files, indices 0 to 49 give 50 lines.
            Dim lastItemIdx As Integer = Math.Min(files.Items.Count - 1, fileSieveSettings.Advanced.SourceItemTestDataCount - 1)

            rtbMatch_TestData.Add("# Source Item: ", SystemColors.GrayText)
            ' The header line starts with "#", so TestRegex skips it.
            rtbMatch_TestData.AddLine(item.Name, SystemColors.MenuHighlight)

            For index As Integer = 0 To lastItemIdx

                Dim file As FW.IO.Directory.FileItems.FileItem = files.Items(index)

                ' As with the sample files, the last path is added without a trailing line break.
                If index < lastItemIdx Then
                    rtbMatch_TestData.AddLine(file.PathAndFilename)
                Else
                    rtbMatch_TestData.Add(file.PathAndFilename)
                End If

            Next index

            rtbMatch_TestData.ResumeDrawing()

        End Sub


        ''' <summary>
        ''' Called from Load for each top-level item that has drop-downs. It handles only that
        ''' item's direct children, and only those whose Tag is a non-blank string.
        ''' </summary>
        Private Sub HookContextMenuEvents(ByVal parent As ToolStripMenuItem)

            If parent.IsAvailable() AndAlso parent.HasDropDownItems Then

                For Each currentSubItem As ToolStripItem In parent.DropDownItems

                    If TypeOf (currentSubItem) Is ToolStripSeparator Then
                        ' Do nothing - skip items that are separators.

                    Else

                        ' A child that is neither a separator nor a ToolStripMenuItem would throw
                        ' at this cast.
                        Dim currentItem As ToolStripMenuItem = CType(currentSubItem, ToolStripMenuItem)

                        If currentItem.Tag IsNot Nothing Then

                            Dim itemRegex As String = CType(currentItem.Tag, String)

                            If Not itemRegex.IsEmpty(True) Then

                                ' A preset child's tooltip shows its pattern in the same layout as
                                ' a top-level preset.
                                currentItem.ToolTipText = String.Format("Regular Expression:{0}        {1}", vbCrLf, itemRegex)
                                AddHandler currentItem.Click, AddressOf ctxInsert_Regex_Presets_Item_Click

                            End If

                        End If
                    End If

                Next

            End If

        End Sub

        ''' <summary>
        ''' Applies the same filter as HookContextMenuEvents, so it removes exactly the handlers
        ''' that method added while the Tags stay unchanged.
        ''' </summary>
        Private Sub UnhookContextMenuEvents(ByVal parent As ToolStripMenuItem)

            If parent.IsAvailable() AndAlso parent.HasDropDownItems Then

                For Each currentSubItem As ToolStripItem In parent.DropDownItems

                    If TypeOf (currentSubItem) Is ToolStripSeparator Then
                        ' Do nothing - skip items that are separators.

                    Else

                        Dim currentItem As ToolStripMenuItem = CType(currentSubItem, ToolStripMenuItem)

                        If currentItem.Tag IsNot Nothing Then

                            Dim itemRegex As String = CType(currentItem.Tag, String)

                            If Not (itemRegex).IsEmpty(True) Then

                                ' RemoveHandler on a handler that isn't attached does nothing, so
                                ' a child Load skipped is harmless here.
                                RemoveHandler currentItem.Click, AddressOf ctxInsert_Regex_Presets_Item_Click

                            End If

                        End If
                    End If

                Next

            End If

        End Sub


        Private Sub PopulateTestFiles()

            ' Replaces the array with twelve fixed sample paths, indices 0 to 11. They are used
            ' only by the Files entry of the test-data menu.
            ReDim testFiles(0 To 11)

            testFiles(0) = "D:\Movies\2019-02-25 - Doing a poo in a hedge.mp4"
            testFiles(1) = "E:\Dashcam\2020\I Hatched Out of a Copper Egg.avi"
            testFiles(2) = "E:\DCIM\DCP_0082.JPG"
            testFiles(3) = "E:\DCIM\IMG_0004.CR2"
            testFiles(4) = "E:\DCIM\IMG_2266.RAW"
            testFiles(5) = "E:\moomins vs smurfs.txt"
            testFiles(6) = "E:\stomach ache & fizzy gravy"
            testFiles(7) = "F:\setup.exe"
            testFiles(8) = "F:\my music\singles\Alan Walker - Darkside.mp3"
            testFiles(9) = "F:\my music\singles\Felix - Don't You Want Me.mp3"
            testFiles(10) = "F:\my music\singles\The Killers - Mr Brightside.mp3"
            testFiles(11) = "F:\my music\singles\Strike - U Sure Do.mp3"

        End Sub

        Private Sub PopulateTestSourceItems()

            Dim item As ToolStripMenuItem = ctxInsert_TestData_SourceItems

            ' With no active profile, or a profile that has no source items, a single disabled "-
            ' none -" entry is added, so the submenu is never empty.
            If Profile.ActiveProfile Is Nothing OrElse Profile.ActiveProfile.SourceItems.Count = 0 Then
                item.DropDownItems.Add("- none -").Enabled = False
            Else

                For i As Integer = 0 To (Profile.ActiveProfile.SourceItems.Count - 1)

                    Dim srcItem As SourceItem = Profile.ActiveProfile.SourceItems(i)

                    ' Each entry shows the source item's name, carries its path as the tooltip,
                    ' and keeps the SourceItem in its Tag for the click handler.
                    Dim eventItem As New ToolStripMenuItem(srcItem.Name) With {
                        .ToolTipText = srcItem.Path,
                        .Tag = srcItem
                        }
                    AddHandler eventItem.Click, AddressOf ctxInsert_TestData_SourceItem_Click

                    item.DropDownItems.Add(eventItem)

                Next

                item = Nothing

            End If

        End Sub

#End Region

#End Region

    End Class

End Namespace
