Namespace Forms
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Xml.Serialization.XmlType("FS.Main.Forms.PluginDetails")> Partial Class PluginDetails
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PluginDetails))
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.tabMain_Details = New System.Windows.Forms.TabPage()
        Me.lnkDetails_Documentation = New System.Windows.Forms.LinkLabel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lnkDetails_Author = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lnkDetails_Website = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.labDetails_Summary = New System.Windows.Forms.Label()
        Me.labDetails_Name = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imlImages = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.lnkSendFeedback = New System.Windows.Forms.LinkLabel()
        Me.tabMain.SuspendLayout()
        Me.tabMain_Details.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabMain
        '
        Me.tabMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabMain.Controls.Add(Me.tabMain_Details)
        Me.tabMain.ImageList = Me.imlImages
        Me.tabMain.Location = New System.Drawing.Point(1, 1)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(606, 408)
        Me.tabMain.TabIndex = 0
        '
        'tabMain_Details
        '
        Me.tabMain_Details.Controls.Add(Me.lnkDetails_Documentation)
        Me.tabMain_Details.Controls.Add(Me.Label7)
        Me.tabMain_Details.Controls.Add(Me.lnkDetails_Author)
        Me.tabMain_Details.Controls.Add(Me.Label3)
        Me.tabMain_Details.Controls.Add(Me.lnkDetails_Website)
        Me.tabMain_Details.Controls.Add(Me.Label5)
        Me.tabMain_Details.Controls.Add(Me.txtDescription)
        Me.tabMain_Details.Controls.Add(Me.Label4)
        Me.tabMain_Details.Controls.Add(Me.labDetails_Summary)
        Me.tabMain_Details.Controls.Add(Me.labDetails_Name)
        Me.tabMain_Details.Controls.Add(Me.Label2)
        Me.tabMain_Details.Controls.Add(Me.Label1)
        Me.tabMain_Details.ImageKey = "about.png"
        Me.tabMain_Details.Location = New System.Drawing.Point(4, 23)
        Me.tabMain_Details.Name = "tabMain_Details"
        Me.tabMain_Details.Padding = New System.Windows.Forms.Padding(3)
        Me.tabMain_Details.Size = New System.Drawing.Size(598, 381)
        Me.tabMain_Details.TabIndex = 0
        Me.tabMain_Details.Text = "Details"
        Me.tabMain_Details.UseVisualStyleBackColor = True
        '
        'lnkDetails_Documentation
        '
        Me.lnkDetails_Documentation.Location = New System.Drawing.Point(126, 126)
        Me.lnkDetails_Documentation.Name = "lnkDetails_Documentation"
        Me.lnkDetails_Documentation.Size = New System.Drawing.Size(463, 14)
        Me.lnkDetails_Documentation.TabIndex = 2
        Me.lnkDetails_Documentation.TabStop = True
        Me.lnkDetails_Documentation.Text = "<no plugin>"
        Me.ToolTip.SetToolTip(Me.lnkDetails_Documentation, "Plugin Documentation|The documentation for the plugin. Clicking the link will lau" & _
        "nch the system's default web-browser to view that documentation, if available.")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Documentation"
        Me.ToolTip.SetToolTip(Me.Label7, "Plugin Documentation|The documentation for the plugin. Clicking the link will lau" & _
        "nch the system's default web-browser to view that documentation, if available.")
        '
        'lnkDetails_Author
        '
        Me.lnkDetails_Author.Location = New System.Drawing.Point(126, 70)
        Me.lnkDetails_Author.Name = "lnkDetails_Author"
        Me.lnkDetails_Author.Size = New System.Drawing.Size(463, 14)
        Me.lnkDetails_Author.TabIndex = 0
        Me.lnkDetails_Author.TabStop = True
        Me.lnkDetails_Author.Text = "<no plugin>"
        Me.ToolTip.SetToolTip(Me.lnkDetails_Author, "Author|The author of the plugin. Clicking the link will launch the system's defaul" & _
        "t email client.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Author"
        Me.ToolTip.SetToolTip(Me.Label3, "Author|The author of the plugin. Clicking the link will launch the system's defaul" & _
        "t email client.")
        '
        'lnkDetails_Website
        '
        Me.lnkDetails_Website.Location = New System.Drawing.Point(126, 98)
        Me.lnkDetails_Website.Name = "lnkDetails_Website"
        Me.lnkDetails_Website.Size = New System.Drawing.Size(463, 14)
        Me.lnkDetails_Website.TabIndex = 1
        Me.lnkDetails_Website.TabStop = True
        Me.lnkDetails_Website.Text = "<no plugin>"
        Me.ToolTip.SetToolTip(Me.lnkDetails_Website, "Plugin Website|The plugin's website. Clicking the link will launch the system's de" & _
        "fault web-browser and take you to its site, if available.")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 98)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Website"
        Me.ToolTip.SetToolTip(Me.Label5, "Plugin Website|The plugin's website. Clicking the link will launch the system's de" & _
        "fault web-browser and take you to its site, if available.")
        '
        'txtDescription
        '
        Me.txtDescription.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescription.BackColor = System.Drawing.SystemColors.Window
        Me.txtDescription.Location = New System.Drawing.Point(125, 211)
        Me.txtDescription.Multiline = True
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.ReadOnly = True
        Me.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDescription.Size = New System.Drawing.Size(464, 162)
        Me.txtDescription.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.txtDescription, "Plugin Description|A more complete description of the plugin, if available.")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 211)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Description"
        Me.ToolTip.SetToolTip(Me.Label4, "Plugin Description|A more complete description of the plugin, if available.")
        '
        'labDetails_Summary
        '
        Me.labDetails_Summary.Location = New System.Drawing.Point(126, 44)
        Me.labDetails_Summary.Name = "labDetails_Summary"
        Me.labDetails_Summary.Size = New System.Drawing.Size(463, 24)
        Me.labDetails_Summary.TabIndex = 4
        Me.labDetails_Summary.Text = "<no plugin>"
        Me.ToolTip.SetToolTip(Me.labDetails_Summary, "Summary|A short summary on the plugin's purpose.")
        '
        'labDetails_Name
        '
        Me.labDetails_Name.Location = New System.Drawing.Point(126, 20)
        Me.labDetails_Name.Name = "labDetails_Name"
        Me.labDetails_Name.Size = New System.Drawing.Size(463, 14)
        Me.labDetails_Name.TabIndex = 3
        Me.labDetails_Name.Text = "<no plugin>"
        Me.ToolTip.SetToolTip(Me.labDetails_Name, "Plugin Name|The name of the plugin and its on-disk filesize.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 44)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(62, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Summary"
        Me.ToolTip.SetToolTip(Me.Label2, "Summary|A short summary on the plugin's purpose.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Plugin Name"
        Me.ToolTip.SetToolTip(Me.Label1, "Plugin Name|The name of the plugin and its on-disk filesize.")
        '
        'imlImages
        '
        Me.imlImages.ImageStream = CType(resources.GetObject("imlImages.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlImages.TransparentColor = System.Drawing.Color.Transparent
        Me.imlImages.Images.SetKeyName(0, "about.png")
        Me.imlImages.Images.SetKeyName(1, "symbol_at.png")
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'lnkSendFeedback
        '
        Me.lnkSendFeedback.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkSendFeedback.BackColor = System.Drawing.Color.Transparent
        Me.lnkSendFeedback.Location = New System.Drawing.Point(402, 5)
        Me.lnkSendFeedback.Name = "lnkSendFeedback"
        Me.lnkSendFeedback.Size = New System.Drawing.Size(200, 14)
        Me.lnkSendFeedback.TabIndex = 0
        Me.lnkSendFeedback.TabStop = True
        Me.lnkSendFeedback.Text = "&Send Feedback on this Plugin"
        Me.lnkSendFeedback.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.ToolTip.SetToolTip(Me.lnkSendFeedback, "&Send Feedback|Send feedback directly from within FileSieve regarding the selected" & _
        " plugin...||F9")
        '
        'PluginDetails
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 409)
        Me.Controls.Add(Me.lnkSendFeedback)
        Me.Controls.Add(Me.tabMain)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(569, 318)
        Me.Name = "PluginDetails"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Plugin Details"
        Me.tabMain.ResumeLayout(False)
        Me.tabMain_Details.ResumeLayout(False)
        Me.tabMain_Details.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents tabMain_Details As System.Windows.Forms.TabPage
    Friend WithEvents imlImages As System.Windows.Forms.ImageList
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents labDetails_Summary As System.Windows.Forms.Label
    Friend WithEvents labDetails_Name As System.Windows.Forms.Label
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lnkDetails_Website As System.Windows.Forms.LinkLabel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lnkDetails_Author As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lnkDetails_Documentation As System.Windows.Forms.LinkLabel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents lnkSendFeedback As System.Windows.Forms.LinkLabel

End Class
End Namespace
