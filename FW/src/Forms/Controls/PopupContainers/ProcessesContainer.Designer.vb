Namespace Forms.Controls.PopupContainers
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
Partial Public Class ProcessesContainer
    Inherits BaseContainer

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
        Me.lvwApplications_List = New ListView()
        Me.lvwApplications_List_Name = New System.Windows.Forms.ColumnHeader()
        Me.lvwApplications_List_ProcessName = New System.Windows.Forms.ColumnHeader()
        Me.lvwApplications_List_Memory = New System.Windows.Forms.ColumnHeader()
        Me.graBusy = New GradientPanel()
        Me.tmrPopulateProcesses = New System.Windows.Forms.Timer(Me.components)
        Me.graBusyShadow = New FW.Forms.Controls.SimpleGradientPanel()
        Me.SuspendLayout()
        '
        'lvwApplications_List
        '
        Me.lvwApplications_List.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwApplications_List.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lvwApplications_List.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwApplications_List_Name, Me.lvwApplications_List_ProcessName, Me.lvwApplications_List_Memory})
        Me.lvwApplications_List.FullRowSelect = True
        Me.lvwApplications_List.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwApplications_List.HideSelection = False
        Me.lvwApplications_List.Location = New System.Drawing.Point(3, 3)
        Me.lvwApplications_List.Name = "lvwApplications_List"
        Me.lvwApplications_List.Size = New System.Drawing.Size(503, 309)
        Me.lvwApplications_List.TabIndex = 1
        Me.lvwApplications_List.UseCompatibleStateImageBehavior = False
        Me.lvwApplications_List.View = System.Windows.Forms.View.Details
        '
        'lvwApplications_List_Name
        '
        Me.lvwApplications_List_Name.Text = "Applications"
        Me.lvwApplications_List_Name.Width = 246
        '
        'lvwApplications_List_ProcessName
        '
        Me.lvwApplications_List_ProcessName.Text = "Process"
        Me.lvwApplications_List_ProcessName.Width = 158
        '
        'lvwApplications_List_Memory
        '
        Me.lvwApplications_List_Memory.Text = "Memory"
        Me.lvwApplications_List_Memory.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lvwApplications_List_Memory.Width = 70
        '
        'graBusy
        '
        Me.graBusy.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graBusy.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBusy.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBusy.Borders = FW.Forms.Common.Structures.Sides.Top Or FW.Forms.Common.Structures.Sides.Bottom
        Me.graBusy.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graBusy.EndColor = System.Drawing.SystemColors.Window
        Me.graBusy.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBusy.HighlightAlpha = 0
        Me.graBusy.Location = New System.Drawing.Point(135, 139)
        Me.graBusy.MiddleColor = System.Drawing.SystemColors.Info
        Me.graBusy.Name = "graBusy"
        Me.graBusy.PanelStyle = GradientPanel.GradientStyleFlag.Vista
        Me.graBusy.Size = New System.Drawing.Size(238, 37)
        Me.graBusy.StartColor = System.Drawing.SystemColors.Window
        Me.graBusy.TabIndex = 2
        Me.graBusy.TextColor = System.Drawing.SystemColors.GrayText
        Me.graBusy.TextString = "... please wait ..."
        Me.graBusy.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBusy.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'tmrPopulateProcesses
        '
        '
        'graBusyShadow
        '
        Me.graBusyShadow.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.graBusyShadow.EndColor = System.Drawing.SystemColors.Window
        Me.graBusyShadow.Location = New System.Drawing.Point(135, 175)
        Me.graBusyShadow.Name = "graBusyShadow"
        Me.graBusyShadow.Size = New System.Drawing.Size(238, 4)
        Me.graBusyShadow.TabIndex = 3
        '
        'ProcessesContainer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.graBusy)
        Me.Controls.Add(Me.graBusyShadow)
        Me.Controls.Add(Me.lvwApplications_List)
        Me.Name = "ProcessesContainer"
        Me.DisplayGradient = False
        Me.Size = New System.Drawing.Size(509, 315)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwApplications_List As ListView
    Friend WithEvents lvwApplications_List_Name As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwApplications_List_Memory As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwApplications_List_ProcessName As System.Windows.Forms.ColumnHeader
    Friend WithEvents graBusy As GradientPanel
    Friend WithEvents tmrPopulateProcesses As System.Windows.Forms.Timer
    Friend WithEvents graBusyShadow As FW.Forms.Controls.SimpleGradientPanel

End Class
End Namespace
