Namespace Forms

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class Splash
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
            Me.components = New System.ComponentModel.Container
            Me.graHeader = New FW.Forms.Controls.GradientPanel
            Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
            Me.SuspendLayout()
            '
            'graHeader
            '
            Me.graHeader.Body = "Loading application..."
            Me.graHeader.BorderColor = System.Drawing.Color.Gray
            Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
            Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
            Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.SingleSolid
            Me.graHeader.Cursor = System.Windows.Forms.Cursors.AppStarting
            Me.graHeader.Dock = System.Windows.Forms.DockStyle.Fill
            Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
            Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
            Me.graHeader.HighlightAlpha = 255
            Me.graHeader.HighlightBottom = 6
            Me.graHeader.Image = My.Resources.Resources.funnel_new
            Me.graHeader.ImageOffset = New System.Drawing.Point(11, 11)
            Me.graHeader.Location = New System.Drawing.Point(0, 0)
            Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
            Me.graHeader.Name = "graHeader"
            Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Vertical
            Me.graHeader.Size = New System.Drawing.Size(256, 52)
            Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
            Me.graHeader.TabIndex = 9
            Me.graHeader.Title = "FileSieve 4"
            Me.graHeader.TitleBodyOffset = New System.Drawing.Point(49, 10)
            Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
            Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
            Me.ToolTip.SetToolTip(Me.graHeader, "FileSieve 4|Please wait, loading...")
            '
            'ToolTip
            '
            Me.ToolTip.AutoPopDelay = 32766
            Me.ToolTip.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
            Me.ToolTip.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
            Me.ToolTip.InitialDelay = 500
            Me.ToolTip.OwnerDraw = True
            Me.ToolTip.ReshowDelay = 100
            Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
            '
            'Splash
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(256, 52)
            Me.ControlBox = False
            Me.Controls.Add(Me.graHeader)
            Me.Cursor = System.Windows.Forms.Cursors.AppStarting
            Me.DoubleBuffered = True
            Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
            Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
            Me.Name = "Splash"
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
            Me.ResumeLayout(False)

        End Sub
        Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
        Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    End Class

End Namespace
