Namespace Forms.Extras
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class InterfaceEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.sepMenuButtons = New FW.Forms.Controls.Separator()
        Me.labMenuButtons_Border = New FW.Forms.Controls.SimpleLabel()
        Me.labMenuButtons_Checked_Highlight_Border = New FW.Forms.Controls.SimpleLabel()
        Me.labMenuButtons_Normal_Start = New FW.Forms.Controls.SimpleLabel()
        Me.labMenuButtons_Normal_End = New FW.Forms.Controls.SimpleLabel()
        Me.labMenuButtons_Highlight_End = New FW.Forms.Controls.SimpleLabel()
        Me.labMenuButtons_Highlight_Start = New FW.Forms.Controls.SimpleLabel()
        Me.labMenuButtons_Checked_End = New FW.Forms.Controls.SimpleLabel()
        Me.labMenuButtons_Checked_Start = New FW.Forms.Controls.SimpleLabel()
        Me.labMenuButtons_Checked_Lowlight_Border = New FW.Forms.Controls.SimpleLabel()
        Me.labWindowBanners_End = New FW.Forms.Controls.SimpleLabel()
        Me.labWindowBanners_Middle = New FW.Forms.Controls.SimpleLabel()
        Me.labWindowBanners_Start = New FW.Forms.Controls.SimpleLabel()
        Me.sepWindowBanners = New FW.Forms.Controls.Separator()
        Me.labWindow_Background_End = New FW.Forms.Controls.SimpleLabel()
        Me.labWindow_Background_Start = New FW.Forms.Controls.SimpleLabel()
        Me.labWindow_Main_Background_Base = New FW.Forms.Controls.SimpleLabel()
        Me.sepWindow = New FW.Forms.Controls.Separator()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.tbrMain = New System.Windows.Forms.ToolStrip()
        Me.tbrMain_Load = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.tbrMain_Save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrMain_Reset = New System.Windows.Forms.ToolStripButton()
        Me.graHeaderShadow = New FW.Forms.Controls.SimpleGradientPanel()
        Me.SimpleGradientPanel2 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.numWindowBanners_GradientAngle = New System.Windows.Forms.NumericUpDown()
        Me.cboWindowBanners_GradientDirection = New FW.Forms.Controls.ComboBoxEx()
        Me.labWindow_Other_Background_Base = New FW.Forms.Controls.SimpleLabel()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.SimpleGradientPanel1.SuspendLayout()
        Me.tbrMain.SuspendLayout()
        Me.SimpleGradientPanel2.SuspendLayout()
        CType(Me.numWindowBanners_GradientAngle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'sepMenuButtons
        '
        Me.sepMenuButtons.BackColor = System.Drawing.Color.Transparent
        Me.sepMenuButtons.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepMenuButtons.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepMenuButtons.Location = New System.Drawing.Point(10, 15)
        Me.sepMenuButtons.Name = "sepMenuButtons"
        Me.sepMenuButtons.Size = New System.Drawing.Size(518, 14)
        Me.sepMenuButtons.TabIndex = 22
        Me.sepMenuButtons.Text = "Menu Buttons"
        '
        'labMenuButtons_Border
        '
        Me.labMenuButtons_Border.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Border.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Border.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Border.Location = New System.Drawing.Point(41, 91)
        Me.labMenuButtons_Border.Name = "labMenuButtons_Border"
        Me.labMenuButtons_Border.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Border.SwatchPicker = True
        Me.labMenuButtons_Border.TabIndex = 2
        Me.labMenuButtons_Border.Text = "Highlight Border"
        Me.labMenuButtons_Border.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMenuButtons_Checked_Highlight_Border
        '
        Me.labMenuButtons_Checked_Highlight_Border.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Checked_Highlight_Border.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Checked_Highlight_Border.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Checked_Highlight_Border.Location = New System.Drawing.Point(194, 91)
        Me.labMenuButtons_Checked_Highlight_Border.Name = "labMenuButtons_Checked_Highlight_Border"
        Me.labMenuButtons_Checked_Highlight_Border.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Checked_Highlight_Border.SwatchPicker = True
        Me.labMenuButtons_Checked_Highlight_Border.TabIndex = 5
        Me.labMenuButtons_Checked_Highlight_Border.Text = "Checked Highlight Border"
        Me.labMenuButtons_Checked_Highlight_Border.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMenuButtons_Normal_Start
        '
        Me.labMenuButtons_Normal_Start.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Normal_Start.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Normal_Start.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Normal_Start.Location = New System.Drawing.Point(41, 37)
        Me.labMenuButtons_Normal_Start.Name = "labMenuButtons_Normal_Start"
        Me.labMenuButtons_Normal_Start.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Normal_Start.SwatchPicker = True
        Me.labMenuButtons_Normal_Start.TabIndex = 0
        Me.labMenuButtons_Normal_Start.Text = "Normal, Start"
        Me.labMenuButtons_Normal_Start.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMenuButtons_Normal_End
        '
        Me.labMenuButtons_Normal_End.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Normal_End.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Normal_End.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Normal_End.Location = New System.Drawing.Point(41, 64)
        Me.labMenuButtons_Normal_End.Name = "labMenuButtons_Normal_End"
        Me.labMenuButtons_Normal_End.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Normal_End.SwatchPicker = True
        Me.labMenuButtons_Normal_End.TabIndex = 1
        Me.labMenuButtons_Normal_End.Text = "Normal, End"
        Me.labMenuButtons_Normal_End.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMenuButtons_Highlight_End
        '
        Me.labMenuButtons_Highlight_End.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Highlight_End.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Highlight_End.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Highlight_End.Location = New System.Drawing.Point(194, 64)
        Me.labMenuButtons_Highlight_End.Name = "labMenuButtons_Highlight_End"
        Me.labMenuButtons_Highlight_End.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Highlight_End.SwatchPicker = True
        Me.labMenuButtons_Highlight_End.TabIndex = 4
        Me.labMenuButtons_Highlight_End.Text = "Highlight, End"
        Me.labMenuButtons_Highlight_End.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMenuButtons_Highlight_Start
        '
        Me.labMenuButtons_Highlight_Start.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Highlight_Start.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Highlight_Start.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Highlight_Start.Location = New System.Drawing.Point(194, 37)
        Me.labMenuButtons_Highlight_Start.Name = "labMenuButtons_Highlight_Start"
        Me.labMenuButtons_Highlight_Start.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Highlight_Start.SwatchPicker = True
        Me.labMenuButtons_Highlight_Start.TabIndex = 3
        Me.labMenuButtons_Highlight_Start.Text = "Highlight, Start"
        Me.labMenuButtons_Highlight_Start.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMenuButtons_Checked_End
        '
        Me.labMenuButtons_Checked_End.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Checked_End.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Checked_End.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Checked_End.Location = New System.Drawing.Point(346, 64)
        Me.labMenuButtons_Checked_End.Name = "labMenuButtons_Checked_End"
        Me.labMenuButtons_Checked_End.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Checked_End.SwatchPicker = True
        Me.labMenuButtons_Checked_End.TabIndex = 7
        Me.labMenuButtons_Checked_End.Text = "Checked, End"
        Me.labMenuButtons_Checked_End.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMenuButtons_Checked_Start
        '
        Me.labMenuButtons_Checked_Start.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Checked_Start.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Checked_Start.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Checked_Start.Location = New System.Drawing.Point(346, 37)
        Me.labMenuButtons_Checked_Start.Name = "labMenuButtons_Checked_Start"
        Me.labMenuButtons_Checked_Start.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Checked_Start.SwatchPicker = True
        Me.labMenuButtons_Checked_Start.TabIndex = 6
        Me.labMenuButtons_Checked_Start.Text = "Checked, Start"
        Me.labMenuButtons_Checked_Start.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labMenuButtons_Checked_Lowlight_Border
        '
        Me.labMenuButtons_Checked_Lowlight_Border.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labMenuButtons_Checked_Lowlight_Border.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labMenuButtons_Checked_Lowlight_Border.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labMenuButtons_Checked_Lowlight_Border.Location = New System.Drawing.Point(346, 91)
        Me.labMenuButtons_Checked_Lowlight_Border.Name = "labMenuButtons_Checked_Lowlight_Border"
        Me.labMenuButtons_Checked_Lowlight_Border.Size = New System.Drawing.Size(149, 24)
        Me.labMenuButtons_Checked_Lowlight_Border.SwatchPicker = True
        Me.labMenuButtons_Checked_Lowlight_Border.TabIndex = 8
        Me.labMenuButtons_Checked_Lowlight_Border.Text = "Checked Lowlight Border"
        Me.labMenuButtons_Checked_Lowlight_Border.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labWindowBanners_End
        '
        Me.labWindowBanners_End.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labWindowBanners_End.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labWindowBanners_End.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWindowBanners_End.Location = New System.Drawing.Point(346, 248)
        Me.labWindowBanners_End.Name = "labWindowBanners_End"
        Me.labWindowBanners_End.Size = New System.Drawing.Size(149, 24)
        Me.labWindowBanners_End.SwatchPicker = True
        Me.labWindowBanners_End.TabIndex = 15
        Me.labWindowBanners_End.Text = "End"
        Me.labWindowBanners_End.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labWindowBanners_Middle
        '
        Me.labWindowBanners_Middle.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labWindowBanners_Middle.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labWindowBanners_Middle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWindowBanners_Middle.Location = New System.Drawing.Point(194, 248)
        Me.labWindowBanners_Middle.Name = "labWindowBanners_Middle"
        Me.labWindowBanners_Middle.Size = New System.Drawing.Size(149, 24)
        Me.labWindowBanners_Middle.SwatchPicker = True
        Me.labWindowBanners_Middle.TabIndex = 14
        Me.labWindowBanners_Middle.Text = "Middle"
        Me.labWindowBanners_Middle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labWindowBanners_Start
        '
        Me.labWindowBanners_Start.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labWindowBanners_Start.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labWindowBanners_Start.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWindowBanners_Start.Location = New System.Drawing.Point(41, 248)
        Me.labWindowBanners_Start.Name = "labWindowBanners_Start"
        Me.labWindowBanners_Start.Size = New System.Drawing.Size(149, 24)
        Me.labWindowBanners_Start.SwatchPicker = True
        Me.labWindowBanners_Start.TabIndex = 13
        Me.labWindowBanners_Start.Text = "Start"
        Me.labWindowBanners_Start.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sepWindowBanners
        '
        Me.sepWindowBanners.BackColor = System.Drawing.Color.Transparent
        Me.sepWindowBanners.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepWindowBanners.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepWindowBanners.Location = New System.Drawing.Point(10, 226)
        Me.sepWindowBanners.Name = "sepWindowBanners"
        Me.sepWindowBanners.Size = New System.Drawing.Size(518, 14)
        Me.sepWindowBanners.TabIndex = 32
        Me.sepWindowBanners.Text = "Window Banners"
        '
        'labWindow_Background_End
        '
        Me.labWindow_Background_End.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labWindow_Background_End.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labWindow_Background_End.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWindow_Background_End.Location = New System.Drawing.Point(346, 157)
        Me.labWindow_Background_End.Name = "labWindow_Background_End"
        Me.labWindow_Background_End.Size = New System.Drawing.Size(149, 24)
        Me.labWindow_Background_End.SwatchPicker = True
        Me.labWindow_Background_End.TabIndex = 12
        Me.labWindow_Background_End.Text = "Background, End"
        Me.labWindow_Background_End.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labWindow_Background_Start
        '
        Me.labWindow_Background_Start.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labWindow_Background_Start.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labWindow_Background_Start.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWindow_Background_Start.Location = New System.Drawing.Point(194, 157)
        Me.labWindow_Background_Start.Name = "labWindow_Background_Start"
        Me.labWindow_Background_Start.Size = New System.Drawing.Size(149, 24)
        Me.labWindow_Background_Start.SwatchPicker = True
        Me.labWindow_Background_Start.TabIndex = 11
        Me.labWindow_Background_Start.Text = "Background, Start"
        Me.labWindow_Background_Start.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'labWindow_Main_Background_Base
        '
        Me.labWindow_Main_Background_Base.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labWindow_Main_Background_Base.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labWindow_Main_Background_Base.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWindow_Main_Background_Base.Location = New System.Drawing.Point(41, 157)
        Me.labWindow_Main_Background_Base.Name = "labWindow_Main_Background_Base"
        Me.labWindow_Main_Background_Base.Size = New System.Drawing.Size(149, 24)
        Me.labWindow_Main_Background_Base.SwatchPicker = True
        Me.labWindow_Main_Background_Base.TabIndex = 9
        Me.labWindow_Main_Background_Base.Text = "Main Background, Base"
        Me.labWindow_Main_Background_Base.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sepWindow
        '
        Me.sepWindow.BackColor = System.Drawing.Color.Transparent
        Me.sepWindow.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.sepWindow.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sepWindow.Location = New System.Drawing.Point(10, 135)
        Me.sepWindow.Name = "sepWindow"
        Me.sepWindow.Size = New System.Drawing.Size(518, 14)
        Me.sepWindow.TabIndex = 36
        Me.sepWindow.Text = "Window"
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Controls.Add(Me.tbrMain)
        Me.SimpleGradientPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.SimpleGradientPanel1.EndColor = System.Drawing.Color.White
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(0, 0)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(540, 27)
        Me.SimpleGradientPanel1.StartColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.TabIndex = 40
        '
        'tbrMain
        '
        Me.tbrMain.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbrMain.AutoSize = False
        Me.tbrMain.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMain_Load, Me.ToolStripLabel1, Me.tbrMain_Save, Me.ToolStripSeparator1, Me.tbrMain_Reset})
        Me.tbrMain.Location = New System.Drawing.Point(3, 1)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(536, 25)
        Me.tbrMain.Stretch = True
        Me.tbrMain.TabIndex = 0
        Me.tbrMain.Text = "ToolStrip1"
        '
        'tbrMain_Load
        '
        Me.tbrMain_Load.Image = My.Resources.Resources.folder_out1
        Me.tbrMain_Load.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Load.Name = "tbrMain_Load"
        Me.tbrMain_Load.Size = New System.Drawing.Size(53, 22)
        Me.tbrMain_Load.Text = "Load"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.ForeColor = System.Drawing.SystemColors.MenuHighlight
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(208, 22)
        Me.ToolStripLabel1.Text = "Incomplete, and mainly for the author"
        '
        'tbrMain_Save
        '
        Me.tbrMain_Save.Image = My.Resources.Resources.folder_into1
        Me.tbrMain_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Save.Name = "tbrMain_Save"
        Me.tbrMain_Save.Size = New System.Drawing.Size(51, 22)
        Me.tbrMain_Save.Text = "Save"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbrMain_Reset
        '
        Me.tbrMain_Reset.Image = My.Resources.Resources.refresh
        Me.tbrMain_Reset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrMain_Reset.Name = "tbrMain_Reset"
        Me.tbrMain_Reset.Size = New System.Drawing.Size(55, 22)
        Me.tbrMain_Reset.Text = "Reset"
        Me.tbrMain_Reset.ToolTipText = "Reset all colours back to their original values"
        '
        'graHeaderShadow
        '
        Me.graHeaderShadow.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.graHeaderShadow.Dock = System.Windows.Forms.DockStyle.Top
        Me.graHeaderShadow.EndColor = System.Drawing.SystemColors.Control
        Me.graHeaderShadow.Location = New System.Drawing.Point(0, 27)
        Me.graHeaderShadow.Name = "graHeaderShadow"
        Me.graHeaderShadow.Size = New System.Drawing.Size(540, 5)
        Me.graHeaderShadow.StartColor = System.Drawing.Color.Silver
        Me.graHeaderShadow.TabIndex = 41
        '
        'SimpleGradientPanel2
        '
        Me.SimpleGradientPanel2.Controls.Add(Me.numWindowBanners_GradientAngle)
        Me.SimpleGradientPanel2.Controls.Add(Me.cboWindowBanners_GradientDirection)
        Me.SimpleGradientPanel2.Controls.Add(Me.labWindow_Other_Background_Base)
        Me.SimpleGradientPanel2.Controls.Add(Me.sepMenuButtons)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Border)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Checked_Highlight_Border)
        Me.SimpleGradientPanel2.Controls.Add(Me.labWindow_Background_End)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Normal_Start)
        Me.SimpleGradientPanel2.Controls.Add(Me.labWindow_Background_Start)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Normal_End)
        Me.SimpleGradientPanel2.Controls.Add(Me.labWindow_Main_Background_Base)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Highlight_Start)
        Me.SimpleGradientPanel2.Controls.Add(Me.sepWindow)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Highlight_End)
        Me.SimpleGradientPanel2.Controls.Add(Me.labWindowBanners_End)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Checked_Start)
        Me.SimpleGradientPanel2.Controls.Add(Me.labWindowBanners_Middle)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Checked_End)
        Me.SimpleGradientPanel2.Controls.Add(Me.labWindowBanners_Start)
        Me.SimpleGradientPanel2.Controls.Add(Me.labMenuButtons_Checked_Lowlight_Border)
        Me.SimpleGradientPanel2.Controls.Add(Me.sepWindowBanners)
        Me.SimpleGradientPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SimpleGradientPanel2.EndColor = System.Drawing.Color.White
        Me.SimpleGradientPanel2.Location = New System.Drawing.Point(0, 27)
        Me.SimpleGradientPanel2.Name = "SimpleGradientPanel2"
        Me.SimpleGradientPanel2.Size = New System.Drawing.Size(540, 312)
        Me.SimpleGradientPanel2.StartColor = System.Drawing.SystemColors.ControlLight
        Me.SimpleGradientPanel2.TabIndex = 42
        '
        'numWindowBanners_GradientAngle
        '
        Me.numWindowBanners_GradientAngle.Location = New System.Drawing.Point(346, 275)
        Me.numWindowBanners_GradientAngle.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.numWindowBanners_GradientAngle.Name = "numWindowBanners_GradientAngle"
        Me.numWindowBanners_GradientAngle.Size = New System.Drawing.Size(149, 22)
        Me.numWindowBanners_GradientAngle.TabIndex = 16
        Me.numWindowBanners_GradientAngle.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboWindowBanners_GradientDirection
        '
        Me.cboWindowBanners_GradientDirection.BackColor = System.Drawing.Color.White
        Me.cboWindowBanners_GradientDirection.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboWindowBanners_GradientDirection.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboWindowBanners_GradientDirection.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboWindowBanners_GradientDirection.DropDownHeight = 200
        Me.cboWindowBanners_GradientDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWindowBanners_GradientDirection.FormattingEnabled = True
        Me.cboWindowBanners_GradientDirection.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboWindowBanners_GradientDirection.IntegralHeight = False
        Me.cboWindowBanners_GradientDirection.Location = New System.Drawing.Point(346, 275)
        Me.cboWindowBanners_GradientDirection.Name = "cboWindowBanners_GradientDirection"
        Me.cboWindowBanners_GradientDirection.Size = New System.Drawing.Size(149, 23)
        Me.cboWindowBanners_GradientDirection.TabIndex = 41
        Me.cboWindowBanners_GradientDirection.Visible = False
        '
        'labWindow_Other_Background_Base
        '
        Me.labWindow_Other_Background_Base.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.labWindow_Other_Background_Base.Cursor = System.Windows.Forms.Cursors.Hand
        Me.labWindow_Other_Background_Base.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labWindow_Other_Background_Base.Location = New System.Drawing.Point(41, 185)
        Me.labWindow_Other_Background_Base.Name = "labWindow_Other_Background_Base"
        Me.labWindow_Other_Background_Base.Size = New System.Drawing.Size(149, 24)
        Me.labWindow_Other_Background_Base.SwatchPicker = True
        Me.labWindow_Other_Background_Base.TabIndex = 10
        Me.labWindow_Other_Background_Base.Text = "Others Background, Base"
        Me.labWindow_Other_Background_Base.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'InterfaceEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(540, 339)
        Me.Controls.Add(Me.graHeaderShadow)
        Me.Controls.Add(Me.SimpleGradientPanel2)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "InterfaceEditor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Interface Editor"
        Me.SimpleGradientPanel1.ResumeLayout(False)
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        Me.SimpleGradientPanel2.ResumeLayout(False)
        CType(Me.numWindowBanners_GradientAngle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents sepMenuButtons As FW.Forms.Controls.Separator
    Friend WithEvents labMenuButtons_Border As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labMenuButtons_Checked_Highlight_Border As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labMenuButtons_Normal_Start As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labMenuButtons_Normal_End As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labMenuButtons_Highlight_End As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labMenuButtons_Highlight_Start As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labMenuButtons_Checked_End As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labMenuButtons_Checked_Start As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labMenuButtons_Checked_Lowlight_Border As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labWindowBanners_End As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labWindowBanners_Middle As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labWindowBanners_Start As FW.Forms.Controls.SimpleLabel
    Friend WithEvents sepWindowBanners As FW.Forms.Controls.Separator
    Friend WithEvents labWindow_Background_End As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labWindow_Background_Start As FW.Forms.Controls.SimpleLabel
    Friend WithEvents labWindow_Main_Background_Base As FW.Forms.Controls.SimpleLabel
    Friend WithEvents sepWindow As FW.Forms.Controls.Separator
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graHeaderShadow As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents SimpleGradientPanel2 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents tbrMain As ToolStrip
    Friend WithEvents tbrMain_Load As ToolStripButton
    Friend WithEvents ToolStripLabel1 As ToolStripLabel
    Friend WithEvents tbrMain_Save As ToolStripButton
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents tbrMain_Reset As ToolStripButton
    Friend WithEvents dlgOpen As OpenFileDialog
    Friend WithEvents dlgSave As SaveFileDialog
    Friend WithEvents labWindow_Other_Background_Base As FW.Forms.Controls.SimpleLabel
    Friend WithEvents cboWindowBanners_GradientDirection As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents numWindowBanners_GradientAngle As NumericUpDown
End Class
End Namespace
