Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Settings
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Settings))
        Me.graHeaderShadow = New FW.Forms.Controls.SimpleGradientPanel()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.lnkOpenSettingsDirectory = New System.Windows.Forms.LinkLabel()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabMain_Interface = New System.Windows.Forms.TabPage()
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired = New System.Windows.Forms.CheckBox()
        Me.labInterface_WindowsIntegration = New System.Windows.Forms.Label()
        Me.sepInterface_WindowsIntegration = New FW.Forms.Controls.Separator()
        Me.chkInterface_IntegrateWithWindowsExplorer = New System.Windows.Forms.CheckBox()
        Me.chkInterface_CheckForUpdatesWeekly = New System.Windows.Forms.CheckBox()
        Me.chkInterface_EnableSystray = New System.Windows.Forms.CheckBox()
        Me.chkInterface_CtrlWtoClose = New System.Windows.Forms.CheckBox()
        Me.chkInterface_ShowAnimatedErrorLog = New System.Windows.Forms.CheckBox()
        Me.tabMain_Items = New System.Windows.Forms.TabPage()
        Me.chkItems_AllowDestinationAsSourceItem = New System.Windows.Forms.CheckBox()
        Me.chkItems_RememberLastSelectedPath = New System.Windows.Forms.CheckBox()
        Me.chkItems_ShowFullPathInSourceList = New System.Windows.Forms.CheckBox()
        Me.tabMain_Processing = New System.Windows.Forms.TabPage()
        Me.chkProcessing_PreventSystemShutdownDuringProcessing = New System.Windows.Forms.CheckBox()
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive = New System.Windows.Forms.CheckBox()
        Me.chkProcessing_LogStatistics = New System.Windows.Forms.CheckBox()
        Me.chkProcessing_PreallocateDestinationSpace = New System.Windows.Forms.CheckBox()
        Me.tabMain_Account = New System.Windows.Forms.TabPage()
        Me.lnkAccount_AccountIxveMexCoUk = New System.Windows.Forms.LinkLabel()
        Me.txtAccount_ApiKey = New System.Windows.Forms.TextBox()
        Me.cmdAccount_ApiKeyVerify = New System.Windows.Forms.Button()
        Me.labAccount_Information = New System.Windows.Forms.Label()
        Me.labAccount_ApiKey = New System.Windows.Forms.Label()
        Me.tabMain_Advanced = New System.Windows.Forms.TabPage()
        Me.prpAdvanced_Settings = New System.Windows.Forms.PropertyGrid()
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.graFooter.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tabMain_Interface.SuspendLayout()
        Me.tabMain_Items.SuspendLayout()
        Me.tabMain_Processing.SuspendLayout()
        Me.tabMain_Account.SuspendLayout()
        Me.tabMain_Advanced.SuspendLayout()
        Me.SuspendLayout()
        '
        'graHeaderShadow
        '
        Me.graHeaderShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeaderShadow.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.graHeaderShadow.EndColor = System.Drawing.SystemColors.Control
        Me.graHeaderShadow.Location = New System.Drawing.Point(3, 55)
        Me.graHeaderShadow.Name = "graHeaderShadow"
        Me.graHeaderShadow.Size = New System.Drawing.Size(573, 6)
        Me.graHeaderShadow.TabIndex = 17
        '
        'graFooter
        '
        Me.graFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Cancel"
        Me.graFooter.Button2Text = "&Save"
        Me.graFooter.Controls.Add(Me.lnkOpenSettingsDirectory)
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 395)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(579, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 18
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lnkOpenSettingsDirectory
        '
        Me.lnkOpenSettingsDirectory.BackColor = System.Drawing.Color.Transparent
        Me.lnkOpenSettingsDirectory.Image = My.Resources.Resources.folder1
        Me.lnkOpenSettingsDirectory.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkOpenSettingsDirectory.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkOpenSettingsDirectory.Location = New System.Drawing.Point(11, 11)
        Me.lnkOpenSettingsDirectory.Name = "lnkOpenSettingsDirectory"
        Me.lnkOpenSettingsDirectory.Size = New System.Drawing.Size(142, 15)
        Me.lnkOpenSettingsDirectory.TabIndex = 4
        Me.lnkOpenSettingsDirectory.TabStop = True
        Me.lnkOpenSettingsDirectory.Text = "&Open Settings Directory"
        Me.lnkOpenSettingsDirectory.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.lnkOpenSettingsDirectory, "Open the location that FileSieve is using to currently store its settings...")
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Customise general FileSieve options."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.SingleSolid
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.preferences
        Me.graHeader.ImageOffset = New System.Drawing.Point(8, 11)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.High
        Me.graHeader.Size = New System.Drawing.Size(573, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 16
        Me.graHeader.Title = "FileSieve Settings"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(45, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabMain_Interface)
        Me.tabMain.Controls.Add(Me.tabMain_Items)
        Me.tabMain.Controls.Add(Me.tabMain_Processing)
        Me.tabMain.Controls.Add(Me.tabMain_Account)
        Me.tabMain.Controls.Add(Me.tabMain_Advanced)
        Me.tabMain.ImageList = Me.imlImages
        Me.tabMain.Location = New System.Drawing.Point(3, 62)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(575, 331)
        Me.tabMain.TabIndex = 19
        '
        'tabMain_Interface
        '
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired)
        Me.tabMain_Interface.Controls.Add(Me.labInterface_WindowsIntegration)
        Me.tabMain_Interface.Controls.Add(Me.sepInterface_WindowsIntegration)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_IntegrateWithWindowsExplorer)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_CheckForUpdatesWeekly)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_EnableSystray)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_CtrlWtoClose)
        Me.tabMain_Interface.Controls.Add(Me.chkInterface_ShowAnimatedErrorLog)
        Me.tabMain_Interface.ImageIndex = 0
        Me.tabMain_Interface.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Interface.Name = "tabMain_Interface"
        Me.tabMain_Interface.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_Interface.Size = New System.Drawing.Size(567, 304)
        Me.tabMain_Interface.TabIndex = 0
        Me.tabMain_Interface.Text = "Interface"
        Me.tabMain_Interface.UseVisualStyleBackColor = True
        '
        'chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired
        '
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.AutoSize = True
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Enabled = False
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Location = New System.Drawing.Point(44, 275)
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Name = "chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired"
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Size = New System.Drawing.Size(285, 18)
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.TabIndex = 7
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.Text = "Only show FileSieve entry if &Shift is being held down."
        Me.ToolTip.SetToolTip(Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired, resources.GetString("chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.ToolTip"))
        Me.chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired.UseVisualStyleBackColor = True
        '
        'labInterface_WindowsIntegration
        '
        Me.labInterface_WindowsIntegration.ForeColor = System.Drawing.Color.DarkRed
        Me.labInterface_WindowsIntegration.Location = New System.Drawing.Point(268, 234)
        Me.labInterface_WindowsIntegration.Name = "labInterface_WindowsIntegration"
        Me.labInterface_WindowsIntegration.Size = New System.Drawing.Size(273, 13)
        Me.labInterface_WindowsIntegration.TabIndex = 6
        Me.labInterface_WindowsIntegration.Text = "Unavailable in Freeware Edition; Requires Admin Rights"
        Me.labInterface_WindowsIntegration.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.labInterface_WindowsIntegration, resources.GetString("labInterface_WindowsIntegration.ToolTip"))
        '
        'sepInterface_WindowsIntegration
        '
        Me.sepInterface_WindowsIntegration.BackColor = System.Drawing.Color.Transparent
        Me.sepInterface_WindowsIntegration.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepInterface_WindowsIntegration.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepInterface_WindowsIntegration.Location = New System.Drawing.Point(15, 234)
        Me.sepInterface_WindowsIntegration.Name = "sepInterface_WindowsIntegration"
        Me.sepInterface_WindowsIntegration.Size = New System.Drawing.Size(534, 15)
        Me.sepInterface_WindowsIntegration.TabIndex = 5
        Me.sepInterface_WindowsIntegration.Text = "Windows Integration"
        '
        'chkInterface_IntegrateWithWindowsExplorer
        '
        Me.chkInterface_IntegrateWithWindowsExplorer.AutoSize = True
        Me.chkInterface_IntegrateWithWindowsExplorer.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInterface_IntegrateWithWindowsExplorer.Location = New System.Drawing.Point(29, 255)
        Me.chkInterface_IntegrateWithWindowsExplorer.Name = "chkInterface_IntegrateWithWindowsExplorer"
        Me.chkInterface_IntegrateWithWindowsExplorer.Size = New System.Drawing.Size(282, 18)
        Me.chkInterface_IntegrateWithWindowsExplorer.TabIndex = 4
        Me.chkInterface_IntegrateWithWindowsExplorer.Text = "&Integrate FileSieve with the Windows Explorer shell."
        Me.ToolTip.SetToolTip(Me.chkInterface_IntegrateWithWindowsExplorer, resources.GetString("chkInterface_IntegrateWithWindowsExplorer.ToolTip"))
        Me.chkInterface_IntegrateWithWindowsExplorer.UseVisualStyleBackColor = True
        '
        'chkInterface_CheckForUpdatesWeekly
        '
        Me.chkInterface_CheckForUpdatesWeekly.AutoSize = True
        Me.chkInterface_CheckForUpdatesWeekly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInterface_CheckForUpdatesWeekly.Location = New System.Drawing.Point(15, 84)
        Me.chkInterface_CheckForUpdatesWeekly.Name = "chkInterface_CheckForUpdatesWeekly"
        Me.chkInterface_CheckForUpdatesWeekly.Size = New System.Drawing.Size(278, 18)
        Me.chkInterface_CheckForUpdatesWeekly.TabIndex = 3
        Me.chkInterface_CheckForUpdatesWeekly.Text = "&Check for updates; no personal information is sent."
        Me.ToolTip.SetToolTip(Me.chkInterface_CheckForUpdatesWeekly, "&Check for Updates|Check for any updates to the FileSieve software every X days a" &
        "t application startup." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "No information other than the FileSieve version" &
        " is sent.||Alt+C")
        Me.chkInterface_CheckForUpdatesWeekly.UseVisualStyleBackColor = True
        '
        'chkInterface_EnableSystray
        '
        Me.chkInterface_EnableSystray.AutoSize = True
        Me.chkInterface_EnableSystray.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInterface_EnableSystray.Location = New System.Drawing.Point(15, 38)
        Me.chkInterface_EnableSystray.Name = "chkInterface_EnableSystray"
        Me.chkInterface_EnableSystray.Size = New System.Drawing.Size(386, 18)
        Me.chkInterface_EnableSystray.TabIndex = 1
        Me.chkInterface_EnableSystray.Text = "Show the systray tray &icon. (requires restart; unavailable in Free version)"
        Me.ToolTip.SetToolTip(Me.chkInterface_EnableSystray, "Show Systray &Icon|FileSieve needs to be restarted for this change to take affect" &
        ".\n\nThis feature isn't available in the Free edition of FileSieve.|WARNING")
        Me.chkInterface_EnableSystray.UseVisualStyleBackColor = True
        '
        'chkInterface_CtrlWtoClose
        '
        Me.chkInterface_CtrlWtoClose.AutoSize = True
        Me.chkInterface_CtrlWtoClose.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInterface_CtrlWtoClose.Location = New System.Drawing.Point(15, 61)
        Me.chkInterface_CtrlWtoClose.Name = "chkInterface_CtrlWtoClose"
        Me.chkInterface_CtrlWtoClose.Size = New System.Drawing.Size(236, 18)
        Me.chkInterface_CtrlWtoClose.TabIndex = 2
        Me.chkInterface_CtrlWtoClose.Text = "Ctrl+&W in the main window exits FileSieve."
        Me.ToolTip.SetToolTip(Me.chkInterface_CtrlWtoClose, "Exit on Ctrl+&W|Pressing the Control and W keys at the same time while the main wi" &
        "ndow is active will completely exit FileSieve.||Alt+W")
        Me.chkInterface_CtrlWtoClose.UseVisualStyleBackColor = True
        '
        'chkInterface_ShowAnimatedErrorLog
        '
        Me.chkInterface_ShowAnimatedErrorLog.AutoSize = True
        Me.chkInterface_ShowAnimatedErrorLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkInterface_ShowAnimatedErrorLog.Location = New System.Drawing.Point(15, 15)
        Me.chkInterface_ShowAnimatedErrorLog.Name = "chkInterface_ShowAnimatedErrorLog"
        Me.chkInterface_ShowAnimatedErrorLog.Size = New System.Drawing.Size(332, 18)
        Me.chkInterface_ShowAnimatedErrorLog.TabIndex = 0
        Me.chkInterface_ShowAnimatedErrorLog.Text = "Indicate &errors during processing by animating the Log button."
        Me.ToolTip.SetToolTip(Me.chkInterface_ShowAnimatedErrorLog, "Indicate &Errors|If an error occurs during processing, indicate there is an error" &
        " by animating the Log button.||Alt+E")
        Me.chkInterface_ShowAnimatedErrorLog.UseVisualStyleBackColor = True
        '
        'tabMain_Items
        '
        Me.tabMain_Items.Controls.Add(Me.chkItems_AllowDestinationAsSourceItem)
        Me.tabMain_Items.Controls.Add(Me.chkItems_RememberLastSelectedPath)
        Me.tabMain_Items.Controls.Add(Me.chkItems_ShowFullPathInSourceList)
        Me.tabMain_Items.ImageIndex = 4
        Me.tabMain_Items.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Items.Name = "tabMain_Items"
        Me.tabMain_Items.Size = New System.Drawing.Size(567, 304)
        Me.tabMain_Items.TabIndex = 4
        Me.tabMain_Items.Text = "Items"
        Me.tabMain_Items.UseVisualStyleBackColor = True
        '
        'chkItems_AllowDestinationAsSourceItem
        '
        Me.chkItems_AllowDestinationAsSourceItem.AutoSize = True
        Me.chkItems_AllowDestinationAsSourceItem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkItems_AllowDestinationAsSourceItem.Location = New System.Drawing.Point(15, 15)
        Me.chkItems_AllowDestinationAsSourceItem.Name = "chkItems_AllowDestinationAsSourceItem"
        Me.chkItems_AllowDestinationAsSourceItem.Size = New System.Drawing.Size(281, 18)
        Me.chkItems_AllowDestinationAsSourceItem.TabIndex = 5
        Me.chkItems_AllowDestinationAsSourceItem.Text = "&Allow the destination to be added as a Source Item."
        Me.ToolTip.SetToolTip(Me.chkItems_AllowDestinationAsSourceItem, resources.GetString("chkItems_AllowDestinationAsSourceItem.ToolTip"))
        Me.chkItems_AllowDestinationAsSourceItem.UseVisualStyleBackColor = True
        '
        'chkItems_RememberLastSelectedPath
        '
        Me.chkItems_RememberLastSelectedPath.AutoSize = True
        Me.chkItems_RememberLastSelectedPath.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkItems_RememberLastSelectedPath.Location = New System.Drawing.Point(15, 61)
        Me.chkItems_RememberLastSelectedPath.Name = "chkItems_RememberLastSelectedPath"
        Me.chkItems_RememberLastSelectedPath.Size = New System.Drawing.Size(417, 18)
        Me.chkItems_RememberLastSelectedPath.TabIndex = 4
        Me.chkItems_RememberLastSelectedPath.Text = "&Remember the last selected path when adding Source Items via the Add button."
        Me.ToolTip.SetToolTip(Me.chkItems_RememberLastSelectedPath, resources.GetString("chkItems_RememberLastSelectedPath.ToolTip"))
        Me.chkItems_RememberLastSelectedPath.UseVisualStyleBackColor = True
        '
        'chkItems_ShowFullPathInSourceList
        '
        Me.chkItems_ShowFullPathInSourceList.AutoSize = True
        Me.chkItems_ShowFullPathInSourceList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkItems_ShowFullPathInSourceList.Location = New System.Drawing.Point(15, 38)
        Me.chkItems_ShowFullPathInSourceList.Name = "chkItems_ShowFullPathInSourceList"
        Me.chkItems_ShowFullPathInSourceList.Size = New System.Drawing.Size(304, 18)
        Me.chkItems_ShowFullPathInSourceList.TabIndex = 3
        Me.chkItems_ShowFullPathInSourceList.Text = "Show the &full path of Source Items within the Source list."
        Me.ToolTip.SetToolTip(Me.chkItems_ShowFullPathInSourceList, "Show &Full Path|Show the entire path of Source Items as opposed to just the last" &
        " section of the path.||Alt+F")
        Me.chkItems_ShowFullPathInSourceList.UseVisualStyleBackColor = True
        '
        'tabMain_Processing
        '
        Me.tabMain_Processing.Controls.Add(Me.chkProcessing_PreventSystemShutdownDuringProcessing)
        Me.tabMain_Processing.Controls.Add(Me.chkProcessing_PlayBeepAfterProcessingIfInactive)
        Me.tabMain_Processing.Controls.Add(Me.chkProcessing_LogStatistics)
        Me.tabMain_Processing.Controls.Add(Me.chkProcessing_PreallocateDestinationSpace)
        Me.tabMain_Processing.ImageIndex = 2
        Me.tabMain_Processing.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Processing.Name = "tabMain_Processing"
        Me.tabMain_Processing.Size = New System.Drawing.Size(567, 304)
        Me.tabMain_Processing.TabIndex = 2
        Me.tabMain_Processing.Text = "Processing"
        Me.tabMain_Processing.UseVisualStyleBackColor = True
        '
        'chkProcessing_PreventSystemShutdownDuringProcessing
        '
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.AutoSize = True
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.Location = New System.Drawing.Point(15, 84)
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.Name = "chkProcessing_PreventSystemShutdownDuringProcessing"
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.Size = New System.Drawing.Size(434, 18)
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.TabIndex = 3
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.Text = "Prevent the &system from being shutdown if FileSieve is actively processing a Pro" &
    "file."
        Me.ToolTip.SetToolTip(Me.chkProcessing_PreventSystemShutdownDuringProcessing, resources.GetString("chkProcessing_PreventSystemShutdownDuringProcessing.ToolTip"))
        Me.chkProcessing_PreventSystemShutdownDuringProcessing.UseVisualStyleBackColor = True
        '
        'chkProcessing_PlayBeepAfterProcessingIfInactive
        '
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.AutoSize = True
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.Location = New System.Drawing.Point(15, 38)
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.Name = "chkProcessing_PlayBeepAfterProcessingIfInactive"
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.Size = New System.Drawing.Size(319, 18)
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.TabIndex = 0
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.Text = "Play &beep sound if main window is inactive after processing."
        Me.ToolTip.SetToolTip(Me.chkProcessing_PlayBeepAfterProcessingIfInactive, "&Beep on Completion|If the main FileSieve window doesn't have focus after process" &
        "ing is completed, play the Windows beep sound effect.||Alt+B")
        Me.chkProcessing_PlayBeepAfterProcessingIfInactive.UseVisualStyleBackColor = True
        '
        'chkProcessing_LogStatistics
        '
        Me.chkProcessing_LogStatistics.AutoSize = True
        Me.chkProcessing_LogStatistics.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProcessing_LogStatistics.Location = New System.Drawing.Point(15, 61)
        Me.chkProcessing_LogStatistics.Name = "chkProcessing_LogStatistics"
        Me.chkProcessing_LogStatistics.Size = New System.Drawing.Size(339, 18)
        Me.chkProcessing_LogStatistics.TabIndex = 1
        Me.chkProcessing_LogStatistics.Text = "&Add memory and CPU usage to log before and after processing."
        Me.ToolTip.SetToolTip(Me.chkProcessing_LogStatistics, "Log &Additional Information|Log memory and CPU usage/time information to the log " &
        "before and after processing for your own viewing.||Alt+A")
        Me.chkProcessing_LogStatistics.UseVisualStyleBackColor = True
        '
        'chkProcessing_PreallocateDestinationSpace
        '
        Me.chkProcessing_PreallocateDestinationSpace.AutoSize = True
        Me.chkProcessing_PreallocateDestinationSpace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkProcessing_PreallocateDestinationSpace.Location = New System.Drawing.Point(15, 15)
        Me.chkProcessing_PreallocateDestinationSpace.Name = "chkProcessing_PreallocateDestinationSpace"
        Me.chkProcessing_PreallocateDestinationSpace.Size = New System.Drawing.Size(293, 18)
        Me.chkProcessing_PreallocateDestinationSpace.TabIndex = 2
        Me.chkProcessing_PreallocateDestinationSpace.Text = "&Pre-allocate file destination disk space before copying."
        Me.ToolTip.SetToolTip(Me.chkProcessing_PreallocateDestinationSpace, resources.GetString("chkProcessing_PreallocateDestinationSpace.ToolTip"))
        Me.chkProcessing_PreallocateDestinationSpace.UseVisualStyleBackColor = True
        '
        'tabMain_Account
        '
        Me.tabMain_Account.Controls.Add(Me.lnkAccount_AccountIxveMexCoUk)
        Me.tabMain_Account.Controls.Add(Me.txtAccount_ApiKey)
        Me.tabMain_Account.Controls.Add(Me.cmdAccount_ApiKeyVerify)
        Me.tabMain_Account.Controls.Add(Me.labAccount_Information)
        Me.tabMain_Account.Controls.Add(Me.labAccount_ApiKey)
        Me.tabMain_Account.ImageIndex = 1
        Me.tabMain_Account.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Account.Name = "tabMain_Account"
        Me.tabMain_Account.Size = New System.Drawing.Size(567, 304)
        Me.tabMain_Account.TabIndex = 1
        Me.tabMain_Account.Text = "Account"
        Me.tabMain_Account.UseVisualStyleBackColor = True
        '
        'lnkAccount_AccountIxveMexCoUk
        '
        Me.lnkAccount_AccountIxveMexCoUk.AutoSize = True
        Me.lnkAccount_AccountIxveMexCoUk.Location = New System.Drawing.Point(175, 107)
        Me.lnkAccount_AccountIxveMexCoUk.Name = "lnkAccount_AccountIxveMexCoUk"
        Me.lnkAccount_AccountIxveMexCoUk.Size = New System.Drawing.Size(217, 13)
        Me.lnkAccount_AccountIxveMexCoUk.TabIndex = 3
        Me.lnkAccount_AccountIxveMexCoUk.TabStop = True
        Me.lnkAccount_AccountIxveMexCoUk.Text = "&Get your Key from Account.Vendor.example"
        Me.ToolTip.SetToolTip(Me.lnkAccount_AccountIxveMexCoUk, "&Get Key|Visit the Accounts website so you can login and obtain an API key." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "You'll need an ex" &
        "isting account (obtained when purchasing FileSieve or any of my other software)." &
        "")
        '
        'txtAccount_ApiKey
        '
        Me.txtAccount_ApiKey.Location = New System.Drawing.Point(82, 146)
        Me.txtAccount_ApiKey.Name = "txtAccount_ApiKey"
        Me.txtAccount_ApiKey.Size = New System.Drawing.Size(378, 21)
        Me.txtAccount_ApiKey.TabIndex = 1
        Me.txtAccount_ApiKey.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.txtAccount_ApiKey, "API Key|Enter your API key (as obtained from your account) to tie your reports to " &
        "your account.")
        '
        'cmdAccount_ApiKeyVerify
        '
        Me.cmdAccount_ApiKeyVerify.Enabled = False
        Me.cmdAccount_ApiKeyVerify.Location = New System.Drawing.Point(460, 145)
        Me.cmdAccount_ApiKeyVerify.Name = "cmdAccount_ApiKeyVerify"
        Me.cmdAccount_ApiKeyVerify.Size = New System.Drawing.Size(75, 23)
        Me.cmdAccount_ApiKeyVerify.TabIndex = 2
        Me.cmdAccount_ApiKeyVerify.Text = "&verify"
        Me.ToolTip.SetToolTip(Me.cmdAccount_ApiKeyVerify, "&Verify API Key|Verify that the entered API Key is valid.\n\nPlease n" &
        "ote that too many verification attempts could result in a temporary blacklisting" &
        " from the service.|WARNING")
        Me.cmdAccount_ApiKeyVerify.UseVisualStyleBackColor = True
        '
        'labAccount_Information
        '
        Me.labAccount_Information.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labAccount_Information.Location = New System.Drawing.Point(14, 18)
        Me.labAccount_Information.Name = "labAccount_Information"
        Me.labAccount_Information.Size = New System.Drawing.Size(534, 57)
        Me.labAccount_Information.TabIndex = 2
        Me.labAccount_Information.Text = resources.GetString("labAccount_Information.Text")
        '
        'labAccount_ApiKey
        '
        Me.labAccount_ApiKey.AutoSize = True
        Me.labAccount_ApiKey.Location = New System.Drawing.Point(31, 149)
        Me.labAccount_ApiKey.Name = "labAccount_ApiKey"
        Me.labAccount_ApiKey.Size = New System.Drawing.Size(45, 13)
        Me.labAccount_ApiKey.TabIndex = 0
        Me.labAccount_ApiKey.Text = "&API Key"
        Me.ToolTip.SetToolTip(Me.labAccount_ApiKey, "API Key|Enter your API key (as obtained from your account) to tie your reports to " &
        "your account.")
        '
        'tabMain_Advanced
        '
        Me.tabMain_Advanced.Controls.Add(Me.prpAdvanced_Settings)
        Me.tabMain_Advanced.ImageIndex = 3
        Me.tabMain_Advanced.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Advanced.Name = "tabMain_Advanced"
        Me.tabMain_Advanced.Size = New System.Drawing.Size(567, 304)
        Me.tabMain_Advanced.TabIndex = 3
        Me.tabMain_Advanced.Text = "Advanced"
        Me.tabMain_Advanced.UseVisualStyleBackColor = True
        '
        'prpAdvanced_Settings
        '
        Me.prpAdvanced_Settings.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.prpAdvanced_Settings.LineColor = System.Drawing.SystemColors.ControlDark
        Me.prpAdvanced_Settings.Location = New System.Drawing.Point(4, 5)
        Me.prpAdvanced_Settings.Name = "prpAdvanced_Settings"
        Me.prpAdvanced_Settings.Size = New System.Drawing.Size(558, 295)
        Me.prpAdvanced_Settings.TabIndex = 0
        Me.prpAdvanced_Settings.ToolbarVisible = False
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "window_dialog.png")
        Me.imlImages.Images.SetKeyName(1, "environment_network.png")
        Me.imlImages.Images.SetKeyName(2, "hourglass.png")
        Me.imlImages.Images.SetKeyName(3, "gears.png")
        Me.imlImages.Images.SetKeyName(4, "data_copy_purple.png")
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {"|"c}
        Me.ToolTip.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'Settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 432)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.graHeaderShadow)
        Me.Controls.Add(Me.tabMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Settings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.graFooter.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tabMain_Interface.ResumeLayout(False)
        Me.tabMain_Interface.PerformLayout()
        Me.tabMain_Items.ResumeLayout(False)
        Me.tabMain_Items.PerformLayout()
        Me.tabMain_Processing.ResumeLayout(False)
        Me.tabMain_Processing.PerformLayout()
        Me.tabMain_Account.ResumeLayout(False)
        Me.tabMain_Account.PerformLayout()
        Me.tabMain_Advanced.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents graHeaderShadow As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents tabMain As TabControl
    Friend WithEvents tabMain_Interface As TabPage
    Friend WithEvents imlImages As ImageList
    Friend WithEvents tabMain_Account As TabPage
    Friend WithEvents labAccount_Information As Label
    Friend WithEvents txtAccount_ApiKey As TextBox
    Friend WithEvents labAccount_ApiKey As Label
    Friend WithEvents cmdAccount_ApiKeyVerify As Button
    Friend WithEvents chkInterface_CtrlWtoClose As CheckBox
    Friend WithEvents tabMain_Processing As TabPage
    Friend WithEvents chkInterface_EnableSystray As CheckBox
    Friend WithEvents tabMain_Advanced As TabPage
    Friend WithEvents prpAdvanced_Settings As PropertyGrid
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents lnkAccount_AccountIxveMexCoUk As LinkLabel
    Friend WithEvents chkProcessing_LogStatistics As CheckBox
    Friend WithEvents chkProcessing_PlayBeepAfterProcessingIfInactive As CheckBox
    Friend WithEvents tabMain_Items As TabPage
    Friend WithEvents chkItems_ShowFullPathInSourceList As CheckBox
    Friend WithEvents lnkOpenSettingsDirectory As LinkLabel
    Friend WithEvents chkInterface_ShowAnimatedErrorLog As CheckBox
    Friend WithEvents chkInterface_CheckForUpdatesWeekly As CheckBox
    Friend WithEvents chkItems_RememberLastSelectedPath As CheckBox
    Friend WithEvents sepInterface_WindowsIntegration As FW.Forms.Controls.Separator
    Friend WithEvents chkInterface_IntegrateWithWindowsExplorer As CheckBox
    Friend WithEvents labInterface_WindowsIntegration As Label
    Friend WithEvents chkInterface_IntegrateWithWindowsExplorer_ShiftKeyRequired As CheckBox
    Friend WithEvents chkProcessing_PreallocateDestinationSpace As CheckBox
    Friend WithEvents chkProcessing_PreventSystemShutdownDuringProcessing As CheckBox
    Friend WithEvents chkItems_AllowDestinationAsSourceItem As CheckBox
End Class
End Namespace
