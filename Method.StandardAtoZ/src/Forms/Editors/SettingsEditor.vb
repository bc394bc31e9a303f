' Binds a plugin settings editor's controls to a Settings object: seven category checkboxes, each
' paired with a name text box, plus seven ignore checkboxes. SettingsLoaded takes the settings
' from the parent plugin, and SettingsToGui copies them into the controls while the userFired flag
' is held off. As a result, the change handlers write back into pluginSettings and set IsModified
' only for edits made after Load has finished. A context menu of placeholder codes, opened by the
' insert button, types the chosen code into whichever custom text box last had focus.
Imports FS.Plugins.Forms.Editors
Imports FW.ExtensionMethods

Namespace Forms.Editors
Public Class SettingsEditor

#Region "Properties"

  ''' <summary>
  ''' Holds the custom text box that most recently got focus, so the code menu knows where to
  ''' insert. The setter also enables the insert-code button whenever a box is known. Nothing in
  ''' this class sets it back to Nothing, so the button stays enabled after the first focus.
  ''' </summary>
  Public Property LastSelectedTextBox As TextBox
    Get
      Return _lastSelectedTextBox
    End Get
    Set(value As TextBox)
      _lastSelectedTextBox = value

      ' Turn on or off the "insert into active textbox" button based on the current state of the textbox.
      cmdInsertCode.Enabled = (_lastSelectedTextBox IsNot Nothing)
    End Set
  End Property

#End Region

#Region "Declarations"

  ''' <summary>
  ''' False until Load has finished, and again while SettingsToGui runs. Every change handler
  ''' returns at once while it is False, so filling the controls from pluginSettings neither writes
  ''' the same values back nor marks the editor modified.
  ''' </summary>
  Private userFired As Boolean
  Private _lastSelectedTextBox As TextBox
  ''' <summary>
  ''' Typed view of ParentPlugin.Settings, assigned in SettingsLoaded. Every handler that gets past
  ''' the userFired check writes into it.
  ''' </summary>
  Private pluginSettings As Settings

#End Region

#Region "Construction / Deconstruction"

  Public Sub New(parentPlugin As Plugin)
    MyBase.New(parentPlugin)

    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Runs after InitializeComponent. It prepares the display text and menu codes and only then sets
  ''' userFired, so control changes made while loading are ignored by the handlers.
  ''' </summary>
  Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    ' Replace {pathseparator} with whatever directory path separator is used on the current operating system
    labInformation.Text = labInformation.Text.Replace("{pathseparator}", System.IO.Path.DirectorySeparatorChar)

    ' ShortcutKeyDisplayString doubles as storage for each menu item's placeholder code. It is
    ' shown at the right edge of the item and is the exact text ctxCodes_Code_Click inserts.
    ctxCodes_FirstMatchedCharacter.ShortcutKeyDisplayString = "{1}"
    ctxCodes_EntireFilename.ShortcutKeyDisplayString = "{0}"
    ctxCodes_FileNameNoExtension.ShortcutKeyDisplayString = "{filename}"
    ctxCodes_FileExtension.ShortcutKeyDisplayString = "{fileext}"
    ctxCodes_FileSize.ShortcutKeyDisplayString = "{filesize}"
    ctxCodes_FileDriveLetter.ShortcutKeyDisplayString = "{filedrive}"
    ctxCodes_FileSizeKb.ShortcutKeyDisplayString = "{filesizekb}"
    ctxCodes_FileAttributes.ShortcutKeyDisplayString = "{fileattributes}"

    PopulateComboBoxes()

    userFired = True
  End Sub

  ''' <summary>
  ''' Adds nothing to the base closing behaviour and passes both arguments straight through.
  ''' </summary>
  Public Overrides Sub Closing(Sender As Object, e As SettingsEditor.EditorClosingEventArgs)
    MyBase.Closing(Sender, e)
  End Sub

#End Region

#Region "Events"

  ''' <summary>
  ''' Shared handler for the seven category checkboxes: each one enables its matching name text box
  ''' and stores its flag in the settings. A sender not matched here gets an error box and returns
  ''' before IsModified is set, so the editor is not marked changed.
  ''' </summary>
  Private Sub chkCustomDirectory_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustom_Number.CheckedChanged,
                                                                                          chkCustom_Punctuation.CheckedChanged,
                                                                                          chkCustom_Separator.CheckedChanged,
                                                                                          chkCustom_Symbol.CheckedChanged,
                                                                                          chkCustom_Whitespace.CheckedChanged,
                                                                                          chkCustom_Uppercase.CheckedChanged,
                                                                                          chkCustom_Lowercase.CheckedChanged
    If Not userFired Then Return

    Dim chk As CheckBox = CType(sender, CheckBox)
    If chk Is chkCustom_Number Then
      txtCustom_Number.Enabled = chk.Checked
      pluginSettings.CustomNumber = chk.Checked
    ElseIf chk Is chkCustom_Punctuation Then
      txtCustom_Punctuation.Enabled = chk.Checked
      pluginSettings.CustomPunctuation = chk.Checked
    ElseIf chk Is chkCustom_Separator Then
      txtCustom_Separator.Enabled = chk.Checked
      pluginSettings.CustomSeparator = chk.Checked
    ElseIf chk Is chkCustom_Symbol Then
      txtCustom_Symbol.Enabled = chk.Checked
      pluginSettings.CustomSymbol = chk.Checked
    ElseIf chk Is chkCustom_Whitespace Then
      txtCustom_Whitespace.Enabled = chk.Checked
      pluginSettings.CustomWhitespace = chk.Checked
    ElseIf chk Is chkCustom_Uppercase Then
      txtCustom_Uppercase.Enabled = chk.Checked
      pluginSettings.CustomUppercase = chk.Checked
    ElseIf chk Is chkCustom_Lowercase Then
      txtCustom_Lowercase.Enabled = chk.Checked
      pluginSettings.CustomLowercase = chk.Checked
    Else
      MessageBox.Show(Me, String.Format("An unknown CheckBox was selected: {0}", chk.Name), "chkCustomDirectory_CheckedChanged()", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return
    End If

    IsModified = True
  End Sub

  ''' <summary>
  ''' Ignore checkboxes only store their flag; unlike the category checkboxes they leave text box
  ''' enablement alone and have no paired text.
  ''' </summary>
  Private Sub chkCustom_Ignore_CheckedChanged(sender As Object, e As EventArgs) Handles chkCustom_Number_Ignore.CheckedChanged,
                                                                                        chkCustom_Punctuation_Ignore.CheckedChanged,
                                                                                        chkCustom_Separator_Ignore.CheckedChanged,
                                                                                        chkCustom_Symbol_Ignore.CheckedChanged,
                                                                                        chkCustom_Whitespace_Ignore.CheckedChanged,
                                                                                        chkCustom_Uppercase_Ignore.CheckedChanged,
                                                                                        chkCustom_Lowercase_Ignore.CheckedChanged

    If Not userFired Then Return

    Dim chk As CheckBox = CType(sender, CheckBox)
    If chk Is chkCustom_Number_Ignore Then
      pluginSettings.CustomNumberIgnore = chk.Checked

    ElseIf chk Is chkCustom_Punctuation_Ignore Then
      pluginSettings.CustomPunctuationIgnore = chk.Checked

    ElseIf chk Is chkCustom_Separator_Ignore Then
      pluginSettings.CustomSeparatorIgnore = chk.Checked

    ElseIf chk Is chkCustom_Symbol_Ignore Then
      pluginSettings.CustomSymbolIgnore = chk.Checked

    ElseIf chk Is chkCustom_Whitespace_Ignore Then
      pluginSettings.CustomWhitespaceIgnore = chk.Checked

    ElseIf chk Is chkCustom_Uppercase_Ignore Then
      pluginSettings.CustomUppercaseIgnore = chk.Checked

    ElseIf chk Is chkCustom_Lowercase_Ignore Then
      pluginSettings.CustomLowercaseIgnore = chk.Checked

    Else
      MessageBox.Show(Me, String.Format("An unknown CheckBox was selected: {0}", chk.Name), "chkCustom_Ignore_CheckedChanged()", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return
    End If

    IsModified = True

  End Sub

  ''' <summary>
  ''' Records the focused box for code insertion. Disabled boxes cannot take focus, but a box can be
  ''' disabled later by its checkbox, which is why the menu click handler checks Enabled again.
  ''' </summary>
  Private Sub txtCustom_GotFocus(sender As Object, e As EventArgs) Handles txtCustom_Number.GotFocus,
                                                                           txtCustom_Punctuation.GotFocus,
                                                                           txtCustom_Separator.GotFocus,
                                                                           txtCustom_Symbol.GotFocus,
                                                                           txtCustom_Whitespace.GotFocus,
                                                                           txtCustom_Uppercase.GotFocus,
                                                                           txtCustom_Lowercase.GotFocus

    LastSelectedTextBox = CType(sender, TextBox)
  End Sub

  ''' <summary>
  ''' Each name box writes its text straight into the matching setting on every change. For example,
  ''' typing "0-9" fires three times, storing "0", then "0-", then "0-9", and sets IsModified each
  ''' time.
  ''' </summary>
  Private Sub txtCustomNumberDirectory_TextChanged(sender As Object, e As EventArgs) Handles txtCustom_Number.TextChanged
    If Not userFired Then Return

    pluginSettings.CustomNumberName = txtCustom_Number.Text
    IsModified = True
  End Sub

  Private Sub txtCustom_Punctuation_TextChanged(sender As Object, e As EventArgs) Handles txtCustom_Punctuation.TextChanged
    If Not userFired Then Return

    pluginSettings.CustomPunctuationName = txtCustom_Punctuation.Text
    IsModified = True
  End Sub

  Private Sub txtCustom_Separator_TextChanged(sender As Object, e As EventArgs) Handles txtCustom_Separator.TextChanged
    If Not userFired Then Return

    pluginSettings.CustomSeparatorName = txtCustom_Separator.Text
    IsModified = True
  End Sub

  Private Sub txtCustom_Symbol_TextChanged(sender As Object, e As EventArgs) Handles txtCustom_Symbol.TextChanged
    If Not userFired Then Return

    pluginSettings.CustomSymbolName = txtCustom_Symbol.Text
    IsModified = True
  End Sub

  Private Sub txtCustom_Whitespace_TextChanged(sender As Object, e As EventArgs) Handles txtCustom_Whitespace.TextChanged
    If Not userFired Then Return

    pluginSettings.CustomWhitespaceName = txtCustom_Whitespace.Text
    IsModified = True
  End Sub

  Private Sub txtCustom_Uppercase_TextChanged(sender As Object, e As EventArgs) Handles txtCustom_Uppercase.TextChanged
    If Not userFired Then Return

    pluginSettings.CustomUppercaseName = txtCustom_Uppercase.Text
    IsModified = True
  End Sub

  Private Sub txtCustom_Lowercase_TextChanged(sender As Object, e As EventArgs) Handles txtCustom_Lowercase.TextChanged
    If Not userFired Then Return

    pluginSettings.CustomLowercaseName = txtCustom_Lowercase.Text
    IsModified = True
  End Sub

  ''' <summary>
  ''' Inserts the code of the clicked menu item into the last focused text box. That box must exist
  ''' and still be enabled; otherwise an information box explains why and nothing is inserted.
  ''' </summary>
  Private Sub ctxCodes_Code_Click(sender As Object, e As EventArgs) Handles ctxCodes_FirstMatchedCharacter.Click,
                                                                          ctxCodes_EntireFilename.Click,
                                                                          ctxCodes_FileDriveLetter.Click,
                                                                          ctxCodes_FileNameNoExtension.Click,
                                                                          ctxCodes_FileExtension.Click,
                                                                          ctxCodes_FileSize.Click,
                                                                          ctxCodes_FileSizeKb.Click,
                                                                          ctxCodes_FileAttributes.Click,
                                                                          ctxCodes_FileAttributesShort.Click

    If LastSelectedTextBox Is Nothing Then
      MessageBox.Show(Me, "Please first select a text box that you would to insert the specified code into.", "Insert Code", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Return
    ElseIf Not LastSelectedTextBox.Enabled Then
      MessageBox.Show(Me, "Please select an active text box; codes cannot be entered into disabled boxes.", "Insert Code", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Return
    End If

    ' grab the code from the specified menu item.
    Dim ctx As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
    ' The code is later assigned to SelectedText, which replaces the box's current selection, or
    ' inserts at the caret when nothing is selected. For example, with "{filename}" selected,
    ' choosing the extension item leaves "{fileext}" in its place.
    Dim code As String = ctx.ShortcutKeyDisplayString
    ' IsEmpty comes from FW.ExtensionMethods; a code it reports as empty is not inserted, and a
    ' warning is shown instead.
    If code.IsEmpty(True) Then
      MessageBox.Show(Me, "The selected menu item doesn't appear to have a code associated with it! This is the author's fault - please let him (well, me) know.", "Insert Code", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Return
    End If

    ' -- Insert the selected code into the last active textbox.
    LastSelectedTextBox.SelectedText = code
  End Sub

  Private Sub cmdInsertCode_Click(sender As Object, e As EventArgs) Handles cmdInsertCode.Click
    ' Opens the code menu just under the button's bottom edge, one pixel in from its left, using
    ' the button's own coordinates.
    ctxCodes.Show(cmdInsertCode, 1, cmdInsertCode.Height)
  End Sub

#End Region

#Region "Methods"

  ''' <summary>
  ''' The cast throws if ParentPlugin.Settings is not this plugin's Settings type. The controls are
  ''' filled from the new settings before the base implementation runs.
  ''' </summary>
  Public Overrides Sub SettingsLoaded()
    pluginSettings = CType(ParentPlugin.Settings, Settings)

    SettingsToGui()

    MyBase.SettingsLoaded()
  End Sub

  Private Sub PopulateComboBoxes()

  End Sub

  ''' <summary>
  ''' The checkboxes are set before the text boxes; each folder box is enabled with its checkbox.
  ''' </summary>
  Private Sub SettingsToGui()
    ' The previous flag value is saved rather than forced back to True afterwards. A call made
    ' before Load therefore keeps the handlers off until Load turns them on itself.
    Dim wasUserFired As Boolean = userFired
    userFired = False

    ' Each category checkbox is set just before its name text box, and the ignore checkboxes
    ' follow after all seven pairs.
    chkCustom_Number.Checked = pluginSettings.CustomNumber
    txtCustom_Number.Text = pluginSettings.CustomNumberName
    chkCustom_Punctuation.Checked = pluginSettings.CustomPunctuation
    txtCustom_Punctuation.Text = pluginSettings.CustomPunctuationName
    chkCustom_Separator.Checked = pluginSettings.CustomSeparator
    txtCustom_Separator.Text = pluginSettings.CustomSeparatorName
    chkCustom_Symbol.Checked = pluginSettings.CustomSymbol
    txtCustom_Symbol.Text = pluginSettings.CustomSymbolName
    chkCustom_Whitespace.Checked = pluginSettings.CustomWhitespace
    txtCustom_Whitespace.Text = pluginSettings.CustomWhitespaceName
    chkCustom_Uppercase.Checked = pluginSettings.CustomUppercase
    txtCustom_Uppercase.Text = pluginSettings.CustomUppercaseName
    chkCustom_Lowercase.Checked = pluginSettings.CustomLowercase
    txtCustom_Lowercase.Text = pluginSettings.CustomLowercaseName

    chkCustom_Number_Ignore.Checked = pluginSettings.CustomNumberIgnore
    chkCustom_Punctuation_Ignore.Checked = pluginSettings.CustomPunctuationIgnore
    chkCustom_Separator_Ignore.Checked = pluginSettings.CustomSeparatorIgnore
    chkCustom_Symbol_Ignore.Checked = pluginSettings.CustomSymbolIgnore
    chkCustom_Whitespace_Ignore.Checked = pluginSettings.CustomWhitespaceIgnore
    chkCustom_Uppercase_Ignore.Checked = pluginSettings.CustomUppercaseIgnore
    chkCustom_Lowercase_Ignore.Checked = pluginSettings.CustomLowercaseIgnore

    ' Enablement is set directly because the CheckedChanged handler that normally does it returns
    ' early while userFired is False. That handler also does not fire at all when Checked already
    ' equals the stored value.
    txtCustom_Number.Enabled = pluginSettings.CustomNumber
    txtCustom_Punctuation.Enabled = pluginSettings.CustomPunctuation
    txtCustom_Separator.Enabled = pluginSettings.CustomSeparator
    txtCustom_Symbol.Enabled = pluginSettings.CustomSymbol
    txtCustom_Whitespace.Enabled = pluginSettings.CustomWhitespace
    txtCustom_Uppercase.Enabled = pluginSettings.CustomUppercase
    txtCustom_Lowercase.Enabled = pluginSettings.CustomLowercase

    ' Handing the flag back only after every control is filled keeps all the assignments above
    ' from counting as user edits.
    userFired = wasUserFired
  End Sub

#End Region

End Class
End Namespace
