Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<Global.System.Xml.Serialization.XmlType("FS.Main.Forms.MissingPlugins")>
Partial Class MissingPlugins
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MissingPlugins))
        Me.graHeader = New FW.Forms.Controls.GradientPanel()
        Me.SimpleGradientPanel1 = New FW.Forms.Controls.SimpleGradientPanel()
        Me.graFooter = New FW.Forms.Controls.GradientPanel()
        Me.lnkContactAuthor = New System.Windows.Forms.LinkLabel()
        Me.graBackground = New FW.Forms.Controls.GradientPanel()
        Me.lnkPortableModeDocumentation = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.labDoesAppDataPluginsLocationHasPlugins = New System.Windows.Forms.Label()
        Me.labDoesAppDataPluginsLocationExist = New System.Windows.Forms.Label()
        Me.lnkAppDataPluginsLocation = New System.Windows.Forms.LinkLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.graFooter.SuspendLayout()
        Me.graBackground.SuspendLayout()
        Me.SuspendLayout()
        '
        'graHeader
        '
        Me.graHeader.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.graHeader.Body = "Unfortunately, it seems FileSieve can't find its plugins."
        Me.graHeader.BorderColor = System.Drawing.Color.Gray
        Me.graHeader.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graHeader.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graHeader.BorderStyle = FW.Forms.Common.Structures.Borders.Single3D
        Me.graHeader.EndColor = System.Drawing.Color.Gainsboro
        Me.graHeader.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graHeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.HighlightBottom = 7
        Me.graHeader.Image = My.Resources.Resources.emoticon_cry
        Me.graHeader.ImageOffset = New System.Drawing.Point(12, 10)
        Me.graHeader.Location = New System.Drawing.Point(2, 2)
        Me.graHeader.MiddleColor = System.Drawing.SystemColors.Info
        Me.graHeader.Name = "graHeader"
        Me.graHeader.PanelStyle = FW.Forms.Controls.GradientPanel.GradientStyleFlag.Horizontal
        Me.graHeader.Size = New System.Drawing.Size(608, 52)
        Me.graHeader.StartColor = System.Drawing.Color.Gainsboro
        Me.graHeader.TabIndex = 16
        Me.graHeader.Title = "No Plugins Found"
        Me.graHeader.TitleBodyOffset = New System.Drawing.Point(50, 10)
        Me.graHeader.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graHeader.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'SimpleGradientPanel1
        '
        Me.SimpleGradientPanel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SimpleGradientPanel1.BorderColor = System.Drawing.SystemColors.ButtonShadow
        Me.SimpleGradientPanel1.EndColor = System.Drawing.SystemColors.Control
        Me.SimpleGradientPanel1.Location = New System.Drawing.Point(3, 54)
        Me.SimpleGradientPanel1.Name = "SimpleGradientPanel1"
        Me.SimpleGradientPanel1.Size = New System.Drawing.Size(607, 5)
        Me.SimpleGradientPanel1.TabIndex = 17
        '
        'graFooter
        '
        Me.graFooter.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graFooter.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graFooter.Borders = FW.Forms.Common.Structures.Sides.Top
        Me.graFooter.Button1Text = "&Close"
        Me.graFooter.Controls.Add(Me.lnkContactAuthor)
        Me.graFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.graFooter.EndColor = System.Drawing.Color.White
        Me.graFooter.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graFooter.Location = New System.Drawing.Point(0, 442)
        Me.graFooter.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graFooter.Name = "graFooter"
        Me.graFooter.Size = New System.Drawing.Size(612, 37)
        Me.graFooter.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graFooter.TabIndex = 0
        Me.graFooter.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graFooter.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lnkContactAuthor
        '
        Me.lnkContactAuthor.BackColor = System.Drawing.Color.Transparent
        Me.lnkContactAuthor.Image = My.Resources.Resources.symbol_at
        Me.lnkContactAuthor.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lnkContactAuthor.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkContactAuthor.Location = New System.Drawing.Point(10, 10)
        Me.lnkContactAuthor.Name = "lnkContactAuthor"
        Me.lnkContactAuthor.Size = New System.Drawing.Size(119, 19)
        Me.lnkContactAuthor.TabIndex = 0
        Me.lnkContactAuthor.TabStop = True
        Me.lnkContactAuthor.Text = "&Contact the Author"
        Me.lnkContactAuthor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'graBackground
        '
        Me.graBackground.BorderHighlight = System.Drawing.SystemColors.ControlDark
        Me.graBackground.BorderLowlight = System.Drawing.SystemColors.ControlLightLight
        Me.graBackground.Controls.Add(Me.lnkPortableModeDocumentation)
        Me.graBackground.Controls.Add(Me.Label2)
        Me.graBackground.Controls.Add(Me.labDoesAppDataPluginsLocationHasPlugins)
        Me.graBackground.Controls.Add(Me.labDoesAppDataPluginsLocationExist)
        Me.graBackground.Controls.Add(Me.lnkAppDataPluginsLocation)
        Me.graBackground.Controls.Add(Me.Label1)
        Me.graBackground.EndColor = System.Drawing.Color.White
        Me.graBackground.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.graBackground.Location = New System.Drawing.Point(-2, 59)
        Me.graBackground.MiddleColor = System.Drawing.SystemColors.ScrollBar
        Me.graBackground.Name = "graBackground"
        Me.graBackground.Size = New System.Drawing.Size(616, 398)
        Me.graBackground.StartColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.graBackground.TabIndex = 19
        Me.graBackground.TitleColor = System.Drawing.SystemColors.ControlText
        Me.graBackground.TitleFont = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold)
        '
        'lnkPortableModeDocumentation
        '
        Me.lnkPortableModeDocumentation.BackColor = System.Drawing.Color.Transparent
        Me.lnkPortableModeDocumentation.Location = New System.Drawing.Point(4, 343)
        Me.lnkPortableModeDocumentation.Name = "lnkPortableModeDocumentation"
        Me.lnkPortableModeDocumentation.Size = New System.Drawing.Size(608, 16)
        Me.lnkPortableModeDocumentation.TabIndex = 1
        Me.lnkPortableModeDocumentation.TabStop = True
        Me.lnkPortableModeDocumentation.Text = "Click here to see the documentation on &Portable Mode"
        Me.lnkPortableModeDocumentation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(14, 266)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(588, 66)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "A note about Portable Mode." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "If you're " &
    "running FileSieve in portable mode, you will need to manually copy the Plugins (" &
    "as well as the FileSieve4 AppData folder) to FileSieve's program folder."
        '
        'labDoesAppDataPluginsLocationHasPlugins
        '
        Me.labDoesAppDataPluginsLocationHasPlugins.BackColor = System.Drawing.Color.Transparent
        Me.labDoesAppDataPluginsLocationHasPlugins.Location = New System.Drawing.Point(14, 184)
        Me.labDoesAppDataPluginsLocationHasPlugins.Name = "labDoesAppDataPluginsLocationHasPlugins"
        Me.labDoesAppDataPluginsLocationHasPlugins.Size = New System.Drawing.Size(588, 75)
        Me.labDoesAppDataPluginsLocationHasPlugins.TabIndex = 12
        Me.labDoesAppDataPluginsLocationHasPlugins.Text = "Any files in the above plugins dir?"
        '
        'labDoesAppDataPluginsLocationExist
        '
        Me.labDoesAppDataPluginsLocationExist.BackColor = System.Drawing.Color.Transparent
        Me.labDoesAppDataPluginsLocationExist.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labDoesAppDataPluginsLocationExist.Location = New System.Drawing.Point(14, 154)
        Me.labDoesAppDataPluginsLocationExist.Name = "labDoesAppDataPluginsLocationExist"
        Me.labDoesAppDataPluginsLocationExist.Size = New System.Drawing.Size(588, 18)
        Me.labDoesAppDataPluginsLocationExist.TabIndex = 9
        Me.labDoesAppDataPluginsLocationExist.Text = "Does this location exist?"
        Me.labDoesAppDataPluginsLocationExist.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lnkAppDataPluginsLocation
        '
        Me.lnkAppDataPluginsLocation.BackColor = System.Drawing.Color.Transparent
        Me.lnkAppDataPluginsLocation.Location = New System.Drawing.Point(4, 135)
        Me.lnkAppDataPluginsLocation.Name = "lnkAppDataPluginsLocation"
        Me.lnkAppDataPluginsLocation.Size = New System.Drawing.Size(608, 16)
        Me.lnkAppDataPluginsLocation.TabIndex = 0
        Me.lnkAppDataPluginsLocation.TabStop = True
        Me.lnkAppDataPluginsLocation.Text = "..."
        Me.lnkAppDataPluginsLocation.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(14, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(588, 110)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'MissingPlugins
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(612, 479)
        Me.Controls.Add(Me.graFooter)
        Me.Controls.Add(Me.graHeader)
        Me.Controls.Add(Me.SimpleGradientPanel1)
        Me.Controls.Add(Me.graBackground)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MissingPlugins"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FileSieve: Missing Plugins"
        Me.graFooter.ResumeLayout(False)
        Me.graBackground.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents graHeader As FW.Forms.Controls.GradientPanel
    Friend WithEvents SimpleGradientPanel1 As FW.Forms.Controls.SimpleGradientPanel
    Friend WithEvents graFooter As FW.Forms.Controls.GradientPanel
    Friend WithEvents graBackground As FW.Forms.Controls.GradientPanel
    Friend WithEvents lnkAppDataPluginsLocation As System.Windows.Forms.LinkLabel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labDoesAppDataPluginsLocationExist As System.Windows.Forms.Label
    Friend WithEvents labDoesAppDataPluginsLocationHasPlugins As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lnkPortableModeDocumentation As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkContactAuthor As System.Windows.Forms.LinkLabel
End Class
End Namespace
