Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Profile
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

    'NOTE: The following procedure is required by the Window Form Designer
    'It can be modified using the Window Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.chkDoNotStartAutoProcessing = New FW.Forms.Controls.Metro.MetroCheckBox
        Me.graFooter = New FW.Forms.Controls.Metro.MetroFooter
        Me.panelProperties = New FW.Forms.Controls.Metro.MetroPanel
        Me.panelProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'WindowSizerBottom
        '
        Me.WindowSizerBottom.Location = New System.Drawing.Point(2, 181)
        Me.WindowSizerBottom.Size = New System.Drawing.Size(432, 10)
        '
        'WindowSizerBottomRight
        '
        Me.WindowSizerBottomRight.Location = New System.Drawing.Point(435, 173)
        '
        'WindowSizerRight
        '
        Me.WindowSizerRight.Location = New System.Drawing.Point(445, 30)
        Me.WindowSizerRight.Size = New System.Drawing.Size(9, 151)
        '
        'WindowSizerLeft
        '
        Me.WindowSizerLeft.Size = New System.Drawing.Size(9, 151)
        '
        'WindowButtons
        '
        Me.WindowButtons.Location = New System.Drawing.Point(430, 1)
        Me.WindowButtons.Size = New System.Drawing.Size(24, 23)
        '
        'chkDoNotStartAutoProcessing
        '
        Me.chkDoNotStartAutoProcessing.AutoSize = True
        Me.chkDoNotStartAutoProcessing.BackColor = System.Drawing.Color.Transparent
        Me.chkDoNotStartAutoProcessing.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.chkDoNotStartAutoProcessing.Location = New System.Drawing.Point(10, 10)
        Me.chkDoNotStartAutoProcessing.Name = "chkDoNotStartAutoProcessing"
        Me.chkDoNotStartAutoProcessing.Size = New System.Drawing.Size(393, 19)
        Me.chkDoNotStartAutoProcessing.TabIndex = 12
        Me.chkDoNotStartAutoProcessing.Text = "Don't automatically start processing this profile when FileSieve opens."
        Me.chkDoNotStartAutoProcessing.UseVisualStyleBackColor = False
        '
        'graFooter
        '
        Me.graFooter.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graFooter.ButtonCancelText = "&Cancel"
        Me.graFooter.ButtonOkayText = "&Okay"
        Me.graFooter.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(1, 155)
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(452, 36)
        Me.graFooter.TabIndex = 13
        '
        'panelProperties
        '
        Me.panelProperties.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panelProperties.Controls.Add(Me.chkDoNotStartAutoProcessing)
        Me.panelProperties.Location = New System.Drawing.Point(3, 58)
        Me.panelProperties.Name = "panelProperties"
        Me.panelProperties.Size = New System.Drawing.Size(448, 96)
        Me.panelProperties.TabIndex = 14
        '
        'Profile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(454, 192)
        Me.Controls.Add(Me.panelProperties)
        Me.Controls.Add(Me.graFooter)
        Me.FormStyle = FW.Forms.MetroForm.FormStyles.Normal
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(225, 67)
        Me.Name = "Profile"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Sizable = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Profile"
        Me.TextLeftEdge = 16
        Me.TextTopEdge = 5
        Me.WindowButtonsVisible = True
        Me.Controls.SetChildIndex(Me.WindowSizerBottom, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerRight, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerLeft, 0)
        Me.Controls.SetChildIndex(Me.WindowSizerBottomRight, 0)
        Me.Controls.SetChildIndex(Me.graFooter, 0)
        Me.Controls.SetChildIndex(Me.panelProperties, 0)
        Me.Controls.SetChildIndex(Me.WindowButtons, 0)
        Me.panelProperties.ResumeLayout(False)
        Me.panelProperties.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkDoNotStartAutoProcessing As FW.Forms.Controls.Metro.MetroCheckBox
    Friend WithEvents graFooter As FW.Forms.Controls.Metro.MetroFooter
    Friend WithEvents panelProperties As FW.Forms.Controls.Metro.MetroPanel
End Class
End Namespace
