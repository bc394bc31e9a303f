' Lets the user edit a delimiter plugin's settings and shows a live preview of the result on three
' example strings. SettingsLoaded takes the plugin's Settings object and pushes its values into
' the controls. Handler events are suppressed while that happens. After that, each control's
' change handler writes straight into that same object, flags the editor as modified, and re-runs
' the preview. The preview processes each example label's Tag text with Plugin.ProcessDelimiter.
Imports System.Drawing.Text
Imports System.Text.RegularExpressions
Imports FS.ExtensionMethods
Imports FW.Extensions
Imports FW.ExtensionMethods

Namespace Forms.Editors
Public Class SettingsEditor
    ''' <summary>
    ''' Stays False until Load, so the change handlers ignore events raised while the form is
    ''' being built.
    ''' </summary>
    Private userFired As Boolean
    ''' <summary>
    ''' This is the same object the plugin holds, so edits apply to it directly. It stays Nothing
    ''' until SettingsLoaded runs.
    ''' </summary>
    Private pluginSettings As Settings

    Sub New(parentPlugin As Plugin)
        MyBase.new(parentPlugin)

        InitializeComponent()
        ' Filled here rather than in Load, so SettingsToGui can select an item before the editor
        ' is first shown.
        PopulateComboBoxes()
    End Sub

    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        userFired = True
    End Sub

    Overrides Sub Closing(Sender As Object, e As EditorClosingEventArgs)
        MyBase.Closing(Sender, e)
    End Sub

    Overrides Sub SettingsLoaded()
        ' This must be assigned before SettingsToGui, because that method and UpdateExamples both
        ' read it.
        pluginSettings = CType(ParentPlugin.Settings, Settings)

        SettingsToGui()

        MyBase.SettingsLoaded()
    End Sub

    Private Sub txtDelimiter_TextChanged(sender As Object, e As EventArgs) Handles txtDelimiter.TextChanged
        If userFired Then
            ' The value is stored as the user types, not on save. IsModified is what marks the
            ' change as unsaved.
            pluginSettings.Delimiter = txtDelimiter.Text

            IsModified = True
            UpdateExamples()
        End If
    End Sub

    Private Sub cboMatchType_SelectedItemChanged(sender As Object, e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboMatchType.SelectedItemChanged
        If userFired Then
            ' SelectedItemData returns the MatchTypeFlag that PopulateComboBoxes attached to each
            ' item.
            pluginSettings.MatchType = DirectCast(cboMatchType.SelectedItemData, Settings.MatchTypeFlag)

            IsModified = True
            UpdateExamples()
        End If
    End Sub

    Private Sub ChkIncludeDelimiter_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncludeDelimiter.CheckedChanged
        If userFired Then
            pluginSettings.StartAfterMatch = chkIncludeDelimiter.Checked

            IsModified = True
            UpdateExamples()
        End If
    End Sub

    Private Sub labExample_Click(sender As Object, e As EventArgs) Handles labExample3.Click, labExample2.Click, labExample1.Click
        If TypeOf (sender) Is Label Then
            Dim lab As Label = CType(sender, Label)

            ' Tag keeps the example's source text and the dialog opens with it. An empty answer
            ' leaves the example unchanged.
            Dim answer As String = FW.Forms.Controls.Input.ShowDialog("Edit Example", "Change the example text.", CStr(lab.Tag))

            If Not answer.IsEmpty(True) Then
                lab.Text = answer
                lab.Tag = answer
                UpdateExamples()
            End If
        End If
    End Sub

    Private Sub UpdateExamples()
        Dim regexResult = pluginSettings.CreateRegex()

        ' Item1 is the success flag and Item2 the message. A bad pattern only blocks the preview
        ' when the delimiter is a regex, and the result labels then keep their previous text.
        If pluginSettings.DelimiterIsRegex AndAlso Not regexResult.Item1 Then
            labRegexError.Text = regexResult.Item2
            labRegexError.Visible = True
            Exit Sub
        Else
            If labRegexError.Visible Then labRegexError.Visible = False
        End If

        Dim ex1Result As (OK As Boolean, Result As String) = Plugin.ProcessDelimiter(CStr(labExample1.Tag), pluginSettings)
        Dim ex2Result As (OK As Boolean, Result As String) = Plugin.ProcessDelimiter(CStr(labExample2.Tag), pluginSettings)
        Dim ex3Result As (OK As Boolean, Result As String) = Plugin.ProcessDelimiter(CStr(labExample3.Tag), pluginSettings)
        ' A failed example shows blank instead of a partial result.
        labExampleResult1.Text = If(ex1Result.OK, ex1Result.Result, "")
        labExampleResult2.Text = If(ex2Result.OK, ex2Result.Result, "")
        labExampleResult3.Text = If(ex3Result.OK, ex3Result.Result, "")
    End Sub

    Private Sub PopulateComboBoxes()
        With cboMatchType
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(Settings.MatchTypeFlag.To, "To")
            .Items.Add(Settings.MatchTypeFlag.From, "From")
            .EndUpdate()
        End With
    End Sub

    Private Sub SettingsToGui()
        ' The flag is saved and restored rather than set to True. This way a call made before Load
        ' does not switch the handlers on early.
        Dim wasUserFired As Boolean = userFired
        userFired = False

        txtDelimiter.Text = pluginSettings.Delimiter

        cboMatchType.SelectItemByData(pluginSettings.MatchType, -1)

        chkIncludeDelimiter.Checked = pluginSettings.StartAfterMatch

        userFired = wasUserFired
        ' This runs once after the flag is restored, because the suppressed assignments above did
        ' not refresh the preview.
        UpdateExamples()
    End Sub
End Class
End Namespace
