Namespace AppFramework.Forms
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
        Me.graBackground = New VellaZa.Suite.Controls.GradientPanel()
        Me.SuspendLayout()
        '
        'graBackground
        '
        Me.graBackground.Body = "Please wait, loading..."
        Me.graBackground.BodyOffset = New System.Drawing.Point(6, -5)
        Me.graBackground.BorderColor = System.Drawing.Color.Gray
        Me.graBackground.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBackground.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBackground.BordersStyle = System.Windows.Forms.Border3DStyle.Flat
        Me.graBackground.Borders = VellaZa.Suite.Controls.GradientPanel.BordersFlag.Rectangle
        Me.graBackground.Cursor = System.Windows.Forms.Cursors.AppStarting
        Me.graBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.graBackground.EndColor = System.Drawing.Color.White
        Me.graBackground.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBackground.Image = Global.VellaZa.Suite.Core.My.Resources.Resources.clock
        Me.graBackground.ImageOffset = New System.Drawing.Point(6, 5)
        Me.graBackground.Location = New System.Drawing.Point(0, 0)
        Me.graBackground.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBackground.Name = "graBackground"
        Me.graBackground.Size = New System.Drawing.Size(236, 73)
        Me.graBackground.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graBackground.TabIndex = 0
        Me.graBackground.Title = "Launching..."
        Me.graBackground.TitleBodyOffset = New System.Drawing.Point(74, 21)
        Me.graBackground.TitleColor = System.Drawing.Color.Gray
        Me.graBackground.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'Splash
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(236, 73)
        Me.ControlBox = False
        Me.Controls.Add(Me.graBackground)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Splash"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graBackground As Controls.GradientPanel
End Class
End Namespace
