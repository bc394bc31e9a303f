' Provides the settings editor for the date-stamp modifier, which shows the plugin's date/time
' settings as controls and writes user changes back into them. SettingsLoaded fetches the settings
' object and SettingsToGui copies every value into the controls. While that copy runs, userFired
' is False, so the CheckedChanged and ValueChanged handlers it triggers only refresh Enabled
' states. After the copy, and after the form's Load, userFired is True, so each handler also
' stores its control's value in pluginSettings and sets IsModified. Three radio buttons choose the
' mode, and each mode enables only its own group of controls.
Namespace Forms.Editors
Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    ''' <summary>
    ''' Gates write-back in every handler. When False, control events change only Enabled states and
    ''' leave pluginSettings and IsModified alone. It starts False, becomes True on Load, and
    ''' SettingsToGui clears it while it fills the controls.
    ''' </summary>
    Private userFired As Boolean
    ''' <summary>
    ''' The settings object that all handlers write into. It is first taken from the plugin's
    ''' _settings field and is replaced with ParentPlugin.Settings each time SettingsLoaded runs.
    ''' </summary>
    Private pluginSettings As Modifier.DateStamp.Settings

#Region " Constructors/Destructors "

    Public Sub New( _
                   ByVal parentPlugin As Plugin)

        MyBase.New(parentPlugin)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This reference is only provisional: SettingsLoaded replaces it before the controls are
        ' filled.
        pluginSettings = parentPlugin._settings
        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub SettingsEditor_Load( _
                                    ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs ) _
                                Handles MyBase.Load

        ' Until Load fires, userFired keeps its default of False, so control changes made during
        ' construction are not recorded as user edits.
        userFired = True

    End Sub

#End Region

    Public Overrides Sub Closing( _
                                 ByVal Sender As Object, _
                                 ByVal e As FS.Plugins.Forms.Editors.SettingsEditor.EditorClosingEventArgs )

        ' Adds nothing to the base closing logic, so whatever the base class does with IsModified
        ' applies unchanged.
        MyBase.Closing(Sender, e)

    End Sub

#Region " Date and Time - Mode "

    Private Sub radPreserveDateTimes_CheckedChanged( _
                                                    ByVal sender As System.Object, _
                                                    ByVal e As System.EventArgs ) _
                                                Handles radPreserveDateTimes.CheckedChanged

        ' The three preserve check boxes can be edited only while the preserve mode is checked.
        ' Their Checked values are kept when they are disabled, so they reappear unchanged when
        ' the mode is chosen again.
        chkPreserveDateTimes_LastCreated.Enabled = radPreserveDateTimes.Checked

        chkPreserveDateTimes_LastAccessed.Enabled = radPreserveDateTimes.Checked

        chkPreserveDateTimes_LastWritten.Enabled = radPreserveDateTimes.Checked

        If userFired = True Then

            pluginSettings.DateTimeMode = Modifier.DateStamp.Settings.DateTimeModes.PreserveDateTime
            MyBase.IsModified = True

        End If

    End Sub

    Private Sub radChangeDateTimes_CheckedChanged( _
                                                  ByVal sender As System.Object, _
                                                  ByVal e As System.EventArgs ) _
                                              Handles radChangeDateTimes.CheckedChanged

        ' One read drives the Enabled state of all three rows of check box, picker and link. Each
        ' picker also follows its own check box.
        Dim radChangeDateTimes_Checked As Boolean = radChangeDateTimes.Checked

        chkChangeDateTimes_LastCreated.Enabled = radChangeDateTimes_Checked

        ' A picker needs both conditions: its mode radio must be checked and its own box must be
        ' ticked. The check box handler below uses the same AndAlso, so the result does not depend
        ' on which event fires last. For example, in override mode with LastCreated unticked, the
        ' box and the Now link are enabled but the picker stays disabled.
        dtpChangeDateTimes_LastCreated.Enabled = radChangeDateTimes_Checked AndAlso chkChangeDateTimes_LastCreated.Checked

        ' The Now link follows only the radio and not the check box, so it can set a picker's
        ' value while that picker is disabled.
        lnkChangeDateTimes_LastCreated_Now.Enabled = radChangeDateTimes_Checked

        chkChangeDateTimes_LastAccessed.Enabled = radChangeDateTimes_Checked

        dtpChangeDateTimes_LastAccessed.Enabled = radChangeDateTimes_Checked AndAlso chkChangeDateTimes_LastAccessed.Checked

        lnkChangeDateTimes_LastAccessed_Now.Enabled = radChangeDateTimes_Checked

        chkChangeDateTimes_LastWritten.Enabled = radChangeDateTimes_Checked

        dtpChangeDateTimes_LastWritten.Enabled = radChangeDateTimes_Checked AndAlso chkChangeDateTimes_LastWritten.Checked

        lnkChangeDateTimes_LastWritten_Now.Enabled = radChangeDateTimes_Checked

        If userFired = True Then

            pluginSettings.DateTimeMode = Modifier.DateStamp.Settings.DateTimeModes.OverrideDateTime
            MyBase.IsModified = True

        End If

    End Sub

    ''' <summary>
    ''' The default mode has no dependent controls, so this handler only records the mode.
    ''' </summary>
    Private Sub radDefault_CheckedChanged( _
                                          ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs ) _
                                      Handles radDefault.CheckedChanged

        If userFired = True Then

            pluginSettings.DateTimeMode = Modifier.DateStamp.Settings.DateTimeModes.DateTimeOfProcessing
            MyBase.IsModified = True

        End If

    End Sub

#End Region

#Region " Change Date/Time - Last Create Stamp "

    Private Sub chkChangeDateTimes_LastCreated_CheckedChanged( _
                                                              ByVal sender As System.Object, _
                                                              ByVal e As System.EventArgs ) _
                                                          Handles chkChangeDateTimes_LastCreated.CheckedChanged

        ' This recomputes the same condition as radChangeDateTimes_CheckedChanged, so the picker
        ' ends up in the correct state whichever of the two events runs first, including while
        ' SettingsToGui sets the radio before the boxes.
        dtpChangeDateTimes_LastCreated.Enabled = chkChangeDateTimes_LastCreated.Checked AndAlso radChangeDateTimes.Checked

        If userFired = True Then

            ' Only the on/off flag is stored here. The chosen date is stored separately by the
            ' picker's ValueChanged handler.
            pluginSettings.ChangeDateTime_LastCreated = chkChangeDateTimes_LastCreated.Checked
            MyBase.IsModified = True

        End If

    End Sub

    Private Sub dtpChangeDateTimes_LastCreated_ValueChanged( _
                                                            ByVal sender As System.Object, _
                                                            ByVal e As System.EventArgs ) _
                                                        Handles dtpChangeDateTimes_LastCreated.ValueChanged

        If userFired = True Then

            ' The picker's full Value, date and time of day, is stored as the stamp to apply.
            pluginSettings.ChangeDateTime_LastCreatedValue = dtpChangeDateTimes_LastCreated.Value
            MyBase.IsModified = True

        End If

    End Sub

    Private Sub lnkChangeDateTimes_LastCreated_Now_LinkClicked( _
                                                               ByVal sender As System.Object, _
                                                               ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs ) _
                                                           Handles lnkChangeDateTimes_LastCreated_Now.LinkClicked

        ' Setting Value raises ValueChanged when the time differs, so the stored value and
        ' IsModified are updated through the handler above rather than here.
        dtpChangeDateTimes_LastCreated.Value = Date.Now

    End Sub

#End Region

#Region " Change Date/Time - Last Access Stamp "

    Private Sub chkChangeDateTimes_LastAccessed_CheckedChanged( _
                                                              ByVal sender As System.Object, _
                                                              ByVal e As System.EventArgs ) _
                                                          Handles chkChangeDateTimes_LastAccessed.CheckedChanged

        dtpChangeDateTimes_LastAccessed.Enabled = chkChangeDateTimes_LastAccessed.Checked AndAlso radChangeDateTimes.Checked

        If userFired = True Then

            pluginSettings.ChangeDateTime_LastAccessed = chkChangeDateTimes_LastAccessed.Checked
            MyBase.IsModified = True

        End If

    End Sub

    Private Sub dtpChangeDateTimes_LastAccessed_ValueChanged( _
                                                            ByVal sender As System.Object, _
                                                            ByVal e As System.EventArgs ) _
                                                        Handles dtpChangeDateTimes_LastAccessed.ValueChanged

        If userFired = True Then

            pluginSettings.ChangeDateTime_LastAccessedValue = dtpChangeDateTimes_LastAccessed.Value
            MyBase.IsModified = True

        End If

    End Sub

    Private Sub lnkChangeDateTimes_LastAccessed_Now_LinkClicked( _
                                                               ByVal sender As System.Object, _
                                                               ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs ) _
                                                           Handles lnkChangeDateTimes_LastAccessed_Now.LinkClicked

        ' Setting Value raises ValueChanged, which stores the new time through the handler above
        ' when userFired is True.
        dtpChangeDateTimes_LastAccessed.Value = Date.Now

    End Sub

#End Region

#Region " Change Date/Time - Last Write Stamp "

    Private Sub chkChangeDateTimes_LastWritten_CheckedChanged( _
                                                              ByVal sender As System.Object, _
                                                              ByVal e As System.EventArgs ) _
                                                          Handles chkChangeDateTimes_LastWritten.CheckedChanged

        dtpChangeDateTimes_LastWritten.Enabled = chkChangeDateTimes_LastWritten.Checked AndAlso radChangeDateTimes.Checked

        If userFired = True Then

            pluginSettings.ChangeDateTime_LastWritten = chkChangeDateTimes_LastWritten.Checked
            MyBase.IsModified = True

        End If

    End Sub

    Private Sub dtpChangeDateTimes_LastWritten_ValueChanged( _
                                                            ByVal sender As System.Object, _
                                                            ByVal e As System.EventArgs ) _
                                                        Handles dtpChangeDateTimes_LastWritten.ValueChanged

        If userFired = True Then

            pluginSettings.ChangeDateTime_LastWrittenValue = dtpChangeDateTimes_LastWritten.Value
            MyBase.IsModified = True

        End If

    End Sub

    Private Sub lnkChangeDateTimes_LastWritten_Now_LinkClicked( _
                                                               ByVal sender As System.Object, _
                                                               ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs ) _
                                                           Handles lnkChangeDateTimes_LastWritten_Now.LinkClicked

        ' Setting Value raises ValueChanged, which stores the new time through the handler above
        ' when userFired is True.
        dtpChangeDateTimes_LastWritten.Value = Date.Now

    End Sub

#End Region

#Region " Preserve Date/Time - Last Create Stamp "

    Private Sub chkPreserveDateTimes_LastCreated_CheckedChanged( _
                                                                ByVal sender As System.Object, _
                                                                ByVal e As System.EventArgs ) _
                                                            Handles chkPreserveDateTimes_LastCreated.CheckedChanged

        If userFired = True Then

            ' Only the flag is stored. There is no date to keep for the preserve options.
            pluginSettings.PreserveDateTime_LastCreated = chkPreserveDateTimes_LastCreated.Checked
            MyBase.IsModified = True

        End If

    End Sub

#End Region

#Region " Preserve Date/Time - Last Access Stamp "

    Private Sub chkPreserveDateTimes_LastAccessed_CheckedChanged( _
                                                                ByVal sender As System.Object, _
                                                                ByVal e As System.EventArgs ) _
                                                            Handles chkPreserveDateTimes_LastAccessed.CheckedChanged

        If userFired = True Then

            pluginSettings.PreserveDateTime_LastAccessed = chkPreserveDateTimes_LastAccessed.Checked
            MyBase.IsModified = True

        End If

    End Sub

#End Region

#Region " Preserve Date/Time - Last Write Stamp "

    Private Sub chkPreserveDateTimes_LastWritten_CheckedChanged( _
                                                                ByVal sender As System.Object, _
                                                                ByVal e As System.EventArgs ) _
                                                            Handles chkPreserveDateTimes_LastWritten.CheckedChanged

        If userFired = True Then

            pluginSettings.PreserveDateTime_LastWritten = chkPreserveDateTimes_LastWritten.Checked
            MyBase.IsModified = True

        End If

    End Sub

#End Region

    ''' <summary>
    ''' This is the entry point for refreshing the editor from the plugin. The settings reference
    ''' must be updated before SettingsToGui reads from it, and the base call comes last, after the
    ''' controls already show the loaded values.
    ''' </summary>
    Public Overrides Sub SettingsLoaded()

        pluginSettings = ParentPlugin.Settings

        SettingsToGui()

        MyBase.SettingsLoaded()

    End Sub

    Private Sub SettingsToGui()

        ' This blocks write-back while the controls are set from code. Without it, every
        ' assignment below would copy the value straight back into pluginSettings and mark the
        ' editor modified even though the user changed nothing.
        userFired = False

        ' Checking one radio raises CheckedChanged, which updates the dependent controls' Enabled
        ' states. A mode value that matches none of the three cases leaves the radios as they
        ' were.
        Select Case pluginSettings.DateTimeMode

            Case Modifier.DateStamp.Settings.DateTimeModes.DateTimeOfProcessing

                radDefault.Checked = True

            Case Modifier.DateStamp.Settings.DateTimeModes.PreserveDateTime

                radPreserveDateTimes.Checked = True

            Case Modifier.DateStamp.Settings.DateTimeModes.OverrideDateTime

                radChangeDateTimes.Checked = True

        End Select

        ' The check boxes are filled after the mode radio, so their handlers see the final radio
        ' state when they recompute picker enablement.
        chkPreserveDateTimes_LastCreated.Checked = pluginSettings.PreserveDateTime_LastCreated
        chkPreserveDateTimes_LastAccessed.Checked = pluginSettings.PreserveDateTime_LastAccessed
        chkPreserveDateTimes_LastWritten.Checked = pluginSettings.PreserveDateTime_LastWritten

        chkChangeDateTimes_LastCreated.Checked = pluginSettings.ChangeDateTime_LastCreated
        ' Each Value assignment can raise ValueChanged. Because userFired is False, that event
        ' stores nothing back.
        dtpChangeDateTimes_LastCreated.Value = pluginSettings.ChangeDateTime_LastCreatedValue

        chkChangeDateTimes_LastAccessed.Checked = pluginSettings.ChangeDateTime_LastAccessed
        dtpChangeDateTimes_LastAccessed.Value = pluginSettings.ChangeDateTime_LastAccessedValue

        chkChangeDateTimes_LastWritten.Checked = pluginSettings.ChangeDateTime_LastWritten
        dtpChangeDateTimes_LastWritten.Value = pluginSettings.ChangeDateTime_LastWrittenValue

        ' From here on, any control change is treated as a user edit and written back.
        userFired = True

    End Sub

End Class
End Namespace
