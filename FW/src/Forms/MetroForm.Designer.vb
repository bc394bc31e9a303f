Imports System.Xml.Serialization

Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<XmlType("VellaZa.Framework.Forms.MetroForm")>
Partial Class MetroForm
  Inherits System.Windows.Forms.Form

  'Form reemplaza a Dispose para limpiar la lista de componentes.
  Protected Overrides Sub Dispose(disposing As Boolean)
    MetroBackend.RemoveSubscription(Subscription)

    Try
      If disposing AndAlso components IsNot Nothing Then
        tmrStartupRefreshUi.Enabled = False
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

  'Requerido por el Diseñador de Windows Forms
  Private components As System.ComponentModel.IContainer

  'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
  'Se puede modificar usando el Diseñador de Windows Forms.  
  'No lo modifique con el editor de código.
  <DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Me.labFormCaption = New System.Windows.Forms.Label()
    Me.ctxForm = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.ctxForm_Restore = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Minimize = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Maximize = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Separator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.ctxForm_SnapToDisplayEdge = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_AlwaysOnTop = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Transparency = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Transparency_100 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Transparency_75 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Transparency_50 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Transparency_25 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Transparency_5 = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Separator3 = New System.Windows.Forms.ToolStripSeparator()
    Me.ctxForm_ResetMetrics = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxForm_Separator2 = New System.Windows.Forms.ToolStripSeparator()
    Me.ctxForm_Close = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxSizer = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.ctxSizer_SizeToTop = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxSizer_SizeToRight = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxSizer_SizeToBottom = New System.Windows.Forms.ToolStripMenuItem()
    Me.ctxSizer_SizeToLeft = New System.Windows.Forms.ToolStripMenuItem()
    Me.labCaptionDescription = New System.Windows.Forms.Label()
    Me.tmrStartupRefreshUi = New System.Windows.Forms.Timer(Me.components)
    Me.tmrWatermarkStartup = New System.Windows.Forms.Timer(Me.components)
    Me.busyAccentBlock = New FW.Forms.Controls.Metro.MetroBusy()
    Me.WindowSizerBottomLeft = New FW.Forms.Controls.Metro.WindowSizer()
    Me.WindowSizerBottomRight = New FW.Forms.Controls.Metro.WindowSizer()
    Me.WindowSizerLeft = New FW.Forms.Controls.Metro.WindowSizer()
    Me.WindowSizerRight = New FW.Forms.Controls.Metro.WindowSizer()
    Me.WindowSizerBottom = New FW.Forms.Controls.Metro.WindowSizer()
    Me.WindowButtons = New FW.Forms.Controls.Metro.WindowButtons()
    Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
    Me.ctxForm.SuspendLayout()
    Me.ctxSizer.SuspendLayout()
    Me.SuspendLayout()
    '
    'labFormCaption
    '
    Me.labFormCaption.BackColor = System.Drawing.Color.Transparent
    Me.labFormCaption.ContextMenuStrip = Me.ctxForm
    Me.labFormCaption.Font = New System.Drawing.Font("Segoe UI Semibold", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labFormCaption.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.labFormCaption.Location = New System.Drawing.Point(4, 0)
    Me.labFormCaption.Name = "labFormCaption"
    Me.labFormCaption.Size = New System.Drawing.Size(680, 22)
    Me.labFormCaption.TabIndex = 3
    Me.labFormCaption.Text = "Form Caption"
    Me.labFormCaption.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
    '
    'ctxForm
    '
    Me.ctxForm.BackColor = System.Drawing.Color.White
    Me.ctxForm.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxForm_Restore, Me.ctxForm_Minimize, Me.ctxForm_Maximize, Me.ctxForm_Separator1, Me.ctxForm_SnapToDisplayEdge, Me.ctxForm_AlwaysOnTop, Me.ctxForm_Transparency, Me.ctxForm_Separator3, Me.ctxForm_ResetMetrics, Me.ctxForm_Separator2, Me.ctxForm_Close})
    Me.ctxForm.Name = "ctxForm"
    Me.ctxForm.Size = New System.Drawing.Size(185, 198)
    '
    'ctxForm_Restore
    '
    Me.ctxForm_Restore.Name = "ctxForm_Restore"
    Me.ctxForm_Restore.Size = New System.Drawing.Size(184, 22)
    Me.ctxForm_Restore.Text = "&Restore"
    Me.ctxForm_Restore.ToolTipText = "Restore the window to its non-maximised size"
    '
    'ctxForm_Minimize
    '
    Me.ctxForm_Minimize.Image = Global.FW.My.Resources.Resources._16_WindowMinimise
    Me.ctxForm_Minimize.Name = "ctxForm_Minimize"
    Me.ctxForm_Minimize.Size = New System.Drawing.Size(184, 22)
    Me.ctxForm_Minimize.Text = "Mi&nimize"
    Me.ctxForm_Minimize.ToolTipText = "Minimise the window to the taskbar"
    '
    'ctxForm_Maximize
    '
    Me.ctxForm_Maximize.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ctxForm_Maximize.Image = Global.FW.My.Resources.Resources._16_WindowMaximise
    Me.ctxForm_Maximize.Name = "ctxForm_Maximize"
    Me.ctxForm_Maximize.Size = New System.Drawing.Size(184, 22)
    Me.ctxForm_Maximize.Text = "Ma&ximize"
    Me.ctxForm_Maximize.ToolTipText = "Maximise the window to the full size of the display"
    '
    'ctxForm_Separator1
    '
    Me.ctxForm_Separator1.Name = "ctxForm_Separator1"
    Me.ctxForm_Separator1.Size = New System.Drawing.Size(181, 6)
    '
    'ctxForm_SnapToDisplayEdge
    '
    Me.ctxForm_SnapToDisplayEdge.Name = "ctxForm_SnapToDisplayEdge"
    Me.ctxForm_SnapToDisplayEdge.Size = New System.Drawing.Size(184, 22)
    Me.ctxForm_SnapToDisplayEdge.Text = "&Snap to Display Edge"
    Me.ctxForm_SnapToDisplayEdge.ToolTipText = "Snap the edges of the window to any display edge when moved within a few pixels o" &
    "f it"
    '
    'ctxForm_AlwaysOnTop
    '
    Me.ctxForm_AlwaysOnTop.Image = Global.FW.My.Resources.Resources._12_FlatPin
    Me.ctxForm_AlwaysOnTop.Name = "ctxForm_AlwaysOnTop"
    Me.ctxForm_AlwaysOnTop.Size = New System.Drawing.Size(184, 22)
    Me.ctxForm_AlwaysOnTop.Text = "&Always On Top"
    Me.ctxForm_AlwaysOnTop.ToolTipText = "Keep the window above all other windows"
    '
    'ctxForm_Transparency
    '
    Me.ctxForm_Transparency.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxForm_Transparency_100, Me.ctxForm_Transparency_75, Me.ctxForm_Transparency_50, Me.ctxForm_Transparency_25, Me.ctxForm_Transparency_5})
    Me.ctxForm_Transparency.Name = "ctxForm_Transparency"
    Me.ctxForm_Transparency.Size = New System.Drawing.Size(184, 22)
    Me.ctxForm_Transparency.Text = "&Transparency"
    '
    'ctxForm_Transparency_100
    '
    Me.ctxForm_Transparency_100.Name = "ctxForm_Transparency_100"
    Me.ctxForm_Transparency_100.Size = New System.Drawing.Size(153, 22)
    Me.ctxForm_Transparency_100.Tag = "100"
    Me.ctxForm_Transparency_100.Text = "&100% (Normal)"
    '
    'ctxForm_Transparency_75
    '
    Me.ctxForm_Transparency_75.Name = "ctxForm_Transparency_75"
    Me.ctxForm_Transparency_75.Size = New System.Drawing.Size(153, 22)
    Me.ctxForm_Transparency_75.Tag = "75"
    Me.ctxForm_Transparency_75.Text = "&75%"
    '
    'ctxForm_Transparency_50
    '
    Me.ctxForm_Transparency_50.Name = "ctxForm_Transparency_50"
    Me.ctxForm_Transparency_50.Size = New System.Drawing.Size(153, 22)
    Me.ctxForm_Transparency_50.Tag = "50"
    Me.ctxForm_Transparency_50.Text = "5&0%"
    '
    'ctxForm_Transparency_25
    '
    Me.ctxForm_Transparency_25.Name = "ctxForm_Transparency_25"
    Me.ctxForm_Transparency_25.Size = New System.Drawing.Size(153, 22)
    Me.ctxForm_Transparency_25.Tag = "25"
    Me.ctxForm_Transparency_25.Text = "&25%"
    '
    'ctxForm_Transparency_5
    '
    Me.ctxForm_Transparency_5.Name = "ctxForm_Transparency_5"
    Me.ctxForm_Transparency_5.Size = New System.Drawing.Size(153, 22)
    Me.ctxForm_Transparency_5.Tag = "5"
    Me.ctxForm_Transparency_5.Text = "&5%"
    '
    'ctxForm_Separator3
    '
    Me.ctxForm_Separator3.Name = "ctxForm_Separator3"
    Me.ctxForm_Separator3.Size = New System.Drawing.Size(181, 6)
    '
    'ctxForm_ResetMetrics
    '
    Me.ctxForm_ResetMetrics.Name = "ctxForm_ResetMetrics"
    Me.ctxForm_ResetMetrics.Size = New System.Drawing.Size(184, 22)
    Me.ctxForm_ResetMetrics.Text = "Reset Metri&cs"
    Me.ctxForm_ResetMetrics.ToolTipText = "Reset this window back to its original size"
    '
    'ctxForm_Separator2
    '
    Me.ctxForm_Separator2.Name = "ctxForm_Separator2"
    Me.ctxForm_Separator2.Size = New System.Drawing.Size(181, 6)
    '
    'ctxForm_Close
    '
    Me.ctxForm_Close.Name = "ctxForm_Close"
    Me.ctxForm_Close.ShortcutKeyDisplayString = "Alt+F4"
    Me.ctxForm_Close.Size = New System.Drawing.Size(184, 22)
    Me.ctxForm_Close.Text = "&Close"
    Me.ctxForm_Close.ToolTipText = "Close the window"
    '
    'ctxSizer
    '
    Me.ctxSizer.BackColor = System.Drawing.Color.White
    Me.ctxSizer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxSizer_SizeToTop, Me.ctxSizer_SizeToRight, Me.ctxSizer_SizeToBottom, Me.ctxSizer_SizeToLeft})
    Me.ctxSizer.Name = "ctxSizer"
    Me.ctxSizer.Size = New System.Drawing.Size(152, 92)
    '
    'ctxSizer_SizeToTop
    '
    Me.ctxSizer_SizeToTop.Name = "ctxSizer_SizeToTop"
    Me.ctxSizer_SizeToTop.Size = New System.Drawing.Size(151, 22)
    Me.ctxSizer_SizeToTop.Text = "Size to Top"
    Me.ctxSizer_SizeToTop.Visible = False
    '
    'ctxSizer_SizeToRight
    '
    Me.ctxSizer_SizeToRight.Name = "ctxSizer_SizeToRight"
    Me.ctxSizer_SizeToRight.Size = New System.Drawing.Size(151, 22)
    Me.ctxSizer_SizeToRight.Text = "Size to Right"
    '
    'ctxSizer_SizeToBottom
    '
    Me.ctxSizer_SizeToBottom.Name = "ctxSizer_SizeToBottom"
    Me.ctxSizer_SizeToBottom.Size = New System.Drawing.Size(151, 22)
    Me.ctxSizer_SizeToBottom.Text = "Size to Bottom"
    '
    'ctxSizer_SizeToLeft
    '
    Me.ctxSizer_SizeToLeft.Name = "ctxSizer_SizeToLeft"
    Me.ctxSizer_SizeToLeft.Size = New System.Drawing.Size(151, 22)
    Me.ctxSizer_SizeToLeft.Text = "Size to Left"
    '
    'labCaptionDescription
    '
    Me.labCaptionDescription.AutoSize = True
    Me.labCaptionDescription.BackColor = System.Drawing.Color.Transparent
    Me.labCaptionDescription.ContextMenuStrip = Me.ctxForm
    Me.labCaptionDescription.Cursor = System.Windows.Forms.Cursors.Hand
    Me.labCaptionDescription.Font = New System.Drawing.Font("Segoe UI Semibold", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.labCaptionDescription.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.labCaptionDescription.Location = New System.Drawing.Point(18, 33)
    Me.labCaptionDescription.Name = "labCaptionDescription"
    Me.labCaptionDescription.Size = New System.Drawing.Size(0, 13)
    Me.labCaptionDescription.TabIndex = 11
    Me.labCaptionDescription.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.labCaptionDescription.Visible = False
    '
    'tmrWatermarkStartup
    '
    Me.tmrWatermarkStartup.Interval = 80
    '
    'busyAccentBlock
    '
    Me.busyAccentBlock.BackColor = System.Drawing.Color.Transparent
    Me.busyAccentBlock.BackTheme = FW.Themes.AccentedColor.Accent
    Me.busyAccentBlock.ContextMenuStrip = Me.ctxForm
    Me.busyAccentBlock.Direction = FW.Forms.Controls.Metro.MetroBusy.DirectionFlag.ForwardBounce
    Me.busyAccentBlock.ForeTheme = FW.Themes.AccentedColor.Accent
    Me.busyAccentBlock.IndicatorStyle = FW.Forms.Controls.Metro.MetroBusy.StyleFlag.Vertical
    Me.busyAccentBlock.Location = New System.Drawing.Point(1, 12)
    Me.busyAccentBlock.Name = "busyAccentBlock"
    Me.busyAccentBlock.SegmentPadding = 0
    Me.busyAccentBlock.Size = New System.Drawing.Size(12, 44)
    Me.busyAccentBlock.TabIndex = 10
    Me.busyAccentBlock.Visible = False
    '
    'WindowSizerBottomLeft
    '
    Me.WindowSizerBottomLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.WindowSizerBottomLeft.BackColor = System.Drawing.Color.Transparent
    Me.WindowSizerBottomLeft.Cursor = System.Windows.Forms.Cursors.SizeNESW
    Me.WindowSizerBottomLeft.Location = New System.Drawing.Point(0, 534)
    Me.WindowSizerBottomLeft.Name = "WindowSizerBottomLeft"
    Me.WindowSizerBottomLeft.Size = New System.Drawing.Size(20, 18)
    Me.WindowSizerBottomLeft.SizingDirection = FW.Forms.Controls.Metro.WindowSizer.SizingDirectionFlag.BottomLeft
    Me.WindowSizerBottomLeft.TabIndex = 6
    '
    'WindowSizerBottomRight
    '
    Me.WindowSizerBottomRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.WindowSizerBottomRight.BackColor = System.Drawing.Color.Transparent
    Me.WindowSizerBottomRight.Cursor = System.Windows.Forms.Cursors.SizeNWSE
    Me.WindowSizerBottomRight.Location = New System.Drawing.Point(666, 533)
    Me.WindowSizerBottomRight.Name = "WindowSizerBottomRight"
    Me.WindowSizerBottomRight.Size = New System.Drawing.Size(20, 18)
    Me.WindowSizerBottomRight.SizingDirection = FW.Forms.Controls.Metro.WindowSizer.SizingDirectionFlag.BottomRight
    Me.WindowSizerBottomRight.TabIndex = 1
    '
    'WindowSizerLeft
    '
    Me.WindowSizerLeft.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.WindowSizerLeft.BackColor = System.Drawing.Color.Transparent
    Me.WindowSizerLeft.ContextMenuStrip = Me.ctxSizer
    Me.WindowSizerLeft.Cursor = System.Windows.Forms.Cursors.SizeWE
    Me.WindowSizerLeft.Location = New System.Drawing.Point(0, 59)
    Me.WindowSizerLeft.Name = "WindowSizerLeft"
    Me.WindowSizerLeft.Size = New System.Drawing.Size(9, 476)
    Me.WindowSizerLeft.SizingDirection = FW.Forms.Controls.Metro.WindowSizer.SizingDirectionFlag.Left
    Me.WindowSizerLeft.TabIndex = 9
    '
    'WindowSizerRight
    '
    Me.WindowSizerRight.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.WindowSizerRight.BackColor = System.Drawing.Color.Transparent
    Me.WindowSizerRight.ContextMenuStrip = Me.ctxSizer
    Me.WindowSizerRight.Cursor = System.Windows.Forms.Cursors.SizeWE
    Me.WindowSizerRight.Location = New System.Drawing.Point(675, 30)
    Me.WindowSizerRight.Name = "WindowSizerRight"
    Me.WindowSizerRight.Size = New System.Drawing.Size(9, 504)
    Me.WindowSizerRight.SizingDirection = FW.Forms.Controls.Metro.WindowSizer.SizingDirectionFlag.Right
    Me.WindowSizerRight.TabIndex = 8
    '
    'WindowSizerBottom
    '
    Me.WindowSizerBottom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.WindowSizerBottom.BackColor = System.Drawing.Color.Transparent
    Me.WindowSizerBottom.ContextMenuStrip = Me.ctxSizer
    Me.WindowSizerBottom.Cursor = System.Windows.Forms.Cursors.SizeNS
    Me.WindowSizerBottom.Location = New System.Drawing.Point(20, 541)
    Me.WindowSizerBottom.Name = "WindowSizerBottom"
    Me.WindowSizerBottom.Size = New System.Drawing.Size(645, 10)
    Me.WindowSizerBottom.SizingDirection = FW.Forms.Controls.Metro.WindowSizer.SizingDirectionFlag.Bottom
    Me.WindowSizerBottom.TabIndex = 7
    '
    'WindowButtons
    '
    Me.WindowButtons.BackColor = System.Drawing.Color.Transparent
    Me.WindowButtons.ContextMenuStrip = Me.ctxForm
    Me.WindowButtons.ForeColor = System.Drawing.SystemColors.ControlDarkDark
    Me.WindowButtons.ForeTheme = FW.Themes.AccentedColor.Accent
    Me.WindowButtons.Location = New System.Drawing.Point(573, 1)
    Me.WindowButtons.Name = "WindowButtons"
    Me.WindowButtons.Size = New System.Drawing.Size(96, 23)
    Me.WindowButtons.TabIndex = 2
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
    'MetroForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.ClientSize = New System.Drawing.Size(685, 553)
    Me.Controls.Add(Me.busyAccentBlock)
    Me.Controls.Add(Me.labCaptionDescription)
    Me.Controls.Add(Me.labFormCaption)
    Me.Controls.Add(Me.WindowSizerBottomLeft)
    Me.Controls.Add(Me.WindowSizerBottomRight)
    Me.Controls.Add(Me.WindowSizerLeft)
    Me.Controls.Add(Me.WindowSizerRight)
    Me.Controls.Add(Me.WindowSizerBottom)
    Me.Controls.Add(Me.WindowButtons)
    Me.DoubleBuffered = True
    Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
    Me.MinimumSize = New System.Drawing.Size(0, 28)
    Me.Name = "MetroForm"
    Me.ctxForm.ResumeLayout(False)
    Me.ctxSizer.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ctxForm As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents ctxForm_Restore As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_Minimize As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_Maximize As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_Separator2 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ctxForm_Close As System.Windows.Forms.ToolStripMenuItem
  Private WithEvents labFormCaption As System.Windows.Forms.Label
  Private WithEvents WindowSizerBottomLeft As FW.Forms.Controls.Metro.WindowSizer
  Private WithEvents busyAccentBlock As FW.Forms.Controls.Metro.MetroBusy
  Friend WithEvents ctxForm_Separator1 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ctxForm_Transparency As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_AlwaysOnTop As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_SnapToDisplayEdge As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_Transparency_100 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_Transparency_75 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_Transparency_50 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_Transparency_25 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxForm_Transparency_5 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxSizer As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents ctxSizer_SizeToTop As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxSizer_SizeToRight As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxSizer_SizeToBottom As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents ctxSizer_SizeToLeft As System.Windows.Forms.ToolStripMenuItem
  Private WithEvents labCaptionDescription As System.Windows.Forms.Label
  Public WithEvents WindowSizerBottom As FW.Forms.Controls.Metro.WindowSizer
  Public WithEvents WindowSizerBottomRight As FW.Forms.Controls.Metro.WindowSizer
  Public WithEvents WindowSizerRight As FW.Forms.Controls.Metro.WindowSizer
  Public WithEvents WindowSizerLeft As FW.Forms.Controls.Metro.WindowSizer
  Public WithEvents WindowButtons As FW.Forms.Controls.Metro.WindowButtons
  Friend WithEvents tmrStartupRefreshUi As System.Windows.Forms.Timer
  Friend WithEvents tmrWatermarkStartup As System.Windows.Forms.Timer
  Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
  Friend WithEvents ctxForm_Separator3 As System.Windows.Forms.ToolStripSeparator
  Friend WithEvents ctxForm_ResetMetrics As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
