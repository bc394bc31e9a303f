' Edits the checksum plugin's settings through a form: text boxes, file and folder dialogs, a
' hash-type combo box and two checkable menu items each write straight into pluginSettings and set
' IsModified. SettingsLoaded takes that object from the parent plugin and copies its values into
' the controls. The Load handler fills the combo box and only then lets change handlers write
' back, using the userFired flag as the gate. The Create button checks the target file and source
' folder, then awaits Database.Create with the current settings, disabling the editor and showing
' a status label meanwhile.
Imports System.ComponentModel
Imports FW.ExtensionMethods

Namespace Forms.Editors
<ToolboxItem(False)> _
Partial Public Class SettingsEditor : Inherits FS.Plugins.Forms.Editors.SettingsEditor

    Private userFired As Boolean ' To avoid firing events when the GUI is initializing
    ''' <summary>
    ''' Assigned in SettingsLoaded from ParentPlugin.Settings; the change handlers write into it
    ''' directly.
    ''' </summary>
    Private pluginSettings As Settings

    Public Sub New(ByVal parentPlugin As Plugin)
        MyBase.New(parentPlugin)
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' The combo box is filled before userFired turns True, so any events raised while it fills are
    ''' ignored.
    ''' </summary>
    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        PopulateOptions()
        userFired = True
    End Sub

    Public Overrides Sub Closing(ByVal Sender As Object, e As EditorClosingEventArgs)
        MyBase.Closing(Sender, e)
    End Sub

    ''' <summary>
    ''' Runs for typing and for the browse button alike, since setting Text raises TextChanged.
    ''' </summary>
    Private Sub txtDatabase_TextChanged(sender As Object, e As System.EventArgs) Handles txtDatabase.TextChanged
        If Not userFired Then Return
        pluginSettings.DatabaseFile = txtDatabase.Text
        IsModified = True
    End Sub

    Private Sub cmdDatabase_Click(sender As System.Object, e As System.EventArgs) Handles cmdDatabase.Click
        dlgOpen.Title = "Select a FileSieve Checksum Database..."
        dlgOpen.Filter = String.Format("FileSieve Checksum Database (*.{0})|*.{1}|" & _
                                       "All Files (*.*)|*.*", _
                                       "fcd", "fcd")
        ' The comparison ignores case, so picking "C:\A.FCD" while the box holds "c:\a.fcd"
        ' returns without changing anything.
        If dlgOpen.ShowDialog(Me) <> Windows.Forms.DialogResult.OK OrElse _
            dlgOpen.FileName.ToUpperInvariant = txtDatabase.Text.ToUpperInvariant Then Return
        ' This assignment raises txtDatabase_TextChanged, which stores the path in
        ' pluginSettings.DatabaseFile.
        txtDatabase.Text = dlgOpen.FileName
        IsModified = True
    End Sub

    Private Sub txtCreateDatabase_Database_TextChanged(sender As Object, e As System.EventArgs) Handles txtCreateDatabase_Database.TextChanged
        If Not userFired Then Return
        pluginSettings.CreateDatabaseFile = txtCreateDatabase_Database.Text
        IsModified = True
    End Sub

    Private Sub cmdCreateDatabase_Database_Click(sender As System.Object, e As System.EventArgs) Handles cmdCreateDatabase_Database.Click
        dlgSave.Title = "Enter the filename for the created database..."
        dlgSave.Filter = String.Format("FileSieve Checksum Database (*.{0})|*.{1}|" & _
                                      "All Files (*.*)|*.*", _
                                       "fcd", "fcd")
        ' IsModified is not set here because the TextChanged handler raised by the next line sets
        ' it.
        If dlgSave.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        txtCreateDatabase_Database.Text = dlgSave.FileName
    End Sub

    Private Sub txtCreateDatabase_FileFolder_TextChanged(sender As Object, e As System.EventArgs) Handles txtCreateDatabase_SourceFolder.TextChanged
        If Not userFired Then Return
        pluginSettings.CreateDatabaseSourceFolder = txtCreateDatabase_SourceFolder.Text
        IsModified = True
    End Sub

    Private Sub cmdCreateDatabase_FileFolder_Click(sender As System.Object, e As System.EventArgs) Handles cmdCreateDatabase_SourceFolder.Click
        ' The current hash type is formatted into the text, so an enum value such as Sha1 appears
        ' as its member name.
        dlgFolder.Description = String.Format("Select the folder containing the files you would like to create a database for; every file will be hashed using the {0} algorithm.", _
                                              pluginSettings.CreateDatabaseHashType)
        ' Opens the dialog at the folder already entered, if there is one.
        If Not txtCreateDatabase_SourceFolder.Text.IsEmpty Then dlgFolder.SelectedPath = txtCreateDatabase_SourceFolder.Text
        If dlgFolder.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return
        txtCreateDatabase_SourceFolder.Text = dlgFolder.SelectedPath
    End Sub

    Private Sub cboCreateDatabase_HashType_SelectedItemChanged(sender As Object, e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboCreateDatabase_HashType.SelectedItemChanged
        If Not userFired Then Return
        ' NewItem.Data holds the HashAlgorithm value passed to Items.Add in PopulateOptions.
        pluginSettings.CreateDatabaseHashType = DirectCast(DirectCast(e.NewItem, FW.Forms.Controls.ComboBoxEx.ComboBoxExBaseItem).Data, Database.HashAlgorithm)
        IsModified = True
    End Sub

    Private Sub cmdCreateDatabase_Options_Click(sender As System.Object, e As System.EventArgs) Handles cmdCreateDatabase_Options.Click
        ctxCreateDatabase_Options.Show(cmdCreateDatabase_Options, New Point(1, cmdCreateDatabase_Create.Height))
    End Sub

    Private Sub ctxCreateDatabase_Options_IncludeFileAttributes_Click(sender As System.Object, e As System.EventArgs) Handles ctxCreateDatabase_Options_IncludeFileAttributes.Click
        ' The menu item's check state is flipped here by hand and then copied into the settings.
        ctxCreateDatabase_Options_IncludeFileAttributes.Checked = Not ctxCreateDatabase_Options_IncludeFileAttributes.Checked
        pluginSettings.CreateDatabaseIncludeAttributes = ctxCreateDatabase_Options_IncludeFileAttributes.Checked
        IsModified = True
    End Sub

    Private Sub ctxCreateDatabase_Options_IncludeFileTimestamps_Click(sender As System.Object, e As System.EventArgs) Handles ctxCreateDatabase_Options_IncludeFileTimestamps.Click
        ctxCreateDatabase_Options_IncludeFileTimestamps.Checked = Not ctxCreateDatabase_Options_IncludeFileTimestamps.Checked
        pluginSettings.CreateDatabaseIncludeTimeStamps = ctxCreateDatabase_Options_IncludeFileTimestamps.Checked
        IsModified = True
    End Sub

    ''' <summary>
    ''' DirectCast throws if the plugin's settings object is not a Settings. The controls are filled
    ''' before the base call runs.
    ''' </summary>
    Public Overrides Sub SettingsLoaded()
        pluginSettings = DirectCast(ParentPlugin.Settings, Settings)
        SettingsToGui()

        MyBase.SettingsLoaded()
    End Sub

    ''' <summary>
    ''' Each item stores a HashAlgorithm value as its data and a label as its display text. SHA-1
    ''' also carries the extra "recommended" text. SelectItemByData in SettingsToGui can only match
    ''' values added here.
    ''' </summary>
    Private Sub PopulateOptions()
        With cboCreateDatabase_HashType
            .BeginUpdate()
            .Items.Clear()
            .Items.Add(Database.HashAlgorithm.Md5, "MD5")
            .Items.Add(Database.HashAlgorithm.Crc32, "CRC-32")
            .Items.Add(Database.HashAlgorithm.Sha1, "SHA-1", Nothing, "recommended")
            .Items.Add(Database.HashAlgorithm.Sha256, "SHA-256")
            .Items.Add(Database.HashAlgorithm.Sha384, "SHA-384")
            .Items.Add(Database.HashAlgorithm.Sha512, "SHA-512")
            .EndUpdate()
        End With
    End Sub

    Private Sub SettingsToGui()
        ' Setting these texts raises the TextChanged handlers; userFired is False meanwhile, so
        ' filling them neither writes back nor marks the editor as modified.
        Dim wasUserFired As Boolean = userFired
        ' The earlier value is saved and restored rather than forced to True, so userFired is
        ' still False if this runs before Load.
        userFired = False
        txtDatabase.Text = pluginSettings.DatabaseFile
        txtCreateDatabase_Database.Text = pluginSettings.CreateDatabaseFile
        txtCreateDatabase_SourceFolder.Text = pluginSettings.CreateDatabaseSourceFolder
        cboCreateDatabase_HashType.SelectItemByData(pluginSettings.CreateDatabaseHashType, -1)
        ctxCreateDatabase_Options_IncludeFileAttributes.Checked = pluginSettings.CreateDatabaseIncludeAttributes
        ctxCreateDatabase_Options_IncludeFileTimestamps.Checked = pluginSettings.CreateDatabaseIncludeTimeStamps
        userFired = wasUserFired
    End Sub

    ''' <summary>
    ''' The checks run in order: target file, source folder not empty, source folder exists. The
    ''' first failure shows a message, focuses the box at fault and stops.
    ''' </summary>
    Private Async Sub cmdCreateDatabase_Create_Click(sender As System.Object, e As System.EventArgs) Handles cmdCreateDatabase_Create.Click
        If txtCreateDatabase_Database.Text.IsEmpty Then
            MessageBox.Show("Please specify the path and filename of the Database to create.", "Create Database", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCreateDatabase_Database.Focus()
            Return
        End If

        If txtCreateDatabase_SourceFolder.Text.IsEmpty Then
            MessageBox.Show("Please specify the Source Folder of the files to be scanned and generate the Database with.", "Create Database", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCreateDatabase_SourceFolder.Focus()
            Return
        End If

        ' DirectoryExistsOnDisk returns a tuple, and only its first element, the existence flag,
        ' is tested.
        If Not txtCreateDatabase_SourceFolder.Text.DirectoryExistsOnDisk.Item1 Then
            MessageBox.Show("The File Folder for Create Database does not seem to exist.", "Create Database", MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtCreateDatabase_SourceFolder.Focus()
            Return
        End If

        ' Disabling the whole editor keeps the settings from being changed while the database is
        ' built.
        Enabled = False
        Cursor = Cursors.WaitCursor
        labCreateDatabase_Status.ForeColor = SystemColors.Highlight
        labCreateDatabase_Status.Text = "Creating..."
        labCreateDatabase_Status.Visible = True

        Dim hashType As Database.HashAlgorithm = DirectCast(cboCreateDatabase_HashType.SelectedItemData, Database.HashAlgorithm)

        ' Database.Create gets the target path from the text box, but everything else it needs,
        ' such as the hash type, source folder and include flags, comes from pluginSettings.
        Dim result As (succeeded As Boolean, itemCount As Long) = Await Database.Create(txtCreateDatabase_Database.Text, pluginSettings)

        labCreateDatabase_Status.Text = If(result.succeeded, "Created!", "Failed!")
        labCreateDatabase_Status.ForeColor = If(result.succeeded, Color.ForestGreen, Color.Firebrick)
        labCreateDatabase_Status.Visible = True
        ' RunAfter with 1500 hides the status label again, so the result shows only for a short
        ' time.
        Me.labCreateDatabase_Status.RunAfter(1500, Sub() labCreateDatabase_Status.Visible = False)

        ' In Windows Forms the code after Await resumes on the UI thread, so the cursor and
        ' Enabled can be restored here directly.
        Cursor = Cursors.Default
        Enabled = True
    End Sub

End Class
End Namespace
