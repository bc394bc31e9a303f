Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Feedback
    Inherits Metro.Forms.MetroForm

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
        Me.cmdSendFeedback = New VellaZa.Suite.Metro.Forms.Controls.MetroButton()
        Me.labEmailAddress = New VellaZa.Suite.Metro.Forms.Controls.MetroLabel()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.MetroLabel1 = New VellaZa.Suite.Metro.Forms.Controls.MetroLabel()
        Me.txtFeedback = New System.Windows.Forms.TextBox()
        Me.labRegarding = New VellaZa.Suite.Metro.Forms.Controls.MetroLabel()
        Me.cboRegarding = New VellaZa.Suite.Controls.ComboBoxEx()
        Me.graFeedback_NoTextEntered = New VellaZa.Suite.Controls.GradientPanel()
        Me.labSendingFeedback = New VellaZa.Suite.Metro.Forms.Controls.MetroLabel()
        Me.SuspendLayout()
        '
        'cmdSendFeedback
        '
        Me.cmdSendFeedback.BackColor = System.Drawing.Color.Transparent
        Me.cmdSendFeedback.Enabled = False
        Me.cmdSendFeedback.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.cmdSendFeedback.Location = New System.Drawing.Point(428, 339)
        Me.cmdSendFeedback.Name = "cmdSendFeedback"
        Me.cmdSendFeedback.Size = New System.Drawing.Size(116, 23)
        Me.cmdSendFeedback.TabIndex = 3
        Me.cmdSendFeedback.Text = "send feedback"
        Me.cmdSendFeedback.UseVisualStyleBackColor = False
        '
        'labEmailAddress
        '
        Me.labEmailAddress.AutoSize = True
        Me.labEmailAddress.Location = New System.Drawing.Point(10, 302)
        Me.labEmailAddress.Name = "labEmailAddress"
        Me.labEmailAddress.Size = New System.Drawing.Size(81, 15)
        Me.labEmailAddress.TabIndex = 13
        Me.labEmailAddress.Text = "Email Address"
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(97, 299)
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(447, 23)
        Me.txtEmailAddress.TabIndex = 2
        '
        'MetroLabel1
        '
        Me.MetroLabel1.AutoSize = True
        Me.MetroLabel1.Location = New System.Drawing.Point(34, 96)
        Me.MetroLabel1.Name = "MetroLabel1"
        Me.MetroLabel1.Size = New System.Drawing.Size(57, 15)
        Me.MetroLabel1.TabIndex = 15
        Me.MetroLabel1.Text = "Feedback"
        '
        'txtFeedback
        '
        Me.txtFeedback.Location = New System.Drawing.Point(97, 93)
        Me.txtFeedback.Multiline = True
        Me.txtFeedback.Name = "txtFeedback"
        Me.txtFeedback.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtFeedback.Size = New System.Drawing.Size(447, 200)
        Me.txtFeedback.TabIndex = 1
        '
        'labRegarding
        '
        Me.labRegarding.AutoSize = True
        Me.labRegarding.Location = New System.Drawing.Point(59, 68)
        Me.labRegarding.Name = "labRegarding"
        Me.labRegarding.Size = New System.Drawing.Size(32, 15)
        Me.labRegarding.TabIndex = 17
        Me.labRegarding.Text = "Type"
        Me.labRegarding.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboRegarding
        '
        Me.cboRegarding.BackColor = System.Drawing.Color.White
        Me.cboRegarding.ComboBoxStyle = VellaZa.Suite.Controls.ComboBoxEx.ComboBoxStyles.DropDownList
        Me.cboRegarding.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboRegarding.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboRegarding.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboRegarding.DropDownHeight = 200
        Me.cboRegarding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRegarding.FormattingEnabled = True
        Me.cboRegarding.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboRegarding.IntegralHeight = False
        Me.cboRegarding.Location = New System.Drawing.Point(97, 64)
        Me.cboRegarding.Name = "cboRegarding"
        Me.cboRegarding.Size = New System.Drawing.Size(447, 24)
        Me.cboRegarding.TabIndex = 0
        '
        'graFeedback_NoTextEntered
        '
        Me.graFeedback_NoTextEntered.BorderColor = System.Drawing.SystemColors.ScrollBar
        Me.graFeedback_NoTextEntered.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFeedback_NoTextEntered.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFeedback_NoTextEntered.Borders = CType((VellaZa.Suite.Controls.GradientPanel.BordersFlag.Top Or VellaZa.Suite.Controls.GradientPanel.BordersFlag.Bottom), VellaZa.Suite.Controls.GradientPanel.BordersFlag)
        Me.graFeedback_NoTextEntered.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graFeedback_NoTextEntered.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.graFeedback_NoTextEntered.EndColor = System.Drawing.SystemColors.Window
        Me.graFeedback_NoTextEntered.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFeedback_NoTextEntered.HighlightAlpha = 0
        Me.graFeedback_NoTextEntered.Location = New System.Drawing.Point(146, 179)
        Me.graFeedback_NoTextEntered.MiddleColor = System.Drawing.SystemColors.Info
        Me.graFeedback_NoTextEntered.Name = "graFeedback_NoTextEntered"
        Me.graFeedback_NoTextEntered.PanelStyle = VellaZa.Suite.Controls.GradientPanel.GradientStyle.Midtone
        Me.graFeedback_NoTextEntered.Size = New System.Drawing.Size(339, 32)
        Me.graFeedback_NoTextEntered.StartColor = System.Drawing.SystemColors.Window
        Me.graFeedback_NoTextEntered.TabIndex = 19
        Me.graFeedback_NoTextEntered.TextColor = System.Drawing.SystemColors.GrayText
        Me.graFeedback_NoTextEntered.TextString = "click here to enter your feedback; be as descriptive as required"
        Me.graFeedback_NoTextEntered.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFeedback_NoTextEntered.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'labSendingFeedback
        '
        Me.labSendingFeedback.AutoSize = True
        Me.labSendingFeedback.Location = New System.Drawing.Point(249, 343)
        Me.labSendingFeedback.Name = "labSendingFeedback"
        Me.labSendingFeedback.Size = New System.Drawing.Size(173, 15)
        Me.labSendingFeedback.TabIndex = 20
        Me.labSendingFeedback.Text = "Please wait; sending feedback..."
        Me.labSendingFeedback.Visible = False
        '
        'Feedback
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(559, 377)
        Me.Controls.Add(Me.labSendingFeedback)
        Me.Controls.Add(Me.graFeedback_NoTextEntered)
        Me.Controls.Add(Me.cboRegarding)
        Me.Controls.Add(Me.labRegarding)
        Me.Controls.Add(Me.txtFeedback)
        Me.Controls.Add(Me.MetroLabel1)
        Me.Controls.Add(Me.txtEmailAddress)
        Me.Controls.Add(Me.labEmailAddress)
        Me.Controls.Add(Me.cmdSendFeedback)
        Me.FormStyle = VellaZa.Suite.Metro.Forms.MetroForm.FormStyles.Standard
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(225, 67)
        Me.Name = "Feedback"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Sizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Feedback"
        Me.TextDescription = "Send feedback directly to the author of the software."
        Me.TextLeftEdge = 16
        Me.TextTopEdge = 5
        Me.WindowButtonsVisible = True
        Me.Controls.SetChildIndex(Me.cmdSendFeedback, 0)
        Me.Controls.SetChildIndex(Me.labEmailAddress, 0)
        Me.Controls.SetChildIndex(Me.txtEmailAddress, 0)
        Me.Controls.SetChildIndex(Me.MetroLabel1, 0)
        Me.Controls.SetChildIndex(Me.txtFeedback, 0)
        Me.Controls.SetChildIndex(Me.labRegarding, 0)
        Me.Controls.SetChildIndex(Me.cboRegarding, 0)
        Me.Controls.SetChildIndex(Me.graFeedback_NoTextEntered, 0)
        Me.Controls.SetChildIndex(Me.labSendingFeedback, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSendFeedback As Metro.Forms.Controls.MetroButton
    Friend WithEvents labEmailAddress As Metro.Forms.Controls.MetroLabel
    Friend WithEvents txtEmailAddress As TextBox
    Friend WithEvents MetroLabel1 As Metro.Forms.Controls.MetroLabel
    Friend WithEvents txtFeedback As TextBox
    Friend WithEvents labRegarding As Metro.Forms.Controls.MetroLabel
    Friend WithEvents cboRegarding As Controls.ComboBoxEx
    Friend WithEvents graFeedback_NoTextEntered As Controls.GradientPanel
    Friend WithEvents labSendingFeedback As Metro.Forms.Controls.MetroLabel
End Class
End Namespace
