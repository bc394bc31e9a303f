' Provides the settings editor form for an attributes plugin, binding ten checkbox and textbox
' pairs plus one extra checkbox to a shared Settings object. SettingsLoaded fetches the plugin's
' settings, and SettingsToGui copies them into the controls. The change handlers write each
' control back into that same object and keep each textbox enabled only while its checkbox is
' ticked. The userFired flag separates loading from user edits, so only changes made after loading
' mark the editor as modified.
Namespace Forms.Editors
''' <summary>
''' ToolboxItem(False) keeps this form out of the Windows Forms designer toolbox.
''' </summary>
<System.ComponentModel.ToolboxItem(False)> _
Public Class SettingsEditor : Inherits Global.FS.Plugins.Forms.Editors.SettingsEditor

#Region "Class Methods"
#Region "New"
    ''' <summary>
    ''' Takes its first settings reference from the plugin's _settings field once the designer has
    ''' built the controls; SettingsLoaded later replaces it with ParentPlugin.Settings.
    ''' </summary>
    Public Sub New(parentPlugin As Plugin)
        MyBase.New(parentPlugin)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        pluginSettings = parentPlugin._settings
    End Sub
#End Region
#End Region

#Region "Instance Data"
#Region "ByVal"

#End Region

#Region "ByRef"
    ''' <summary>
    ''' False while SettingsToGui pushes values into the controls and True otherwise after loading;
    ''' every handler checks it so that programmatic changes never set IsModified.
    ''' </summary>
    Private userFired As Boolean
    ''' <summary>
    ''' The Settings object that SettingsToGui reads from and that every change handler writes into.
    ''' </summary>
    Private pluginSettings As Settings

#End Region
#End Region

#Region "Form-specific methods"
    '/// -----------------------------------------------------------------------
    '/// <summary>
    '/// Handles the Load event of the Form.
    '/// </summary>
    '/// <param name="sender">
    '/// The source of the event.
    '/// </param>
    '/// <param name="e">
    '/// The <see cref="EventArgs" /> instance containing the event data.
    '/// </param>
    '/// -----------------------------------------------------------------------
    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Give control back to the user - all the form fields are loaded.
        userFired = True
    End Sub
#End Region

#Region "Form-specific Events"
    ''' <summary>
    ''' Passes the closing notification straight to the base editor with no extra handling here.
    ''' </summary>
    Public Overrides Sub Closing(Sender As Object, e As EditorClosingEventArgs)
        MyBase.Closing(Sender, e)
    End Sub

#Region "Attributes Page"
    ''' <summary>
    ''' One shared handler serves all ten attribute checkboxes and identifies the one that raised
    ''' the event by reference comparison.
    ''' </summary>
    Private Sub chkArchive_CheckedChanged(sender As Object, e As EventArgs) Handles chkArchive.CheckedChanged,
                                                                                    chkCompressed.CheckedChanged,
                                                                                    chkEncrypted.CheckedChanged,
                                                                                    chkHidden.CheckedChanged,
                                                                                    chkNotIndexed.CheckedChanged,
                                                                                    chkOffline.CheckedChanged,
                                                                                    chkReadOnly.CheckedChanged,
                                                                                    chkSystem.CheckedChanged,
                                                                                    chkTemporary.CheckedChanged,
                                                                                    chkNormal.CheckedChanged
        ' The cast is sound only because every event listed in Handles comes from a CheckBox.
        Dim theCheckBox As CheckBox = CType(sender, CheckBox)
        ' Each checkbox maps to one *Enabled flag and to its matching textbox, which stays
        ' editable only while the box is ticked.
        If theCheckBox Is chkArchive Then
            pluginSettings.ArchiveEnabled = theCheckBox.Checked
            txtArchive.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkCompressed Then
            pluginSettings.CompressedEnabled = theCheckBox.Checked
            txtCompressed.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkEncrypted Then
            pluginSettings.EncryptedEnabled = theCheckBox.Checked
            txtEncrypted.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkHidden Then
            pluginSettings.HiddenEnabled = theCheckBox.Checked
            txtHidden.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkNotIndexed Then
            pluginSettings.NotIndexedEnabled = theCheckBox.Checked
            txtNotIndexed.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkOffline Then
            pluginSettings.OfflineEnabled = theCheckBox.Checked
            txtOffline.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkReadOnly Then
            pluginSettings.ReadOnlyEnabled = theCheckBox.Checked
            txtReadOnly.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkSystem Then
            pluginSettings.SystemEnabled = theCheckBox.Checked
            txtSystem.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkTemporary Then
            pluginSettings.TemporaryEnabled = theCheckBox.Checked
            txtTemporary.Enabled = theCheckBox.Checked
        ElseIf theCheckBox Is chkNormal Then
            pluginSettings.NormalEnabled = theCheckBox.Checked
            txtNormal.Enabled = theCheckBox.Checked
        End If
        ' The settings are updated even during loading, but IsModified is set only for user edits.
        ' For example, if SettingsToGui changes chkArchive from False to True, ArchiveEnabled is
        ' written back and txtArchive is enabled without marking the editor modified.
        If userFired Then MyBase.IsModified = True
    End Sub

    ''' <summary>
    ''' One shared handler copies the text of whichever attribute textbox changed into the matching
    ''' string setting.
    ''' </summary>
    Private Sub txtArchive_TextChanged(sender As Object, e As EventArgs) Handles txtArchive.TextChanged,
                                                                                txtCompressed.TextChanged,
                                                                                txtEncrypted.TextChanged,
                                                                                txtHidden.TextChanged,
                                                                                txtNotIndexed.TextChanged,
                                                                                txtOffline.TextChanged,
                                                                                txtReadOnly.TextChanged,
                                                                                txtSystem.TextChanged,
                                                                                txtTemporary.TextChanged,
                                                                                txtNormal.TextChanged
        ' The cast relies on every event listed in Handles coming from a TextBox.
        Dim thetxt As TextBox = CType(sender, TextBox)
        If thetxt Is txtArchive Then
            pluginSettings.Archive = thetxt.Text
        ElseIf thetxt Is txtCompressed Then
            pluginSettings.Compressed = thetxt.Text
        ElseIf thetxt Is txtEncrypted Then
            pluginSettings.Encrypted = thetxt.Text
        ElseIf thetxt Is txtHidden Then
            pluginSettings.Hidden = thetxt.Text
        ElseIf thetxt Is txtNotIndexed Then
            pluginSettings.NotIndexed = thetxt.Text
        ElseIf thetxt Is txtOffline Then
            pluginSettings.Offline = thetxt.Text
        ElseIf thetxt Is txtReadOnly Then
            pluginSettings.ReadOnly = thetxt.Text
        ElseIf thetxt Is txtSystem Then
            pluginSettings.System = thetxt.Text
        ElseIf thetxt Is txtTemporary Then
            pluginSettings.Temporary = thetxt.Text
        ElseIf thetxt Is txtNormal Then
            pluginSettings.Normal = thetxt.Text
        End If
        ' As with the checkboxes, text assigned by SettingsToGui is written back into the settings
        ' but does not count as a modification.
        If userFired Then MyBase.IsModified = True
    End Sub

    ''' <summary>
    ''' Unlike the other handlers, this one writes to the settings only when userFired is True.
    ''' During loading the value came from the settings, so skipping the write changes nothing.
    ''' </summary>
    Private Sub chkIgnoreAttributelessItems_CheckedChanged(sender As Object, e As EventArgs) Handles chkIgnoreAttributelessItems.CheckedChanged
        If userFired = True Then
            pluginSettings.IgnoreAttributelessItems = chkIgnoreAttributelessItems.Checked
            MyBase.IsModified = True
        End If
    End Sub
#End Region

    ''' <summary>
    ''' The settings reference is refreshed before the controls are filled, so the GUI reflects the
    ''' plugin's current object. The base call comes last, so it runs with the controls already
    ''' populated.
    ''' </summary>
    Public Overrides Sub SettingsLoaded()
        pluginSettings = ParentPlugin.Settings

        'Load the CURRENT settings into the GUI (should be FileSieve's default if they are new)
        SettingsToGui()

        'Now we have dealt with it, extend the call to allow the base form to deal with it (e.g. raising events within FS).
        MyBase.SettingsLoaded()
    End Sub
    ''' <summary>
    ''' Copies every setting into its control while userFired is False, then sets it back to True so
    ''' that later edits count as modifications.
    ''' </summary>
    Private Sub SettingsToGui()
        'Disable the FireEvents so as to not fire the "hasChanged" event as each field is set.
        userFired = False

#Region "Include Items"
        ' Assigning Checked raises CheckedChanged only when the value actually differs, and the
        ' handler then sets the textbox's Enabled state. When the value is already the same, no
        ' event fires and Enabled is left as it was, which is why txtNormal's state is set
        ' explicitly after this block.
        chkArchive.Checked = pluginSettings.ArchiveEnabled
        chkCompressed.Checked = pluginSettings.CompressedEnabled
        chkEncrypted.Checked = pluginSettings.EncryptedEnabled
        chkHidden.Checked = pluginSettings.HiddenEnabled
        chkNotIndexed.Checked = pluginSettings.NotIndexedEnabled
        chkOffline.Checked = pluginSettings.OfflineEnabled
        chkReadOnly.Checked = pluginSettings.ReadOnlyEnabled
        chkSystem.Checked = pluginSettings.SystemEnabled
        chkTemporary.Checked = pluginSettings.TemporaryEnabled
        chkNormal.Checked = pluginSettings.NormalEnabled

        ' Each assignment raises TextChanged only if the text differs, which writes the same value
        ' back into pluginSettings.
        txtArchive.Text = pluginSettings.Archive
        txtCompressed.Text = pluginSettings.Compressed
        txtEncrypted.Text = pluginSettings.Encrypted
        txtHidden.Text = pluginSettings.Hidden
        txtNotIndexed.Text = pluginSettings.NotIndexed
        txtOffline.Text = pluginSettings.Offline
        txtReadOnly.Text = pluginSettings.ReadOnly
        txtSystem.Text = pluginSettings.System
        txtTemporary.Text = pluginSettings.Temporary
        txtNormal.Text = pluginSettings.Normal
#End Region

#Region "Main Options"
        ' Because userFired is False here, the handler for this checkbox leaves the settings
        ' untouched.
        chkIgnoreAttributelessItems.Checked = pluginSettings.IgnoreAttributelessItems
#End Region

        'This enforces the logical relationship between txtNormal.Enabled and chkNormal.Checked.
        txtNormal.Enabled = chkNormal.Checked

        'Give control back to the user - all the form fields are loaded.
        userFired = True
    End Sub
#End Region
End Class
End Namespace
