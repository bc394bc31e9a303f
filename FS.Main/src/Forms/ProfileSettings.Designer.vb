Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileSettings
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
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboPreScanThreads = New FW.Forms.Controls.ComboBoxEx()
        Me.SuspendLayout()
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Customise advanced settings for the selected profile."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.SingleSolid
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.data_gear32
        Me.graHeader.ImageOffset = New System.Drawing.Point(8, 11)
        Me.graHeader.Location = New System.Drawing.Point(3, 3)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Exponent2
        Me.graHeader.Size = New System.Drawing.Size(330, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 18
        Me.graHeader.Title = "Advanced Profile Settings"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(45, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(3, 55)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(330, 6)
        Me.SimpleGradientPanel1.TabIndex = 19
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Button2Text = "&Save"
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 283)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(336, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 1
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Pre-Scan Threads"
        '
        'cboPreScanThreads
        '
        Me.cboPreScanThreads.BackColor = System.Drawing.Color.White
        Me.cboPreScanThreads.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Metro
        Me.cboPreScanThreads.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboPreScanThreads.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboPreScanThreads.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboPreScanThreads.DropDownHeight = 200
        Me.cboPreScanThreads.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPreScanThreads.FormattingEnabled = True
        Me.cboPreScanThreads.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboPreScanThreads.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Metro
        Me.cboPreScanThreads.IntegralHeight = False
        Me.cboPreScanThreads.Location = New System.Drawing.Point(112, 74)
        Me.cboPreScanThreads.Name = "cboPreScanThreads"
        Me.cboPreScanThreads.Size = New System.Drawing.Size(209, 22)
        Me.cboPreScanThreads.TabIndex = 0
        '
        'ProfileSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(336, 320)
        Me.Controls.Add(Me.cboPreScanThreads)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ProfileSettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Profile: - none -"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents cboPreScanThreads As FW.Forms.Controls.ComboBoxEx
End Class
End Namespace
