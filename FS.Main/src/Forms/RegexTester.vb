' Tests a regular expression against sample text in one of two ways: capture mode lists the groups
' of the first match in the whole test data, and match mode highlights the match inside each
' matching line. On load, the pattern comes from an optional parent text box or from the active
' profile. On close, the mode, pattern and test data are written back to that profile. When a
' parent text box is given, the second footer button copies the pattern into it and sets the
' dialog result to OK.
Imports FW.Clipboard
Imports FW.Common
Imports FW.ExtensionMethods
Imports FS.Main.Common
Imports Profiles = FS.Main.Core.Profiles
Imports FS.Main.Startup
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports FS.Plugins
Imports FW.AppFramework.AppForms
Imports FW.Forms.Common
Imports FW.Forms.Controls

Namespace Forms
Friend Class RegexTester

	''' <summary>
	''' Text box the tester was opened for, or Nothing. It supplies the starting pattern and
	''' receives the pattern from the Use Regex button.
	''' </summary>
	Private parentTextBox As TextBoxEx
	Private userFired As Boolean

	Public Sub New(Optional ByVal parentTextBox As TextBoxEx = Nothing)
		InitializeComponent()
		Me.parentTextBox = parentTextBox
	End Sub

	Private Sub RegexTester_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
		Icon = My.Resources._16_RegularExpression.ToIcon
		App.Forms.Register(Me, RegisterFormOptions.Auto)
		tbrMain.RenderMode = ToolStripRenderMode.Professional
		CancelButton = graFooter.Button1

		If Core.Profiles.Active IsNot Nothing Then
			chkCaptureMode.Checked = (Core.Profiles.Active.RegexTester_MatchMode = Plugins.Profile.RegexTesterMatchModes.Capture)
			' The parent text box's text takes priority over the saved pattern unless it is empty.
			' Without an active profile, the fallback pattern is ".*".
			rtbRegex.Text = If(parentTextBox Is Nothing OrElse parentTextBox.TextLength = 0, Core.Profiles.Active.RegexTester_Regex, parentTextBox.Text)
			rtbTestData.Text = Core.Profiles.Active.RegexTester_TestData
		Else
			rtbRegex.Text = If(parentTextBox Is Nothing OrElse parentTextBox.TextLength = 0, ".*", parentTextBox.Text)
		End If

		' Sample paths are used only when no profile supplied test data or the saved data was
		' empty, so a first test always has something to match.
		If rtbTestData.TextLength = 0 Then
			rtbTestData.Text = "D:\Media\Audio\Some Music.mp3" & vbNewLine &
												 "D:\Media\Video\A Video File.mp4" & vbNewLine &
												 "D:\Media\Image\My Image.jpg" & vbNewLine &
												 "E:\New Documents\Text\Data\Hello.txt"
		End If

		If parentTextBox IsNot Nothing Then graFooter.Button2Text = "Use Regex"
		userFired = True
	End Sub

	Private Sub RegexTester_HelpButtonClicked(ByVal sender As Object, ByVal e As CancelEventArgs) Handles Me.HelpButtonClicked
		Help.Show("https://help.example/documentation/usage/regex-tester")
	End Sub

	Private Sub PluginDetails_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
		Select Case e.KeyCode
			Case Keys.Help, Keys.F1 : Help.Show("https://help.example/documentation/usage/regex-tester")
			' Calls the link handler directly with Nothing for the event arguments, which that
			' handler does not read.
			Case Keys.F2 : lnkCopyRegexToClipboard_LinkClicked(lnkCopyRegexToClipboard, Nothing)
			Case Keys.F12 : Close()
		End Select
	End Sub

	''' <summary>
	''' The match mode is always stored, but the profile is saved only when the pattern or test data
	''' differs from what it already held. The shared form reference is cleared even when there is
	''' no active profile.
	''' </summary>
	Private Sub RegexTester_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
		If Core.Profiles.Active IsNot Nothing Then
			Core.Profiles.Active.RegexTester_MatchMode = If(chkCaptureMode.Checked, Plugins.Profile.RegexTesterMatchModes.Capture, Plugins.Profile.RegexTesterMatchModes.Match)
			Dim changed As Boolean
			If Core.Profiles.Active.RegexTester_Regex <> rtbRegex.Text Then
				Core.Profiles.Active.RegexTester_Regex = rtbRegex.Text
				changed = True
			End If
			If Core.Profiles.Active.RegexTester_TestData <> rtbTestData.Text Then
				Core.Profiles.Active.RegexTester_TestData = rtbTestData.Text
				changed = True
			End If
			If changed Then Profiles.Save()
		End If
		Common.Forms.RegexTester = Nothing
	End Sub

	Private Sub rtbRegex_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtbRegex.TextChanged
		lnkCopyRegexToClipboard.Enabled = (rtbRegex.TextLength > 0)
	End Sub

	Private Sub rtbRegex_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles rtbRegex.KeyUp
		Select Case e.KeyCode
			Case Keys.Return : tbrMain_Test.PerformButtonClick()
			Case Keys.Escape : rtbRegex.Clear()
		End Select
	End Sub

	Private Sub rtbTestData_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rtbTestData.TextChanged

	End Sub

	Private Sub tbrMain_Test_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles tbrMain_Test.ButtonClick
		' An empty pattern is replaced with ".*" so the test always has something to compile.
		If rtbRegex.TextLength = 0 Then rtbRegex.Text = ".*"
		If chkCaptureMode.Checked Then
			Test_CaptureMode()
		Else
			Test_MatchMode()
		End If
	End Sub

	Private Sub tbrMain_Test_LoadRegEx_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrMain_Test_LoadRegEx.Click
		dlgOpen.Title = "Load regular expression..."
		dlgOpen.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
		' The loaded text is taken from Item1 of the returned tuple.
		If dlgOpen.ShowDialog(Me) = DialogResult.OK Then rtbRegex.Text = dlgOpen.FileName.LoadAsString(Nothing).Item1
	End Sub

	Private Sub tbrMain_Test_SaveRegEx_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbrMain_Test_SaveRegEx.Click
		dlgSave.Title = "Save regular expression..."
		dlgSave.Filter = "Text File (*.txt)|*.txt"
		' AndAlso keeps a cancelled dialog from writing anything. A False Item1 from ToFile is
		' treated as a failed save.
		If dlgSave.ShowDialog(Me) = DialogResult.OK AndAlso Not rtbRegex.Text.ToFile(dlgSave.FileName).Item1 Then
			App.Message("There was an error saving the regular expression to the specified file.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
		End If
	End Sub

	Private Sub lnkCopyRegexToClipboard_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkCopyRegexToClipboard.LinkClicked
		SetText(rtbRegex.Text, 4)
	End Sub

	Private Sub graFooter_Button2Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button2Clicked
		parentTextBox.Text = rtbRegex.Text
		DialogResult = DialogResult.OK
	End Sub

	Private Sub graFooter_Button1Clicked(ByVal sender As Object, ByVal e As EventArgs) Handles graFooter.Button1Clicked
		DialogResult = DialogResult.Cancel
		Close()
	End Sub

#Region "Test"

	''' <summary>
	''' Only the first match over the entire test data is examined, and group 0 is the whole match.
	''' A compile error replaces earlier results with the exception text in red.
	''' </summary>
	Private Sub Test_CaptureMode()
		Dim r As Regex
		Try
			r = New Regex(rtbRegex.Text, RegexOptions.IgnoreCase)
		Catch ex As Exception
			AddResult(ex.Message, Color.Red, FontStyle.Regular, True)
			Exit Sub
		End Try

		rtbResults.Clear()
		Dim index As Integer
		Dim m As Match = r.Match(rtbTestData.Text)
		For Each g As Group In m.Groups
			' Groups that IsEmpty(True) reports as empty are skipped and do not advance the shown
			' number. For example, groups 0, 1 and 2 with group 1 empty are shown as [0] and [1].
			If Not g.Value.IsEmpty(True) Then
				AddResult(String.Format("[{0}] ", index), SystemColors.ControlDark, FontStyle.Regular, False)
				AddResult(g.Value, SystemColors.MenuHighlight, FontStyle.Regular, False)
				AddResultNewLine()
				index += 1
			End If
		Next
	End Sub

	Private Sub Test_MatchMode()
		Dim r As Regex
		Try
			r = New Regex(rtbRegex.Text, RegexOptions.IgnoreCase Or RegexOptions.Singleline)
		Catch ex As Exception
			AddResult(ex.Message, Color.Red, FontStyle.Regular, True)
			Exit Sub
		End Try

		rtbResults.Clear()
		' Formatting is removed first so highlights from an earlier run do not remain on lines
		' that no longer match.
		rtbTestData.ClearFormatting()
		Dim resultIndex As Integer, resultSkips As Integer
		' Each line is matched on its own, so a match never spans lines.
		For Each line As String In rtbTestData.Lines
			Dim m As Match = r.Match(line)
			If Not m.Success Then
				resultIndex += line.Length
				resultSkips += 1
			Else
				AddResult(line, SystemColors.MenuHighlight, FontStyle.Regular, False)
				AddResultNewLine()
				' resultIndex sums the lengths of the earlier lines, and resultSkips adds one per
				' earlier line for the single-character line break in the rich text box. For lines
				' "ab" and "cde" with a match at index 1 of the second line, the start is 2 + 1 +
				' 1 = 4, the "d".
				rtbTestData.SelectionStart = resultIndex + m.Index + resultSkips
				rtbTestData.SelectionLength = m.Length
				rtbTestData.SelectionBackColor = AppSettings.Advanced.MatchBackColor
				resultIndex += line.Length
				resultSkips += 1
			End If
		Next
		' Collapses the last selection so no matched text stays selected.
		rtbTestData.SelectionLength = 0
	End Sub

#End Region

#Region "AddResult"

	''' <summary>
	''' clearPrevious empties the results pane first; the error paths use it so a compile message
	''' stands alone.
	''' </summary>
	Private Sub AddResult(ByVal text As String,
						  Optional ByVal foreColor As Color = Nothing,
						  Optional ByVal style As FontStyle = FontStyle.Regular,
						  Optional ByVal clearPrevious As Boolean = False)
		If clearPrevious Then rtbResults.Clear()
		rtbResults.Add(text, style, foreColor)
	End Sub

	Private Sub AddResultNewLine()
		rtbResults.AddLine()
	End Sub

#End Region

End Class
End Namespace
