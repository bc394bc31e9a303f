Namespace Core.TriggerPool.DateTime
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateTimeTriggerSettingsEditor
    Inherits FS.Plugins.Forms.Editors.TriggerSettingsEditor

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.cboDateTimeTypes = New FW.Forms.Controls.ComboBoxEx
        Me.panelModeElapsed = New System.Windows.Forms.Panel
        Me.panelTimeSpan = New System.Windows.Forms.Panel
        Me.numTimeSpan_Seconds = New System.Windows.Forms.NumericUpDown
        Me.numTimeSpan_Minutes = New System.Windows.Forms.NumericUpDown
        Me.numTimeSpan_Hours = New System.Windows.Forms.NumericUpDown
        Me.labTimeSpan_Hours = New System.Windows.Forms.Label
        Me.labTimeSpan_Seconds = New System.Windows.Forms.Label
        Me.labTimeSpan_Minutes = New System.Windows.Forms.Label
        Me.panelModeTarget = New System.Windows.Forms.Panel
        Me.labModeTarget_Time_Invalid = New System.Windows.Forms.Label
        Me.labModeTarget_Time = New System.Windows.Forms.Label
        Me.txtModeTarget_Time = New System.Windows.Forms.TextBox
        Me.tbrModeTarget_Times = New System.Windows.Forms.ToolStrip
        Me.tbrModeTarget_Times_Add = New System.Windows.Forms.ToolStripButton
        Me.tbrModeTarget_Times_Remove = New System.Windows.Forms.ToolStripButton
        Me.tbrModeTarget_Times_Separator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tbrModeTarget_Times_MoveUp = New System.Windows.Forms.ToolStripButton
        Me.tbrModeTarget_Times_MoveDown = New System.Windows.Forms.ToolStripButton
        Me.lvwModeTarget_Times = New FW.Forms.Controls.ListView
        Me.chkModeTarget_Times_Time = New System.Windows.Forms.ColumnHeader
        Me.chkModeTarget_DaySunday = New System.Windows.Forms.CheckBox
        Me.chkModeTarget_DaySaturday = New System.Windows.Forms.CheckBox
        Me.chkModeTarget_DayFriday = New System.Windows.Forms.CheckBox
        Me.chkModeTarget_DayThursday = New System.Windows.Forms.CheckBox
        Me.chkModeTarget_DayWednesday = New System.Windows.Forms.CheckBox
        Me.chkModeTarget_DayTuesday = New System.Windows.Forms.CheckBox
        Me.chkModeTarget_DayMonday = New System.Windows.Forms.CheckBox
        Me.numRepeatLimit = New System.Windows.Forms.NumericUpDown
        Me.Separator1 = New FW.Forms.Controls.Separator
        Me.chkRepeatLimit = New System.Windows.Forms.CheckBox
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.panelModeElapsed.SuspendLayout()
        Me.panelTimeSpan.SuspendLayout()
        CType(Me.numTimeSpan_Seconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTimeSpan_Minutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numTimeSpan_Hours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelModeTarget.SuspendLayout()
        Me.tbrModeTarget_Times.SuspendLayout()
        CType(Me.numRepeatLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboDateTimeTypes
        '
        Me.cboDateTimeTypes.BackColor = System.Drawing.Color.White
        Me.cboDateTimeTypes.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboDateTimeTypes.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboDateTimeTypes.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboDateTimeTypes.DropDownHeight = 200
        Me.cboDateTimeTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDateTimeTypes.FormattingEnabled = True
        Me.cboDateTimeTypes.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboDateTimeTypes.HighlightStyle = Global.FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Normal
        Me.cboDateTimeTypes.IntegralHeight = False
        Me.cboDateTimeTypes.Location = New System.Drawing.Point(12, 13)
        Me.cboDateTimeTypes.Name = "cboDateTimeTypes"
        Me.cboDateTimeTypes.Size = New System.Drawing.Size(303, 22)
        Me.cboDateTimeTypes.TabIndex = 0
        '
        'panelModeElapsed
        '
        Me.panelModeElapsed.BackColor = System.Drawing.Color.Transparent
        Me.panelModeElapsed.Controls.Add(Me.panelTimeSpan)
        Me.panelModeElapsed.Location = New System.Drawing.Point(12, 42)
        Me.panelModeElapsed.Name = "panelModeElapsed"
        Me.panelModeElapsed.Size = New System.Drawing.Size(485, 254)
        Me.panelModeElapsed.TabIndex = 1
        '
        'panelTimeSpan
        '
        Me.panelTimeSpan.Controls.Add(Me.numTimeSpan_Seconds)
        Me.panelTimeSpan.Controls.Add(Me.numTimeSpan_Minutes)
        Me.panelTimeSpan.Controls.Add(Me.numTimeSpan_Hours)
        Me.panelTimeSpan.Controls.Add(Me.labTimeSpan_Hours)
        Me.panelTimeSpan.Controls.Add(Me.labTimeSpan_Seconds)
        Me.panelTimeSpan.Controls.Add(Me.labTimeSpan_Minutes)
        Me.panelTimeSpan.Location = New System.Drawing.Point(42, 18)
        Me.panelTimeSpan.Name = "panelTimeSpan"
        Me.panelTimeSpan.Size = New System.Drawing.Size(358, 25)
        Me.panelTimeSpan.TabIndex = 1
        '
        'numTimeSpan_Seconds
        '
        Me.numTimeSpan_Seconds.Location = New System.Drawing.Point(292, 2)
        Me.numTimeSpan_Seconds.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numTimeSpan_Seconds.Name = "numTimeSpan_Seconds"
        Me.numTimeSpan_Seconds.Size = New System.Drawing.Size(64, 21)
        Me.numTimeSpan_Seconds.TabIndex = 5
        Me.numTimeSpan_Seconds.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'numTimeSpan_Minutes
        '
        Me.numTimeSpan_Minutes.Location = New System.Drawing.Point(168, 2)
        Me.numTimeSpan_Minutes.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.numTimeSpan_Minutes.Name = "numTimeSpan_Minutes"
        Me.numTimeSpan_Minutes.Size = New System.Drawing.Size(64, 21)
        Me.numTimeSpan_Minutes.TabIndex = 4
        Me.numTimeSpan_Minutes.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'numTimeSpan_Hours
        '
        Me.numTimeSpan_Hours.Location = New System.Drawing.Point(43, 2)
        Me.numTimeSpan_Hours.Maximum = New Decimal(New Integer() {9999999, 0, 0, 0})
        Me.numTimeSpan_Hours.Name = "numTimeSpan_Hours"
        Me.numTimeSpan_Hours.Size = New System.Drawing.Size(64, 21)
        Me.numTimeSpan_Hours.TabIndex = 1
        Me.numTimeSpan_Hours.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labTimeSpan_Hours
        '
        Me.labTimeSpan_Hours.AutoSize = True
        Me.labTimeSpan_Hours.Location = New System.Drawing.Point(6, 4)
        Me.labTimeSpan_Hours.Name = "labTimeSpan_Hours"
        Me.labTimeSpan_Hours.Size = New System.Drawing.Size(35, 13)
        Me.labTimeSpan_Hours.TabIndex = 3
        Me.labTimeSpan_Hours.Text = "Hours"
        '
        'labTimeSpan_Seconds
        '
        Me.labTimeSpan_Seconds.AutoSize = True
        Me.labTimeSpan_Seconds.Location = New System.Drawing.Point(242, 5)
        Me.labTimeSpan_Seconds.Name = "labTimeSpan_Seconds"
        Me.labTimeSpan_Seconds.Size = New System.Drawing.Size(47, 13)
        Me.labTimeSpan_Seconds.TabIndex = 1
        Me.labTimeSpan_Seconds.Text = "Seconds"
        '
        'labTimeSpan_Minutes
        '
        Me.labTimeSpan_Minutes.AutoSize = True
        Me.labTimeSpan_Minutes.Location = New System.Drawing.Point(122, 5)
        Me.labTimeSpan_Minutes.Name = "labTimeSpan_Minutes"
        Me.labTimeSpan_Minutes.Size = New System.Drawing.Size(44, 13)
        Me.labTimeSpan_Minutes.TabIndex = 0
        Me.labTimeSpan_Minutes.Text = "Minutes"
        '
        'panelModeTarget
        '
        Me.panelModeTarget.BackColor = System.Drawing.Color.Transparent
        Me.panelModeTarget.Controls.Add(Me.labModeTarget_Time_Invalid)
        Me.panelModeTarget.Controls.Add(Me.labModeTarget_Time)
        Me.panelModeTarget.Controls.Add(Me.txtModeTarget_Time)
        Me.panelModeTarget.Controls.Add(Me.tbrModeTarget_Times)
        Me.panelModeTarget.Controls.Add(Me.lvwModeTarget_Times)
        Me.panelModeTarget.Controls.Add(Me.chkModeTarget_DaySunday)
        Me.panelModeTarget.Controls.Add(Me.chkModeTarget_DaySaturday)
        Me.panelModeTarget.Controls.Add(Me.chkModeTarget_DayFriday)
        Me.panelModeTarget.Controls.Add(Me.chkModeTarget_DayThursday)
        Me.panelModeTarget.Controls.Add(Me.chkModeTarget_DayWednesday)
        Me.panelModeTarget.Controls.Add(Me.chkModeTarget_DayTuesday)
        Me.panelModeTarget.Controls.Add(Me.chkModeTarget_DayMonday)
        Me.panelModeTarget.Location = New System.Drawing.Point(12, 42)
        Me.panelModeTarget.Name = "panelModeTarget"
        Me.panelModeTarget.Size = New System.Drawing.Size(485, 254)
        Me.panelModeTarget.TabIndex = 2
        '
        'labModeTarget_Time_Invalid
        '
        Me.labModeTarget_Time_Invalid.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labModeTarget_Time_Invalid.ForeColor = System.Drawing.Color.Red
        Me.labModeTarget_Time_Invalid.Location = New System.Drawing.Point(345, 218)
        Me.labModeTarget_Time_Invalid.Name = "labModeTarget_Time_Invalid"
        Me.labModeTarget_Time_Invalid.Size = New System.Drawing.Size(121, 13)
        Me.labModeTarget_Time_Invalid.TabIndex = 11
        Me.labModeTarget_Time_Invalid.Text = "invalid time"
        Me.labModeTarget_Time_Invalid.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labModeTarget_Time_Invalid.Visible = False
        '
        'labModeTarget_Time
        '
        Me.labModeTarget_Time.AutoSize = True
        Me.labModeTarget_Time.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labModeTarget_Time.Location = New System.Drawing.Point(192, 197)
        Me.labModeTarget_Time.Name = "labModeTarget_Time"
        Me.labModeTarget_Time.Size = New System.Drawing.Size(148, 13)
        Me.labModeTarget_Time.TabIndex = 10
        Me.labModeTarget_Time.Text = "Time (24hr clock) in hh:mm:ss"
        '
        'txtModeTarget_Time
        '
        Me.txtModeTarget_Time.Enabled = False
        Me.txtModeTarget_Time.Location = New System.Drawing.Point(343, 194)
        Me.txtModeTarget_Time.Name = "txtModeTarget_Time"
        Me.txtModeTarget_Time.Size = New System.Drawing.Size(121, 21)
        Me.txtModeTarget_Time.TabIndex = 9
        Me.txtModeTarget_Time.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tbrModeTarget_Times
        '
        Me.tbrModeTarget_Times.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrModeTarget_Times.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrModeTarget_Times.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrModeTarget_Times_Add, Me.tbrModeTarget_Times_Remove, Me.tbrModeTarget_Times_Separator1, Me.tbrModeTarget_Times_MoveUp, Me.tbrModeTarget_Times_MoveDown})
        Me.tbrModeTarget_Times.Location = New System.Drawing.Point(20, 192)
        Me.tbrModeTarget_Times.Name = "tbrModeTarget_Times"
        Me.tbrModeTarget_Times.Size = New System.Drawing.Size(101, 25)
        Me.tbrModeTarget_Times.TabIndex = 8
        Me.tbrModeTarget_Times.Text = "ToolStrip1"
        '
        'tbrModeTarget_Times_Add
        '
        Me.tbrModeTarget_Times_Add.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrModeTarget_Times_Add.Image = My.Resources.Resources.clock_add
        Me.tbrModeTarget_Times_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrModeTarget_Times_Add.Name = "tbrModeTarget_Times_Add"
        Me.tbrModeTarget_Times_Add.Size = New System.Drawing.Size(23, 22)
        Me.tbrModeTarget_Times_Add.Text = "Add Time"
        '
        'tbrModeTarget_Times_Remove
        '
        Me.tbrModeTarget_Times_Remove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrModeTarget_Times_Remove.Enabled = False
        Me.tbrModeTarget_Times_Remove.Image = My.Resources.Resources.clock_delete
        Me.tbrModeTarget_Times_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrModeTarget_Times_Remove.Name = "tbrModeTarget_Times_Remove"
        Me.tbrModeTarget_Times_Remove.Size = New System.Drawing.Size(23, 22)
        Me.tbrModeTarget_Times_Remove.Text = "Remove Time"
        '
        'tbrModeTarget_Times_Separator1
        '
        Me.tbrModeTarget_Times_Separator1.Name = "tbrModeTarget_Times_Separator1"
        Me.tbrModeTarget_Times_Separator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrModeTarget_Times_MoveUp
        '
        Me.tbrModeTarget_Times_MoveUp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrModeTarget_Times_MoveUp.Enabled = False
        Me.tbrModeTarget_Times_MoveUp.Image = My.Resources.Resources.navigate_up
        Me.tbrModeTarget_Times_MoveUp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrModeTarget_Times_MoveUp.Name = "tbrModeTarget_Times_MoveUp"
        Me.tbrModeTarget_Times_MoveUp.Size = New System.Drawing.Size(23, 22)
        Me.tbrModeTarget_Times_MoveUp.Text = "Move Up"
        Me.tbrModeTarget_Times_MoveUp.ToolTipText = "Move the selected Time up"
        '
        'tbrModeTarget_Times_MoveDown
        '
        Me.tbrModeTarget_Times_MoveDown.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tbrModeTarget_Times_MoveDown.Enabled = False
        Me.tbrModeTarget_Times_MoveDown.Image = My.Resources.Resources.navigate_down
        Me.tbrModeTarget_Times_MoveDown.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrModeTarget_Times_MoveDown.Name = "tbrModeTarget_Times_MoveDown"
        Me.tbrModeTarget_Times_MoveDown.Size = New System.Drawing.Size(23, 22)
        Me.tbrModeTarget_Times_MoveDown.Text = "Move Down"
        Me.tbrModeTarget_Times_MoveDown.ToolTipText = "Move the selected Time down"
        '
        'lvwModeTarget_Times
        '
        Me.lvwModeTarget_Times.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwModeTarget_Times.CheckBoxes = True
        Me.lvwModeTarget_Times.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.chkModeTarget_Times_Time})
        Me.lvwModeTarget_Times.FullRowSelect = True
        Me.lvwModeTarget_Times.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwModeTarget_Times.HideSelection = False
        Me.lvwModeTarget_Times.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwModeTarget_Times.Location = New System.Drawing.Point(20, 69)
        Me.lvwModeTarget_Times.Name = "lvwModeTarget_Times"
        Me.lvwModeTarget_Times.Size = New System.Drawing.Size(444, 122)
        Me.lvwModeTarget_Times.TabIndex = 7
        Me.lvwModeTarget_Times.UseCompatibleStateImageBehavior = False
        Me.lvwModeTarget_Times.View = System.Windows.Forms.View.Details
        '
        'chkModeTarget_Times_Time
        '
        Me.chkModeTarget_Times_Time.Text = "Times for the above Selected Days"
        Me.chkModeTarget_Times_Time.Width = 350
        '
        'chkModeTarget_DaySunday
        '
        Me.chkModeTarget_DaySunday.AutoSize = True
        Me.chkModeTarget_DaySunday.Location = New System.Drawing.Point(404, 46)
        Me.chkModeTarget_DaySunday.Name = "chkModeTarget_DaySunday"
        Me.chkModeTarget_DaySunday.Size = New System.Drawing.Size(62, 17)
        Me.chkModeTarget_DaySunday.TabIndex = 6
        Me.chkModeTarget_DaySunday.Text = "Sunday"
        Me.chkModeTarget_DaySunday.UseVisualStyleBackColor = True
        '
        'chkModeTarget_DaySaturday
        '
        Me.chkModeTarget_DaySaturday.AutoSize = True
        Me.chkModeTarget_DaySaturday.Location = New System.Drawing.Point(308, 46)
        Me.chkModeTarget_DaySaturday.Name = "chkModeTarget_DaySaturday"
        Me.chkModeTarget_DaySaturday.Size = New System.Drawing.Size(70, 17)
        Me.chkModeTarget_DaySaturday.TabIndex = 5
        Me.chkModeTarget_DaySaturday.Text = "Saturday"
        Me.chkModeTarget_DaySaturday.UseVisualStyleBackColor = True
        '
        'chkModeTarget_DayFriday
        '
        Me.chkModeTarget_DayFriday.AutoSize = True
        Me.chkModeTarget_DayFriday.Location = New System.Drawing.Point(404, 23)
        Me.chkModeTarget_DayFriday.Name = "chkModeTarget_DayFriday"
        Me.chkModeTarget_DayFriday.Size = New System.Drawing.Size(56, 17)
        Me.chkModeTarget_DayFriday.TabIndex = 4
        Me.chkModeTarget_DayFriday.Text = "Friday"
        Me.chkModeTarget_DayFriday.UseVisualStyleBackColor = True
        '
        'chkModeTarget_DayThursday
        '
        Me.chkModeTarget_DayThursday.AutoSize = True
        Me.chkModeTarget_DayThursday.Location = New System.Drawing.Point(308, 23)
        Me.chkModeTarget_DayThursday.Name = "chkModeTarget_DayThursday"
        Me.chkModeTarget_DayThursday.Size = New System.Drawing.Size(71, 17)
        Me.chkModeTarget_DayThursday.TabIndex = 3
        Me.chkModeTarget_DayThursday.Text = "Thursday"
        Me.chkModeTarget_DayThursday.UseVisualStyleBackColor = True
        '
        'chkModeTarget_DayWednesday
        '
        Me.chkModeTarget_DayWednesday.AutoSize = True
        Me.chkModeTarget_DayWednesday.Location = New System.Drawing.Point(202, 23)
        Me.chkModeTarget_DayWednesday.Name = "chkModeTarget_DayWednesday"
        Me.chkModeTarget_DayWednesday.Size = New System.Drawing.Size(83, 17)
        Me.chkModeTarget_DayWednesday.TabIndex = 2
        Me.chkModeTarget_DayWednesday.Text = "Wednesday"
        Me.chkModeTarget_DayWednesday.UseVisualStyleBackColor = True
        '
        'chkModeTarget_DayTuesday
        '
        Me.chkModeTarget_DayTuesday.AutoSize = True
        Me.chkModeTarget_DayTuesday.Location = New System.Drawing.Point(112, 23)
        Me.chkModeTarget_DayTuesday.Name = "chkModeTarget_DayTuesday"
        Me.chkModeTarget_DayTuesday.Size = New System.Drawing.Size(67, 17)
        Me.chkModeTarget_DayTuesday.TabIndex = 1
        Me.chkModeTarget_DayTuesday.Text = "Tuesday"
        Me.chkModeTarget_DayTuesday.UseVisualStyleBackColor = True
        '
        'chkModeTarget_DayMonday
        '
        Me.chkModeTarget_DayMonday.AutoSize = True
        Me.chkModeTarget_DayMonday.Location = New System.Drawing.Point(20, 23)
        Me.chkModeTarget_DayMonday.Name = "chkModeTarget_DayMonday"
        Me.chkModeTarget_DayMonday.Size = New System.Drawing.Size(64, 17)
        Me.chkModeTarget_DayMonday.TabIndex = 0
        Me.chkModeTarget_DayMonday.Text = "Monday"
        Me.chkModeTarget_DayMonday.UseVisualStyleBackColor = True
        '
        'numRepeatLimit
        '
        Me.numRepeatLimit.Enabled = False
        Me.numRepeatLimit.Location = New System.Drawing.Point(433, 14)
        Me.numRepeatLimit.Maximum = New Decimal(New Integer() {999999, 0, 0, 0})
        Me.numRepeatLimit.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numRepeatLimit.Name = "numRepeatLimit"
        Me.numRepeatLimit.Size = New System.Drawing.Size(62, 21)
        Me.numRepeatLimit.TabIndex = 8
        Me.numRepeatLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.numRepeatLimit, "The number of times the trigger should fire before it is disabled")
        Me.numRepeatLimit.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Separator1
        '
        Me.Separator1.BackColor = System.Drawing.Color.Transparent
        Me.Separator1.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator1.Location = New System.Drawing.Point(2, 32)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(493, 11)
        Me.Separator1.TabIndex = 10
        Me.Separator1.Text = " "
        '
        'chkRepeatLimit
        '
        Me.chkRepeatLimit.AutoSize = True
        Me.chkRepeatLimit.Location = New System.Drawing.Point(343, 17)
        Me.chkRepeatLimit.Name = "chkRepeatLimit"
        Me.chkRepeatLimit.Size = New System.Drawing.Size(85, 17)
        Me.chkRepeatLimit.TabIndex = 11
        Me.chkRepeatLimit.Text = "Repeat Limit"
        Me.ToolTip.SetToolTip(Me.chkRepeatLimit, "Set the number of times the Trigger should fire; unchecked means unlimited")
        Me.chkRepeatLimit.UseVisualStyleBackColor = True
        '
        'DateTimeTriggerSettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkRepeatLimit)
        Me.Controls.Add(Me.cboDateTimeTypes)
        Me.Controls.Add(Me.numRepeatLimit)
        Me.Controls.Add(Me.Separator1)
        Me.Controls.Add(Me.panelModeTarget)
        Me.Controls.Add(Me.panelModeElapsed)
        Me.Name = "DateTimeTriggerSettingsEditor"
        Me.Watermark = My.Resources.Resources.calendar_faded_35_
        Me.WatermarkOffset = New System.Drawing.Point(2, 8)
        Me.panelModeElapsed.ResumeLayout(False)
        Me.panelTimeSpan.ResumeLayout(False)
        Me.panelTimeSpan.PerformLayout()
        CType(Me.numTimeSpan_Seconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTimeSpan_Minutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numTimeSpan_Hours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelModeTarget.ResumeLayout(False)
        Me.panelModeTarget.PerformLayout()
        Me.tbrModeTarget_Times.ResumeLayout(False)
        Me.tbrModeTarget_Times.PerformLayout()
        CType(Me.numRepeatLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboDateTimeTypes As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents panelModeElapsed As System.Windows.Forms.Panel
    Friend WithEvents panelTimeSpan As System.Windows.Forms.Panel
    Friend WithEvents numTimeSpan_Seconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTimeSpan_Minutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents numTimeSpan_Hours As System.Windows.Forms.NumericUpDown
    Friend WithEvents labTimeSpan_Hours As System.Windows.Forms.Label
    Friend WithEvents labTimeSpan_Seconds As System.Windows.Forms.Label
    Friend WithEvents labTimeSpan_Minutes As System.Windows.Forms.Label
    Friend WithEvents panelModeTarget As System.Windows.Forms.Panel
    Friend WithEvents chkModeTarget_DaySunday As System.Windows.Forms.CheckBox
    Friend WithEvents chkModeTarget_DaySaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chkModeTarget_DayFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chkModeTarget_DayThursday As System.Windows.Forms.CheckBox
    Friend WithEvents chkModeTarget_DayWednesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkModeTarget_DayTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkModeTarget_DayMonday As System.Windows.Forms.CheckBox
    Friend WithEvents numRepeatLimit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Separator1 As FW.Forms.Controls.Separator
    Friend WithEvents chkRepeatLimit As System.Windows.Forms.CheckBox
    Friend WithEvents lvwModeTarget_Times As FW.Forms.Controls.ListView
    Friend WithEvents chkModeTarget_Times_Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbrModeTarget_Times As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrModeTarget_Times_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrModeTarget_Times_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents labModeTarget_Time As System.Windows.Forms.Label
    Friend WithEvents txtModeTarget_Time As System.Windows.Forms.TextBox
    Friend WithEvents labModeTarget_Time_Invalid As System.Windows.Forms.Label
    Friend WithEvents tbrModeTarget_Times_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrModeTarget_Times_MoveUp As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrModeTarget_Times_MoveDown As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip

End Class
End Namespace
