Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.Xml.Serialization.XmlTypeAttribute("FS.Forms.DateTimeEditor")> _
Partial Class DateTimeEditor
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
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.lnkCopyToClipboard = New System.Windows.Forms.LinkLabel()
        Me.labExample = New System.Windows.Forms.Label()
        Me.txtFormat = New System.Windows.Forms.TextBox()
        Me.sepResults = New FW.Forms.Controls.Separator()
        Me.ctxFormat = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxFormat_ExampleDateTime = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PresetsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YyyyMMddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxFormat_Second = New System.Windows.Forms.ToolStripMenuItem()
        Me.SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MinuteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MmToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HourToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HhToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HHToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DayToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DdToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DdddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonthToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MMToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MMMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MMMMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YyyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YyyyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YyyyyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.OtherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TtToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.GToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxFormat_EscapeCharacter = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdFormat = New System.Windows.Forms.Button()
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FfffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FffffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FfffffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FffffffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.graFooter.SuspendLayout()
        Me.ctxFormat.SuspendLayout()
        Me.SuspendLayout()
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SimpleGradientPanel1.EndColor = System.Drawing.Color.Transparent
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(0, 45)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(445, 5)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.Color.Silver
        Me.SimpleGradientPanel1.TabIndex = 11
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Cancel"
        Me.graFooter.Button2Text = "&Use"
        Me.graFooter.Controls.Add(Me.lnkCopyToClipboard)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 216)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(445, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 2
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lnkCopyToClipboard
        '
        Me.lnkCopyToClipboard.BackColor = System.Drawing.Color.Transparent
        Me.lnkCopyToClipboard.Enabled = False
        Me.lnkCopyToClipboard.Image = My.Resources.Resources.clipboard
        Me.lnkCopyToClipboard.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkCopyToClipboard.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkCopyToClipboard.Location = New System.Drawing.Point(9, 10)
        Me.lnkCopyToClipboard.Name = "lnkCopyToClipboard"
        Me.lnkCopyToClipboard.Size = New System.Drawing.Size(168, 19)
        Me.lnkCopyToClipboard.TabIndex = 0
        Me.lnkCopyToClipboard.TabStop = True
        Me.lnkCopyToClipboard.Text = "Copy &Format to Clipboard"
        Me.lnkCopyToClipboard.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labExample
        '
        Me.labExample.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labExample.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labExample.Location = New System.Drawing.Point(0, 177)
        Me.labExample.Name = "labExample"
        Me.labExample.Size = New System.Drawing.Size(445, 22)
        Me.labExample.TabIndex = 13
        Me.labExample.Text = "..."
        Me.labExample.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtFormat
        '
        Me.txtFormat.Location = New System.Drawing.Point(14, 73)
        Me.txtFormat.Name = "txtFormat"
        Me.txtFormat.Size = New System.Drawing.Size(384, 22)
        Me.txtFormat.TabIndex = 0
        '
        'sepResults
        '
        Me.sepResults.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sepResults.BackColor = System.Drawing.Color.Transparent
        Me.sepResults.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepResults.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepResults.Location = New System.Drawing.Point(11, 155)
        Me.sepResults.Name = "sepResults"
        Me.sepResults.Size = New System.Drawing.Size(421, 14)
        Me.sepResults.TabIndex = 17
        Me.sepResults.Text = "Result"
        '
        'ctxFormat
        '
        Me.ctxFormat.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxFormat_ExampleDateTime, Me.ToolStripSeparator2, Me.PresetsToolStripMenuItem, Me.ToolStripSeparator4, Me.ctxFormat_Second, Me.MinuteToolStripMenuItem, Me.HourToolStripMenuItem, Me.ToolStripSeparator1, Me.DayToolStripMenuItem, Me.MonthToolStripMenuItem, Me.YearToolStripMenuItem, Me.ToolStripSeparator3, Me.OtherToolStripMenuItem, Me.ToolStripSeparator5, Me.ctxFormat_EscapeCharacter})
        Me.ctxFormat.Name = "ctxFormat"
        Me.ctxFormat.Size = New System.Drawing.Size(177, 254)
        '
        'ctxFormat_ExampleDateTime
        '
        Me.ctxFormat_ExampleDateTime.Enabled = False
        Me.ctxFormat_ExampleDateTime.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ctxFormat_ExampleDateTime.Name = "ctxFormat_ExampleDateTime"
        Me.ctxFormat_ExampleDateTime.Size = New System.Drawing.Size(176, 22)
        Me.ctxFormat_ExampleDateTime.Text = "EG. {datetime}"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(173, 6)
        '
        'PresetsToolStripMenuItem
        '
        Me.PresetsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.YyyyMMddToolStripMenuItem})
        Me.PresetsToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PresetsToolStripMenuItem.Image = My.Resources.Resources.calendarMetro16
        Me.PresetsToolStripMenuItem.Name = "PresetsToolStripMenuItem"
        Me.PresetsToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.PresetsToolStripMenuItem.Text = "&Presets"
        '
        'YyyyMMddToolStripMenuItem
        '
        Me.YyyyMMddToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YyyyMMddToolStripMenuItem.Name = "YyyyMMddToolStripMenuItem"
        Me.YyyyMMddToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.YyyyMMddToolStripMenuItem.Text = "yyyy-MM-dd"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(173, 6)
        '
        'ctxFormat_Second
        '
        Me.ctxFormat_Second.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SToolStripMenuItem, Me.SsToolStripMenuItem, Me.ToolStripSeparator8, Me.FToolStripMenuItem, Me.FfToolStripMenuItem, Me.FffToolStripMenuItem, Me.FfffToolStripMenuItem, Me.FffffToolStripMenuItem, Me.FfffffToolStripMenuItem, Me.FffffffToolStripMenuItem})
        Me.ctxFormat_Second.Name = "ctxFormat_Second"
        Me.ctxFormat_Second.Size = New System.Drawing.Size(176, 22)
        Me.ctxFormat_Second.Text = "Second"
        '
        'SToolStripMenuItem
        '
        Me.SToolStripMenuItem.Name = "SToolStripMenuItem"
        Me.SToolStripMenuItem.ShortcutKeyDisplayString = "eg. 1"
        Me.SToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SToolStripMenuItem.Text = "s"
        '
        'SsToolStripMenuItem
        '
        Me.SsToolStripMenuItem.Name = "SsToolStripMenuItem"
        Me.SsToolStripMenuItem.ShortcutKeyDisplayString = "eg. 11"
        Me.SsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.SsToolStripMenuItem.Text = "ss"
        '
        'MinuteToolStripMenuItem
        '
        Me.MinuteToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MToolStripMenuItem, Me.MmToolStripMenuItem})
        Me.MinuteToolStripMenuItem.Name = "MinuteToolStripMenuItem"
        Me.MinuteToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.MinuteToolStripMenuItem.Text = "Minute"
        '
        'MToolStripMenuItem
        '
        Me.MToolStripMenuItem.Name = "MToolStripMenuItem"
        Me.MToolStripMenuItem.ShortcutKeyDisplayString = "eg. 9"
        Me.MToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.MToolStripMenuItem.Text = "m"
        '
        'MmToolStripMenuItem
        '
        Me.MmToolStripMenuItem.Name = "MmToolStripMenuItem"
        Me.MmToolStripMenuItem.ShortcutKeyDisplayString = "eg. 09"
        Me.MmToolStripMenuItem.Size = New System.Drawing.Size(134, 22)
        Me.MmToolStripMenuItem.Text = "mm"
        '
        'HourToolStripMenuItem
        '
        Me.HourToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HToolStripMenuItem, Me.HhToolStripMenuItem, Me.HToolStripMenuItem1, Me.HHToolStripMenuItem1})
        Me.HourToolStripMenuItem.Name = "HourToolStripMenuItem"
        Me.HourToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.HourToolStripMenuItem.Text = "Hour"
        '
        'HToolStripMenuItem
        '
        Me.HToolStripMenuItem.Name = "HToolStripMenuItem"
        Me.HToolStripMenuItem.ShortcutKeyDisplayString = "eg. 3"
        Me.HToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.HToolStripMenuItem.Text = "h"
        '
        'HhToolStripMenuItem
        '
        Me.HhToolStripMenuItem.Name = "HhToolStripMenuItem"
        Me.HhToolStripMenuItem.ShortcutKeyDisplayString = "eg. 03"
        Me.HhToolStripMenuItem.Size = New System.Drawing.Size(130, 22)
        Me.HhToolStripMenuItem.Text = "hh"
        '
        'HToolStripMenuItem1
        '
        Me.HToolStripMenuItem1.Name = "HToolStripMenuItem1"
        Me.HToolStripMenuItem1.ShortcutKeyDisplayString = "eg. 13"
        Me.HToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.HToolStripMenuItem1.Text = "H"
        '
        'HHToolStripMenuItem1
        '
        Me.HHToolStripMenuItem1.Name = "HHToolStripMenuItem1"
        Me.HHToolStripMenuItem1.ShortcutKeyDisplayString = "eg. 13"
        Me.HHToolStripMenuItem1.Size = New System.Drawing.Size(130, 22)
        Me.HHToolStripMenuItem1.Text = "HH"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(173, 6)
        '
        'DayToolStripMenuItem
        '
        Me.DayToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DToolStripMenuItem, Me.DdToolStripMenuItem, Me.DddToolStripMenuItem, Me.DdddToolStripMenuItem})
        Me.DayToolStripMenuItem.Name = "DayToolStripMenuItem"
        Me.DayToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.DayToolStripMenuItem.Text = "Day"
        '
        'DToolStripMenuItem
        '
        Me.DToolStripMenuItem.Name = "DToolStripMenuItem"
        Me.DToolStripMenuItem.ShortcutKeyDisplayString = "eg. 5"
        Me.DToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DToolStripMenuItem.Text = "d"
        '
        'DdToolStripMenuItem
        '
        Me.DdToolStripMenuItem.Name = "DdToolStripMenuItem"
        Me.DdToolStripMenuItem.ShortcutKeyDisplayString = "eg. 05"
        Me.DdToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DdToolStripMenuItem.Text = "dd"
        '
        'DddToolStripMenuItem
        '
        Me.DddToolStripMenuItem.Name = "DddToolStripMenuItem"
        Me.DddToolStripMenuItem.ShortcutKeyDisplayString = "eg. Sun"
        Me.DddToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DddToolStripMenuItem.Text = "ddd"
        '
        'DdddToolStripMenuItem
        '
        Me.DdddToolStripMenuItem.Name = "DdddToolStripMenuItem"
        Me.DdddToolStripMenuItem.ShortcutKeyDisplayString = "eg. Sunday"
        Me.DdddToolStripMenuItem.Size = New System.Drawing.Size(167, 22)
        Me.DdddToolStripMenuItem.Text = "dddd"
        '
        'MonthToolStripMenuItem
        '
        Me.MonthToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MToolStripMenuItem1, Me.MMToolStripMenuItem1, Me.MMMToolStripMenuItem, Me.MMMMToolStripMenuItem})
        Me.MonthToolStripMenuItem.Name = "MonthToolStripMenuItem"
        Me.MonthToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.MonthToolStripMenuItem.Text = "Month"
        '
        'MToolStripMenuItem1
        '
        Me.MToolStripMenuItem1.Name = "MToolStripMenuItem1"
        Me.MToolStripMenuItem1.ShortcutKeyDisplayString = "eg. 2"
        Me.MToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.MToolStripMenuItem1.Text = "M"
        '
        'MMToolStripMenuItem1
        '
        Me.MMToolStripMenuItem1.Name = "MMToolStripMenuItem1"
        Me.MMToolStripMenuItem1.ShortcutKeyDisplayString = "eg. 02"
        Me.MMToolStripMenuItem1.Size = New System.Drawing.Size(190, 22)
        Me.MMToolStripMenuItem1.Text = "MM"
        '
        'MMMToolStripMenuItem
        '
        Me.MMMToolStripMenuItem.Name = "MMMToolStripMenuItem"
        Me.MMMToolStripMenuItem.ShortcutKeyDisplayString = "eg. Feb"
        Me.MMMToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.MMMToolStripMenuItem.Text = "MMM"
        '
        'MMMMToolStripMenuItem
        '
        Me.MMMMToolStripMenuItem.Name = "MMMMToolStripMenuItem"
        Me.MMMMToolStripMenuItem.ShortcutKeyDisplayString = "eg. February"
        Me.MMMMToolStripMenuItem.Size = New System.Drawing.Size(190, 22)
        Me.MMMMToolStripMenuItem.Text = "MMMM"
        '
        'YearToolStripMenuItem
        '
        Me.YearToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.YToolStripMenuItem, Me.YyToolStripMenuItem, Me.YyyToolStripMenuItem, Me.YyyyToolStripMenuItem, Me.YyyyyToolStripMenuItem})
        Me.YearToolStripMenuItem.Name = "YearToolStripMenuItem"
        Me.YearToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.YearToolStripMenuItem.Text = "Year"
        '
        'YToolStripMenuItem
        '
        Me.YToolStripMenuItem.Name = "YToolStripMenuItem"
        Me.YToolStripMenuItem.ShortcutKeyDisplayString = "eg. 2"
        Me.YToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.YToolStripMenuItem.Text = "y"
        '
        'YyToolStripMenuItem
        '
        Me.YyToolStripMenuItem.Name = "YyToolStripMenuItem"
        Me.YyToolStripMenuItem.ShortcutKeyDisplayString = "eg. 20"
        Me.YyToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.YyToolStripMenuItem.Text = "yy"
        '
        'YyyToolStripMenuItem
        '
        Me.YyyToolStripMenuItem.Name = "YyyToolStripMenuItem"
        Me.YyyToolStripMenuItem.ShortcutKeyDisplayString = "eg. 2020"
        Me.YyyToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.YyyToolStripMenuItem.Text = "yyy"
        '
        'YyyyToolStripMenuItem
        '
        Me.YyyyToolStripMenuItem.Name = "YyyyToolStripMenuItem"
        Me.YyyyToolStripMenuItem.ShortcutKeyDisplayString = "eg. 2020"
        Me.YyyyToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.YyyyToolStripMenuItem.Text = "yyyy"
        '
        'YyyyyToolStripMenuItem
        '
        Me.YyyyyToolStripMenuItem.Name = "YyyyyToolStripMenuItem"
        Me.YyyyyToolStripMenuItem.ShortcutKeyDisplayString = "eg. 02020"
        Me.YyyyyToolStripMenuItem.Size = New System.Drawing.Size(160, 22)
        Me.YyyyyToolStripMenuItem.Text = "yyyyy"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(173, 6)
        '
        'OtherToolStripMenuItem
        '
        Me.OtherToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KToolStripMenuItem, Me.TtToolStripMenuItem, Me.ToolStripSeparator6, Me.ZToolStripMenuItem, Me.ZzToolStripMenuItem, Me.ToolStripSeparator7, Me.GToolStripMenuItem})
        Me.OtherToolStripMenuItem.Name = "OtherToolStripMenuItem"
        Me.OtherToolStripMenuItem.Size = New System.Drawing.Size(176, 22)
        Me.OtherToolStripMenuItem.Text = "&Other"
        '
        'KToolStripMenuItem
        '
        Me.KToolStripMenuItem.Name = "KToolStripMenuItem"
        Me.KToolStripMenuItem.ShortcutKeyDisplayString = "eg. A"
        Me.KToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.KToolStripMenuItem.Text = "t"
        Me.KToolStripMenuItem.ToolTipText = "The first character of the AM/PM designator"
        '
        'TtToolStripMenuItem
        '
        Me.TtToolStripMenuItem.Name = "TtToolStripMenuItem"
        Me.TtToolStripMenuItem.ShortcutKeyDisplayString = "eg. AM"
        Me.TtToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.TtToolStripMenuItem.Text = "tt"
        Me.TtToolStripMenuItem.ToolTipText = "The AM/PM designator"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(133, 6)
        '
        'ZToolStripMenuItem
        '
        Me.ZToolStripMenuItem.Name = "ZToolStripMenuItem"
        Me.ZToolStripMenuItem.ShortcutKeyDisplayString = "eg. -7"
        Me.ZToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ZToolStripMenuItem.Text = "z"
        Me.ZToolStripMenuItem.ToolTipText = "Hours offset from UTC, with no leading zeros"
        '
        'ZzToolStripMenuItem
        '
        Me.ZzToolStripMenuItem.Name = "ZzToolStripMenuItem"
        Me.ZzToolStripMenuItem.ShortcutKeyDisplayString = "eg. -07"
        Me.ZzToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.ZzToolStripMenuItem.Text = "zz"
        Me.ZzToolStripMenuItem.ToolTipText = "Hours offset from UTC, with a leading zero for a single-digit value"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(133, 6)
        '
        'GToolStripMenuItem
        '
        Me.GToolStripMenuItem.Name = "GToolStripMenuItem"
        Me.GToolStripMenuItem.ShortcutKeyDisplayString = "eg. A.D."
        Me.GToolStripMenuItem.Size = New System.Drawing.Size(136, 22)
        Me.GToolStripMenuItem.Text = "gg"
        Me.GToolStripMenuItem.ToolTipText = "The period or era"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(173, 6)
        '
        'ctxFormat_EscapeCharacter
        '
        Me.ctxFormat_EscapeCharacter.Name = "ctxFormat_EscapeCharacter"
        Me.ctxFormat_EscapeCharacter.ShortcutKeyDisplayString = "\"
        Me.ctxFormat_EscapeCharacter.Size = New System.Drawing.Size(176, 22)
        Me.ctxFormat_EscapeCharacter.Text = "Escape Character"
        '
        'cmdFormat
        '
        Me.cmdFormat.Image = My.Resources.Resources.symbol_percent_popup
        Me.cmdFormat.Location = New System.Drawing.Point(400, 71)
        Me.cmdFormat.Name = "cmdFormat"
        Me.cmdFormat.Size = New System.Drawing.Size(33, 26)
        Me.cmdFormat.TabIndex = 1
        Me.cmdFormat.UseVisualStyleBackColor = True
        '
        'graHeader
        '
        Me.graHeader.Body = "Create and test date-time formatting styles." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Please note this is work-in-progre" & _
    "ss."
        Me.graHeader.BodyOffset = New System.Drawing.Point(0, -7)
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.graHeader.EndColor = System.Drawing.Color.White
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.Image = My.Resources.Resources.calendar_preferences
        Me.graHeader.ImageOffset = New System.Drawing.Point(10, 8)
        Me.graHeader.Location = New System.Drawing.Point(0, 0)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graHeader.Name = "graHeader"
        Me.graHeader.Size = New System.Drawing.Size(445, 45)
        Me.graHeader.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graHeader.TabIndex = 10
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(45, -8)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(11, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(421, 44)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "Please note: Using just the d, h, H, m, M, f, y, s, t, and z codes on their own r" & _
    "equire that they be prefixed with a % symbol (eg. %h). Omit the % if using with o" & _
    "ther codes (eg. hh:mm:ss)."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(177, 6)
        '
        'FToolStripMenuItem
        '
        Me.FToolStripMenuItem.Name = "FToolStripMenuItem"
        Me.FToolStripMenuItem.ShortcutKeyDisplayString = "eg. 6"
        Me.FToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FToolStripMenuItem.Text = "f"
        Me.FToolStripMenuItem.ToolTipText = "The tenths of a second in a date and time value"
        '
        'FfToolStripMenuItem
        '
        Me.FfToolStripMenuItem.Name = "FfToolStripMenuItem"
        Me.FfToolStripMenuItem.ShortcutKeyDisplayString = "eg. 61"
        Me.FfToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FfToolStripMenuItem.Text = "ff"
        Me.FfToolStripMenuItem.ToolTipText = "The hundredths of a second in a date and time value"
        '
        'FffToolStripMenuItem
        '
        Me.FffToolStripMenuItem.Name = "FffToolStripMenuItem"
        Me.FffToolStripMenuItem.ShortcutKeyDisplayString = "eg. 617"
        Me.FffToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FffToolStripMenuItem.Text = "fff"
        Me.FffToolStripMenuItem.ToolTipText = "The milliseconds in a date and time value"
        '
        'FfffToolStripMenuItem
        '
        Me.FfffToolStripMenuItem.Name = "FfffToolStripMenuItem"
        Me.FfffToolStripMenuItem.ShortcutKeyDisplayString = "eg. 6175"
        Me.FfffToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FfffToolStripMenuItem.Text = "ffff"
        Me.FfffToolStripMenuItem.ToolTipText = "The ten thousandths of a second in a date and time value"
        '
        'FffffToolStripMenuItem
        '
        Me.FffffToolStripMenuItem.Name = "FffffToolStripMenuItem"
        Me.FffffToolStripMenuItem.ShortcutKeyDisplayString = "eg. 61754"
        Me.FffffToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FffffToolStripMenuItem.Text = "fffff"
        Me.FffffToolStripMenuItem.ToolTipText = "The hundred thousandths of a second in a date and time value"
        '
        'FfffffToolStripMenuItem
        '
        Me.FfffffToolStripMenuItem.Name = "FfffffToolStripMenuItem"
        Me.FfffffToolStripMenuItem.ShortcutKeyDisplayString = "eg. 617542"
        Me.FfffffToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FfffffToolStripMenuItem.Text = "ffffff"
        Me.FfffffToolStripMenuItem.ToolTipText = "The millionths of a second in a date and time value"
        '
        'FffffffToolStripMenuItem
        '
        Me.FffffffToolStripMenuItem.Name = "FffffffToolStripMenuItem"
        Me.FffffffToolStripMenuItem.ShortcutKeyDisplayString = "eg. 6175425"
        Me.FffffffToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.FffffffToolStripMenuItem.Text = "fffffff"
        Me.FffffffToolStripMenuItem.ToolTipText = "The ten millionths of a second in a date and time value"
        '
        'DateTimeEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(445, 253)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdFormat)
        Me.Controls.Add(Me.sepResults)
        Me.Controls.Add(Me.txtFormat)
        Me.Controls.Add(Me.labExample)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.graHeader)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DateTimeEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Date-Time Editor"
        Me.graFooter.ResumeLayout(False)
        Me.ctxFormat.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents lnkCopyToClipboard As System.Windows.Forms.LinkLabel
    Friend WithEvents labExample As System.Windows.Forms.Label
    Friend WithEvents txtFormat As System.Windows.Forms.TextBox
    Friend WithEvents sepResults As FW.Forms.Controls.Separator
    Friend WithEvents cmdFormat As System.Windows.Forms.Button
    Friend WithEvents ctxFormat As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ctxFormat_Second As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MinuteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HourToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DayToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonthToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HhToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HHToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DdddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MMToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MMMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MMMMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyyyyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ctxFormat_ExampleDateTime As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ctxFormat_EscapeCharacter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PresetsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YyyyMMddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OtherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TtToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ZToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZzToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FfffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FffffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FfffffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FffffffToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
