Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.ctxCodes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxCodes_FirstMatchedCharacter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxCodes_EntireFilename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ctxCodes_FileNameNoExtension = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxCodes_FileDriveLetter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxCodes_FileExtension = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxCodes_FileSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxCodes_FileSizeKb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxCodes_FileAttributes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxCodes_FileAttributesShort = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtDatabase = New System.Windows.Forms.TextBox()
        Me.cmdDatabase = New System.Windows.Forms.Button()
        Me.labDatabase = New System.Windows.Forms.Label()
        Me.Separator1 = New FW.Forms.Controls.Separator()
        Me.labCreateDatabase_SourceFolder = New System.Windows.Forms.Label()
        Me.cmdCreateDatabase_SourceFolder = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboCreateDatabase_HashType = New FW.Forms.Controls.ComboBoxEx()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.cmdCreateDatabase_Create = New System.Windows.Forms.Button()
        Me.labCreateDatabase_Database = New System.Windows.Forms.Label()
        Me.cmdCreateDatabase_Database = New System.Windows.Forms.Button()
        Me.txtCreateDatabase_Database = New System.Windows.Forms.TextBox()
        Me.txtCreateDatabase_SourceFolder = New System.Windows.Forms.TextBox()
        Me.dlgFolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.cmdCreateDatabase_Options = New System.Windows.Forms.Button()
        Me.ctxCreateDatabase_Options = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ctxCreateDatabase_Options_IncludeFileAttributes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ctxCreateDatabase_Options_IncludeFileTimestamps = New System.Windows.Forms.ToolStripMenuItem()
        Me.labCreateDatabase_Status = New System.Windows.Forms.Label()
        Me.labCreateDatabase_HashType = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ctxCodes.SuspendLayout()
        Me.ctxCreateDatabase_Options.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTipEx
        '
        Me.ToolTipEx.AutoPopDelay = 32766
        Me.ToolTipEx.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
        Me.ToolTipEx.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.ToolTipEx.InitialDelay = 500
        Me.ToolTipEx.OwnerDraw = True
        Me.ToolTipEx.ReshowDelay = 100
        Me.ToolTipEx.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'ctxCodes
        '
        Me.ctxCodes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxCodes_FirstMatchedCharacter, Me.ctxCodes_EntireFilename, Me.ToolStripSeparator1, Me.ctxCodes_FileNameNoExtension, Me.ctxCodes_FileDriveLetter, Me.ctxCodes_FileExtension, Me.ctxCodes_FileSize, Me.ctxCodes_FileSizeKb, Me.ctxCodes_FileAttributes, Me.ctxCodes_FileAttributesShort})
        Me.ctxCodes.Name = "ctxCodes"
        Me.ctxCodes.Size = New System.Drawing.Size(289, 208)
        '
        'ctxCodes_FirstMatchedCharacter
        '
        Me.ctxCodes_FirstMatchedCharacter.Name = "ctxCodes_FirstMatchedCharacter"
        Me.ctxCodes_FirstMatchedCharacter.ShortcutKeyDisplayString = "{1}"
        Me.ctxCodes_FirstMatchedCharacter.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_FirstMatchedCharacter.Text = "First Matched Character"
        '
        'ctxCodes_EntireFilename
        '
        Me.ctxCodes_EntireFilename.Name = "ctxCodes_EntireFilename"
        Me.ctxCodes_EntireFilename.ShortcutKeyDisplayString = "{0}"
        Me.ctxCodes_EntireFilename.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_EntireFilename.Text = "Entire Filename"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(285, 6)
        '
        'ctxCodes_FileNameNoExtension
        '
        Me.ctxCodes_FileNameNoExtension.Name = "ctxCodes_FileNameNoExtension"
        Me.ctxCodes_FileNameNoExtension.ShortcutKeyDisplayString = "{filename}"
        Me.ctxCodes_FileNameNoExtension.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_FileNameNoExtension.Text = "File Name, no Extension"
        '
        'ctxCodes_FileDriveLetter
        '
        Me.ctxCodes_FileDriveLetter.Name = "ctxCodes_FileDriveLetter"
        Me.ctxCodes_FileDriveLetter.ShortcutKeyDisplayString = "{filedrive}"
        Me.ctxCodes_FileDriveLetter.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_FileDriveLetter.Text = "File Drive Letter"
        '
        'ctxCodes_FileExtension
        '
        Me.ctxCodes_FileExtension.Name = "ctxCodes_FileExtension"
        Me.ctxCodes_FileExtension.ShortcutKeyDisplayString = "{fileext}"
        Me.ctxCodes_FileExtension.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_FileExtension.Text = "File Extension"
        '
        'ctxCodes_FileSize
        '
        Me.ctxCodes_FileSize.Name = "ctxCodes_FileSize"
        Me.ctxCodes_FileSize.ShortcutKeyDisplayString = "{filesize}"
        Me.ctxCodes_FileSize.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_FileSize.Text = "File Size"
        '
        'ctxCodes_FileSizeKb
        '
        Me.ctxCodes_FileSizeKb.Name = "ctxCodes_FileSizeKb"
        Me.ctxCodes_FileSizeKb.ShortcutKeyDisplayString = "{filesizekb}"
        Me.ctxCodes_FileSizeKb.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_FileSizeKb.Text = "File Size, KB"
        '
        'ctxCodes_FileAttributes
        '
        Me.ctxCodes_FileAttributes.Name = "ctxCodes_FileAttributes"
        Me.ctxCodes_FileAttributes.ShortcutKeyDisplayString = "{fileattributes}"
        Me.ctxCodes_FileAttributes.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_FileAttributes.Text = "File Attributes"
        '
        'ctxCodes_FileAttributesShort
        '
        Me.ctxCodes_FileAttributesShort.Name = "ctxCodes_FileAttributesShort"
        Me.ctxCodes_FileAttributesShort.ShortcutKeyDisplayString = "{fileattributesshort}"
        Me.ctxCodes_FileAttributesShort.Size = New System.Drawing.Size(288, 22)
        Me.ctxCodes_FileAttributesShort.Text = "File Attributes, short"
        '
        'txtDatabase
        '
        Me.txtDatabase.Location = New System.Drawing.Point(72, 11)
        Me.txtDatabase.Name = "txtDatabase"
        Me.txtDatabase.Size = New System.Drawing.Size(361, 21)
        Me.txtDatabase.TabIndex = 1
        Me.ToolTipEx.SetToolTip(Me.txtDatabase, "&Database|Select an existing database that should be used for renaming any Source" &
        " Items files that match.")
        '
        'cmdDatabase
        '
        Me.cmdDatabase.Image = Global.Method.Checksum.My.Resources.Resources.folder
        Me.cmdDatabase.Location = New System.Drawing.Point(434, 10)
        Me.cmdDatabase.Name = "cmdDatabase"
        Me.cmdDatabase.Size = New System.Drawing.Size(33, 23)
        Me.cmdDatabase.TabIndex = 2
        Me.ToolTipEx.SetToolTip(Me.cmdDatabase, "Browse for Database|Use a file browser to select an existing database...")
        Me.cmdDatabase.UseVisualStyleBackColor = True
        '
        'labDatabase
        '
        Me.labDatabase.AutoSize = True
        Me.labDatabase.Location = New System.Drawing.Point(13, 14)
        Me.labDatabase.Name = "labDatabase"
        Me.labDatabase.Size = New System.Drawing.Size(53, 13)
        Me.labDatabase.TabIndex = 0
        Me.labDatabase.Text = "&Database"
        Me.ToolTipEx.SetToolTip(Me.labDatabase, "&Database|Select an existing database that should be used for renaming any Source" &
        " Items files that match.")
        '
        'Separator1
        '
        Me.Separator1.BackColor = System.Drawing.Color.Transparent
        Me.Separator1.DisabledForeColor = System.Drawing.SystemColors.GrayText
        Me.Separator1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Separator1.Location = New System.Drawing.Point(6, 168)
        Me.Separator1.Name = "Separator1"
        Me.Separator1.Size = New System.Drawing.Size(487, 15)
        Me.Separator1.TabIndex = 4
        Me.Separator1.Text = "Create Database"
        '
        'labCreateDatabase_SourceFolder
        '
        Me.labCreateDatabase_SourceFolder.AutoSize = True
        Me.labCreateDatabase_SourceFolder.Location = New System.Drawing.Point(11, 255)
        Me.labCreateDatabase_SourceFolder.Name = "labCreateDatabase_SourceFolder"
        Me.labCreateDatabase_SourceFolder.Size = New System.Drawing.Size(56, 13)
        Me.labCreateDatabase_SourceFolder.TabIndex = 6
        Me.labCreateDatabase_SourceFolder.Text = "File &Folder"
        Me.ToolTipEx.SetToolTip(Me.labCreateDatabase_SourceFolder, resources.GetString("labCreateDatabase_SourceFolder.ToolTip"))
        '
        'cmdCreateDatabase_SourceFolder
        '
        Me.cmdCreateDatabase_SourceFolder.Image = Global.Method.Checksum.My.Resources.Resources.folder
        Me.cmdCreateDatabase_SourceFolder.Location = New System.Drawing.Point(434, 251)
        Me.cmdCreateDatabase_SourceFolder.Name = "cmdCreateDatabase_SourceFolder"
        Me.cmdCreateDatabase_SourceFolder.Size = New System.Drawing.Size(33, 23)
        Me.cmdCreateDatabase_SourceFolder.TabIndex = 8
        Me.ToolTipEx.SetToolTip(Me.cmdCreateDatabase_SourceFolder, "Browse for File &Folder|Use a directory browser to specify the path of the files t" &
        "hat should be scanned for the Database...")
        Me.cmdCreateDatabase_SourceFolder.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(29, 187)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(438, 28)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Create your own database by selecting the folder of the files to hash. The output " &
    "will be written to the Database specified below; it will be overwritten if it ex" &
    "ists."
        '
        'cboCreateDatabase_HashType
        '
        Me.cboCreateDatabase_HashType.BackColor = System.Drawing.Color.White
        Me.cboCreateDatabase_HashType.ComboBoxStyle = FW.Forms.Controls.ComboBoxEx.ComboBoxStyleFlag.Metro
        Me.cboCreateDatabase_HashType.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.cboCreateDatabase_HashType.DropDownBackEndColor = System.Drawing.SystemColors.Window
        Me.cboCreateDatabase_HashType.DropDownBackStartColor = System.Drawing.SystemColors.Window
        Me.cboCreateDatabase_HashType.DropDownHeight = 300
        Me.cboCreateDatabase_HashType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCreateDatabase_HashType.FormattingEnabled = True
        Me.cboCreateDatabase_HashType.HighlightOverrideColor = System.Drawing.Color.Empty
        Me.cboCreateDatabase_HashType.HighlightStyle = FW.Forms.Controls.ComboBoxEx.HighlightStyleFlag.Normal
        Me.cboCreateDatabase_HashType.IntegralHeight = False
        Me.cboCreateDatabase_HashType.Location = New System.Drawing.Point(72, 279)
        Me.cboCreateDatabase_HashType.Name = "cboCreateDatabase_HashType"
        Me.cboCreateDatabase_HashType.Size = New System.Drawing.Size(163, 22)
        Me.cboCreateDatabase_HashType.TabIndex = 10
        Me.ToolTipEx.SetToolTip(Me.cboCreateDatabase_HashType, resources.GetString("cboCreateDatabase_HashType.ToolTip"))
        '
        'cmdCreateDatabase_Create
        '
        Me.cmdCreateDatabase_Create.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCreateDatabase_Create.Location = New System.Drawing.Point(358, 278)
        Me.cmdCreateDatabase_Create.Name = "cmdCreateDatabase_Create"
        Me.cmdCreateDatabase_Create.Size = New System.Drawing.Size(75, 24)
        Me.cmdCreateDatabase_Create.TabIndex = 11
        Me.cmdCreateDatabase_Create.Text = "&Create"
        Me.ToolTipEx.SetToolTip(Me.cmdCreateDatabase_Create, "&Create Database|Create the database of all files contained within the File Folder" &
        " location and save it to the Database location specified within the Create Datab" &
        "ase section.")
        Me.cmdCreateDatabase_Create.UseVisualStyleBackColor = True
        '
        'labCreateDatabase_Database
        '
        Me.labCreateDatabase_Database.AutoSize = True
        Me.labCreateDatabase_Database.Location = New System.Drawing.Point(13, 228)
        Me.labCreateDatabase_Database.Name = "labCreateDatabase_Database"
        Me.labCreateDatabase_Database.Size = New System.Drawing.Size(53, 13)
        Me.labCreateDatabase_Database.TabIndex = 3
        Me.labCreateDatabase_Database.Text = "D&atabase"
        Me.ToolTipEx.SetToolTip(Me.labCreateDatabase_Database, resources.GetString("labCreateDatabase_Database.ToolTip"))
        '
        'cmdCreateDatabase_Database
        '
        Me.cmdCreateDatabase_Database.Image = Global.Method.Checksum.My.Resources.Resources.folder
        Me.cmdCreateDatabase_Database.Location = New System.Drawing.Point(434, 224)
        Me.cmdCreateDatabase_Database.Name = "cmdCreateDatabase_Database"
        Me.cmdCreateDatabase_Database.Size = New System.Drawing.Size(33, 23)
        Me.cmdCreateDatabase_Database.TabIndex = 5
        Me.ToolTipEx.SetToolTip(Me.cmdCreateDatabase_Database, "Browse for Database|Use a file browser to specify the path and name of the Databa" &
        "se to be created...")
        Me.cmdCreateDatabase_Database.UseVisualStyleBackColor = True
        '
        'txtCreateDatabase_Database
        '
        Me.txtCreateDatabase_Database.Location = New System.Drawing.Point(72, 225)
        Me.txtCreateDatabase_Database.Name = "txtCreateDatabase_Database"
        Me.txtCreateDatabase_Database.Size = New System.Drawing.Size(361, 21)
        Me.txtCreateDatabase_Database.TabIndex = 4
        Me.ToolTipEx.SetToolTip(Me.txtCreateDatabase_Database, resources.GetString("txtCreateDatabase_Database.ToolTip"))
        '
        'txtCreateDatabase_SourceFolder
        '
        Me.txtCreateDatabase_SourceFolder.Location = New System.Drawing.Point(72, 252)
        Me.txtCreateDatabase_SourceFolder.Name = "txtCreateDatabase_SourceFolder"
        Me.txtCreateDatabase_SourceFolder.Size = New System.Drawing.Size(361, 21)
        Me.txtCreateDatabase_SourceFolder.TabIndex = 7
        Me.ToolTipEx.SetToolTip(Me.txtCreateDatabase_SourceFolder, resources.GetString("txtCreateDatabase_SourceFolder.ToolTip"))
        '
        'cmdCreateDatabase_Options
        '
        Me.cmdCreateDatabase_Options.Image = Global.Method.Checksum.My.Resources.Resources.list_bullets
        Me.cmdCreateDatabase_Options.Location = New System.Drawing.Point(434, 278)
        Me.cmdCreateDatabase_Options.Name = "cmdCreateDatabase_Options"
        Me.cmdCreateDatabase_Options.Size = New System.Drawing.Size(33, 24)
        Me.cmdCreateDatabase_Options.TabIndex = 12
        Me.cmdCreateDatabase_Options.UseVisualStyleBackColor = True
        '
        'ctxCreateDatabase_Options
        '
        Me.ctxCreateDatabase_Options.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ctxCreateDatabase_Options_IncludeFileAttributes, Me.ctxCreateDatabase_Options_IncludeFileTimestamps})
        Me.ctxCreateDatabase_Options.Name = "ctxCreateDatabase_Options"
        Me.ctxCreateDatabase_Options.Size = New System.Drawing.Size(202, 48)
        '
        'ctxCreateDatabase_Options_IncludeFileAttributes
        '
        Me.ctxCreateDatabase_Options_IncludeFileAttributes.Name = "ctxCreateDatabase_Options_IncludeFileAttributes"
        Me.ctxCreateDatabase_Options_IncludeFileAttributes.Size = New System.Drawing.Size(201, 22)
        Me.ctxCreateDatabase_Options_IncludeFileAttributes.Text = "Include File Attributes"
        Me.ctxCreateDatabase_Options_IncludeFileAttributes.ToolTipText = "Set any processed files to the same attributes as the files within the database"
        '
        'ctxCreateDatabase_Options_IncludeFileTimestamps
        '
        Me.ctxCreateDatabase_Options_IncludeFileTimestamps.Name = "ctxCreateDatabase_Options_IncludeFileTimestamps"
        Me.ctxCreateDatabase_Options_IncludeFileTimestamps.Size = New System.Drawing.Size(201, 22)
        Me.ctxCreateDatabase_Options_IncludeFileTimestamps.Text = "Include File Timestamps"
        Me.ctxCreateDatabase_Options_IncludeFileTimestamps.ToolTipText = "Set any processed files to the same Created/Last Written & Accessed dates as the " &
    "files within the database"
        '
        'labCreateDatabase_Status
        '
        Me.labCreateDatabase_Status.BackColor = System.Drawing.Color.Transparent
        Me.labCreateDatabase_Status.ForeColor = System.Drawing.Color.ForestGreen
        Me.labCreateDatabase_Status.Location = New System.Drawing.Point(241, 283)
        Me.labCreateDatabase_Status.Name = "labCreateDatabase_Status"
        Me.labCreateDatabase_Status.Size = New System.Drawing.Size(113, 13)
        Me.labCreateDatabase_Status.TabIndex = 17
        Me.labCreateDatabase_Status.Text = "Created!"
        Me.labCreateDatabase_Status.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.labCreateDatabase_Status.Visible = False
        '
        'labCreateDatabase_HashType
        '
        Me.labCreateDatabase_HashType.AutoSize = True
        Me.labCreateDatabase_HashType.Location = New System.Drawing.Point(35, 283)
        Me.labCreateDatabase_HashType.Name = "labCreateDatabase_HashType"
        Me.labCreateDatabase_HashType.Size = New System.Drawing.Size(31, 13)
        Me.labCreateDatabase_HashType.TabIndex = 9
        Me.labCreateDatabase_HashType.Text = "&Hash"
        Me.ToolTipEx.SetToolTip(Me.labCreateDatabase_HashType, resources.GetString("labCreateDatabase_HashType.ToolTip"))
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(70, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(364, 45)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "The Database is a file that contains hashes and names for a known set of files; an" &
    "y files encountered in Source Items will be renamed according to the names within" &
    " the Database if their hashes match."
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.labCreateDatabase_HashType)
        Me.Controls.Add(Me.labCreateDatabase_Status)
        Me.Controls.Add(Me.cmdCreateDatabase_Options)
        Me.Controls.Add(Me.txtCreateDatabase_SourceFolder)
        Me.Controls.Add(Me.labCreateDatabase_Database)
        Me.Controls.Add(Me.cmdCreateDatabase_Database)
        Me.Controls.Add(Me.txtCreateDatabase_Database)
        Me.Controls.Add(Me.cmdCreateDatabase_Create)
        Me.Controls.Add(Me.cboCreateDatabase_HashType)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.labCreateDatabase_SourceFolder)
        Me.Controls.Add(Me.cmdCreateDatabase_SourceFolder)
        Me.Controls.Add(Me.Separator1)
        Me.Controls.Add(Me.labDatabase)
        Me.Controls.Add(Me.cmdDatabase)
        Me.Controls.Add(Me.txtDatabase)
        Me.Name = "SettingsEditor"
        Me.Watermark = Global.Method.Checksum.My.Resources.Resources.watermark256
        Me.ctxCodes.ResumeLayout(False)
        Me.ctxCreateDatabase_Options.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
    Friend WithEvents ctxCodes As ContextMenuStrip
    Friend WithEvents ctxCodes_FirstMatchedCharacter As ToolStripMenuItem
    Friend WithEvents ctxCodes_EntireFilename As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ctxCodes_FileExtension As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileSize As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileDriveLetter As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileNameNoExtension As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileSizeKb As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileAttributes As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileAttributesShort As ToolStripMenuItem
    Friend WithEvents txtDatabase As TextBox
    Friend WithEvents cmdDatabase As Button
    Friend WithEvents labDatabase As Label
    Friend WithEvents Separator1 As FW.Forms.Controls.Separator
    Friend WithEvents labCreateDatabase_SourceFolder As Label
    Friend WithEvents cmdCreateDatabase_SourceFolder As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents cboCreateDatabase_HashType As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents dlgOpen As OpenFileDialog
    Friend WithEvents cmdCreateDatabase_Create As Button
    Friend WithEvents labCreateDatabase_Database As Label
    Friend WithEvents cmdCreateDatabase_Database As Button
    Friend WithEvents txtCreateDatabase_Database As TextBox
    Friend WithEvents txtCreateDatabase_SourceFolder As TextBox
    Friend WithEvents dlgFolder As FolderBrowserDialog
    Friend WithEvents dlgSave As SaveFileDialog
    Friend WithEvents cmdCreateDatabase_Options As Button
    Friend WithEvents ctxCreateDatabase_Options As ContextMenuStrip
    Friend WithEvents ctxCreateDatabase_Options_IncludeFileAttributes As ToolStripMenuItem
    Friend WithEvents ctxCreateDatabase_Options_IncludeFileTimestamps As ToolStripMenuItem
    Friend WithEvents labCreateDatabase_Status As Label
    Friend WithEvents labCreateDatabase_HashType As Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
End Namespace
