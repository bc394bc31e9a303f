' Edits a date/time trigger's settings by copying a DateTimeTriggerSettings object into form
' controls and back. SettingsLoaded fills the controls through SettingsToGui, while SaveSettings
' and Closing write them back through GuiToSettings. The userFired flag is false while code fills
' controls, so change handlers ignore programmatic updates and react only to user edits.
' Target-mode times are TimeComponent objects held in list item Tags, so edits to the selected
' item change those objects directly, and GuiToSettings rebuilds the Times collection in list
' order.
Imports FS.Plugins.Forms.Editors
Imports FW.Forms.Controls
Imports FW.ExtensionMethods

Namespace Core.TriggerPool.DateTime
Friend Class DateTimeTriggerSettingsEditor
  Inherits TriggerSettingsEditor

  ''' <summary>
  ''' Stays false until the form has loaded and while SettingsToGui or an Add fills controls; the
  ''' list and text handlers act only when it is true.
  ''' </summary>
  Private userFired As Boolean
  Private triggerSettings As DateTimeTriggerSettings
  ''' <summary>
  ''' The time component shown in the time text box, or Nothing when no list item is selected.
  ''' </summary>
  Private _selectedTargetTime As DateTimeTriggerSettings.TimeComponent

#Region " Init "
  Public Sub New(ByVal parentTriggerData As FS.Plugins.ProfileTriggerData)
    MyBase.New(parentTriggerData)
    InitializeComponent()

    ' SettingsLoaded casts this again, so the editor follows whatever settings object the parent
    ' trigger data holds at load time.
    triggerSettings = CType(parentTriggerData.TriggerSettings, DateTimeTriggerSettings)
  End Sub

  Public Property SelectedTargetTime() As DateTimeTriggerSettings.TimeComponent
    Get
      Return _selectedTargetTime
    End Get
    Set(ByVal Value As DateTimeTriggerSettings.TimeComponent)
      _selectedTargetTime = Value
      ' Setting Text raises TextChanged, which writes the parsed value back to the selected items.
      ' For Nothing the empty text fails to parse and shows the invalid label, which the check
      ' below hides again.
      txtModeTarget_Time.Text = If(_selectedTargetTime IsNot Nothing, _selectedTargetTime.TimeSpan.ToString, "")
      txtModeTarget_Time.Enabled = (_selectedTargetTime IsNot Nothing)

      If labModeTarget_Time_Invalid.Visible AndAlso (_selectedTargetTime Is Nothing) Then
        labModeTarget_Time_Invalid.Visible = False
      End If
    End Set
  End Property

#End Region

#Region " Form Events "
  Private Sub SettingsEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    With cboDateTimeTypes
      .BeginUpdate()
      .Items.Clear()
      ' Each item carries its mode value as Data, which SettingsToGui selects by and GuiToSettings
      ' reads back.
      .Items.Add(DateTimeTriggerSettings.Modes.Target, "Target: Trigger when Target date/time is reached")
      .Items.Add(DateTimeTriggerSettings.Modes.Elapsed, "Elapsed: Trigger after an elapsed amount of time")
      .EndUpdate()
    End With
    txtModeTarget_Time.SetCueBanner("hh:mm:ss")
    ' Enables the change handlers only after the combo box and cue banner are set up.
    userFired = True
  End Sub

  Public Overrides Sub Closing(ByVal sender As Object, ByVal e As TriggerSettingsEditor.TriggerEditorClosingEventArgs)
    ' Writes the controls into the settings before the base close logic runs, so edits are kept
    ' when the editor closes.
    GuiToSettings()
    MyBase.Closing(sender, e)
  End Sub
#End Region

#Region " Setting/Getting "
  Private Sub cboDateTimeTypes_SelectedItemChanged(ByVal sender As Object, ByVal e As ComboBoxEx.SelectedItemChangedEventArgs) Handles cboDateTimeTypes.SelectedItemChanged
    ' The mode is stored at once as well as on save, and the matching panel is brought to the
    ' front.
    triggerSettings.Mode = CType(e.NewItem.Data, DateTimeTriggerSettings.Modes)

    Select Case triggerSettings.Mode
      Case DateTimeTriggerSettings.Modes.Target
        panelModeTarget.BringToFront()
      Case DateTimeTriggerSettings.Modes.Elapsed
        panelModeElapsed.BringToFront()
    End Select
  End Sub

  Private Sub cboRepeatLimit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRepeatLimit.CheckedChanged
    numRepeatLimit.Enabled = chkRepeatLimit.Checked
  End Sub

  Private Sub lvwModeTarget_Times_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwModeTarget_Times.SelectedIndexChanged
    tbrModeTarget_Times_Remove.Enabled = lvwModeTarget_Times.SelectedItems.Count > 0
    lvwModeTarget_Times.MoveItemArrowsUpdate(tbrModeTarget_Times_MoveUp, tbrModeTarget_Times_MoveDown, Nothing, Nothing)

    ' Skipped during programmatic fills, so adding items does not move the time box to a
    ' half-built selection.
    If userFired Then
      SelectedTargetTime = If((lvwModeTarget_Times.SelectedItems.Count > 0), _
                              CType(lvwModeTarget_Times.SelectedItems(0).Tag, DateTimeTriggerSettings.TimeComponent), Nothing)
    End If
  End Sub

  Private Sub lvwModeTarget_Times_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwModeTarget_Times.ItemChecked
    If userFired Then
      Dim tc As DateTimeTriggerSettings.TimeComponent = CType(e.Item.Tag, DateTimeTriggerSettings.TimeComponent)
      ' Toggles the stored flag instead of reading e.Item.Checked, so it relies on every
      ' user-raised event being a real flip. Items added with their Checked state already set are
      ' guarded by userFired being false.
      tc.IsEnabled = Not tc.IsEnabled
    End If
  End Sub

  Private Sub tbrModeTarget_Times_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbrModeTarget_Times_Add.Click
    Dim dt As DateTimeTriggerSettings.TimeComponent

    ' The default new time is the start of the next minute: 14:30 gives 14:31:00. At minute 58 or
    ' 59 it jumps to the next full hour, and 23:58 wraps to 00:00:00 through Mod 24.
    If System.DateTime.Now.Minute < 58 Then
      dt = New DateTimeTriggerSettings.TimeComponent(System.DateTime.Now.Hour, System.DateTime.Now.Minute + 1, 0)
    Else
      dt = New DateTimeTriggerSettings.TimeComponent((System.DateTime.Now.Hour + 1) Mod 24, 0, 0)
    End If

    Dim lvi As New ListViewItem(dt.TimeSpan.ToString) With {.Checked = dt.IsEnabled, .Tag = dt}
    ' Adding an item with Checked set would raise ItemChecked and toggle the new component, so the
    ' handlers are muted for the add. The later selection runs with userFired true and loads the
    ' time box.
    userFired = False
    lvwModeTarget_Times.Items.Add(lvi)
    userFired = True
    lvi.Select(False, True)
  End Sub

  Private Sub tbrModeTarget_Times_Remove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbrModeTarget_Times_Remove.Click
    lvwModeTarget_Times.RemoveSelected(FW.Forms.Controls.ListView.ItemDirection.Back)
  End Sub

  Private Sub tbrModeTarget_Times_MoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbrModeTarget_Times_MoveUp.Click
    lvwModeTarget_Times.MoveItemUp(Nothing)
  End Sub

  Private Sub tbrModeTarget_Times_MoveDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbrModeTarget_Times_MoveDown.Click
    lvwModeTarget_Times.MoveItemDown(Nothing)
  End Sub

  Private Sub txtModeTarget_Time_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtModeTarget_Time.TextChanged
    If userFired Then
      Dim ts As TimeSpan

      ' A parse such as "1:30:00" gives 01:30:00 and updates each selected component and its item
      ' text. Text that does not parse leaves the components unchanged and shows the invalid label
      ' instead.
      If TimeSpan.TryParse(txtModeTarget_Time.Text, ts) Then
        For Each lvi As ListViewItem In lvwModeTarget_Times.SelectedItems
          CType(lvi.Tag, DateTimeTriggerSettings.TimeComponent).TimeSpan = ts
          lvi.Text = ts.ToString
        Next

        If labModeTarget_Time_Invalid.Visible Then labModeTarget_Time_Invalid.Visible = False
      Else
        If Not labModeTarget_Time_Invalid.Visible Then labModeTarget_Time_Invalid.Visible = True
      End If
    End If
  End Sub
#End Region

#Region " Public Methods "
  Public Overrides Sub SettingsLoaded()
    triggerSettings = CType(ParentTriggerData.TriggerSettings, DateTimeTriggerSettings)
    SettingsToGui()

    MyBase.SettingsLoaded()
  End Sub

  Public Overrides Sub SaveSettings()
    GuiToSettings()
    MyBase.SaveSettings()
  End Sub
#End Region

#Region " Private Methods "
  Private Sub SettingsToGui()
    userFired = False
    cboDateTimeTypes.SelectItemByData(triggerSettings.Mode, -1)
    chkRepeatLimit.Checked = triggerSettings.RepeatLimit
    numRepeatLimit.Value = triggerSettings.RepeatTotal
    ' Hours come from the truncated TotalHours, so spans over a day are kept: 1 day 2:05:00 shows
    ' 26 hours and 5 minutes, and GuiToSettings rebuilds 26:05:00.
    numTimeSpan_Hours.Value = CDec(Math.Truncate(triggerSettings.ElapsedTimeSpan.TotalHours))
    numTimeSpan_Minutes.Value = triggerSettings.ElapsedTimeSpan.Minutes
    numTimeSpan_Seconds.Value = triggerSettings.ElapsedTimeSpan.Seconds
    ' Each day checkbox is ticked when its flag bit is present in ActiveDays.
    chkModeTarget_DayMonday.Checked = (triggerSettings.ActiveDays And DateTimeTriggerSettings.Days.Monday) = DateTimeTriggerSettings.Days.Monday
    chkModeTarget_DayTuesday.Checked = (triggerSettings.ActiveDays And DateTimeTriggerSettings.Days.Tuesday) = DateTimeTriggerSettings.Days.Tuesday
    chkModeTarget_DayWednesday.Checked = (triggerSettings.ActiveDays And DateTimeTriggerSettings.Days.Wednesday) = DateTimeTriggerSettings.Days.Wednesday
    chkModeTarget_DayThursday.Checked = (triggerSettings.ActiveDays And DateTimeTriggerSettings.Days.Thursday) = DateTimeTriggerSettings.Days.Thursday
    chkModeTarget_DayFriday.Checked = (triggerSettings.ActiveDays And DateTimeTriggerSettings.Days.Friday) = DateTimeTriggerSettings.Days.Friday
    chkModeTarget_DaySaturday.Checked = (triggerSettings.ActiveDays And DateTimeTriggerSettings.Days.Saturday) = DateTimeTriggerSettings.Days.Saturday
    chkModeTarget_DaySunday.Checked = (triggerSettings.ActiveDays And DateTimeTriggerSettings.Days.Sunday) = DateTimeTriggerSettings.Days.Sunday

    With lvwModeTarget_Times
      .BeginUpdate()
      .Items.Clear()

      ' Each list item's Tag is the settings' own TimeComponent object, which is why list edits
      ' change the stored times.
      For Each tc As DateTimeTriggerSettings.TimeComponent In triggerSettings.Times
        Dim lvi As New ListViewItem(tc.TimeSpan.ToString) With {.Checked = tc.IsEnabled, .Tag = tc}
        .Items.Add(lvi)
      Next

      .EndUpdate()
    End With

    ' Set back on only after every control is filled, so none of the assignments above reach the
    ' settings as edits.
    userFired = True
  End Sub

  Private Sub GuiToSettings()
    ' Reads the mode from the selected combo item's Data.
    triggerSettings.Mode = CType(cboDateTimeTypes.SelectedItemData, DateTimeTriggerSettings.Modes)
    triggerSettings.RepeatLimit = chkRepeatLimit.Checked
    triggerSettings.RepeatTotal = Convert.ToInt32(numRepeatLimit.Value)
    triggerSettings.ElapsedTimeSpan = _
      New TimeSpan(Convert.ToInt32(numTimeSpan_Hours.Value), Convert.ToInt32(numTimeSpan_Minutes.Value), Convert.ToInt32(numTimeSpan_Seconds.Value))

    ' ActiveDays is rebuilt from None, and each checked box ORs in its flag, so unchecked days are
    ' cleared.
    triggerSettings.ActiveDays = DateTimeTriggerSettings.Days.None
    If chkModeTarget_DayMonday.Checked Then triggerSettings.ActiveDays = triggerSettings.ActiveDays Or DateTimeTriggerSettings.Days.Monday
    If chkModeTarget_DayTuesday.Checked Then triggerSettings.ActiveDays = triggerSettings.ActiveDays Or DateTimeTriggerSettings.Days.Tuesday
    If chkModeTarget_DayWednesday.Checked Then triggerSettings.ActiveDays = triggerSettings.ActiveDays Or DateTimeTriggerSettings.Days.Wednesday
    If chkModeTarget_DayThursday.Checked Then triggerSettings.ActiveDays = triggerSettings.ActiveDays Or DateTimeTriggerSettings.Days.Thursday
    If chkModeTarget_DayFriday.Checked Then triggerSettings.ActiveDays = triggerSettings.ActiveDays Or DateTimeTriggerSettings.Days.Friday
    If chkModeTarget_DaySaturday.Checked Then triggerSettings.ActiveDays = triggerSettings.ActiveDays Or DateTimeTriggerSettings.Days.Saturday
    If chkModeTarget_DaySunday.Checked Then triggerSettings.ActiveDays = triggerSettings.ActiveDays Or DateTimeTriggerSettings.Days.Sunday

    ' Times is refilled from the list in display order, so Move Up/Down reorders the stored times
    ' and removed items drop out.
    triggerSettings.Times.Clear()
    For Each lvi As ListViewItem In lvwModeTarget_Times.Items
      triggerSettings.Times.Add(CType(lvi.Tag, DateTimeTriggerSettings.TimeComponent))
    Next
  End Sub
#End Region

End Class
End Namespace
