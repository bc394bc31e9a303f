Namespace AppFramework.Updates.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CheckError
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
        Me.labErrorMessage = New FW.Forms.Controls.Metro.MetroLabel()
        Me.lnkVisitApplicationWebsite = New System.Windows.Forms.LinkLabel()
        Me.lnkRetryUpdateCheck = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'WindowSizerBottom
        '
        Me.WindowSizerBottom.Location = New System.Drawing.Point(2, 322)
        Me.WindowSizerBottom.Size = New System.Drawing.Size(542, 10)
        '
        'WindowSizerBottomRight
        '
        Me.WindowSizerBottomRight.Location = New System.Drawing.Point(545, 314)
        '
        'WindowSizerRight
        '
        Me.WindowSizerRight.Location = New System.Drawing.Point(555, 30)
        Me.WindowSizerRight.Size = New System.Drawing.Size(9, 292)
        '
        'WindowSizerLeft
        '
        Me.WindowSizerLeft.Size = New System.Drawing.Size(9, 292)
        '
        'WindowButtons
        '
        Me.WindowButtons.BackTheme = FW.Themes.AccentedColor.BackColor
        Me.WindowButtons.Location = New System.Drawing.Point(540, 1)
        Me.WindowButtons.Size = New System.Drawing.Size(24, 23)
        '
        'labErrorMessage
        '
        Me.labErrorMessage.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labErrorMessage.BackColor = System.Drawing.Color.Transparent
        Me.labErrorMessage.Location = New System.Drawing.Point(18, 70)
        Me.labErrorMessage.Name = "labErrorMessage"
        Me.labErrorMessage.Size = New System.Drawing.Size(531, 188)
        Me.labErrorMessage.TabIndex = 12
        Me.labErrorMessage.Text = "There was an error during the update check; please try again later."
        '
        'lnkVisitApplicationWebsite
        '
        Me.lnkVisitApplicationWebsite.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkVisitApplicationWebsite.BackColor = System.Drawing.Color.Transparent
        Me.lnkVisitApplicationWebsite.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkVisitApplicationWebsite.Location = New System.Drawing.Point(258, 269)
        Me.lnkVisitApplicationWebsite.Name = "lnkVisitApplicationWebsite"
        Me.lnkVisitApplicationWebsite.Size = New System.Drawing.Size(264, 20)
        Me.lnkVisitApplicationWebsite.TabIndex = 14
        Me.lnkVisitApplicationWebsite.TabStop = True
        Me.lnkVisitApplicationWebsite.Text = "&Visit Website"
        Me.lnkVisitApplicationWebsite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lnkRetryUpdateCheck
        '
        Me.lnkRetryUpdateCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkRetryUpdateCheck.AutoSize = True
        Me.lnkRetryUpdateCheck.BackColor = System.Drawing.Color.Transparent
        Me.lnkRetryUpdateCheck.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkRetryUpdateCheck.Location = New System.Drawing.Point(46, 269)
        Me.lnkRetryUpdateCheck.Name = "lnkRetryUpdateCheck"
        Me.lnkRetryUpdateCheck.Size = New System.Drawing.Size(139, 20)
        Me.lnkRetryUpdateCheck.TabIndex = 13
        Me.lnkRetryUpdateCheck.TabStop = True
        Me.lnkRetryUpdateCheck.Text = "&Retry Update Check"
        Me.lnkRetryUpdateCheck.Visible = False
        '
        'CheckError
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(564, 333)
        Me.Controls.Add(Me.lnkVisitApplicationWebsite)
        Me.Controls.Add(Me.lnkRetryUpdateCheck)
        Me.Controls.Add(Me.labErrorMessage)
        Me.EscapeKeyAction = FW.Forms.MetroForm.FormActions.Close
        Me.FormStyle = FW.Forms.MetroForm.FormStyles.Dialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(225, 67)
        Me.Name = "CheckError"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Sizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Error During Update Check"
        Me.TextLeftEdge = 16
        Me.TextTopEdge = 5
        Me.WatermarkImageOffset = New System.Drawing.Point(20, 20)
        Me.WindowButtonsVisible = True
        Me.Controls.SetChildIndex(Me.labErrorMessage, 0)
        Me.Controls.SetChildIndex(Me.lnkRetryUpdateCheck, 0)
        Me.Controls.SetChildIndex(Me.lnkVisitApplicationWebsite, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerRight, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerLeft, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottomRight, 0)
        Me.Controls.SetChildIndex(Me.WindowButtons, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents labErrorMessage As FW.Forms.Controls.Metro.MetroLabel
    Friend WithEvents lnkVisitApplicationWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkRetryUpdateCheck As System.Windows.Forms.LinkLabel
End Class
End Namespace
