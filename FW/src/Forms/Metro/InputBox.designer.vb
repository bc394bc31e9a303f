Namespace Forms.Metro
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InputBox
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
        Me.txtInput = New System.Windows.Forms.TextBox()
        Me.graFooter = New FW.Forms.Controls.Metro.MetroFooter()
        Me.panelTextInput = New System.Windows.Forms.Panel()
        Me.panelUserCredentials = New System.Windows.Forms.Panel()
        Me.labPassword = New System.Windows.Forms.Label()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtUsername = New System.Windows.Forms.TextBox()
        Me.labUsername = New System.Windows.Forms.Label()
        Me.panelTextInput.SuspendLayout()
        Me.panelUserCredentials.SuspendLayout()
        Me.SuspendLayout()
        '
        'WindowSizerBottom
        '
        Me.WindowSizerBottom.Location = New System.Drawing.Point(2, 288)
        Me.WindowSizerBottom.Size = New System.Drawing.Size(548, 10)
        '
        'WindowSizerBottomRight
        '
        Me.WindowSizerBottomRight.Location = New System.Drawing.Point(551, 280)
        '
        'WindowSizerRight
        '
        Me.WindowSizerRight.Location = New System.Drawing.Point(561, 30)
        Me.WindowSizerRight.Size = New System.Drawing.Size(9, 258)
        '
        'WindowSizerLeft
        '
        Me.WindowSizerLeft.Size = New System.Drawing.Size(9, 258)
        '
        'WindowButtons
        '
        Me.WindowButtons.BackTheme = FW.Themes.AccentedColor.BackColor
        Me.WindowButtons.Location = New System.Drawing.Point(546, 1)
        Me.WindowButtons.Size = New System.Drawing.Size(24, 23)
        '
        'txtInput
        '
        Me.txtInput.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtInput.Location = New System.Drawing.Point(3, 3)
        Me.txtInput.Name = "txtInput"
        Me.txtInput.Size = New System.Drawing.Size(548, 23)
        Me.txtInput.TabIndex = 12
        '
        'graFooter
        '
        Me.graFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graFooter.ButtonCancelText = "&Cancel"
        Me.graFooter.ButtonOkayText = "&OK"
        Me.graFooter.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(1, 262)
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(568, 36)
        Me.graFooter.TabIndex = 13
        '
        'panelTextInput
        '
        Me.panelTextInput.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelTextInput.Controls.Add(Me.txtInput)
        Me.panelTextInput.Location = New System.Drawing.Point(8, 63)
        Me.panelTextInput.Name = "panelTextInput"
        Me.panelTextInput.Size = New System.Drawing.Size(554, 193)
        Me.panelTextInput.TabIndex = 14
        '
        'panelUserCredentials
        '
        Me.panelUserCredentials.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelUserCredentials.Controls.Add(Me.labPassword)
        Me.panelUserCredentials.Controls.Add(Me.txtPassword)
        Me.panelUserCredentials.Controls.Add(Me.txtUsername)
        Me.panelUserCredentials.Controls.Add(Me.labUsername)
        Me.panelUserCredentials.Location = New System.Drawing.Point(8, 63)
        Me.panelUserCredentials.Name = "panelUserCredentials"
        Me.panelUserCredentials.Size = New System.Drawing.Size(554, 193)
        Me.panelUserCredentials.TabIndex = 15
        '
        'labPassword
        '
        Me.labPassword.Location = New System.Drawing.Point(4, 34)
        Me.labPassword.Name = "labPassword"
        Me.labPassword.Size = New System.Drawing.Size(82, 16)
        Me.labPassword.TabIndex = 2
        Me.labPassword.Text = "&Password"
        Me.labPassword.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(91, 32)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(452, 23)
        Me.txtPassword.TabIndex = 3
        '
        'txtUsername
        '
        Me.txtUsername.Location = New System.Drawing.Point(91, 3)
        Me.txtUsername.Name = "txtUsername"
        Me.txtUsername.Size = New System.Drawing.Size(452, 23)
        Me.txtUsername.TabIndex = 1
        '
        'labUsername
        '
        Me.labUsername.Location = New System.Drawing.Point(4, 6)
        Me.labUsername.Name = "labUsername"
        Me.labUsername.Size = New System.Drawing.Size(82, 16)
        Me.labUsername.TabIndex = 0
        Me.labUsername.Text = "&Username"
        Me.labUsername.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'InputBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(570, 299)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.panelTextInput)
        Me.Controls.Add(Me.panelUserCredentials)
        Me.EscapeKeyAction = FW.Forms.MetroForm.FormActions.Close
        Me.FormStyle = FW.Forms.MetroForm.FormStyles.Dialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(225, 67)
        Me.Name = "InputBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Sizable = False
        Me.Text = "InputBox"
        Me.TextLeftEdge = 16
        Me.TextTopEdge = 5
        Me.WindowButtonsVisible = True
        Me.Controls.SetChildIndex(Me.panelUserCredentials, 0)
        Me.Controls.SetChildIndex(Me.panelTextInput, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerRight, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerLeft, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottomRight, 0)
        Me.Controls.SetChildIndex(Me.graFooter, 0)
        Me.Controls.SetChildIndex(Me.WindowButtons, 0)
        Me.panelTextInput.ResumeLayout(False)
        Me.panelTextInput.PerformLayout()
        Me.panelUserCredentials.ResumeLayout(False)
        Me.panelUserCredentials.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtInput As TextBox
    Friend WithEvents graFooter As FW.Forms.Controls.Metro.MetroFooter
    Friend WithEvents panelTextInput As Panel
    Friend WithEvents panelUserCredentials As Panel
    Friend WithEvents labPassword As Label
    Friend WithEvents txtPassword As TextBox
    Friend WithEvents txtUsername As TextBox
    Friend WithEvents labUsername As Label
End Class
End Namespace
