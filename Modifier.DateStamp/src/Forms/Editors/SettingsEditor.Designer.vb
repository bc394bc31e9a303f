Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.ComponentModel.ToolboxItem(False)> _
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.ctxNameMask_NameMaskCodes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxNameMask_NameMaskCodes_FileCreated = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNameMask_NameMaskCodes_Presets = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate = New System.Windows.Forms.ToolStripMenuItem()
        Me.radPreserveDateTimes = New System.Windows.Forms.RadioButton()
        Me.radChangeDateTimes = New System.Windows.Forms.RadioButton()
        Me.chkPreserveDateTimes_LastCreated = New System.Windows.Forms.CheckBox()
        Me.chkPreserveDateTimes_LastWritten = New System.Windows.Forms.CheckBox()
        Me.chkChangeDateTimes_LastCreated = New System.Windows.Forms.CheckBox()
        Me.dtpChangeDateTimes_LastCreated = New System.Windows.Forms.DateTimePicker()
        Me.dtpChangeDateTimes_LastWritten = New System.Windows.Forms.DateTimePicker()
        Me.chkChangeDateTimes_LastWritten = New System.Windows.Forms.CheckBox()
        Me.labDescription = New System.Windows.Forms.Label()
        Me.radDefault = New System.Windows.Forms.RadioButton()
        Me.labDefault = New System.Windows.Forms.Label()
        Me.labPreserveDateTimes = New System.Windows.Forms.Label()
        Me.lnkChangeDateTimes_LastCreated_Now = New System.Windows.Forms.LinkLabel()
        Me.lnkChangeDateTimes_LastWritten_Now = New System.Windows.Forms.LinkLabel()
        Me.chkPreserveDateTimes_LastAccessed = New System.Windows.Forms.CheckBox()
        Me.lnkChangeDateTimes_LastAccessed_Now = New System.Windows.Forms.LinkLabel()
        Me.dtpChangeDateTimes_LastAccessed = New System.Windows.Forms.DateTimePicker()
        Me.chkChangeDateTimes_LastAccessed = New System.Windows.Forms.CheckBox()
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.ctxNameMask_NameMaskCodes.SuspendLayout()
        Me.SuspendLayout()
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileCreated, Me.ctxNameMask_NameMaskCodes_FileAccessed, Me.ctxNameMask_NameMaskCodes_FileWritten, Me.ctxNameMask_NameMaskCodes_Separator1, Me.ctxNameMask_NameMaskCodes_Presets})
        Me.ctxNameMask_NameMaskCodes.Name = "ctxNameMask_NameMaskCodes"
        Me.ctxNameMask_NameMaskCodes.Size = New System.Drawing.Size(169, 98)
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileCreated
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileCreated.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileCreated_Year, Me.ctxNameMask_NameMaskCodes_FileCreated_Month, Me.ctxNameMask_NameMaskCodes_FileCreated_Day, Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1, Me.ctxNameMask_NameMaskCodes_FileCreated_Hour, Me.ctxNameMask_NameMaskCodes_FileCreated_Minute, Me.ctxNameMask_NameMaskCodes_FileCreated_Second})
        Me.ctxNameMask_NameMaskCodes_FileCreated.Name = "ctxNameMask_NameMaskCodes_FileCreated"
        Me.ctxNameMask_NameMaskCodes_FileCreated.Size = New System.Drawing.Size(168, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated.Text = "File Created"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileCreated_Year
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Name = "ctxNameMask_NameMaskCodes_FileCreated_Year"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Tag = "%CREATED_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Year.Text = "Year"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileCreated_Month
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Name = "ctxNameMask_NameMaskCodes_FileCreated_Month"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Tag = "%CREATED_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Month.Text = "Month"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileCreated_Day
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Name = "ctxNameMask_NameMaskCodes_FileCreated_Day"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Tag = "%CREATED_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Day.Text = "Day"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileCreated_Separator1
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1.Name = "ctxNameMask_NameMaskCodes_FileCreated_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Separator1.Size = New System.Drawing.Size(110, 6)
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileCreated_Hour
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Name = "ctxNameMask_NameMaskCodes_FileCreated_Hour"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Tag = "%CREATED_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Hour.Text = "Hour"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileCreated_Minute
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Name = "ctxNameMask_NameMaskCodes_FileCreated_Minute"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Tag = "%CREATED_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Minute.Text = "Minute"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileCreated_Second
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Name = "ctxNameMask_NameMaskCodes_FileCreated_Second"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Tag = "%CREATED_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileCreated_Second.Text = "Second"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileAccessed
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileAccessed.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileAccessed_Year, Me.ctxNameMask_NameMaskCodes_FileAccessed_Month, Me.ctxNameMask_NameMaskCodes_FileAccessed_Day, Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1, Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour, Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute, Me.ctxNameMask_NameMaskCodes_FileAccessed_Second})
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Name = "ctxNameMask_NameMaskCodes_FileAccessed"
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Size = New System.Drawing.Size(168, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed.Text = "File Last Accessed"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileAccessed_Year
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Year"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Tag = "%ACCESSED_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Year.Text = "Year"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileAccessed_Month
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Month"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Tag = "%ACCESSED_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Month.Text = "Month"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileAccessed_Day
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Day"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Tag = "%ACCESSED_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Day.Text = "Day"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileAccessed_Separator1
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Separator1.Size = New System.Drawing.Size(110, 6)
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileAccessed_Hour
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Hour"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Tag = "%ACCESSED_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Hour.Text = "Hour"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileAccessed_Minute
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Minute"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Tag = "%ACCESSED_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Minute.Text = "Minute"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileAccessed_Second
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Name = "ctxNameMask_NameMaskCodes_FileAccessed_Second"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Tag = "%ACCESSED_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileAccessed_Second.Text = "Second"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileWritten
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileWritten.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_FileWritten_Year, Me.ctxNameMask_NameMaskCodes_FileWritten_Month, Me.ctxNameMask_NameMaskCodes_FileWritten_Day, Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1, Me.ctxNameMask_NameMaskCodes_FileWritten_Hour, Me.ctxNameMask_NameMaskCodes_FileWritten_Minute, Me.ctxNameMask_NameMaskCodes_FileWritten_Second})
        Me.ctxNameMask_NameMaskCodes_FileWritten.Name = "ctxNameMask_NameMaskCodes_FileWritten"
        Me.ctxNameMask_NameMaskCodes_FileWritten.Size = New System.Drawing.Size(168, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten.Text = "File Last Written"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileWritten_Year
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Name = "ctxNameMask_NameMaskCodes_FileWritten_Year"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Tag = "%WRITTEN_YEAR%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Year.Text = "Year"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileWritten_Month
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Name = "ctxNameMask_NameMaskCodes_FileWritten_Month"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Tag = "%WRITTEN_MONTH%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Month.Text = "Month"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileWritten_Day
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Name = "ctxNameMask_NameMaskCodes_FileWritten_Day"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Tag = "%WRITTEN_DAY%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Day.Text = "Day"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileWritten_Separator1
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1.Name = "ctxNameMask_NameMaskCodes_FileWritten_Separator1"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Separator1.Size = New System.Drawing.Size(110, 6)
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileWritten_Hour
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Name = "ctxNameMask_NameMaskCodes_FileWritten_Hour"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Tag = "%WRITTEN_HOUR%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Hour.Text = "Hour"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileWritten_Minute
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Name = "ctxNameMask_NameMaskCodes_FileWritten_Minute"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Tag = "%WRITTEN_MINUTE%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Minute.Text = "Minute"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_FileWritten_Second
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Name = "ctxNameMask_NameMaskCodes_FileWritten_Second"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Size = New System.Drawing.Size(113, 22)
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Tag = "%WRITTEN_SECOND%"
        Me.ctxNameMask_NameMaskCodes_FileWritten_Second.Text = "Second"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_Separator1
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_Separator1.Name = "ctxNameMask_NameMaskCodes_Separator1"
        Me.ctxNameMask_NameMaskCodes_Separator1.Size = New System.Drawing.Size(165, 6)
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_Presets
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate, Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate, Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate})
        Me.ctxNameMask_NameMaskCodes_Presets.Name = "ctxNameMask_NameMaskCodes_Presets"
        Me.ctxNameMask_NameMaskCodes_Presets.Size = New System.Drawing.Size(168, 22)
        Me.ctxNameMask_NameMaskCodes_Presets.Text = "Presets"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_Presets_CreatedDate
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Name = "ctxNameMask_NameMaskCodes_Presets_CreatedDate"
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Size = New System.Drawing.Size(147, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Tag = "%CREATED_YEAR%-%CREATED_MONTH%-%CREATED_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_CreatedDate.Text = "Created Date"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_Presets_LastAccessedDate
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Name = "ctxNameMask_NameMaskCodes_Presets_LastAccessedDate"
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Size = New System.Drawing.Size(147, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Tag = "%ACCESSED_YEAR%-%ACCESSED_MONTH%-%ACCESSED_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_LastAccessedDate.Text = "Last Accessed"
        '------------------------------------------------------------------------------
        ' ctxNameMask_NameMaskCodes_Presets_LastWrittenDate
        '------------------------------------------------------------------------------
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Name = "ctxNameMask_NameMaskCodes_Presets_LastWrittenDate"
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Size = New System.Drawing.Size(147, 22)
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Tag = "%WRITTEN_YEAR%-%WRITTEN_MONTH%-%WRITTEN_DAY%"
        Me.ctxNameMask_NameMaskCodes_Presets_LastWrittenDate.Text = "Last Written"
        '------------------------------------------------------------------------------
        ' radPreserveDateTimes
        '------------------------------------------------------------------------------
        Me.radPreserveDateTimes.AutoSize = True
        Me.radPreserveDateTimes.BackColor = System.Drawing.Color.Transparent
        Me.radPreserveDateTimes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radPreserveDateTimes.Location = New System.Drawing.Point(17, 125)
        Me.radPreserveDateTimes.Name = "radPreserveDateTimes"
        Me.radPreserveDateTimes.Size = New System.Drawing.Size(237, 18)
        Me.radPreserveDateTimes.TabIndex = 1
        Me.radPreserveDateTimes.TabStop = True
        Me.radPreserveDateTimes.Text = "Preserve dates and times from original files"
        Me.ToolTip.SetToolTip(Me.radPreserveDateTimes, resources.GetString("radPreserveDateTimes.ToolTip"))
        Me.radPreserveDateTimes.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' radChangeDateTimes
        '------------------------------------------------------------------------------
        Me.radChangeDateTimes.AutoSize = True
        Me.radChangeDateTimes.BackColor = System.Drawing.Color.Transparent
        Me.radChangeDateTimes.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radChangeDateTimes.Location = New System.Drawing.Point(17, 207)
        Me.radChangeDateTimes.Name = "radChangeDateTimes"
        Me.radChangeDateTimes.Size = New System.Drawing.Size(236, 18)
        Me.radChangeDateTimes.TabIndex = 2
        Me.radChangeDateTimes.TabStop = True
        Me.radChangeDateTimes.Text = "Change dates and times to the following..."
        Me.ToolTip.SetToolTip(Me.radChangeDateTimes, resources.GetString("radChangeDateTimes.ToolTip"))
        Me.radChangeDateTimes.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' chkPreserveDateTimes_LastCreated
        '------------------------------------------------------------------------------
        Me.chkPreserveDateTimes_LastCreated.AutoSize = True
        Me.chkPreserveDateTimes_LastCreated.BackColor = System.Drawing.Color.Transparent
        Me.chkPreserveDateTimes_LastCreated.Enabled = False
        Me.chkPreserveDateTimes_LastCreated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPreserveDateTimes_LastCreated.Location = New System.Drawing.Point(61, 167)
        Me.chkPreserveDateTimes_LastCreated.Name = "chkPreserveDateTimes_LastCreated"
        Me.chkPreserveDateTimes_LastCreated.Size = New System.Drawing.Size(94, 18)
        Me.chkPreserveDateTimes_LastCreated.TabIndex = 3
        Me.chkPreserveDateTimes_LastCreated.Text = "Last Created"
        Me.chkPreserveDateTimes_LastCreated.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' chkPreserveDateTimes_LastWritten
        '------------------------------------------------------------------------------
        Me.chkPreserveDateTimes_LastWritten.AutoSize = True
        Me.chkPreserveDateTimes_LastWritten.BackColor = System.Drawing.Color.Transparent
        Me.chkPreserveDateTimes_LastWritten.Enabled = False
        Me.chkPreserveDateTimes_LastWritten.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPreserveDateTimes_LastWritten.Location = New System.Drawing.Point(269, 167)
        Me.chkPreserveDateTimes_LastWritten.Name = "chkPreserveDateTimes_LastWritten"
        Me.chkPreserveDateTimes_LastWritten.Size = New System.Drawing.Size(91, 18)
        Me.chkPreserveDateTimes_LastWritten.TabIndex = 4
        Me.chkPreserveDateTimes_LastWritten.Text = "Last Written"
        Me.chkPreserveDateTimes_LastWritten.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' chkChangeDateTimes_LastCreated
        '------------------------------------------------------------------------------
        Me.chkChangeDateTimes_LastCreated.AutoSize = True
        Me.chkChangeDateTimes_LastCreated.BackColor = System.Drawing.Color.Transparent
        Me.chkChangeDateTimes_LastCreated.Enabled = False
        Me.chkChangeDateTimes_LastCreated.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChangeDateTimes_LastCreated.Location = New System.Drawing.Point(62, 235)
        Me.chkChangeDateTimes_LastCreated.Name = "chkChangeDateTimes_LastCreated"
        Me.chkChangeDateTimes_LastCreated.Size = New System.Drawing.Size(94, 18)
        Me.chkChangeDateTimes_LastCreated.TabIndex = 5
        Me.chkChangeDateTimes_LastCreated.Text = "Last Created"
        Me.chkChangeDateTimes_LastCreated.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' dtpChangeDateTimes_LastCreated
        '------------------------------------------------------------------------------
        Me.dtpChangeDateTimes_LastCreated.CustomFormat = " HH:mm:ss, dd MMMM yyyy"
        Me.dtpChangeDateTimes_LastCreated.Enabled = False
        Me.dtpChangeDateTimes_LastCreated.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChangeDateTimes_LastCreated.Location = New System.Drawing.Point(153, 234)
        Me.dtpChangeDateTimes_LastCreated.Name = "dtpChangeDateTimes_LastCreated"
        Me.dtpChangeDateTimes_LastCreated.Size = New System.Drawing.Size(225, 21)
        Me.dtpChangeDateTimes_LastCreated.TabIndex = 7
        '------------------------------------------------------------------------------
        ' dtpChangeDateTimes_LastWritten
        '------------------------------------------------------------------------------
        Me.dtpChangeDateTimes_LastWritten.CustomFormat = " HH:mm:ss, dd MMMM yyyy"
        Me.dtpChangeDateTimes_LastWritten.Enabled = False
        Me.dtpChangeDateTimes_LastWritten.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChangeDateTimes_LastWritten.Location = New System.Drawing.Point(153, 288)
        Me.dtpChangeDateTimes_LastWritten.Name = "dtpChangeDateTimes_LastWritten"
        Me.dtpChangeDateTimes_LastWritten.Size = New System.Drawing.Size(225, 21)
        Me.dtpChangeDateTimes_LastWritten.TabIndex = 9
        '------------------------------------------------------------------------------
        ' chkChangeDateTimes_LastWritten
        '------------------------------------------------------------------------------
        Me.chkChangeDateTimes_LastWritten.AutoSize = True
        Me.chkChangeDateTimes_LastWritten.BackColor = System.Drawing.Color.Transparent
        Me.chkChangeDateTimes_LastWritten.Enabled = False
        Me.chkChangeDateTimes_LastWritten.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChangeDateTimes_LastWritten.Location = New System.Drawing.Point(62, 289)
        Me.chkChangeDateTimes_LastWritten.Name = "chkChangeDateTimes_LastWritten"
        Me.chkChangeDateTimes_LastWritten.Size = New System.Drawing.Size(91, 18)
        Me.chkChangeDateTimes_LastWritten.TabIndex = 8
        Me.chkChangeDateTimes_LastWritten.Text = "Last Written"
        Me.chkChangeDateTimes_LastWritten.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' labDescription
        '------------------------------------------------------------------------------
        Me.labDescription.BackColor = System.Drawing.Color.Transparent
        Me.labDescription.Location = New System.Drawing.Point(14, 13)
        Me.labDescription.Name = "labDescription"
        Me.labDescription.Size = New System.Drawing.Size(463, 46)
        Me.labDescription.TabIndex = 10
        Me.labDescription.Text = resources.GetString("labDescription.Text")
        '------------------------------------------------------------------------------
        ' radDefault
        '------------------------------------------------------------------------------
        Me.radDefault.AutoSize = True
        Me.radDefault.BackColor = System.Drawing.Color.Transparent
        Me.radDefault.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.radDefault.Location = New System.Drawing.Point(17, 70)
        Me.radDefault.Name = "radDefault"
        Me.radDefault.Size = New System.Drawing.Size(315, 18)
        Me.radDefault.TabIndex = 11
        Me.radDefault.TabStop = True
        Me.radDefault.Text = "Use the date and time of when the processing is performed"
        Me.ToolTip.SetToolTip(Me.radDefault, "Date && Time of Processing|All of the processed files will have their Last Create" &
        "d, Last Accessed, and Last Written dates and times set to the computer's time of " &
        "when FileSieve processed the files.")
        Me.radDefault.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' labDefault
        '------------------------------------------------------------------------------
        Me.labDefault.BackColor = System.Drawing.Color.Transparent
        Me.labDefault.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labDefault.Location = New System.Drawing.Point(31, 88)
        Me.labDefault.Name = "labDefault"
        Me.labDefault.Size = New System.Drawing.Size(469, 19)
        Me.labDefault.TabIndex = 12
        Me.labDefault.Text = "Set the Last Created and Last Written dates and times to the system's clock when " &
    "processing."
        '------------------------------------------------------------------------------
        ' labPreserveDateTimes
        '------------------------------------------------------------------------------
        Me.labPreserveDateTimes.BackColor = System.Drawing.Color.Transparent
        Me.labPreserveDateTimes.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labPreserveDateTimes.Location = New System.Drawing.Point(31, 143)
        Me.labPreserveDateTimes.Name = "labPreserveDateTimes"
        Me.labPreserveDateTimes.Size = New System.Drawing.Size(469, 18)
        Me.labPreserveDateTimes.TabIndex = 13
        Me.labPreserveDateTimes.Text = "Maintain the Last Created and Last Written dates and times from the original files" &
    "."
        '------------------------------------------------------------------------------
        ' lnkChangeDateTimes_LastCreated_Now
        '------------------------------------------------------------------------------
        Me.lnkChangeDateTimes_LastCreated_Now.AutoSize = True
        Me.lnkChangeDateTimes_LastCreated_Now.BackColor = System.Drawing.Color.Transparent
        Me.lnkChangeDateTimes_LastCreated_Now.Enabled = False
        Me.lnkChangeDateTimes_LastCreated_Now.Location = New System.Drawing.Point(384, 237)
        Me.lnkChangeDateTimes_LastCreated_Now.Name = "lnkChangeDateTimes_LastCreated_Now"
        Me.lnkChangeDateTimes_LastCreated_Now.Size = New System.Drawing.Size(58, 13)
        Me.lnkChangeDateTimes_LastCreated_Now.TabIndex = 14
        Me.lnkChangeDateTimes_LastCreated_Now.TabStop = True
        Me.lnkChangeDateTimes_LastCreated_Now.Text = "set to now"
        Me.ToolTip.SetToolTip(Me.lnkChangeDateTimes_LastCreated_Now, "Set to Now|Set the Last Created date and time to today.")
        '------------------------------------------------------------------------------
        ' lnkChangeDateTimes_LastWritten_Now
        '------------------------------------------------------------------------------
        Me.lnkChangeDateTimes_LastWritten_Now.AutoSize = True
        Me.lnkChangeDateTimes_LastWritten_Now.BackColor = System.Drawing.Color.Transparent
        Me.lnkChangeDateTimes_LastWritten_Now.Enabled = False
        Me.lnkChangeDateTimes_LastWritten_Now.Location = New System.Drawing.Point(384, 291)
        Me.lnkChangeDateTimes_LastWritten_Now.Name = "lnkChangeDateTimes_LastWritten_Now"
        Me.lnkChangeDateTimes_LastWritten_Now.Size = New System.Drawing.Size(58, 13)
        Me.lnkChangeDateTimes_LastWritten_Now.TabIndex = 15
        Me.lnkChangeDateTimes_LastWritten_Now.TabStop = True
        Me.lnkChangeDateTimes_LastWritten_Now.Text = "set to now"
        Me.ToolTip.SetToolTip(Me.lnkChangeDateTimes_LastWritten_Now, "Set to Now|Set the Last Written date and time to today.")
        '------------------------------------------------------------------------------
        ' chkPreserveDateTimes_LastAccessed
        '------------------------------------------------------------------------------
        Me.chkPreserveDateTimes_LastAccessed.AutoSize = True
        Me.chkPreserveDateTimes_LastAccessed.BackColor = System.Drawing.Color.Transparent
        Me.chkPreserveDateTimes_LastAccessed.Enabled = False
        Me.chkPreserveDateTimes_LastAccessed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkPreserveDateTimes_LastAccessed.Location = New System.Drawing.Point(162, 167)
        Me.chkPreserveDateTimes_LastAccessed.Name = "chkPreserveDateTimes_LastAccessed"
        Me.chkPreserveDateTimes_LastAccessed.Size = New System.Drawing.Size(100, 18)
        Me.chkPreserveDateTimes_LastAccessed.TabIndex = 16
        Me.chkPreserveDateTimes_LastAccessed.Text = "Last Accessed"
        Me.chkPreserveDateTimes_LastAccessed.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' lnkChangeDateTimes_LastAccessed_Now
        '------------------------------------------------------------------------------
        Me.lnkChangeDateTimes_LastAccessed_Now.AutoSize = True
        Me.lnkChangeDateTimes_LastAccessed_Now.BackColor = System.Drawing.Color.Transparent
        Me.lnkChangeDateTimes_LastAccessed_Now.Enabled = False
        Me.lnkChangeDateTimes_LastAccessed_Now.Location = New System.Drawing.Point(384, 264)
        Me.lnkChangeDateTimes_LastAccessed_Now.Name = "lnkChangeDateTimes_LastAccessed_Now"
        Me.lnkChangeDateTimes_LastAccessed_Now.Size = New System.Drawing.Size(58, 13)
        Me.lnkChangeDateTimes_LastAccessed_Now.TabIndex = 19
        Me.lnkChangeDateTimes_LastAccessed_Now.TabStop = True
        Me.lnkChangeDateTimes_LastAccessed_Now.Text = "set to now"
        Me.ToolTip.SetToolTip(Me.lnkChangeDateTimes_LastAccessed_Now, "Set to Now|Set the Last Accessed date and time to today.")
        '------------------------------------------------------------------------------
        ' dtpChangeDateTimes_LastAccessed
        '------------------------------------------------------------------------------
        Me.dtpChangeDateTimes_LastAccessed.CustomFormat = " HH:mm:ss, dd MMMM yyyy"
        Me.dtpChangeDateTimes_LastAccessed.Enabled = False
        Me.dtpChangeDateTimes_LastAccessed.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpChangeDateTimes_LastAccessed.Location = New System.Drawing.Point(153, 261)
        Me.dtpChangeDateTimes_LastAccessed.Name = "dtpChangeDateTimes_LastAccessed"
        Me.dtpChangeDateTimes_LastAccessed.Size = New System.Drawing.Size(225, 21)
        Me.dtpChangeDateTimes_LastAccessed.TabIndex = 18
        '------------------------------------------------------------------------------
        ' chkChangeDateTimes_LastAccessed
        '------------------------------------------------------------------------------
        Me.chkChangeDateTimes_LastAccessed.AutoSize = True
        Me.chkChangeDateTimes_LastAccessed.BackColor = System.Drawing.Color.Transparent
        Me.chkChangeDateTimes_LastAccessed.Enabled = False
        Me.chkChangeDateTimes_LastAccessed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkChangeDateTimes_LastAccessed.Location = New System.Drawing.Point(62, 262)
        Me.chkChangeDateTimes_LastAccessed.Name = "chkChangeDateTimes_LastAccessed"
        Me.chkChangeDateTimes_LastAccessed.Size = New System.Drawing.Size(100, 18)
        Me.chkChangeDateTimes_LastAccessed.TabIndex = 17
        Me.chkChangeDateTimes_LastAccessed.Text = "Last Accessed"
        Me.chkChangeDateTimes_LastAccessed.UseVisualStyleBackColor = False
        '------------------------------------------------------------------------------
        ' ToolTip
        '------------------------------------------------------------------------------
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {"|"c}
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '------------------------------------------------------------------------------
        ' SettingsEditor
        '------------------------------------------------------------------------------
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.dtpChangeDateTimes_LastAccessed)
        Me.Controls.Add(Me.lnkChangeDateTimes_LastAccessed_Now)
        Me.Controls.Add(Me.chkChangeDateTimes_LastAccessed)
        Me.Controls.Add(Me.chkPreserveDateTimes_LastAccessed)
        Me.Controls.Add(Me.lnkChangeDateTimes_LastWritten_Now)
        Me.Controls.Add(Me.lnkChangeDateTimes_LastCreated_Now)
        Me.Controls.Add(Me.labPreserveDateTimes)
        Me.Controls.Add(Me.labDefault)
        Me.Controls.Add(Me.radDefault)
        Me.Controls.Add(Me.labDescription)
        Me.Controls.Add(Me.dtpChangeDateTimes_LastWritten)
        Me.Controls.Add(Me.dtpChangeDateTimes_LastCreated)
        Me.Controls.Add(Me.chkChangeDateTimes_LastWritten)
        Me.Controls.Add(Me.chkChangeDateTimes_LastCreated)
        Me.Controls.Add(Me.chkPreserveDateTimes_LastWritten)
        Me.Controls.Add(Me.chkPreserveDateTimes_LastCreated)
        Me.Controls.Add(Me.radChangeDateTimes)
        Me.Controls.Add(Me.radPreserveDateTimes)
        Me.Name = "SettingsEditor"
        Me.Watermark = Global.Modifier.DateStamp.My.Resources.Resources.date_time_faded
        Me.ctxNameMask_NameMaskCodes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents ctxNameMask_NameMaskCodes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxNameMask_NameMaskCodes_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileCreated_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileAccessed_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Year As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Month As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Day As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Hour As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Minute As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_FileWritten_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_CreatedDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_LastAccessedDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxNameMask_NameMaskCodes_Presets_LastWrittenDate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents radPreserveDateTimes As System.Windows.Forms.RadioButton
    Friend WithEvents radChangeDateTimes As System.Windows.Forms.RadioButton
    Friend WithEvents chkPreserveDateTimes_LastCreated As System.Windows.Forms.CheckBox
    Friend WithEvents chkPreserveDateTimes_LastWritten As System.Windows.Forms.CheckBox
    Friend WithEvents chkChangeDateTimes_LastCreated As System.Windows.Forms.CheckBox
    Friend WithEvents dtpChangeDateTimes_LastCreated As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpChangeDateTimes_LastWritten As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkChangeDateTimes_LastWritten As System.Windows.Forms.CheckBox
    Friend WithEvents labDescription As System.Windows.Forms.Label
    Friend WithEvents radDefault As System.Windows.Forms.RadioButton
    Friend WithEvents labDefault As System.Windows.Forms.Label
    Friend WithEvents labPreserveDateTimes As System.Windows.Forms.Label
    Friend WithEvents lnkChangeDateTimes_LastCreated_Now As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkChangeDateTimes_LastWritten_Now As System.Windows.Forms.LinkLabel
    Friend WithEvents chkPreserveDateTimes_LastAccessed As System.Windows.Forms.CheckBox
    Friend WithEvents lnkChangeDateTimes_LastAccessed_Now As System.Windows.Forms.LinkLabel
    Friend WithEvents dtpChangeDateTimes_LastAccessed As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkChangeDateTimes_LastAccessed As System.Windows.Forms.CheckBox
End Class
End Namespace
