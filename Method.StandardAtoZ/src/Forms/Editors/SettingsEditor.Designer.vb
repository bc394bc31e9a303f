Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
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
        Me.chkCustom_Number = New System.Windows.Forms.CheckBox()
        Me.txtCustom_Number = New FW.Forms.Controls.TextBoxEx()
        Me.labInformation = New System.Windows.Forms.Label()
        Me.txtCustom_Punctuation = New FW.Forms.Controls.TextBoxEx()
        Me.chkCustom_Punctuation = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCustom_Separator = New FW.Forms.Controls.TextBoxEx()
        Me.chkCustom_Separator = New System.Windows.Forms.CheckBox()
        Me.txtCustom_Symbol = New FW.Forms.Controls.TextBoxEx()
        Me.chkCustom_Symbol = New System.Windows.Forms.CheckBox()
        Me.txtCustom_Whitespace = New FW.Forms.Controls.TextBoxEx()
        Me.chkCustom_Whitespace = New System.Windows.Forms.CheckBox()
        Me.txtCustom_Lowercase = New FW.Forms.Controls.TextBoxEx()
        Me.chkCustom_Lowercase = New System.Windows.Forms.CheckBox()
        Me.txtCustom_Uppercase = New FW.Forms.Controls.TextBoxEx()
        Me.chkCustom_Uppercase = New System.Windows.Forms.CheckBox()
        Me.ToolTipEx = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.chkCustom_Number_Ignore = New System.Windows.Forms.CheckBox()
        Me.chkCustom_Punctuation_Ignore = New System.Windows.Forms.CheckBox()
        Me.chkCustom_Separator_Ignore = New System.Windows.Forms.CheckBox()
        Me.chkCustom_Symbol_Ignore = New System.Windows.Forms.CheckBox()
        Me.chkCustom_Whitespace_Ignore = New System.Windows.Forms.CheckBox()
        Me.chkCustom_Uppercase_Ignore = New System.Windows.Forms.CheckBox()
        Me.chkCustom_Lowercase_Ignore = New System.Windows.Forms.CheckBox()
        Me.cmdInsertCode = New System.Windows.Forms.Button()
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
        Me.ctxCodes.SuspendLayout()
        Me.SuspendLayout()
        '
        'chkCustom_Number
        '
        Me.chkCustom_Number.AutoSize = True
        Me.chkCustom_Number.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Number.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Number.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Number.Location = New System.Drawing.Point(51, 103)
        Me.chkCustom_Number.Name = "chkCustom_Number"
        Me.chkCustom_Number.Size = New System.Drawing.Size(69, 18)
        Me.chkCustom_Number.TabIndex = 0
        Me.chkCustom_Number.Text = "&Number"
        Me.chkCustom_Number.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Number, "Characters: 0, 1, 2, 3, 4, 5, 6, 7, 8, 9" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Unicode: Nd")
        Me.chkCustom_Number.UseVisualStyleBackColor = False
        '
        'txtCustom_Number
        '
        Me.txtCustom_Number.CustomCharacters = CType(resources.GetObject("txtCustom_Number.CustomCharacters"), System.Collections.Generic.List(Of Global.System.Char))
        Me.txtCustom_Number.Enabled = False
        Me.txtCustom_Number.Location = New System.Drawing.Point(126, 101)
        Me.txtCustom_Number.Name = "txtCustom_Number"
        Me.txtCustom_Number.Options = CType(64, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtCustom_Number.Size = New System.Drawing.Size(273, 21)
        Me.txtCustom_Number.TabIndex = 0
        '
        'labInformation
        '
        Me.labInformation.BackColor = System.Drawing.Color.Transparent
        Me.labInformation.Location = New System.Drawing.Point(15, 9)
        Me.labInformation.Name = "labInformation"
        Me.labInformation.Size = New System.Drawing.Size(471, 58)
        Me.labInformation.TabIndex = 8
        Me.labInformation.Text = resources.GetString("labInformation.Text")
        '
        'txtCustom_Punctuation
        '
        Me.txtCustom_Punctuation.CustomCharacters = CType(resources.GetObject("txtCustom_Punctuation.CustomCharacters"), System.Collections.Generic.List(Of Global.System.Char))
        Me.txtCustom_Punctuation.Enabled = False
        Me.txtCustom_Punctuation.Location = New System.Drawing.Point(126, 128)
        Me.txtCustom_Punctuation.Name = "txtCustom_Punctuation"
        Me.txtCustom_Punctuation.Options = CType(64, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtCustom_Punctuation.Size = New System.Drawing.Size(273, 21)
        Me.txtCustom_Punctuation.TabIndex = 9
        '
        'chkCustom_Punctuation
        '
        Me.chkCustom_Punctuation.AutoSize = True
        Me.chkCustom_Punctuation.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Punctuation.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Punctuation.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Punctuation.Location = New System.Drawing.Point(31, 129)
        Me.chkCustom_Punctuation.Name = "chkCustom_Punctuation"
        Me.chkCustom_Punctuation.Size = New System.Drawing.Size(89, 18)
        Me.chkCustom_Punctuation.TabIndex = 10
        Me.chkCustom_Punctuation.Text = "&Punctuation"
        Me.chkCustom_Punctuation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Punctuation.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.Label1.Location = New System.Drawing.Point(15, 76)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(377, 13)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Place files starting with the following class of names into custom directories..."
        '
        'txtCustom_Separator
        '
        Me.txtCustom_Separator.CustomCharacters = CType(resources.GetObject("txtCustom_Separator.CustomCharacters"), System.Collections.Generic.List(Of Global.System.Char))
        Me.txtCustom_Separator.Enabled = False
        Me.txtCustom_Separator.Location = New System.Drawing.Point(126, 155)
        Me.txtCustom_Separator.Name = "txtCustom_Separator"
        Me.txtCustom_Separator.Options = CType(64, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtCustom_Separator.Size = New System.Drawing.Size(273, 21)
        Me.txtCustom_Separator.TabIndex = 12
        '
        'chkCustom_Separator
        '
        Me.chkCustom_Separator.AutoSize = True
        Me.chkCustom_Separator.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Separator.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Separator.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Separator.Location = New System.Drawing.Point(40, 156)
        Me.chkCustom_Separator.Name = "chkCustom_Separator"
        Me.chkCustom_Separator.Size = New System.Drawing.Size(80, 18)
        Me.chkCustom_Separator.TabIndex = 13
        Me.chkCustom_Separator.Text = "&Separator"
        Me.chkCustom_Separator.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Separator.UseVisualStyleBackColor = False
        '
        'txtCustom_Symbol
        '
        Me.txtCustom_Symbol.CustomCharacters = CType(resources.GetObject("txtCustom_Symbol.CustomCharacters"), System.Collections.Generic.List(Of Global.System.Char))
        Me.txtCustom_Symbol.Enabled = False
        Me.txtCustom_Symbol.Location = New System.Drawing.Point(126, 182)
        Me.txtCustom_Symbol.Name = "txtCustom_Symbol"
        Me.txtCustom_Symbol.Options = CType(64, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtCustom_Symbol.Size = New System.Drawing.Size(273, 21)
        Me.txtCustom_Symbol.TabIndex = 14
        '
        'chkCustom_Symbol
        '
        Me.chkCustom_Symbol.AutoSize = True
        Me.chkCustom_Symbol.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Symbol.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Symbol.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Symbol.Location = New System.Drawing.Point(54, 183)
        Me.chkCustom_Symbol.Name = "chkCustom_Symbol"
        Me.chkCustom_Symbol.Size = New System.Drawing.Size(66, 18)
        Me.chkCustom_Symbol.TabIndex = 15
        Me.chkCustom_Symbol.Text = "&Symbol"
        Me.chkCustom_Symbol.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Symbol, resources.GetString("chkCustom_Symbol.ToolTip"))
        Me.chkCustom_Symbol.UseVisualStyleBackColor = False
        '
        'txtCustom_Whitespace
        '
        Me.txtCustom_Whitespace.CustomCharacters = CType(resources.GetObject("txtCustom_Whitespace.CustomCharacters"), System.Collections.Generic.List(Of Global.System.Char))
        Me.txtCustom_Whitespace.Enabled = False
        Me.txtCustom_Whitespace.Location = New System.Drawing.Point(126, 209)
        Me.txtCustom_Whitespace.Name = "txtCustom_Whitespace"
        Me.txtCustom_Whitespace.Options = CType(64, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtCustom_Whitespace.Size = New System.Drawing.Size(273, 21)
        Me.txtCustom_Whitespace.TabIndex = 16
        '
        'chkCustom_Whitespace
        '
        Me.chkCustom_Whitespace.AutoSize = True
        Me.chkCustom_Whitespace.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Whitespace.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Whitespace.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Whitespace.Location = New System.Drawing.Point(31, 210)
        Me.chkCustom_Whitespace.Name = "chkCustom_Whitespace"
        Me.chkCustom_Whitespace.Size = New System.Drawing.Size(88, 18)
        Me.chkCustom_Whitespace.TabIndex = 17
        Me.chkCustom_Whitespace.Text = "&Whitespace"
        Me.chkCustom_Whitespace.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Whitespace.UseVisualStyleBackColor = False
        '
        'txtCustom_Lowercase
        '
        Me.txtCustom_Lowercase.CustomCharacters = CType(resources.GetObject("txtCustom_Lowercase.CustomCharacters"), System.Collections.Generic.List(Of Global.System.Char))
        Me.txtCustom_Lowercase.Enabled = False
        Me.txtCustom_Lowercase.Location = New System.Drawing.Point(126, 267)
        Me.txtCustom_Lowercase.Name = "txtCustom_Lowercase"
        Me.txtCustom_Lowercase.Options = CType(64, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtCustom_Lowercase.Size = New System.Drawing.Size(273, 21)
        Me.txtCustom_Lowercase.TabIndex = 20
        '
        'chkCustom_Lowercase
        '
        Me.chkCustom_Lowercase.AutoSize = True
        Me.chkCustom_Lowercase.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Lowercase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Lowercase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Lowercase.Location = New System.Drawing.Point(37, 268)
        Me.chkCustom_Lowercase.Name = "chkCustom_Lowercase"
        Me.chkCustom_Lowercase.Size = New System.Drawing.Size(83, 18)
        Me.chkCustom_Lowercase.TabIndex = 21
        Me.chkCustom_Lowercase.Text = "&Lowercase"
        Me.chkCustom_Lowercase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Lowercase.UseVisualStyleBackColor = False
        '
        'txtCustom_Uppercase
        '
        Me.txtCustom_Uppercase.CustomCharacters = CType(resources.GetObject("txtCustom_Uppercase.CustomCharacters"), System.Collections.Generic.List(Of Global.System.Char))
        Me.txtCustom_Uppercase.Enabled = False
        Me.txtCustom_Uppercase.Location = New System.Drawing.Point(126, 240)
        Me.txtCustom_Uppercase.Name = "txtCustom_Uppercase"
        Me.txtCustom_Uppercase.Options = CType(64, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtCustom_Uppercase.Size = New System.Drawing.Size(273, 21)
        Me.txtCustom_Uppercase.TabIndex = 18
        '
        'chkCustom_Uppercase
        '
        Me.chkCustom_Uppercase.AutoSize = True
        Me.chkCustom_Uppercase.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Uppercase.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Uppercase.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Uppercase.Location = New System.Drawing.Point(36, 241)
        Me.chkCustom_Uppercase.Name = "chkCustom_Uppercase"
        Me.chkCustom_Uppercase.Size = New System.Drawing.Size(83, 18)
        Me.chkCustom_Uppercase.TabIndex = 19
        Me.chkCustom_Uppercase.Text = "&Uppercase"
        Me.chkCustom_Uppercase.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCustom_Uppercase.UseVisualStyleBackColor = False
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
        'chkCustom_Number_Ignore
        '
        Me.chkCustom_Number_Ignore.AutoSize = True
        Me.chkCustom_Number_Ignore.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Number_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Number_Ignore.Location = New System.Drawing.Point(406, 103)
        Me.chkCustom_Number_Ignore.Name = "chkCustom_Number_Ignore"
        Me.chkCustom_Number_Ignore.Size = New System.Drawing.Size(64, 18)
        Me.chkCustom_Number_Ignore.TabIndex = 23
        Me.chkCustom_Number_Ignore.Text = "Ignore"
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Number_Ignore, "Ignore: Number|Do not process any files that starts with a number; ignore it and do" & _
        " not process it into the destination.")
        Me.chkCustom_Number_Ignore.UseVisualStyleBackColor = False
        '
        'chkCustom_Punctuation_Ignore
        '
        Me.chkCustom_Punctuation_Ignore.AutoSize = True
        Me.chkCustom_Punctuation_Ignore.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Punctuation_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Punctuation_Ignore.Location = New System.Drawing.Point(406, 130)
        Me.chkCustom_Punctuation_Ignore.Name = "chkCustom_Punctuation_Ignore"
        Me.chkCustom_Punctuation_Ignore.Size = New System.Drawing.Size(64, 18)
        Me.chkCustom_Punctuation_Ignore.TabIndex = 24
        Me.chkCustom_Punctuation_Ignore.Text = "Ignore"
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Punctuation_Ignore, "Ignore: Punctuation|Do not process any files that starts with punctuation; ignore " & _
        "it and do not process it into the destination.")
        Me.chkCustom_Punctuation_Ignore.UseVisualStyleBackColor = False
        '
        'chkCustom_Separator_Ignore
        '
        Me.chkCustom_Separator_Ignore.AutoSize = True
        Me.chkCustom_Separator_Ignore.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Separator_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Separator_Ignore.Location = New System.Drawing.Point(406, 157)
        Me.chkCustom_Separator_Ignore.Name = "chkCustom_Separator_Ignore"
        Me.chkCustom_Separator_Ignore.Size = New System.Drawing.Size(64, 18)
        Me.chkCustom_Separator_Ignore.TabIndex = 25
        Me.chkCustom_Separator_Ignore.Text = "Ignore"
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Separator_Ignore, "Ignore: Separator|Do not process any files that starts with a separator; ignore it" & _
        " and do not process it into the destination.")
        Me.chkCustom_Separator_Ignore.UseVisualStyleBackColor = False
        '
        'chkCustom_Symbol_Ignore
        '
        Me.chkCustom_Symbol_Ignore.AutoSize = True
        Me.chkCustom_Symbol_Ignore.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Symbol_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Symbol_Ignore.Location = New System.Drawing.Point(406, 184)
        Me.chkCustom_Symbol_Ignore.Name = "chkCustom_Symbol_Ignore"
        Me.chkCustom_Symbol_Ignore.Size = New System.Drawing.Size(64, 18)
        Me.chkCustom_Symbol_Ignore.TabIndex = 26
        Me.chkCustom_Symbol_Ignore.Text = "Ignore"
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Symbol_Ignore, "Ignore: Symbol|Do not process any files that starts with a symbol; ignore it and d" & _
        "o not process it into the destination.")
        Me.chkCustom_Symbol_Ignore.UseVisualStyleBackColor = False
        '
        'chkCustom_Whitespace_Ignore
        '
        Me.chkCustom_Whitespace_Ignore.AutoSize = True
        Me.chkCustom_Whitespace_Ignore.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Whitespace_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Whitespace_Ignore.Location = New System.Drawing.Point(406, 211)
        Me.chkCustom_Whitespace_Ignore.Name = "chkCustom_Whitespace_Ignore"
        Me.chkCustom_Whitespace_Ignore.Size = New System.Drawing.Size(64, 18)
        Me.chkCustom_Whitespace_Ignore.TabIndex = 27
        Me.chkCustom_Whitespace_Ignore.Text = "Ignore"
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Whitespace_Ignore, "Ignore: Whitespace|Do not process any files that starts with a whitespace; ignore " & _
        "it and do not process it into the destination.")
        Me.chkCustom_Whitespace_Ignore.UseVisualStyleBackColor = False
        '
        'chkCustom_Uppercase_Ignore
        '
        Me.chkCustom_Uppercase_Ignore.AutoSize = True
        Me.chkCustom_Uppercase_Ignore.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Uppercase_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Uppercase_Ignore.Location = New System.Drawing.Point(406, 242)
        Me.chkCustom_Uppercase_Ignore.Name = "chkCustom_Uppercase_Ignore"
        Me.chkCustom_Uppercase_Ignore.Size = New System.Drawing.Size(64, 18)
        Me.chkCustom_Uppercase_Ignore.TabIndex = 28
        Me.chkCustom_Uppercase_Ignore.Text = "Ignore"
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Uppercase_Ignore, "Ignore: Uppercase|Do not process any files that starts with an uppercase characte" & _
        "r; ignore it and do not process it into the destination.")
        Me.chkCustom_Uppercase_Ignore.UseVisualStyleBackColor = False
        '
        'chkCustom_Lowercase_Ignore
        '
        Me.chkCustom_Lowercase_Ignore.AutoSize = True
        Me.chkCustom_Lowercase_Ignore.BackColor = System.Drawing.Color.Transparent
        Me.chkCustom_Lowercase_Ignore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCustom_Lowercase_Ignore.Location = New System.Drawing.Point(406, 269)
        Me.chkCustom_Lowercase_Ignore.Name = "chkCustom_Lowercase_Ignore"
        Me.chkCustom_Lowercase_Ignore.Size = New System.Drawing.Size(64, 18)
        Me.chkCustom_Lowercase_Ignore.TabIndex = 29
        Me.chkCustom_Lowercase_Ignore.Text = "Ignore"
        Me.ToolTipEx.SetToolTip(Me.chkCustom_Lowercase_Ignore, "Ignore: Lowercase|Do not process any files that starts with a lowercase character;" & _
        " ignore it and do not process it into the destination.")
        Me.chkCustom_Lowercase_Ignore.UseVisualStyleBackColor = False
        '
        'cmdInsertCode
        '
        Me.cmdInsertCode.Enabled = False
        Me.cmdInsertCode.Image = My.Resources.Resources.popup_centered
        Me.cmdInsertCode.ImageAlign = System.Drawing.ContentAlignment.BottomRight
        Me.cmdInsertCode.Location = New System.Drawing.Point(239, 293)
        Me.cmdInsertCode.Name = "cmdInsertCode"
        Me.cmdInsertCode.Size = New System.Drawing.Size(161, 24)
        Me.cmdInsertCode.TabIndex = 22
        Me.cmdInsertCode.Text = "&Insert into Active TextBox"
        Me.cmdInsertCode.UseVisualStyleBackColor = True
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
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.chkCustom_Lowercase_Ignore)
        Me.Controls.Add(Me.chkCustom_Uppercase_Ignore)
        Me.Controls.Add(Me.chkCustom_Whitespace_Ignore)
        Me.Controls.Add(Me.chkCustom_Symbol_Ignore)
        Me.Controls.Add(Me.chkCustom_Separator_Ignore)
        Me.Controls.Add(Me.chkCustom_Punctuation_Ignore)
        Me.Controls.Add(Me.chkCustom_Number_Ignore)
        Me.Controls.Add(Me.cmdInsertCode)
        Me.Controls.Add(Me.txtCustom_Lowercase)
        Me.Controls.Add(Me.chkCustom_Lowercase)
        Me.Controls.Add(Me.txtCustom_Uppercase)
        Me.Controls.Add(Me.chkCustom_Uppercase)
        Me.Controls.Add(Me.txtCustom_Whitespace)
        Me.Controls.Add(Me.chkCustom_Whitespace)
        Me.Controls.Add(Me.txtCustom_Symbol)
        Me.Controls.Add(Me.chkCustom_Symbol)
        Me.Controls.Add(Me.txtCustom_Separator)
        Me.Controls.Add(Me.chkCustom_Separator)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCustom_Punctuation)
        Me.Controls.Add(Me.chkCustom_Punctuation)
        Me.Controls.Add(Me.labInformation)
        Me.Controls.Add(Me.txtCustom_Number)
        Me.Controls.Add(Me.chkCustom_Number)
        Me.Name = "SettingsEditor"
        Me.Watermark = CType(resources.GetObject("$this.Watermark"), System.Drawing.Image)
        Me.WatermarkOffset = New System.Drawing.Point(20, 14)
        Me.ctxCodes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkCustom_Number As CheckBox
    Friend WithEvents txtCustom_Number As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labInformation As Label
    Friend WithEvents txtCustom_Punctuation As FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkCustom_Punctuation As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtCustom_Separator As FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkCustom_Separator As CheckBox
    Friend WithEvents txtCustom_Symbol As FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkCustom_Symbol As CheckBox
    Friend WithEvents txtCustom_Whitespace As FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkCustom_Whitespace As CheckBox
    Friend WithEvents txtCustom_Lowercase As FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkCustom_Lowercase As CheckBox
    Friend WithEvents txtCustom_Uppercase As FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkCustom_Uppercase As CheckBox
    Friend WithEvents ToolTipEx As FW.Forms.Controls.ToolTipEx
    Friend WithEvents cmdInsertCode As Button
    Friend WithEvents ctxCodes As ContextMenuStrip
    Friend WithEvents ctxCodes_FirstMatchedCharacter As ToolStripMenuItem
    Friend WithEvents chkCustom_Number_Ignore As CheckBox
    Friend WithEvents chkCustom_Punctuation_Ignore As CheckBox
    Friend WithEvents chkCustom_Separator_Ignore As CheckBox
    Friend WithEvents chkCustom_Symbol_Ignore As CheckBox
    Friend WithEvents chkCustom_Whitespace_Ignore As CheckBox
    Friend WithEvents chkCustom_Uppercase_Ignore As CheckBox
    Friend WithEvents chkCustom_Lowercase_Ignore As CheckBox
    Friend WithEvents ctxCodes_EntireFilename As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ctxCodes_FileExtension As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileSize As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileDriveLetter As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileNameNoExtension As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileSizeKb As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileAttributes As ToolStripMenuItem
    Friend WithEvents ctxCodes_FileAttributesShort As ToolStripMenuItem
End Class
End Namespace
