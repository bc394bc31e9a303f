Namespace Forms
Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents lnkIntroduction_Reddit As LinkLabel
    Friend WithEvents lnkIntroduction_BackupRestore As LinkLabel
    Friend WithEvents tbrSourceItems As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrSourceItems_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrSourceItems_Edit As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrSourceItems_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrSourceItems_Clear As System.Windows.Forms.ToolStripButton
    Friend WithEvents graSourceItems_NoItems As FW.Forms.Controls.GradientPanel
    Friend WithEvents labDestination_RootIsSourceItem As System.Windows.Forms.Label
    Friend WithEvents SystemMenu As FW.Forms.Controls.SystemMenu
    Friend WithEvents lnkMenu_Help As System.Windows.Forms.LinkLabel
    Friend WithEvents radOptions_CopyMode_Delete As System.Windows.Forms.RadioButton
    Friend WithEvents picOptions_CopyMode_Delete As System.Windows.Forms.PictureBox
    Friend WithEvents chkOptions_CopyMode_Delete_ToRecycleBin As System.Windows.Forms.CheckBox
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents lnkProcessing_GarbageCollect As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSourceItems_AdvancedProjectSettings As System.Windows.Forms.LinkLabel
    Friend WithEvents tbrSourceItems_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrSourceItems_Purge As System.Windows.Forms.ToolStripButton
    Friend WithEvents labIntroduction_Register2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkReviewSettings_CopyModeModeState As System.Windows.Forms.LinkLabel
    Friend WithEvents graProcessing_Complete As FW.Forms.Controls.GradientPanel
    Friend WithEvents graSourceItems_FreewareLimitations As FW.Forms.Controls.GradientPanel
    Friend WithEvents picReviewSettings_Start As System.Windows.Forms.PictureBox
    Friend WithEvents tmrStartButtonAnimation As System.Windows.Forms.Timer
    Friend WithEvents lnkDestination_MultipleDestinations As System.Windows.Forms.LinkLabel
    Friend WithEvents labDestination_Mirrored As System.Windows.Forms.Label
    Friend WithEvents labDestination_MultipleDestinationsRequiresCopyMode As System.Windows.Forms.Label
    Friend WithEvents tmrRegisteredPluginVersionCheck As System.Windows.Forms.Timer
    Friend WithEvents labLogContainsErrors As System.Windows.Forms.Label
    Friend WithEvents tmrLogHasErrors As Timer
    Friend WithEvents tmrInitialiseAccount As Timer
    Friend WithEvents lnkIntroduction_Feedback As LinkLabel
    Friend WithEvents cboDestination_OverwriteRules_NoMatch As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents tmrUpdateCheck As Timer
    Friend WithEvents lnkMenu_Jobs As LinkLabel
    Friend WithEvents tmrOpenForms As Timer
    Friend WithEvents ctxReviewSettings_CopyModeState As ContextMenuStrip
    Friend WithEvents ctxReviewSettings_CopyModeState_Simulation As ToolStripMenuItem
    Friend WithEvents ctxReviewSettings_CopyModeState_Copy As ToolStripMenuItem
    Friend WithEvents ctxReviewSettings_CopyModeState_Move As ToolStripMenuItem
    Friend WithEvents ctxReviewSettings_CopyModeState_Separator As ToolStripSeparator
End Class
End Namespace
