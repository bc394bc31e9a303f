Imports FS.Plugins.Forms.Editors.TriggerSettingsEditor

Namespace Core.TriggerPool.UserIdle
#Region " Settings-Editor "

Friend Class UserIdleTriggerSettingsEditor
#Region " Constructors "

    ''' <summary>
    ''' Creates a new instance of UserIdleTriggerSettingsEditor.
    ''' </summary>
    ''' <param name="parentTriggerData">The parent trigger data object to browse settings from.</param>
    Public Sub New(ByVal parentTriggerData As Plugins.ProfileTriggerData)
        MyBase.New(parentTriggerData)
        Me.InitializeComponent()
        Me.triggerSettings = CType(parentTriggerData.TriggerSettings, UserIdleTriggerSettings)
    End Sub

#End Region

#Region " Properties, Local "

    ''' <summary>
    ''' If set to True, a soft-lock overrides user interaction to prevent accidentally firing GUI events.
    ''' </summary>
    Private userFired As Boolean

    ''' <summary>
    ''' Holds the current trigger settings.
    ''' </summary>
    Private triggerSettings As UserIdleTriggerSettings

#End Region

#Region " Functions "

    Private Sub SettingsEditor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.userFired = True
    End Sub

    ''' <summary>
    ''' Safe to use 'My.Settings.[property]' or 'ParentTriggerData.TriggerSettings.[property]' here,
    ''' as this event is raised before the parent profile closes.
    ''' </summary>
    ''' <param name="sender">The raising Object</param>
    ''' <param name="e">The TriggerEditorClosingEventArgs</param>
    Public Overrides Sub Closing(ByVal sender As Object, ByVal e As Plugins.Forms.Editors.TriggerSettingsEditor.TriggerEditorClosingEventArgs)
        ' The interval is written back before the base Closing runs, while the settings are still
        ' reachable.
        Me.GuiToSettings()
        MyBase.Closing(sender, e)
    End Sub

    Private Sub cmdTimeSpan_Presets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTimeSpan_Presets.Click
        Me.ctxTimeSpan_Presets.Show(Me.cmdTimeSpan_Presets, 1, Me.cmdTimeSpan_Presets.Height)
    End Sub

    Private Sub ctxTimeSpan_Presets_01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctxTimeSpan_Presets_01.Click, ctxTimeSpan_Presets_02.Click, ctxTimeSpan_Presets_03.Click, ctxTimeSpan_Presets_04.Click, ctxTimeSpan_Presets_05.Click,
        ctxTimeSpan_Presets_06.Click, ctxTimeSpan_Presets_07.Click, ctxTimeSpan_Presets_08.Click
        Dim tsPreset As TimeSpan = TimeSpan.Parse(CType(sender, ToolStripMenuItem).Tag.ToString)
        ' Only the Hours component is read, so a preset Tag with a day part would lose its days.
        ' All current Tags are under one day.
        Me.numTimeSpan_Hours.Value = tsPreset.Hours
        Me.numTimeSpan_Minutes.Value = tsPreset.Minutes
        Me.numTimeSpan_Seconds.Value = tsPreset.Seconds
    End Sub

    ''' <summary>
    ''' Occurs after EventTriggerSettings is changed.
    ''' Reference the changed settings object by using ParentTriggerData.TriggerSettings.
    ''' </summary>
    Public Overrides Sub SettingsLoaded()
        ' The settings object may have been replaced, so the cast reference is refreshed before
        ' filling the controls.
        Me.triggerSettings = CType(Me.ParentTriggerData.TriggerSettings, UserIdleTriggerSettings)
        Me.SettingsToGui()
        MyBase.SettingsLoaded()
    End Sub

    Private Sub SettingsToGui()
        ' Values below come from settings rather than the user; userFired is set back to True
        ' afterwards.
        Me.userFired = False

        ' TotalHours folds whole days into the hours box, clamped to its Maximum of 999999, since
        ' a larger Value would throw. For example, 1.02:03:04 shows as 26 h, 3 m, 4 s.
        Me.numTimeSpan_Hours.Value = Math.Min(Me.numTimeSpan_Hours.Maximum, CDec(Math.Floor(Me.triggerSettings.Interval.TotalHours)))
        Me.numTimeSpan_Minutes.Value = Me.triggerSettings.Interval.Minutes
        Me.numTimeSpan_Seconds.Value = Me.triggerSettings.Interval.Seconds

        Me.userFired = True
    End Sub

    Private Sub GuiToSettings()
        ' Hours may exceed 23 here; 26 h, 3 m, 4 s becomes 1.02:03:04.
        Me.triggerSettings.Interval = New TimeSpan(Convert.ToInt32(Me.numTimeSpan_Hours.Value),
                                                   Convert.ToInt32(Me.numTimeSpan_Minutes.Value),
                                                   Convert.ToInt32(Me.numTimeSpan_Seconds.Value))
    End Sub

#End Region

End Class
#End Region
End Namespace
