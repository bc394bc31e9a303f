' Edits a plugin's settings through a form. Load fills the mode and date-field lists and sets cue
' banners. SettingsLoaded copies the settings into the controls through SettingsToGui. Control
' events then write each change back into the shared settings object and set IsModified. The
' userFired flag is off while code fills the controls, so programmatic changes do not count as
' user edits. ShowMode brings the panel for the chosen mode to the front, and UpdateExample
' previews the name mask in a label.
Imports System.ComponentModel
Imports FW.ExtensionMethods

Namespace Forms.Editors
<ToolboxItem(False)>
Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    ''' <summary>
    ''' Gate for every change handler. It is False until Load finishes and is turned off again while
    ''' SettingsToGui writes into the controls, so only user actions update the settings and mark
    ''' the editor modified.
    ''' </summary>
    Private userFired As Boolean
    ''' <summary>
    ''' Settings object that the handlers write into directly. It starts as the plugin's _settings
    ''' and is replaced by ParentPlugin.Settings whenever SettingsLoaded runs.
    ''' </summary>
    Private pluginSettings As Settings
    ''' <summary>
    ''' Sample item that UpdateExample runs the name mask against, so the preview label has concrete
    ''' values to show. It is only assigned in Load.
    ''' </summary>
    Private mockItem As FS.Plugins.Item

    Public Sub New(ByVal parentPlugin As Plugin)
        MyBase.New(parentPlugin)
        InitializeComponent()
        ' SettingsLoaded later swaps this for ParentPlugin.Settings before the controls are
        ' filled.
        pluginSettings = parentPlugin._settings
    End Sub
    Private Sub SettingsEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        ' context menu for name mask codes
        ctxNameMask_NameMaskCodes.RenderMode = ToolStripRenderMode.Professional

        ' Built here rather than in the constructor, so UpdateExample needs Load to have run
        ' before the preview can use the item.
        mockItem = New FS.Plugins.Item(FW.IO.Directory.FileItems.FileItem.CreateMock(Nothing))

        ' modes
        cboMode.BeginUpdate()
        ' Each entry pairs a Settings.Modes value with its label, so the selection handler and
        ' SelectItemByData can work with the enum value rather than the display text.
        cboMode.Items.Clear()
        cboMode.Items.Add(Settings.Modes.CreateFoldersBasedOnNameMask, "Create Folders based on Name Mask")
        cboMode.Items.Add(Settings.Modes.FilesOlderThanTargetDate, "Files Older than Target Date")
        cboMode.Items.Add(Settings.Modes.FilesNewerThanTargetDate, "Files Newer than Target Date")
        cboMode.EndUpdate()

        ' fields; older than target date
        cboFilesOlderThanTarget_DateField.BeginUpdate()
        ' Both date-field lists hold the same three Settings.DateFields entries, so each mode can
        ' pick its date field independently.
        cboFilesOlderThanTarget_DateField.Items.Clear()
        cboFilesOlderThanTarget_DateField.Items.Add(Settings.DateFields.Created, "Creation Date")
        cboFilesOlderThanTarget_DateField.Items.Add(Settings.DateFields.Accessed, "Last Access Time")
        cboFilesOlderThanTarget_DateField.Items.Add(Settings.DateFields.Written, "Last Write Time")
        cboFilesOlderThanTarget_DateField.EndUpdate()

        ' fields; newer than target date
        cboFilesNewerThanTarget_DateField.BeginUpdate()
        cboFilesNewerThanTarget_DateField.Items.Clear()
        cboFilesNewerThanTarget_DateField.Items.Add(Settings.DateFields.Created, "Creation Date")
        cboFilesNewerThanTarget_DateField.Items.Add(Settings.DateFields.Accessed, "Last Access Time")
        cboFilesNewerThanTarget_DateField.Items.Add(Settings.DateFields.Written, "Last Write Time")
        cboFilesNewerThanTarget_DateField.EndUpdate()

        ' place folder cue banners
        txtFilesOlderThanTarget_Folder.SetCueBanner("Leave blank for root of destination...")
        txtFilesNewerThanTarget_Folder.SetCueBanner("Leave blank for root of destination...")

        ' Enabled only after every list is filled, so the selection changes raised while
        ' populating are ignored.
        userFired = True

    End Sub

    Public Overrides Sub Closing(Sender As Object, e As EditorClosingEventArgs)

        ' Adds nothing to the base editor's closing behaviour.
        MyBase.Closing(Sender, e)

    End Sub

    Private Sub cboMode_SelectedItemChanged(sender As Object, e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboMode.SelectedItemChanged
        If userFired Then
            ' ShowMode also stores the mode in the settings, which is why only IsModified is set
            ' here.
            ShowMode(e.NewItem.Data)
            IsModified = True
        End If
    End Sub

    Private Sub chkIgnoreProblemItems_CheckedChanged(sender As Object, e As EventArgs) Handles chkIgnoreProblemItems.CheckedChanged
        ' Runs whether or not userFired is set, so the catch-all controls also follow the checkbox
        ' when SettingsToGui sets it. When the box is checked the catch-all directory is disabled,
        ' and when it is unchecked the directory is enabled.
        txtCatchAllDirectory.Enabled = Not chkIgnoreProblemItems.Checked
        labCatchAllDirectory.Enabled = Not chkIgnoreProblemItems.Checked
        If userFired Then
            pluginSettings.IgnoreProblemItems = chkIgnoreProblemItems.Checked
            IsModified = True
        End If
    End Sub
    Private Sub txtCatchAllDirectory_TextChanged(sender As Object, e As EventArgs) Handles txtCatchAllDirectory.TextChanged
        If userFired Then
            pluginSettings.CatchAllDirectory = txtCatchAllDirectory.Text
            IsModified = True
        End If
    End Sub

    Private Sub txtNameMask_NameMask_TextChanged(sender As Object, e As EventArgs) Handles txtNameMask_NameMask.TextChanged
        If userFired Then
            pluginSettings.NameMask_NameMask = txtNameMask_NameMask.Text
            ' The preview is refreshed on every keystroke, so it tracks the mask as it is typed.
            UpdateExample()
            IsModified = True
        End If
    End Sub

    Private Sub cmdNameMask_NameMaskCodes_Click(sender As Object, e As EventArgs) Handles cmdNameMask_NameMaskCodes.Click

        ' Opens the code menu just below the button, one pixel in from its left edge.
        ctxNameMask_NameMaskCodes.Show(cmdNameMask_NameMaskCodes, 1, cmdNameMask_NameMaskCodes.Height)

    End Sub
    Private Sub chkNameMask_UseLeadingZeroes_CheckedChanged(sender As Object, e As EventArgs) Handles chkNameMask_UseLeadingZeroes.CheckedChanged
        If userFired Then
            pluginSettings.NameMask_UseLeadingZeroes = chkNameMask_UseLeadingZeroes.Checked
            UpdateExample()
            IsModified = True
        End If
    End Sub

    Private Sub ctxNameMask_NameMaskCodes_Click(sender As Object, e As EventArgs) Handles ctxNameMask_NameMaskCodes_FileCreated_Day.Click, ctxNameMask_NameMaskCodes_FileCreated_Hour.Click, ctxNameMask_NameMaskCodes_FileCreated_Minute.Click, ctxNameMask_NameMaskCodes_FileCreated_Month.Click, ctxNameMask_NameMaskCodes_FileCreated_Second.Click, ctxNameMask_NameMaskCodes_FileCreated_Year.Click, ctxNameMask_NameMaskCodes_FileAccessed_Day.Click, ctxNameMask_NameMaskCodes_FileAccessed_Hour.Click, ctxNameMask_NameMaskCodes_FileAccessed_Minute.Click, ctxNameMask_NameMaskCodes_FileAccessed_Month.Click, ctxNameMask_NameMaskCodes_FileAccessed_Second.Click, ctxNameMask_NameMaskCodes_FileAccessed_Year.Click, ctxNameMask_NameMaskCodes_FileWritten_Day.Click, ctxNameMask_NameMaskCodes_FileWritten_Hour.Click, ctxNameMask_NameMaskCodes_FileWritten_Minute.Click, ctxNameMask_NameMaskCodes_FileWritten_Month.Click, ctxNameMask_NameMaskCodes_FileWritten_Second.Click, ctxNameMask_NameMaskCodes_FileWritten_Year.Click, ctxNameMask_NameMaskCodes_FileCreated_MonthMMM.Click, ctxNameMask_NameMaskCodes_FileCreated_MonthMMMM.Click, ctxNameMask_NameMaskCodes_FileCreated_DayName.Click, ctxNameMask_NameMaskCodes_FileAccessed_MonthMMM.Click, ctxNameMask_NameMaskCodes_FileAccessed_MonthMMMM.Click, ctxNameMask_NameMaskCodes_FileAccessed_DayName.Click, ctxNameMask_NameMaskCodes_FileWritten_MonthMMM.Click, ctxNameMask_NameMaskCodes_FileWritten_MonthMMMM.Click, ctxNameMask_NameMaskCodes_FileWritten_DayName.Click, ctxNameMask_NameMaskCodes_FileCreated_DayOfYear.Click, ctxNameMask_NameMaskCodes_FileAccessed_DayOfYear.Click, ctxNameMask_NameMaskCodes_FileWritten_DayOfYear.Click

        ' Inserts the clicked code at the caret, replacing any selected text. Each item's Tag must
        ' hold a String or the cast throws. The resulting TextChanged stores the mask and
        ' refreshes the preview.
        txtNameMask_NameMask.SelectedText = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, String)

    End Sub

    Private Sub ctxNameMask_NameMaskCodes_Presets_Click(sender As Object, e As EventArgs) Handles ctxNameMask_NameMaskCodes_Presets_CreatedDate.Click, ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Click, ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Click, ctxNameMask_NameMaskCodes_Presets_YyyDdMmm.Click

        ' A preset replaces the whole mask, unlike the single codes, which are inserted at the
        ' caret.
        txtNameMask_NameMask.Text = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, String)

    End Sub

    Private Sub cboFilesOlderThanTarget_DateField_SelectedItemChanged(sender As Object, e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboFilesOlderThanTarget_DateField.SelectedItemChanged

        If userFired Then
            ' Data holds the Settings.DateFields value attached when the list was filled in Load.
            pluginSettings.Older_DateField = e.NewItem.Data
            IsModified = True
        End If

    End Sub

    Private Sub dtpFilesOlderThanTarget_TargetDateTime_ValueChanged(sender As Object, e As EventArgs) Handles dtpFilesOlderThanTarget_TargetDateTime.ValueChanged

        If userFired Then
            pluginSettings.Older_DateTarget = dtpFilesOlderThanTarget_TargetDateTime.Value
            IsModified = True
        End If

    End Sub

    Private Sub txtFilesOlderThanTarget_Folder_TextChanged(sender As Object, e As EventArgs) Handles txtFilesOlderThanTarget_Folder.TextChanged

        If userFired Then
            pluginSettings.Older_Folder = txtFilesOlderThanTarget_Folder.Text
            IsModified = True
        End If

    End Sub

    Private Sub cboFilesNewerThanTarget_DateField_SelectedItemChanged(sender As Object, e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboFilesNewerThanTarget_DateField.SelectedItemChanged

        If userFired Then
            pluginSettings.Newer_DateField = e.NewItem.Data
            IsModified = True
        End If

    End Sub

    Private Sub dtpFilesNewerThanTarget_TargetDateTime_ValueChanged(sender As Object, e As EventArgs) Handles dtpFilesNewerThanTarget_TargetDateTime.ValueChanged

        If userFired Then
            pluginSettings.Newer_DateTarget = dtpFilesNewerThanTarget_TargetDateTime.Value
            IsModified = True
        End If

    End Sub

    Private Sub txtFilesNewerThanTarget_Folder_TextChanged(sender As Object, e As EventArgs) Handles txtFilesNewerThanTarget_Folder.TextChanged

        If userFired Then
            pluginSettings.Newer_Folder = txtFilesNewerThanTarget_Folder.Text
            IsModified = True
        End If

    End Sub

    Public Overrides Sub SettingsLoaded()
        ' The settings are re-read here because this object may differ from the one captured in
        ' the constructor.
        pluginSettings = ParentPlugin.Settings
        SettingsToGui()
        MyBase.SettingsLoaded()
    End Sub

    Private Sub SettingsToGui()

        ' Every assignment below raises a change event, and this keeps those handlers from writing
        ' back into the settings or setting IsModified.
        userFired = False

        ' name mask
        txtNameMask_NameMask.Text = pluginSettings.NameMask_NameMask
        chkNameMask_UseLeadingZeroes.Checked = pluginSettings.NameMask_UseLeadingZeroes

        ' newer files
        cboFilesNewerThanTarget_DateField.SelectItemByData(pluginSettings.Newer_DateField, -1)
        ' A year of 1 marks a date that was never set, which is the default DateTime value. In
        ' that case the picker shows the current time instead, because a DateTimePicker cannot
        ' hold a date that early.
        dtpFilesNewerThanTarget_TargetDateTime.Value = If(pluginSettings.Newer_DateTarget.Year = 1, Date.Now, pluginSettings.Newer_DateTarget)

        txtFilesNewerThanTarget_Folder.Text = pluginSettings.Newer_Folder

        ' older files
        cboFilesOlderThanTarget_DateField.SelectItemByData(pluginSettings.Older_DateField, -1)
        dtpFilesOlderThanTarget_TargetDateTime.Value = If(pluginSettings.Older_DateTarget.Year = 1, Date.Now, pluginSettings.Older_DateTarget)
        txtFilesOlderThanTarget_Folder.Text = pluginSettings.Older_Folder

        ' catch all directory
        txtCatchAllDirectory.Text = pluginSettings.CatchAllDirectory

        ' ignore problem items
        chkIgnoreProblemItems.Checked = pluginSettings.IgnoreProblemItems

        ' The flag stays off while the mode is selected, so ShowMode is called here to bring the
        ' matching panel to the front without setting IsModified.

        ' mode
        cboMode.SelectItemByData(pluginSettings.Mode, 0)
        ShowMode(pluginSettings.Mode)
        ' Turned back on before UpdateExample, because the TextChanged raised above was gated and
        ' did not refresh the preview.
        userFired = True

        ' example
        UpdateExample()

    End Sub

    ''' <summary>
    ''' Also writes the mode into the settings, so selecting a mode and loading one both leave
    ''' Settings.Mode in step with the visible panel.
    ''' </summary>
    Private Sub ShowMode(ByVal mode As Settings.Modes)
        pluginSettings.Mode = mode
        ' Default used for any mode the Select Case does not list. For example,
        ' FilesNewerThanTargetDate shows panelMode_FilesNewerThanTarget, while an unlisted value
        ' falls back to the name-mask panel.
        Dim panel As Panel = panelMode_NameMask
        Select Case mode
            Case Settings.Modes.CreateFoldersBasedOnNameMask
                panel = panelMode_NameMask
            Case Settings.Modes.FilesNewerThanTargetDate
                panel = panelMode_FilesNewerThanTarget
            Case Settings.Modes.FilesOlderThanTargetDate
                panel = panelMode_FilesOlderThanTarget
        End Select
        panel.BringToFront()
    End Sub


    Private Sub UpdateExample()

        ' Uses the text box's current text rather than the stored mask, with the settings passed
        ' in alongside, so the label shows the mask exactly as it is typed.
        labExample.Text = Plugin.InjectCodes(mockItem, txtNameMask_NameMask.Text, pluginSettings)

    End Sub

End Class
End Namespace
