Namespace AppFramework.Theming
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ThemeEditor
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
        Me.tbrMain = New System.Windows.Forms.ToolStrip()
        Me.tbrMain_New = New System.Windows.Forms.ToolStripButton()
        Me.tbrMain_Open = New System.Windows.Forms.ToolStripButton()
        Me.tbrMain_Save = New System.Windows.Forms.ToolStripButton()
        Me.tbrMain_Separator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrMain_AddControl = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbrMain_RemoveControl = New System.Windows.Forms.ToolStripButton()
        Me.tbrMain_Separator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrMain_Apply = New System.Windows.Forms.ToolStripButton()
        Me.stsMain = New System.Windows.Forms.StatusStrip()
        Me.stsMain_Status = New System.Windows.Forms.ToolStripStatusLabel()
        Me.splitMain = New System.Windows.Forms.SplitContainer()
        Me.lstThemes = New System.Windows.Forms.ListBox()
        Me.labThemes = New System.Windows.Forms.Label()
        Me.lstControls = New System.Windows.Forms.ListBox()
        Me.labControls = New System.Windows.Forms.Label()
        Me.splitEditor = New System.Windows.Forms.SplitContainer()
        Me.pgProperties = New System.Windows.Forms.PropertyGrid()
        Me.panelPreview = New System.Windows.Forms.Panel()
        Me.labPreview = New System.Windows.Forms.Label()
        Me.tbrMain.SuspendLayout()
        Me.stsMain.SuspendLayout()
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitMain.Panel1.SuspendLayout()
        Me.splitMain.Panel2.SuspendLayout()
        Me.splitMain.SuspendLayout()
        CType(Me.splitEditor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitEditor.Panel1.SuspendLayout()
        Me.splitEditor.Panel2.SuspendLayout()
        Me.splitEditor.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbrMain
        '
        Me.tbrMain.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrMain_New, Me.tbrMain_Open, Me.tbrMain_Save, Me.tbrMain_Separator1, Me.tbrMain_AddControl, Me.tbrMain_RemoveControl, Me.tbrMain_Separator2, Me.tbrMain_Apply})
        Me.tbrMain.Location = New System.Drawing.Point(0, 0)
        Me.tbrMain.Name = "tbrMain"
        Me.tbrMain.Size = New System.Drawing.Size(884, 25)
        Me.tbrMain.TabIndex = 0
        '
        'tbrMain_New
        '
        Me.tbrMain_New.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbrMain_New.Name = "tbrMain_New"
        Me.tbrMain_New.Text = "&New"
        Me.tbrMain_New.ToolTipText = "Create a new theme"
        '
        'tbrMain_Open
        '
        Me.tbrMain_Open.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbrMain_Open.Name = "tbrMain_Open"
        Me.tbrMain_Open.Text = "&Open..."
        Me.tbrMain_Open.ToolTipText = "Load a theme from a file"
        '
        'tbrMain_Save
        '
        Me.tbrMain_Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbrMain_Save.Name = "tbrMain_Save"
        Me.tbrMain_Save.Text = "&Save"
        Me.tbrMain_Save.ToolTipText = "Save the selected theme"
        '
        'tbrMain_Separator1
        '
        Me.tbrMain_Separator1.Name = "tbrMain_Separator1"
        '
        'tbrMain_AddControl
        '
        Me.tbrMain_AddControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbrMain_AddControl.Name = "tbrMain_AddControl"
        Me.tbrMain_AddControl.Text = "&Add Control"
        Me.tbrMain_AddControl.ToolTipText = "Add a control entry to the selected theme"
        '
        'tbrMain_RemoveControl
        '
        Me.tbrMain_RemoveControl.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbrMain_RemoveControl.Name = "tbrMain_RemoveControl"
        Me.tbrMain_RemoveControl.Text = "&Remove Control"
        Me.tbrMain_RemoveControl.ToolTipText = "Remove the selected control entry"
        '
        'tbrMain_Separator2
        '
        Me.tbrMain_Separator2.Name = "tbrMain_Separator2"
        '
        'tbrMain_Apply
        '
        Me.tbrMain_Apply.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbrMain_Apply.Name = "tbrMain_Apply"
        Me.tbrMain_Apply.Text = "A&pply"
        Me.tbrMain_Apply.ToolTipText = "Make the selected theme the active one"
        '
        'stsMain
        '
        Me.stsMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stsMain_Status})
        Me.stsMain.Location = New System.Drawing.Point(0, 539)
        Me.stsMain.Name = "stsMain"
        Me.stsMain.Size = New System.Drawing.Size(884, 22)
        Me.stsMain.TabIndex = 2
        '
        'stsMain_Status
        '
        Me.stsMain_Status.Name = "stsMain_Status"
        Me.stsMain_Status.Spring = True
        Me.stsMain_Status.Text = "Ready"
        Me.stsMain_Status.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'splitMain
        '
        Me.splitMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.splitMain.Location = New System.Drawing.Point(0, 25)
        Me.splitMain.Name = "splitMain"
        '
        'splitMain.Panel1
        '
        Me.splitMain.Panel1.Controls.Add(Me.lstControls)
        Me.splitMain.Panel1.Controls.Add(Me.labControls)
        Me.splitMain.Panel1.Controls.Add(Me.lstThemes)
        Me.splitMain.Panel1.Controls.Add(Me.labThemes)
        '
        'splitMain.Panel2
        '
        Me.splitMain.Panel2.Controls.Add(Me.splitEditor)
        Me.splitMain.Size = New System.Drawing.Size(884, 514)
        Me.splitMain.SplitterDistance = 220
        Me.splitMain.TabIndex = 1
        '
        'labThemes
        '
        Me.labThemes.Dock = System.Windows.Forms.DockStyle.Top
        Me.labThemes.Name = "labThemes"
        Me.labThemes.Padding = New System.Windows.Forms.Padding(3, 4, 0, 0)
        Me.labThemes.Size = New System.Drawing.Size(220, 20)
        Me.labThemes.TabIndex = 0
        Me.labThemes.Text = "Themes"
        '
        'lstThemes
        '
        Me.lstThemes.Dock = System.Windows.Forms.DockStyle.Top
        Me.lstThemes.IntegralHeight = False
        Me.lstThemes.Name = "lstThemes"
        Me.lstThemes.Size = New System.Drawing.Size(220, 140)
        Me.lstThemes.TabIndex = 1
        '
        'labControls
        '
        Me.labControls.Dock = System.Windows.Forms.DockStyle.Top
        Me.labControls.Name = "labControls"
        Me.labControls.Padding = New System.Windows.Forms.Padding(3, 4, 0, 0)
        Me.labControls.Size = New System.Drawing.Size(220, 20)
        Me.labControls.TabIndex = 2
        Me.labControls.Text = "Controls"
        '
        'lstControls
        '
        Me.lstControls.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstControls.IntegralHeight = False
        Me.lstControls.Name = "lstControls"
        Me.lstControls.TabIndex = 3
        '
        'splitEditor
        '
        Me.splitEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.splitEditor.Location = New System.Drawing.Point(0, 0)
        Me.splitEditor.Name = "splitEditor"
        '
        'splitEditor.Panel1
        '
        Me.splitEditor.Panel1.Controls.Add(Me.pgProperties)
        '
        'splitEditor.Panel2
        '
        Me.splitEditor.Panel2.Controls.Add(Me.panelPreview)
        Me.splitEditor.Panel2.Controls.Add(Me.labPreview)
        Me.splitEditor.Size = New System.Drawing.Size(660, 514)
        Me.splitEditor.SplitterDistance = 340
        Me.splitEditor.TabIndex = 0
        '
        'pgProperties
        '
        Me.pgProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgProperties.Name = "pgProperties"
        Me.pgProperties.TabIndex = 0
        '
        'labPreview
        '
        Me.labPreview.Dock = System.Windows.Forms.DockStyle.Top
        Me.labPreview.Name = "labPreview"
        Me.labPreview.Padding = New System.Windows.Forms.Padding(3, 4, 0, 0)
        Me.labPreview.Size = New System.Drawing.Size(316, 20)
        Me.labPreview.TabIndex = 0
        Me.labPreview.Text = "Preview"
        '
        'panelPreview
        '
        Me.panelPreview.AutoScroll = True
        Me.panelPreview.BackColor = System.Drawing.SystemColors.Window
        Me.panelPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panelPreview.Name = "panelPreview"
        Me.panelPreview.Padding = New System.Windows.Forms.Padding(12)
        Me.panelPreview.TabIndex = 1
        '
        'ThemeEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.splitMain)
        Me.Controls.Add(Me.stsMain)
        Me.Controls.Add(Me.tbrMain)
        Me.MinimumSize = New System.Drawing.Size(640, 400)
        Me.Name = "ThemeEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Theme Editor"
        Me.tbrMain.ResumeLayout(False)
        Me.tbrMain.PerformLayout()
        Me.stsMain.ResumeLayout(False)
        Me.stsMain.PerformLayout()
        Me.splitMain.Panel1.ResumeLayout(False)
        Me.splitMain.Panel2.ResumeLayout(False)
        CType(Me.splitMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitMain.ResumeLayout(False)
        Me.splitEditor.Panel1.ResumeLayout(False)
        Me.splitEditor.Panel2.ResumeLayout(False)
        CType(Me.splitEditor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitEditor.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbrMain As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrMain_New As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrMain_Open As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrMain_Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrMain_Separator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrMain_AddControl As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrMain_RemoveControl As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrMain_Separator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrMain_Apply As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsMain As System.Windows.Forms.StatusStrip
    Friend WithEvents stsMain_Status As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents splitMain As System.Windows.Forms.SplitContainer
    Friend WithEvents labThemes As System.Windows.Forms.Label
    Friend WithEvents lstThemes As System.Windows.Forms.ListBox
    Friend WithEvents labControls As System.Windows.Forms.Label
    Friend WithEvents lstControls As System.Windows.Forms.ListBox
    Friend WithEvents splitEditor As System.Windows.Forms.SplitContainer
    Friend WithEvents pgProperties As System.Windows.Forms.PropertyGrid
    Friend WithEvents labPreview As System.Windows.Forms.Label
    Friend WithEvents panelPreview As System.Windows.Forms.Panel
End Class
End Namespace
