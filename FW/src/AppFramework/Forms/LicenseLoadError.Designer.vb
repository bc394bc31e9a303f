Namespace AppFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Forms.LicenseLoadError")> _
Partial Class LicenseLoadError
    Inherits FW.Forms.MetroForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LicenseLoadError))
        Me.labInformation1_Introduction = New FW.Forms.Controls.Metro.MetroLabel()
        Me.labInformation2_Steps = New FW.Forms.Controls.Metro.MetroLabel()
        Me.MetroLabel3 = New FW.Forms.Controls.Metro.MetroLabel()
        Me.labInformation3_Troubleshooting = New FW.Forms.Controls.Metro.MetroLabel()
        Me.panelInformation2_Steps = New FW.Forms.Controls.BorderPanel()
        Me.lnkAccount = New System.Windows.Forms.LinkLabel()
        Me.lnkForums = New System.Windows.Forms.LinkLabel()
        Me.MetroLabel1 = New FW.Forms.Controls.Metro.MetroLabel()
        Me.labInformation4_FreeMode = New FW.Forms.Controls.Metro.MetroLabel()
        Me.panelInformation2_Steps.SuspendLayout()
        Me.SuspendLayout()
        '
        'WindowSizerBottom
        '
        Me.WindowSizerBottom.Location = New System.Drawing.Point(2, 356)
        Me.WindowSizerBottom.Size = New System.Drawing.Size(633, 10)
        '
        'WindowSizerBottomRight
        '
        Me.WindowSizerBottomRight.Location = New System.Drawing.Point(636, 348)
        '
        'WindowSizerRight
        '
        Me.WindowSizerRight.Location = New System.Drawing.Point(646, 30)
        Me.WindowSizerRight.Size = New System.Drawing.Size(9, 326)
        '
        'WindowSizerLeft
        '
        Me.WindowSizerLeft.Size = New System.Drawing.Size(9, 326)
        '
        'WindowButtons
        '
        Me.WindowButtons.Location = New System.Drawing.Point(631, 1)
        Me.WindowButtons.Size = New System.Drawing.Size(24, 23)
        '
        'labInformation1_Introduction
        '
        Me.labInformation1_Introduction.BackColor = System.Drawing.Color.Transparent
        Me.labInformation1_Introduction.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInformation1_Introduction.Location = New System.Drawing.Point(19, 72)
        Me.labInformation1_Introduction.Name = "labInformation1_Introduction"
        Me.labInformation1_Introduction.Size = New System.Drawing.Size(633, 78)
        Me.labInformation1_Introduction.TabIndex = 12
        Me.labInformation1_Introduction.Text = resources.GetString("labInformation1_Introduction.Text")
        Me.labInformation1_Introduction.ThemeColor = FW.Themes.AccentedColor.AccentDark
        '
        'labInformation2_Steps
        '
        Me.labInformation2_Steps.BackColor = System.Drawing.Color.Transparent
        Me.labInformation2_Steps.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInformation2_Steps.Location = New System.Drawing.Point(24, 9)
        Me.labInformation2_Steps.Name = "labInformation2_Steps"
        Me.labInformation2_Steps.Size = New System.Drawing.Size(456, 50)
        Me.labInformation2_Steps.TabIndex = 13
        Me.labInformation2_Steps.Text = "1) Visit your account (to the right of this text) and download your license." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2) Exit {app} an" &
    "d install the downloaded license." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3) Run {app}. It should be wo" &
    "rking as normal."
        Me.labInformation2_Steps.ThemeColor = FW.Themes.AccentedColor.AccentDarkDark
        '
        'MetroLabel3
        '
        Me.MetroLabel3.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MetroLabel3.Location = New System.Drawing.Point(531, 15)
        Me.MetroLabel3.Name = "MetroLabel3"
        Me.MetroLabel3.Size = New System.Drawing.Size(75, 15)
        Me.MetroLabel3.TabIndex = 15
        Me.MetroLabel3.Text = "click to visit"
        Me.MetroLabel3.ThemeColor = FW.Themes.AccentedColor.Accent
        '
        'labInformation3_Troubleshooting
        '
        Me.labInformation3_Troubleshooting.BackColor = System.Drawing.Color.Transparent
        Me.labInformation3_Troubleshooting.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInformation3_Troubleshooting.Location = New System.Drawing.Point(18, 232)
        Me.labInformation3_Troubleshooting.Name = "labInformation3_Troubleshooting"
        Me.labInformation3_Troubleshooting.Size = New System.Drawing.Size(633, 56)
        Me.labInformation3_Troubleshooting.TabIndex = 16
        Me.labInformation3_Troubleshooting.Text = resources.GetString("labInformation3_Troubleshooting.Text")
        Me.labInformation3_Troubleshooting.ThemeColor = FW.Themes.AccentedColor.AccentDark
        '
        'panelInformation2_Steps
        '
        Me.panelInformation2_Steps.BackColor = System.Drawing.SystemColors.Info
        Me.panelInformation2_Steps.BorderColor = System.Drawing.SystemColors.ActiveCaption
        Me.panelInformation2_Steps.Controls.Add(Me.MetroLabel3)
        Me.panelInformation2_Steps.Controls.Add(Me.lnkAccount)
        Me.panelInformation2_Steps.Controls.Add(Me.labInformation2_Steps)
        Me.panelInformation2_Steps.Location = New System.Drawing.Point(21, 158)
        Me.panelInformation2_Steps.Name = "panelInformation2_Steps"
        Me.panelInformation2_Steps.Size = New System.Drawing.Size(615, 63)
        Me.panelInformation2_Steps.TabIndex = 17
        '
        'lnkAccount
        '
        Me.lnkAccount.BackColor = System.Drawing.Color.Transparent
        Me.lnkAccount.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkAccount.Image = My.Resources.Resources.earth2_next
        Me.lnkAccount.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkAccount.Location = New System.Drawing.Point(484, 28)
        Me.lnkAccount.Name = "lnkAccount"
        Me.lnkAccount.Size = New System.Drawing.Size(122, 23)
        Me.lnkAccount.TabIndex = 14
        Me.lnkAccount.TabStop = True
        Me.lnkAccount.Text = "Your Account"
        Me.lnkAccount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkForums
        '
        Me.lnkForums.BackColor = System.Drawing.Color.Transparent
        Me.lnkForums.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkForums.Image = My.Resources.Resources.users
        Me.lnkForums.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkForums.Location = New System.Drawing.Point(492, 320)
        Me.lnkForums.Name = "lnkForums"
        Me.lnkForums.Size = New System.Drawing.Size(144, 23)
        Me.lnkForums.TabIndex = 18
        Me.lnkForums.TabStop = True
        Me.lnkForums.Text = "Visit the Forums"
        Me.lnkForums.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MetroLabel1
        '
        Me.MetroLabel1.BackColor = System.Drawing.Color.Transparent
        Me.MetroLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MetroLabel1.Location = New System.Drawing.Point(559, 305)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(75, 15)
        Me.MetroLabel1.TabIndex = 19
        Me.MetroLabel1.Text = "further help"
        Me.MetroLabel1.ThemeColor = FW.Themes.AccentedColor.Accent
        '
        'labInformation4_FreeMode
        '
        Me.labInformation4_FreeMode.BackColor = System.Drawing.Color.Transparent
        Me.labInformation4_FreeMode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labInformation4_FreeMode.Location = New System.Drawing.Point(19, 305)
        Me.labInformation4_FreeMode.Name = "labInformation4_FreeMode"
        Me.labInformation4_FreeMode.Size = New System.Drawing.Size(467, 38)
        Me.labInformation4_FreeMode.TabIndex = 20
        Me.labInformation4_FreeMode.Text = "While {app} can continue to run in Free mode until the updated license is install" &
    "ed," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "some settings may be lost if done so."
        Me.labInformation4_FreeMode.ThemeColor = FW.Themes.AccentedColor.Accent
        '
        'LicenseLoadError
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(655, 367)
        Me.Controls.Add(Me.MetroLabel1)
        Me.Controls.Add(Me.lnkForums)
        Me.Controls.Add(Me.labInformation3_Troubleshooting)
        Me.Controls.Add(Me.labInformation1_Introduction)
        Me.Controls.Add(Me.panelInformation2_Steps)
        Me.Controls.Add(Me.labInformation4_FreeMode)
        Me.FormStyle = FW.Forms.MetroForm.FormStyles.Dialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(225, 67)
        Me.Name = "LicenseLoadError"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Sizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "License Issue"
        Me.TextDescription = "There was an issue loading your license."
        Me.TextLeftEdge = 16
        Me.TextTopEdge = 5
        Me.WatermarkImage = My.Resources.Resources.watermark_wax_seal_broken_256
        Me.WindowButtonsVisible = True
        Me.Controls.SetChildIndex(Me.labInformation4_FreeMode, 0)
        Me.Controls.SetChildIndex(Me.panelInformation2_Steps, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerRight, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerLeft, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottomRight, 0)
        Me.Controls.SetChildIndex(Me.labInformation1_Introduction, 0)
        Me.Controls.SetChildIndex(Me.labInformation3_Troubleshooting, 0)
        Me.Controls.SetChildIndex(Me.lnkForums, 0)
        Me.Controls.SetChildIndex(Me.MetroLabel1, 0)
        Me.Controls.SetChildIndex(Me.WindowButtons, 0)
        Me.panelInformation2_Steps.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labInformation1_Introduction As FW.Forms.Controls.Metro.MetroLabel
    Friend WithEvents labInformation2_Steps As FW.Forms.Controls.Metro.MetroLabel
    Friend WithEvents lnkAccount As LinkLabel
    Friend WithEvents MetroLabel3 As FW.Forms.Controls.Metro.MetroLabel
    Friend WithEvents labInformation3_Troubleshooting As FW.Forms.Controls.Metro.MetroLabel
    Friend WithEvents panelInformation2_Steps As FW.Forms.Controls.BorderPanel
    Friend WithEvents lnkForums As LinkLabel
    Friend WithEvents MetroLabel1 As FW.Forms.Controls.Metro.MetroLabel
    Friend WithEvents labInformation4_FreeMode As FW.Forms.Controls.Metro.MetroLabel

End Class
End Namespace
