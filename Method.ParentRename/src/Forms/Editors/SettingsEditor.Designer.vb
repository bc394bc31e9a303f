Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Windows Form Designer
    ' It can be modified using the Windows Form Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRegularExpression = New FW.Forms.Controls.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.cmdRegularExpression_Presets = New System.Windows.Forms.Button()
        Me.txtNamingMask = New FW.Forms.Controls.TextBoxEx()
        Me.labNamingMask = New System.Windows.Forms.Label()
        Me.cmdNamingMask = New System.Windows.Forms.Button()
        Me.ctxNamingMask = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxNamingMask_Presets = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNamingMask_Presets_Default = New System.Windows.Forms.ToolStripMenuItem()
        Me.ParentFolderFileFileextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxNamingMask_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNamingMask_ParentName = New System.Windows.Forms.ToolStripMenuItem()
        Me.DRIVELETTERToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxNamingMask_FileExtension = New System.Windows.Forms.ToolStripMenuItem()
        Me.FILENAMEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FILEATTRIBUTESToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FILESIZEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FILECREATIONDATEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FILELASTWRITETIMEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FILELASTACCESSTIMEToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.labNamingMaskExample = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.chkLimitToOneFilePerDirectory = New System.Windows.Forms.CheckBox()
        Me.ctxPresets = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxPresets_FileSets = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxPresets_FileSets_Movies = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxPresets_AllFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxPresets_VideoFiles = New System.Windows.Forms.ToolStripMenuItem()
        Me.AudioFilesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.labDateFormattingExample = New System.Windows.Forms.Label()
        Me.cmdDateFormatting = New System.Windows.Forms.Button()
        Me.txtDateFormatting = New FW.Forms.Controls.TextBoxEx()
        Me.labDateFormatting = New System.Windows.Forms.Label()
        Me.ctxDateFormatting = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxDateFormatting_Yyyy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxDateFormatting_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxDateFormatting_MoreInformation = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Separator1 = New FW.Forms.Controls.Separator()
        Me.Separator2 = New FW.Forms.Controls.Separator()
        Me.Separator3 = New FW.Forms.Controls.Separator()
        Me.ctxNamingMask.SuspendLayout()
        Me.ctxPresets.SuspendLayout()
        Me.ctxDateFormatting.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(22, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Regular Expression"
        '
        'txtRegularExpression
        '
        Me.txtRegularExpression.CustomCharacters = CType(resources.GetObject("txtRegularExpression.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtRegularExpression.Location = New System.Drawing.Point(127, 30)
        Me.txtRegularExpression.Name = "txtRegularExpression"
        Me.txtRegularExpression.Size = New System.Drawing.Size(272, 21)
        Me.txtRegularExpression.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(22, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(448, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "The Regular Expression to use for matching files that should be renamed."
        '
        'ToolTipEx
        '
        Me.ToolTipEx.AutoPopDelay = 32766
        Me.ToolTipEx.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTipEx.InitialDelay = 500
        Me.ToolTipEx.OwnerDraw = True
        Me.ToolTipEx.ReshowDelay = 100
        Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'cmdRegularExpression_Presets
        '
        Me.cmdRegularExpression_Presets.Image = Global.Method.ParentRename.My.Resources.Resources.list_bullets_popup16
        Me.cmdRegularExpression_Presets.Location = New System.Drawing.Point(401, 28)
        Me.cmdRegularExpression_Presets.Name = "cmdRegularExpression_Presets"
        Me.cmdRegularExpression_Presets.Size = New System.Drawing.Size(33, 25)
        Me.cmdRegularExpression_Presets.TabIndex = 39
        Me.ToolTipEx.SetToolTip(Me.cmdRegularExpression_Presets, "Regular Expressions - Presets|View a list of preset regular expressions; note tha" &
        "t this will overwrite the current Regular Expression textbox contents.")
        Me.cmdRegularExpression_Presets.UseVisualStyleBackColor = True
        '
        'txtNamingMask
        '
        Me.txtNamingMask.CustomCharacters = CType(resources.GetObject("txtNamingMask.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtNamingMask.Location = New System.Drawing.Point(127, 99)
        Me.txtNamingMask.Name = "txtNamingMask"
        Me.txtNamingMask.Size = New System.Drawing.Size(272, 21)
        Me.txtNamingMask.TabIndex = 10
        '
        'labNamingMask
        '
        Me.labNamingMask.AutoSize = True
        Me.labNamingMask.BackColor = System.Drawing.Color.Transparent
        Me.labNamingMask.Location = New System.Drawing.Point(52, 102)
        Me.labNamingMask.Name = "labNamingMask"
        Me.labNamingMask.Size = New System.Drawing.Size(69, 13)
        Me.labNamingMask.TabIndex = 9
        Me.labNamingMask.Text = "&Naming Mask"
        '
        'cmdNamingMask
        '
        Me.cmdNamingMask.Image = Global.Method.ParentRename.My.Resources.Resources.symbol_percent_popup
        Me.cmdNamingMask.Location = New System.Drawing.Point(401, 97)
        Me.cmdNamingMask.Name = "cmdNamingMask"
        Me.cmdNamingMask.Size = New System.Drawing.Size(33, 25)
        Me.cmdNamingMask.TabIndex = 35
        Me.cmdNamingMask.UseVisualStyleBackColor = True
        '
        'ctxNamingMask
        '
        Me.ctxNamingMask.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNamingMask_Presets, Me.ctxNamingMask_Separator1, Me.ctxNamingMask_ParentName, Me.DRIVELETTERToolStripMenuItem, Me.ToolStripSeparator1, Me.ctxNamingMask_FileExtension, Me.FILENAMEToolStripMenuItem, Me.FILEATTRIBUTESToolStripMenuItem, Me.FILESIZEToolStripMenuItem, Me.FILECREATIONDATEToolStripMenuItem, Me.FILELASTWRITETIMEToolStripMenuItem, Me.FILELASTACCESSTIMEToolStripMenuItem})
        Me.ctxNamingMask.Name = "ctxNamingMask"
        Me.ctxNamingMask.Size = New System.Drawing.Size(412, 236)
        '
        'ctxNamingMask_Presets
        '
        Me.ctxNamingMask_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxNamingMask_Presets_Default, Me.ParentFolderFileFileextToolStripMenuItem})
        Me.ctxNamingMask_Presets.Name = "ctxNamingMask_Presets"
        Me.ctxNamingMask_Presets.Size = New System.Drawing.Size(411, 22)
        Me.ctxNamingMask_Presets.Text = "Presets"
        '
        'ctxNamingMask_Presets_Default
        '
        Me.ctxNamingMask_Presets_Default.Name = "ctxNamingMask_Presets_Default"
        Me.ctxNamingMask_Presets_Default.Size = New System.Drawing.Size(206, 22)
        Me.ctxNamingMask_Presets_Default.Tag = "%PARENT_NAME%\%FILE_NAME%.%FILE_EXT%"
        Me.ctxNamingMask_Presets_Default.Text = "ParentFolder\File.ext"
        '
        'ParentFolderFileFileextToolStripMenuItem
        '
        Me.ParentFolderFileFileextToolStripMenuItem.Name = "ParentFolderFileFileextToolStripMenuItem"
        Me.ParentFolderFileFileextToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.ParentFolderFileFileextToolStripMenuItem.Tag = "%PARENT_NAME%\%FILE_NAME%\%FILE_NAME%.%FILE_EXT%"
        Me.ParentFolderFileFileextToolStripMenuItem.Text = "ParentFolder\File\File.ext"
        '
        'ctxNamingMask_Separator1
        '
        Me.ctxNamingMask_Separator1.Name = "ctxNamingMask_Separator1"
        Me.ctxNamingMask_Separator1.Size = New System.Drawing.Size(408, 6)
        '
        'ctxNamingMask_ParentName
        '
        Me.ctxNamingMask_ParentName.Name = "ctxNamingMask_ParentName"
        Me.ctxNamingMask_ParentName.ShortcutKeyDisplayString = "Name of containing folder"
        Me.ctxNamingMask_ParentName.Size = New System.Drawing.Size(411, 22)
        Me.ctxNamingMask_ParentName.Tag = "%PARENT_NAME%"
        Me.ctxNamingMask_ParentName.Text = "%PARENT_NAME%"
        '
        'DRIVELETTERToolStripMenuItem
        '
        Me.DRIVELETTERToolStripMenuItem.Image = Global.Method.ParentRename.My.Resources.Resources.hard_drive
        Me.DRIVELETTERToolStripMenuItem.Name = "DRIVELETTERToolStripMenuItem"
        Me.DRIVELETTERToolStripMenuItem.ShortcutKeyDisplayString = "Drive letter (eg. C)"
        Me.DRIVELETTERToolStripMenuItem.Size = New System.Drawing.Size(411, 22)
        Me.DRIVELETTERToolStripMenuItem.Tag = "%PARENT_DRIVE%"
        Me.DRIVELETTERToolStripMenuItem.Text = "%PARENT_DRIVE%"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(408, 6)
        '
        'ctxNamingMask_FileExtension
        '
        Me.ctxNamingMask_FileExtension.Name = "ctxNamingMask_FileExtension"
        Me.ctxNamingMask_FileExtension.ShortcutKeyDisplayString = "File's extension (minus leading dot)"
        Me.ctxNamingMask_FileExtension.Size = New System.Drawing.Size(411, 22)
        Me.ctxNamingMask_FileExtension.Tag = "%FILE_EXT%"
        Me.ctxNamingMask_FileExtension.Text = "%FILE_EXT%"
        '
        'FILENAMEToolStripMenuItem
        '
        Me.FILENAMEToolStripMenuItem.Name = "FILENAMEToolStripMenuItem"
        Me.FILENAMEToolStripMenuItem.ShortcutKeyDisplayString = "File's name (minus extension)"
        Me.FILENAMEToolStripMenuItem.Size = New System.Drawing.Size(411, 22)
        Me.FILENAMEToolStripMenuItem.Tag = "%FILE_NAME%"
        Me.FILENAMEToolStripMenuItem.Text = "%FILE_NAME%"
        '
        'FILEATTRIBUTESToolStripMenuItem
        '
        Me.FILEATTRIBUTESToolStripMenuItem.Name = "FILEATTRIBUTESToolStripMenuItem"
        Me.FILEATTRIBUTESToolStripMenuItem.ShortcutKeyDisplayString = "eg. a----i-----"
        Me.FILEATTRIBUTESToolStripMenuItem.Size = New System.Drawing.Size(411, 22)
        Me.FILEATTRIBUTESToolStripMenuItem.Tag = "%FILE_ATTRIBUTES%"
        Me.FILEATTRIBUTESToolStripMenuItem.Text = "%FILE_ATTRIBUTES%"
        '
        'FILESIZEToolStripMenuItem
        '
        Me.FILESIZEToolStripMenuItem.Name = "FILESIZEToolStripMenuItem"
        Me.FILESIZEToolStripMenuItem.ShortcutKeyDisplayString = "File's size, in bytes (eg. 24989059)"
        Me.FILESIZEToolStripMenuItem.Size = New System.Drawing.Size(411, 22)
        Me.FILESIZEToolStripMenuItem.Tag = "%FILE_SIZE%"
        Me.FILESIZEToolStripMenuItem.Text = "%FILE_SIZE%"
        '
        'FILECREATIONDATEToolStripMenuItem
        '
        Me.FILECREATIONDATEToolStripMenuItem.Name = "FILECREATIONDATEToolStripMenuItem"
        Me.FILECREATIONDATEToolStripMenuItem.ShortcutKeyDisplayString = "Depends on Date Formatting setting"
        Me.FILECREATIONDATEToolStripMenuItem.Size = New System.Drawing.Size(411, 22)
        Me.FILECREATIONDATEToolStripMenuItem.Tag = "%FILE_CREATIONTIME%"
        Me.FILECREATIONDATEToolStripMenuItem.Text = "%FILE_CREATIONTIME%"
        '
        'FILELASTWRITETIMEToolStripMenuItem
        '
        Me.FILELASTWRITETIMEToolStripMenuItem.Name = "FILELASTWRITETIMEToolStripMenuItem"
        Me.FILELASTWRITETIMEToolStripMenuItem.ShortcutKeyDisplayString = "Depends on Date Formatting setting"
        Me.FILELASTWRITETIMEToolStripMenuItem.Size = New System.Drawing.Size(411, 22)
        Me.FILELASTWRITETIMEToolStripMenuItem.Tag = "%FILE_LASTWRITETIME%"
        Me.FILELASTWRITETIMEToolStripMenuItem.Text = "%FILE_LASTWRITETIME%"
        '
        'FILELASTACCESSTIMEToolStripMenuItem
        '
        Me.FILELASTACCESSTIMEToolStripMenuItem.Name = "FILELASTACCESSTIMEToolStripMenuItem"
        Me.FILELASTACCESSTIMEToolStripMenuItem.ShortcutKeyDisplayString = "Depends on Date Formatting setting"
        Me.FILELASTACCESSTIMEToolStripMenuItem.Size = New System.Drawing.Size(411, 22)
        Me.FILELASTACCESSTIMEToolStripMenuItem.Tag = "%FILE_LASTACCESSTIME%"
        Me.FILELASTACCESSTIMEToolStripMenuItem.Text = "%FILE_LASTACCESSTIME%"
        '
        'labNamingMaskExample
        '
        Me.labNamingMaskExample.BackColor = System.Drawing.Color.Transparent
        Me.labNamingMaskExample.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labNamingMaskExample.Location = New System.Drawing.Point(125, 126)
        Me.labNamingMaskExample.Name = "labNamingMaskExample"
        Me.labNamingMaskExample.Size = New System.Drawing.Size(310, 15)
        Me.labNamingMaskExample.TabIndex = 36
        Me.labNamingMaskExample.Tag = "C:\Example Path\Filename\a file.txt"
        Me.labNamingMaskExample.Text = "C:\Example Path\Filename\a file.txt"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Location = New System.Drawing.Point(74, 126)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 37
        Me.Label3.Text = "Example"
        '
        'chkLimitToOneFilePerDirectory
        '
        Me.chkLimitToOneFilePerDirectory.AutoSize = True
        Me.chkLimitToOneFilePerDirectory.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkLimitToOneFilePerDirectory.Location = New System.Drawing.Point(128, 271)
        Me.chkLimitToOneFilePerDirectory.Name = "chkLimitToOneFilePerDirectory"
        Me.chkLimitToOneFilePerDirectory.Size = New System.Drawing.Size(197, 18)
        Me.chkLimitToOneFilePerDirectory.TabIndex = 38
        Me.chkLimitToOneFilePerDirectory.Text = "Only process one file per directory"
        Me.chkLimitToOneFilePerDirectory.UseVisualStyleBackColor = True
        '
        'ctxPresets
        '
        Me.ctxPresets.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxPresets_FileSets, Me.ToolStripMenuItem1, Me.ctxPresets_AllFiles, Me.ToolStripSeparator2, Me.ctxPresets_VideoFiles, Me.AudioFilesToolStripMenuItem})
        Me.ctxPresets.Name = "ctxPresets"
        Me.ctxPresets.Size = New System.Drawing.Size(133, 104)
        '
        'ctxPresets_FileSets
        '
        Me.ctxPresets_FileSets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxPresets_FileSets_Movies})
        Me.ctxPresets_FileSets.Name = "ctxPresets_FileSets"
        Me.ctxPresets_FileSets.Size = New System.Drawing.Size(132, 22)
        Me.ctxPresets_FileSets.Text = "File Sets"
        '
        'ctxPresets_FileSets_Movies
        '
        Me.ctxPresets_FileSets_Movies.Name = "ctxPresets_FileSets_Movies"
        Me.ctxPresets_FileSets_Movies.Size = New System.Drawing.Size(112, 22)
        Me.ctxPresets_FileSets_Movies.Tag = "\.(mkv|mp4|avi|srt|sub)$"
        Me.ctxPresets_FileSets_Movies.Text = "Movies"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(129, 6)
        '
        'ctxPresets_AllFiles
        '
        Me.ctxPresets_AllFiles.Name = "ctxPresets_AllFiles"
        Me.ctxPresets_AllFiles.ShortcutKeyDisplayString = ".*"
        Me.ctxPresets_AllFiles.Size = New System.Drawing.Size(132, 22)
        Me.ctxPresets_AllFiles.Tag = ".*"
        Me.ctxPresets_AllFiles.Text = "All Files"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(129, 6)
        '
        'ctxPresets_VideoFiles
        '
        Me.ctxPresets_VideoFiles.Image = Global.Method.ParentRename.My.Resources.Resources.movie
        Me.ctxPresets_VideoFiles.Name = "ctxPresets_VideoFiles"
        Me.ctxPresets_VideoFiles.Size = New System.Drawing.Size(132, 22)
        Me.ctxPresets_VideoFiles.Tag = "\.(mkv|mp4)$"
        Me.ctxPresets_VideoFiles.Text = "Video Files"
        '
        'AudioFilesToolStripMenuItem
        '
        Me.AudioFilesToolStripMenuItem.Image = Global.Method.ParentRename.My.Resources.Resources.music_yellow
        Me.AudioFilesToolStripMenuItem.Name = "AudioFilesToolStripMenuItem"
        Me.AudioFilesToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.AudioFilesToolStripMenuItem.Tag = "\.(mp3|wav)$"
        Me.AudioFilesToolStripMenuItem.Text = "Audio Files"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label4.Location = New System.Drawing.Point(74, 233)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(47, 13)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Example"
        '
        'labDateFormattingExample
        '
        Me.labDateFormattingExample.BackColor = System.Drawing.Color.Transparent
        Me.labDateFormattingExample.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labDateFormattingExample.Location = New System.Drawing.Point(125, 233)
        Me.labDateFormattingExample.Name = "labDateFormattingExample"
        Me.labDateFormattingExample.Size = New System.Drawing.Size(310, 17)
        Me.labDateFormattingExample.TabIndex = 43
        Me.labDateFormattingExample.Tag = "C:\Example Path\Filename\a file.txt"
        Me.labDateFormattingExample.Text = "C:\Example Path\Filename\a file.txt"
        '
        'cmdDateFormatting
        '
        Me.cmdDateFormatting.Image = Global.Method.ParentRename.My.Resources.Resources.symbol_percent_popup
        Me.cmdDateFormatting.Location = New System.Drawing.Point(401, 204)
        Me.cmdDateFormatting.Name = "cmdDateFormatting"
        Me.cmdDateFormatting.Size = New System.Drawing.Size(33, 25)
        Me.cmdDateFormatting.TabIndex = 42
        Me.cmdDateFormatting.UseVisualStyleBackColor = True
        '
        'txtDateFormatting
        '
        Me.txtDateFormatting.CustomCharacters = CType(resources.GetObject("txtDateFormatting.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtDateFormatting.Location = New System.Drawing.Point(127, 206)
        Me.txtDateFormatting.Name = "txtDateFormatting"
        Me.txtDateFormatting.Size = New System.Drawing.Size(272, 21)
        Me.txtDateFormatting.TabIndex = 41
        '
        'labDateFormatting
        '
        Me.labDateFormatting.AutoSize = True
        Me.labDateFormatting.BackColor = System.Drawing.Color.Transparent
        Me.labDateFormatting.Location = New System.Drawing.Point(36, 210)
        Me.labDateFormatting.Name = "labDateFormatting"
        Me.labDateFormatting.Size = New System.Drawing.Size(85, 13)
        Me.labDateFormatting.TabIndex = 40
        Me.labDateFormatting.Text = "&Date Formatting"
        '
        'ctxDateFormatting
        '
        Me.ctxDateFormatting.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxDateFormatting_Yyyy, Me.MMToolStripMenuItem, Me.DdToolStripMenuItem, Me.ctxDateFormatting_Separator1, Me.ctxDateFormatting_MoreInformation})
        Me.ctxDateFormatting.Name = "ctxDateFormatting"
        Me.ctxDateFormatting.Size = New System.Drawing.Size(221, 98)
        '
        'ctxDateFormatting_Yyyy
        '
        Me.ctxDateFormatting_Yyyy.Name = "ctxDateFormatting_Yyyy"
        Me.ctxDateFormatting_Yyyy.ShortcutKeyDisplayString = "4-Digit Year (eg: 2020)"
        Me.ctxDateFormatting_Yyyy.Size = New System.Drawing.Size(220, 22)
        Me.ctxDateFormatting_Yyyy.Tag = "yyyy"
        Me.ctxDateFormatting_Yyyy.Text = "yyyy"
        '
        'MMToolStripMenuItem
        '
        Me.MMToolStripMenuItem.Name = "MMToolStripMenuItem"
        Me.MMToolStripMenuItem.ShortcutKeyDisplayString = "2-Digit Month (eg: 12)"
        Me.MMToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.MMToolStripMenuItem.Tag = "MM"
        Me.MMToolStripMenuItem.Text = "MM"
        '
        'DdToolStripMenuItem
        '
        Me.DdToolStripMenuItem.Name = "DdToolStripMenuItem"
        Me.DdToolStripMenuItem.ShortcutKeyDisplayString = "2-Digit Date (eg: 31)"
        Me.DdToolStripMenuItem.Size = New System.Drawing.Size(220, 22)
        Me.DdToolStripMenuItem.Tag = "dd"
        Me.DdToolStripMenuItem.Text = "dd"
        '
        'ctxDateFormatting_Separator1
        '
        Me.ctxDateFormatting_Separator1.Name = "ctxDateFormatting_Separator1"
        Me.ctxDateFormatting_Separator1.Size = New System.Drawing.Size(217, 6)
        '
        'ctxDateFormatting_MoreInformation
        '
        Me.ctxDateFormatting_MoreInformation.Image = Global.Method.ParentRename.My.Resources.Resources.earth2_next
        Me.ctxDateFormatting_MoreInformation.Name = "ctxDateFormatting_MoreInformation"
        Me.ctxDateFormatting_MoreInformation.Size = New System.Drawing.Size(220, 22)
        Me.ctxDateFormatting_MoreInformation.Text = "&More Information..."
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label5.Location = New System.Drawing.Point(22, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(448, 14)
        Me.Label5.TabIndex = 45
        Me.Label5.Text = "Specifies the way the matched file(s) are renamed. Use \ to create directories."
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label6.Location = New System.Drawing.Point(22, 174)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(413, 27)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "Determines the formatting that should be applied when specifying a date within th" &
    "e Naming Mask."
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label7.Location = New System.Drawing.Point(142, 290)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(311, 28)
        Me.Label7.TabIndex = 47
        Me.Label7.Text = "Once a file has been matched within a directory, ignore all further files within " &
    "that directory."
        '
        'Separator1
        '
        Me.Separator1.BackColor = System.Drawing.Color.Transparent
        Me.Separator1.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator1.Location = New System.Drawing.Point(29, 66)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.SeparatorCustomColor = System.Drawing.SystemColors.ScrollBar
        Me.Separator1.SeparatorStyle = FW.Forms.Controls.Separator.StyleFlag.Custom
        Me.Separator1.Size = New System.Drawing.Size(440, 2)
        Me.Separator1.TabIndex = 48
        '
        'Separator2
        '
        Me.Separator2.BackColor = System.Drawing.Color.Transparent
        Me.Separator2.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator2.Location = New System.Drawing.Point(30, 156)
        Me.Separator2.Name = "Separator2"
        Me.Separator2.SeparatorCustomColor = System.Drawing.SystemColors.ScrollBar
        Me.Separator2.SeparatorStyle = FW.Forms.Controls.Separator.StyleFlag.Custom
        Me.Separator2.Size = New System.Drawing.Size(440, 2)
        Me.Separator2.TabIndex = 49
        '
        'Separator3
        '
        Me.Separator3.BackColor = System.Drawing.Color.Transparent
        Me.Separator3.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator3.Location = New System.Drawing.Point(30, 259)
        Me.Separator3.Name = "Separator3"
        Me.Separator3.SeparatorCustomColor = System.Drawing.SystemColors.ScrollBar
        Me.Separator3.SeparatorStyle = FW.Forms.Controls.Separator.StyleFlag.Custom
        Me.Separator3.Size = New System.Drawing.Size(440, 2)
        Me.Separator3.TabIndex = 50
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Separator3)
        Me.Controls.Add(Me.Separator2)
        Me.Controls.Add(Me.Separator1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.labDateFormattingExample)
        Me.Controls.Add(Me.cmdDateFormatting)
        Me.Controls.Add(Me.txtDateFormatting)
        Me.Controls.Add(Me.labDateFormatting)
        Me.Controls.Add(Me.cmdRegularExpression_Presets)
        Me.Controls.Add(Me.chkLimitToOneFilePerDirectory)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.labNamingMaskExample)
        Me.Controls.Add(Me.cmdNamingMask)
        Me.Controls.Add(Me.txtNamingMask)
        Me.Controls.Add(Me.labNamingMask)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtRegularExpression)
        Me.Controls.Add(Me.Label1)
        Me.Name = "SettingsEditor"
        Me.Watermark = Global.Method.ParentRename.My.Resources.Resources.element_up_faded
        Me.WatermarkOffset = New System.Drawing.Point(10, 6)
        Me.ctxNamingMask.ResumeLayout(False)
        Me.ctxPresets.ResumeLayout(False)
        Me.ctxDateFormatting.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents txtRegularExpression As FW.Forms.Controls.TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
    Friend WithEvents txtNamingMask As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labNamingMask As Label
    Friend WithEvents cmdNamingMask As Button
    Friend WithEvents ctxNamingMask As ContextMenuStrip
    Friend WithEvents ctxNamingMask_ParentName As ToolStripMenuItem
    Friend WithEvents ctxNamingMask_Separator1 As ToolStripSeparator
    Friend WithEvents ctxNamingMask_FileExtension As ToolStripMenuItem
    Friend WithEvents ctxNamingMask_Presets As ToolStripMenuItem
    Friend WithEvents ctxNamingMask_Presets_Default As ToolStripMenuItem
    Friend WithEvents ParentFolderFileFileextToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents labNamingMaskExample As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents chkLimitToOneFilePerDirectory As CheckBox
    Friend WithEvents DRIVELETTERToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cmdRegularExpression_Presets As Button
    Friend WithEvents ctxPresets As ContextMenuStrip
    Friend WithEvents ctxPresets_VideoFiles As ToolStripMenuItem
    Friend WithEvents AudioFilesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents FILENAMEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FILEATTRIBUTESToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FILECREATIONDATEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label4 As Label
    Friend WithEvents labDateFormattingExample As Label
    Friend WithEvents cmdDateFormatting As Button
    Friend WithEvents txtDateFormatting As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labDateFormatting As Label
    Friend WithEvents ctxPresets_AllFiles As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents ctxDateFormatting As ContextMenuStrip
    Friend WithEvents ctxDateFormatting_Yyyy As ToolStripMenuItem
    Friend WithEvents ctxDateFormatting_Separator1 As ToolStripSeparator
    Friend WithEvents ctxDateFormatting_MoreInformation As ToolStripMenuItem
    Friend WithEvents MMToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DdToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents FILELASTWRITETIMEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents FILELASTACCESSTIMEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Label7 As Label
    Friend WithEvents Separator1 As FW.Forms.Controls.Separator
    Friend WithEvents Separator2 As FW.Forms.Controls.Separator
    Friend WithEvents Separator3 As FW.Forms.Controls.Separator
    Friend WithEvents FILESIZEToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ctxPresets_FileSets As ToolStripMenuItem
    Friend WithEvents ctxPresets_FileSets_Movies As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As ToolStripSeparator
End Class
End Namespace
