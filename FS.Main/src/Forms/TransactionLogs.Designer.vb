Namespace Forms

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class TransactionLogs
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
            Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransactionLogs))
            Me.cboProfiles = New FW.Forms.Controls.ComboBoxEx
            Me.graHeader = New FW.Forms.Controls.GradientPanel
            Me.graHeaderShadow = New FW.Forms.Controls.SimpleGradientPanel
            Me.SuspendLayout()
            '
            'cboProfiles
            '
            Me.cboProfiles.BackColor = System.Drawing.Color.White
            Me.cboProfiles.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Metro
            Me.cboProfiles.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
            Me.cboProfiles.DropDownBackEndColor = System.Drawing.SystemColors.Window
            Me.cboProfiles.DropDownBackStartColor = System.Drawing.SystemColors.Window
            Me.cboProfiles.DropDownHeight = 200
            Me.cboProfiles.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.cboProfiles.FormattingEnabled = True
            Me.cboProfiles.HighlightOverrideColor = System.Drawing.Color.Empty
            Me.cboProfiles.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Normal
            Me.cboProfiles.IntegralHeight = False
            Me.cboProfiles.Location = New System.Drawing.Point(295, 61)
            Me.cboProfiles.Name = "cboProfiles"
            Me.cboProfiles.Size = New System.Drawing.Size(231, 24)
            Me.cboProfiles.TabIndex = 0
            '
            'graHeader
            '
            Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.graHeader.Body = "Detailed logs of Profiles that have been processed."
            Me.graHeader.BorderColor = System.Drawing.Color.Gray
            Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
            Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
            Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.SingleSolid
            Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
            Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
            Me.graHeader.HighlightBottom = 7
            Me.graHeader.Image = CType(resources.GetObject("graHeader.Image"), System.Drawing.Image)
            Me.graHeader.ImageOffset = New System.Drawing.Point(10, 11)
            Me.graHeader.Location = New System.Drawing.Point(3, 3)
            Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
            Me.graHeader.Name = "graHeader"
            Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Vertical
            Me.graHeader.Size = New System.Drawing.Size(523, 52)
            Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
            Me.graHeader.TabIndex = 34
            Me.graHeader.Title = "Transaction Logs"
            Me.graHeader.TitleBodyOffset = New System.Drawing.Point(46, 10)
            Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
            Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
            '
            'graHeaderShadow
            '
            Me.graHeaderShadow.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.graHeaderShadow.BorderColor = System.Drawing.SystemColors.ButtonShadow
            Me.graHeaderShadow.EndColor = System.Drawing.SystemColors.Control
            Me.graHeaderShadow.Location = New System.Drawing.Point(3, 54)
            Me.graHeaderShadow.Name = "graHeaderShadow"
            Me.graHeaderShadow.Size = New System.Drawing.Size(523, 4)
            Me.graHeaderShadow.TabIndex = 35
            '
            'TransactionLogs
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(529, 381)
            Me.Controls.Add(Me.graHeader)
            Me.Controls.Add(Me.graHeaderShadow)
            Me.Controls.Add(Me.cboProfiles)
            Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
            Me.MaximizeBox = False
            Me.MinimizeBox = False
            Me.Name = "TransactionLogs"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.Text = "Transaction Logs"
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents cboProfiles As FW.Forms.Controls.ComboBoxEx
        Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
        Friend WithEvents graHeaderShadow As FW.Forms.Controls.SimpleGradientPanel
    End Class

End Namespace
