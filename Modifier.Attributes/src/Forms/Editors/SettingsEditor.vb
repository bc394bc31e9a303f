' Edits a plugin's nine file-attribute settings through tri-state checkboxes, keeping each
' checkbox and its matching field on a shared Settings object in step. SettingsLoaded fetches the
' settings from the parent plugin and SettingsToGui pushes them into the boxes with the userFired
' flag lowered, so those assignments are not written back. Later user changes, and the
' Ignore/Set/Unset All links, go through one CheckStateChanged handler that converts the box
' state, stores it, refreshes the "set to ignore" label and marks the editor modified.
Namespace Forms.Editors
<System.ComponentModel.ToolboxItem(False)> _
Partial Public Class SettingsEditor : Inherits FS.Plugins.Forms.Editors.SettingsEditor

    ''' <summary>
    ''' Gates the change handler: False from construction until the form's Load event and during
    ''' SettingsToGui, so code-driven CheckState changes neither write settings nor set IsModified.
    ''' </summary>
    Private userFired As Boolean
    
    ''' <summary>
    ''' Target of every write-back; replaced in SettingsLoaded by the parent's Settings cast to this
    ''' plugin's Settings type.
    ''' </summary>
    Private pluginSettings As Settings
    
    Public Sub New(ByVal parentPlugin As Plugin)
        MyBase.New(parentPlugin)

        ' This call is required by the designer.
        InitializeComponent()
        
        ' Gives the handlers a settings object before SettingsLoaded supplies the loaded one.
        Me.pluginSettings = parentPlugin._settings
    End Sub

    Private Sub SettingsEditor_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.userFired = True
    End Sub

    Public Overrides Sub Closing(ByVal Sender As Object, ByVal e As FS.Plugins.Forms.Editors.SettingsEditor.EditorClosingEventArgs)
        MyBase.Closing(Sender, e)
    End Sub

    Private Sub chkAttributes_CheckStateChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkAttributes_ReadOnly.CheckStateChanged, chkAttributes_Temporary.CheckStateChanged, chkAttributes_System.CheckStateChanged, chkAttributes_Offline.CheckStateChanged, chkAttributes_Indexed.CheckStateChanged, chkAttributes_Hidden.CheckStateChanged, chkAttributes_Encrypted.CheckStateChanged, chkAttributes_Compressed.CheckStateChanged, chkAttributes_Archive.CheckStateChanged
        If Me.userFired Then
            ' Every handled event comes from one of the nine checkboxes, so the cast holds for
            ' them; the box is then matched by reference to pick the setting it writes.
            Dim ctrl As CheckBox = CType(sender, CheckBox)
            
            If ctrl Is Me.chkAttributes_Archive Then
                Me.pluginSettings.Archive = ctrl.CheckState.ToAttribute()
            ElseIf ctrl Is Me.chkAttributes_Compressed Then
                Me.pluginSettings.Compressed = ctrl.CheckState.ToAttribute()
            ElseIf ctrl Is Me.chkAttributes_Encrypted Then
                Me.pluginSettings.Encrypted = ctrl.CheckState.ToAttribute()
            ElseIf ctrl Is Me.chkAttributes_Hidden Then
                Me.pluginSettings.Hidden = ctrl.CheckState.ToAttribute()
            ElseIf ctrl Is Me.chkAttributes_Indexed Then
                Me.pluginSettings.Indexed = ctrl.CheckState.ToAttribute()
            ElseIf ctrl Is Me.chkAttributes_Offline Then
                Me.pluginSettings.Offline = ctrl.CheckState.ToAttribute()
            ElseIf ctrl Is Me.chkAttributes_ReadOnly Then
                Me.pluginSettings.IsReadOnly = ctrl.CheckState.ToAttribute()
            ElseIf ctrl Is Me.chkAttributes_System Then
                Me.pluginSettings.System = ctrl.CheckState.ToAttribute()
            ElseIf ctrl Is Me.chkAttributes_Temporary Then
                Me.pluginSettings.Temporary = ctrl.CheckState.ToAttribute()
            Else
                ' An unmatched box only reports its name and leaves before the label or IsModified
                ' is touched.
                Plugin.Host.App.Message(String.Format("Unknown CheckBox selected: {0}", ctrl.Name), "Unknown CheckBox Selected", MessageBoxButtons.OK, MessageBoxIcon.Hand, "\t\", "|")
                Exit Sub
            End If

            ' The hint label is recomputed after every accepted change, e.g. it appears once the
            ' last box that still mapped to a value has been switched.
            Dim labelVisibility As Boolean = Me.pluginSettings.AreAllAttributeUnset()

            If Me.labAttributesSetToIgnore.Visible <> labelVisibility Then
                Me.labAttributesSetToIgnore.Visible = labelVisibility
            End If
            
            MyBase.IsModified = True
        End If
    End Sub

    Private Sub lnkAttributes_IgnoreAll_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkAttributes_IgnoreAll.LinkClicked
        Me.SetAttributeCheckBoxStates(CheckState.Indeterminate)
    End Sub

    Private Sub lnkAttributes_SetAll_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkAttributes_SetAll.LinkClicked
        Me.SetAttributeCheckBoxStates(CheckState.Checked)
    End Sub

    Private Sub lnkAttributes_UnsetAll_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkAttributes_UnsetAll.LinkClicked
        Me.SetAttributeCheckBoxStates(CheckState.Unchecked)
    End Sub

    ''' <summary>
    ''' WinForms raises CheckStateChanged only for boxes whose state actually changes, so with three
    ''' boxes already checked, Set All writes the other six settings through the handler and marks
    ''' the editor modified.
    ''' </summary>
    Private Sub SetAttributeCheckBoxStates(ByVal state As CheckState)
        Me.chkAttributes_Archive.CheckState = state
        Me.chkAttributes_Compressed.CheckState = state
        Me.chkAttributes_Encrypted.CheckState = state
        Me.chkAttributes_Hidden.CheckState = state
        Me.chkAttributes_Indexed.CheckState = state
        Me.chkAttributes_Offline.CheckState = state
        Me.chkAttributes_ReadOnly.CheckState = state
        Me.chkAttributes_System.CheckState = state
        Me.chkAttributes_Temporary.CheckState = state
    End Sub
    
    Public Overrides Sub SettingsLoaded()
        ' The settings must be replaced before SettingsToGui reads them, and the base notification
        ' runs only after the boxes show the loaded values.
        Me.pluginSettings = CType(MyBase.ParentPlugin.Settings, Settings)
        Me.SettingsToGui()
        MyBase.SettingsLoaded()
    End Sub

    Private Sub SettingsToGui()
        'get/populate the state of the controls representing plugin settings

        Me.userFired = False        'don't let the code below fire each event

        Me.chkAttributes_Archive.CheckState = Me.pluginSettings.Archive.ToCheckState()
        Me.chkAttributes_Compressed.CheckState = Me.pluginSettings.Compressed.ToCheckState()
        Me.chkAttributes_Encrypted.CheckState = Me.pluginSettings.Encrypted.ToCheckState()
        Me.chkAttributes_Hidden.CheckState = Me.pluginSettings.Hidden.ToCheckState()
        Me.chkAttributes_Indexed.CheckState = Me.pluginSettings.Indexed.ToCheckState()
        Me.chkAttributes_Offline.CheckState = Me.pluginSettings.Offline.ToCheckState()
        Me.chkAttributes_ReadOnly.CheckState = Me.pluginSettings.IsReadOnly.ToCheckState()
        Me.chkAttributes_System.CheckState = Me.pluginSettings.System.ToCheckState()
        Me.chkAttributes_Temporary.CheckState = Me.pluginSettings.Temporary.ToCheckState()
        ' Set directly here because the suppressed handler will not update the label during
        ' loading.
        Me.labAttributesSetToIgnore.Visible = Me.pluginSettings.AreAllAttributeUnset()

        ' Re-enables write-back so that only later user or link changes reach the settings.
        Me.userFired = True
    End Sub

End Class
End Namespace
