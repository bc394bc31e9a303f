Namespace Forms
Partial Class Main
	Inherits System.Windows.Forms.Form

    Friend WithEvents ctxReviewSettings_CopyModeState_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lnkMenu_Extras As System.Windows.Forms.LinkLabel
    Friend WithEvents ctxMenu_Extras As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxMenu_Extras_LanguageEditor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_Extras_InterfaceEditor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_Extras_RegexEditor As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_Extras_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lnkIntroduction_Tracker As System.Windows.Forms.LinkLabel
    Friend WithEvents picSourceItems_Add As System.Windows.Forms.PictureBox
    Friend WithEvents lnkSourceItems_ProfileTriggers As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrStartupEnableTriggers As System.Windows.Forms.Timer
    Friend WithEvents cmdIntroduction_NoPluginsFound As System.Windows.Forms.Button
    Friend WithEvents lnkSourceItems_InvalidFilenames As System.Windows.Forms.LinkLabel
    Friend WithEvents tmrCommandLine As System.Windows.Forms.Timer
    Friend WithEvents ctxMenu_Extras_FileAttributes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_Extras_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents labDestination_OverwriteRules_Options As System.Windows.Forms.Label
    Friend WithEvents cmdDestination_OverwriteRules_Options As System.Windows.Forms.Button
    Friend WithEvents lnkDestination_OverwriteRules_Unavailable As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As Label
    Friend WithEvents ctxMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxMenu_SetAsDefaultStepAtStartup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxMenu_Separator1 As ToolStripSeparator
    Friend WithEvents ctxMenu_ClearDefaults As ToolStripMenuItem
    Friend WithEvents ctxMenu_Extras_FolderCreator As ToolStripMenuItem
    Friend WithEvents graIntroduction_RunningAsAdmin As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents picHeader_EasterEgg As PictureBox
    Friend WithEvents radOptions_CopyMode_CreateFolders As RadioButton
    Friend WithEvents ctxReviewSettings_CopyModeState_CreateFolders As ToolStripMenuItem
    Friend WithEvents cmdIntroduction_Crash As Button
    Friend WithEvents labVerificationIsOk As Label
    Friend WithEvents ctxMenu_Extras_DateTimeEditor As ToolStripMenuItem
    Friend WithEvents cmdIntroduction_LicenseLoadError As Button
    Friend WithEvents cmdDestination_Destination_Codes As Button
    Friend WithEvents ctxDestination_Codes As ContextMenuStrip
    Friend WithEvents ctxDestination_Codes_Date As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_Year As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_Month As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_Day As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_Separator2 As ToolStripSeparator
    Friend WithEvents ctxDestination_Codes_Date_System As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Date_Iso As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Time As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Time_Hour As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Time_Minutes As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Time_Seconds As ToolStripMenuItem
    Friend WithEvents ctxDestination_Codes_Time_Separator2 As ToolStripSeparator
End Class
End Namespace
