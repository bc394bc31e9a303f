Namespace AppFramework.Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(About))
        Me.graBackground = New VellaZa.Suite.Controls.GradientPanel()
        Me.labDisclaimer = New System.Windows.Forms.Label()
        Me.labScroller = New VellaZa.Suite.Controls.ScrollLabel()
        Me.lnkLinks_Link5 = New System.Windows.Forms.LinkLabel()
        Me.lnkLinks_Link4 = New System.Windows.Forms.LinkLabel()
        Me.lnkLinks_Link3 = New System.Windows.Forms.LinkLabel()
        Me.lnkLinks_Link2 = New System.Windows.Forms.LinkLabel()
        Me.lnkLinks_Link1 = New System.Windows.Forms.LinkLabel()
        Me.labLinks = New System.Windows.Forms.Label()
        Me.labReleaseDate = New System.Windows.Forms.Label()
        Me.labHReleaseDate = New System.Windows.Forms.Label()
        Me.labVersion = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.graFooter = New VellaZa.Suite.Controls.GradientPanel()
        Me.labMessage = New System.Windows.Forms.Label()
        Me.graHeader = New VellaZa.Suite.Controls.GradientPanel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.graBackground.SuspendLayout()
        Me.graFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'graBackground
        '
        Me.graBackground.BackColor = System.Drawing.Color.White
        Me.graBackground.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBackground.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBackground.Controls.Add(Me.labDisclaimer)
        Me.graBackground.Controls.Add(Me.labScroller)
        Me.graBackground.Controls.Add(Me.lnkLinks_Link5)
        Me.graBackground.Controls.Add(Me.lnkLinks_Link4)
        Me.graBackground.Controls.Add(Me.lnkLinks_Link3)
        Me.graBackground.Controls.Add(Me.lnkLinks_Link2)
        Me.graBackground.Controls.Add(Me.lnkLinks_Link1)
        Me.graBackground.Controls.Add(Me.labLinks)
        Me.graBackground.Controls.Add(Me.labReleaseDate)
        Me.graBackground.Controls.Add(Me.labHReleaseDate)
        Me.graBackground.Controls.Add(Me.labVersion)
        Me.graBackground.Controls.Add(Me.Label1)
        Me.graBackground.DisplayGradient = False
        Me.graBackground.Dock = System.Windows.Forms.DockStyle.Fill
        Me.graBackground.EndColor = System.Drawing.Color.White
        Me.graBackground.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBackground.ImageAlignment = VellaZa.Suite.Controls.GradientPanel.ImageAlignmentFlag.TopRight
        Me.graBackground.ImageOffset = New System.Drawing.Point(20, 0)
        Me.graBackground.Location = New System.Drawing.Point(0, 54)
        Me.graBackground.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBackground.Name = "graBackground"
        Me.graBackground.Size = New System.Drawing.Size(553, 310)
        Me.graBackground.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graBackground.TabIndex = 2
        Me.graBackground.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBackground.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'labDisclaimer
        '
        Me.labDisclaimer.BackColor = System.Drawing.Color.Transparent
        Me.labDisclaimer.ForeColor = System.Drawing.Color.DarkGray
        Me.labDisclaimer.Location = New System.Drawing.Point(326, 216)
        Me.labDisclaimer.Name = "labDisclaimer"
        Me.labDisclaimer.Size = New System.Drawing.Size(209, 80)
        Me.labDisclaimer.TabIndex = 26
        Me.labDisclaimer.Text = resources.GetString("labDisclaimer.Text")
        '
        'labScroller
        '
        Me.labScroller.BackColor = System.Drawing.Color.Transparent
        Me.labScroller.EndFadeOutColor = System.Drawing.Color.FromArgb(CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.labScroller.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labScroller.Location = New System.Drawing.Point(23, 18)
        Me.labScroller.Name = "labScroller"
        Me.labScroller.Size = New System.Drawing.Size(279, 279)
        Me.labScroller.StartFadeOutColor = System.Drawing.Color.White
        Me.labScroller.TabIndex = 25
        '
        'lnkLinks_Link5
        '
        Me.lnkLinks_Link5.AutoSize = True
        Me.lnkLinks_Link5.BackColor = System.Drawing.Color.Transparent
        Me.lnkLinks_Link5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLinks_Link5.Location = New System.Drawing.Point(368, 187)
        Me.lnkLinks_Link5.Name = "lnkLinks_Link5"
        Me.lnkLinks_Link5.Size = New System.Drawing.Size(109, 13)
        Me.lnkLinks_Link5.TabIndex = 24
        Me.lnkLinks_Link5.TabStop = True
        Me.lnkLinks_Link5.Tag = ""
        Me.lnkLinks_Link5.Text = "Author's Twitter feed"
        '
        'lnkLinks_Link4
        '
        Me.lnkLinks_Link4.AutoSize = True
        Me.lnkLinks_Link4.BackColor = System.Drawing.Color.Transparent
        Me.lnkLinks_Link4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLinks_Link4.Location = New System.Drawing.Point(368, 172)
        Me.lnkLinks_Link4.Name = "lnkLinks_Link4"
        Me.lnkLinks_Link4.Size = New System.Drawing.Size(87, 13)
        Me.lnkLinks_Link4.TabIndex = 23
        Me.lnkLinks_Link4.TabStop = True
        Me.lnkLinks_Link4.Tag = ""
        Me.lnkLinks_Link4.Text = "Author's website"
        '
        'lnkLinks_Link3
        '
        Me.lnkLinks_Link3.AutoSize = True
        Me.lnkLinks_Link3.BackColor = System.Drawing.Color.Transparent
        Me.lnkLinks_Link3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLinks_Link3.Location = New System.Drawing.Point(368, 156)
        Me.lnkLinks_Link3.Name = "lnkLinks_Link3"
        Me.lnkLinks_Link3.Size = New System.Drawing.Size(122, 13)
        Me.lnkLinks_Link3.TabIndex = 22
        Me.lnkLinks_Link3.TabStop = True
        Me.lnkLinks_Link3.Tag = ""
        Me.lnkLinks_Link3.Text = "Author's other software"
        '
        'lnkLinks_Link2
        '
        Me.lnkLinks_Link2.AutoSize = True
        Me.lnkLinks_Link2.BackColor = System.Drawing.Color.Transparent
        Me.lnkLinks_Link2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLinks_Link2.Location = New System.Drawing.Point(368, 140)
        Me.lnkLinks_Link2.Name = "lnkLinks_Link2"
        Me.lnkLinks_Link2.Size = New System.Drawing.Size(89, 13)
        Me.lnkLinks_Link2.TabIndex = 21
        Me.lnkLinks_Link2.TabStop = True
        Me.lnkLinks_Link2.Tag = ""
        Me.lnkLinks_Link2.Text = "YouChoob Forum"
        '
        'lnkLinks_Link1
        '
        Me.lnkLinks_Link1.AutoSize = True
        Me.lnkLinks_Link1.BackColor = System.Drawing.Color.Transparent
        Me.lnkLinks_Link1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLinks_Link1.Location = New System.Drawing.Point(368, 124)
        Me.lnkLinks_Link1.Name = "lnkLinks_Link1"
        Me.lnkLinks_Link1.Size = New System.Drawing.Size(98, 13)
        Me.lnkLinks_Link1.TabIndex = 20
        Me.lnkLinks_Link1.TabStop = True
        Me.lnkLinks_Link1.Tag = ""
        Me.lnkLinks_Link1.Text = "YouChoob Website"
        '
        'labLinks
        '
        Me.labLinks.AutoSize = True
        Me.labLinks.BackColor = System.Drawing.Color.Transparent
        Me.labLinks.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labLinks.Location = New System.Drawing.Point(352, 109)
        Me.labLinks.Name = "labLinks"
        Me.labLinks.Size = New System.Drawing.Size(36, 13)
        Me.labLinks.TabIndex = 19
        Me.labLinks.Text = "Links"
        '
        'labReleaseDate
        '
        Me.labReleaseDate.AutoSize = True
        Me.labReleaseDate.BackColor = System.Drawing.Color.Transparent
        Me.labReleaseDate.Location = New System.Drawing.Point(368, 86)
        Me.labReleaseDate.Name = "labReleaseDate"
        Me.labReleaseDate.Size = New System.Drawing.Size(82, 13)
        Me.labReleaseDate.TabIndex = 18
        Me.labReleaseDate.Text = "6th April, 2013."
        '
        'labHReleaseDate
        '
        Me.labHReleaseDate.AutoSize = True
        Me.labHReleaseDate.BackColor = System.Drawing.Color.Transparent
        Me.labHReleaseDate.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labHReleaseDate.Location = New System.Drawing.Point(352, 71)
        Me.labHReleaseDate.Name = "labHReleaseDate"
        Me.labHReleaseDate.Size = New System.Drawing.Size(59, 13)
        Me.labHReleaseDate.TabIndex = 17
        Me.labHReleaseDate.Text = "Released"
        '
        'labVersion
        '
        Me.labVersion.AutoSize = True
        Me.labVersion.BackColor = System.Drawing.Color.Transparent
        Me.labVersion.Location = New System.Drawing.Point(368, 48)
        Me.labVersion.Name = "labVersion"
        Me.labVersion.Size = New System.Drawing.Size(59, 13)
        Me.labVersion.TabIndex = 16
        Me.labVersion.Text = "0.01 Alpha"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(352, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Version"
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Button1Text = "Close"
        Me.graFooter.Controls.Add(Me.labMessage)
        Me.graFooter.DisplayGradient = False
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 364)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(553, 37)
        Me.graFooter.TabIndex = 1
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'labMessage
        '
        Me.labMessage.BackColor = System.Drawing.Color.Transparent
        Me.labMessage.ForeColor = System.Drawing.Color.Gray
        Me.labMessage.Location = New System.Drawing.Point(9, 13)
        Me.labMessage.Name = "labMessage"
        Me.labMessage.Size = New System.Drawing.Size(392, 13)
        Me.labMessage.TabIndex = 5
        '
        'graHeader
        '
        Me.graHeader.Body = "Body text."
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.graHeader.EndColor = System.Drawing.Color.White
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.HighlightAlpha = 150
        Me.graHeader.HighlightBottom = 9
        Me.graHeader.ImageOffset = New System.Drawing.Point(7, 6)
        Me.graHeader.Location = New System.Drawing.Point(0, 0)
        Me.graHeader.MiddleColor = System.Drawing.Color.DarkGray
        Me.graHeader.Name = "graHeader"
        Me.graHeader.Size = New System.Drawing.Size(553, 54)
        Me.graHeader.TabIndex = 0
        Me.graHeader.Title = "Title"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(60, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'About
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(553, 401)
        Me.Controls.Add(Me.graBackground)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About"
        Me.graBackground.ResumeLayout(False)
        Me.graBackground.PerformLayout()
        Me.graFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents graHeader As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graFooter As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents graBackground As VellaZa.Suite.Controls.GradientPanel
    Friend WithEvents lnkLinks_Link5 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLinks_Link4 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLinks_Link3 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLinks_Link2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLinks_Link1 As System.Windows.Forms.LinkLabel
    Friend WithEvents labLinks As System.Windows.Forms.Label
    Friend WithEvents labReleaseDate As System.Windows.Forms.Label
    Friend WithEvents labHReleaseDate As System.Windows.Forms.Label
    Friend WithEvents labVersion As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labMessage As System.Windows.Forms.Label
    Friend WithEvents labScroller As VellaZa.Suite.Controls.ScrollLabel
    Friend WithEvents labDisclaimer As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
End Class
End Namespace
