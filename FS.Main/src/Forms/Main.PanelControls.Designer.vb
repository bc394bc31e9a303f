Namespace Forms
Partial Class Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdOptions_Modifiers As System.Windows.Forms.Button
    Friend WithEvents radOptions_CopyMode_Simulate As System.Windows.Forms.RadioButton
    Friend WithEvents radOptions_CopyMode_Move As System.Windows.Forms.RadioButton
    Friend WithEvents labOptions_CopyMode As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents radOptions_CopyMode_Copy As System.Windows.Forms.RadioButton
    Friend WithEvents sepOptions_CopyMode As FW.Forms.Controls.Separator
    Friend WithEvents cmdReviewSettings_Start As System.Windows.Forms.Button
    Friend WithEvents lnkIntroduction_CheckForUpdate As System.Windows.Forms.LinkLabel
    Friend WithEvents panelProcessing As System.Windows.Forms.Panel
    Friend WithEvents cmdProcessing_PauseResume As System.Windows.Forms.Button
    Friend WithEvents prgProcessing_Progress As System.Windows.Forms.ProgressBar
    Friend WithEvents panelResults As System.Windows.Forms.Panel
    Friend WithEvents lvwProcessing_Status As FW.Forms.Controls.ListView
    Friend WithEvents cmdProcessing_Stop As System.Windows.Forms.Button
    Friend WithEvents lvwProcessing_Status_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwProcessing_Status_Value As System.Windows.Forms.ColumnHeader
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents cmdDestination_OverwriteRules_RuleEditor As System.Windows.Forms.Button
    Friend WithEvents labDestination_OverwriteRules_RuleEditor As System.Windows.Forms.Label
    Friend WithEvents labDestination_OverwriteRules_NoMatch As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents sepOptions_MethodAndModifiers As FW.Forms.Controls.Separator
    Friend WithEvents chkReviewSettings_EnsureItemsExist As System.Windows.Forms.CheckBox
    Friend WithEvents graHeaderShadow As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents cmdDestination_DestinationOpen As System.Windows.Forms.Button
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents ctxSourceItems_List As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxSourceItems_List_ChangePath As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSourceItems_List_OpenFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSourceItems_List_Separator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lnkMenu_Log As System.Windows.Forms.LinkLabel
    Friend WithEvents ctxSourceItems_List_EnableAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSourceItems_List_EnableInverse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSourceItems_List_EnableNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSourceItems_List_Edit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxSourceItems_List_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lnkReviewSettings_Verify As System.Windows.Forms.LinkLabel
    Friend WithEvents labProcessing_WhenComplete As System.Windows.Forms.Label
    Friend WithEvents cboProcessing_WhenComplete As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labIntroduction_BuildRelease As System.Windows.Forms.Label
    Friend WithEvents lvwIntroduction_InstalledPremiumPlugins_Version As System.Windows.Forms.ColumnHeader
    Friend WithEvents labDestination_DestinationDirectory_Description As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents sepDestination_DestinationDirectory As FW.Forms.Controls.Separator
    Friend WithEvents labIntroduction_Register1 As System.Windows.Forms.Label
    Friend WithEvents lnkIntroduction_Website As System.Windows.Forms.LinkLabel
End Class
End Namespace
