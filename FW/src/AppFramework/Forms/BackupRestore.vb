' Lets the user either pack selected settings locations into a backup archive using an external
' archiver executable, or stage an existing backup file for restoration by copying it into the
' updates folder. On load, the list is filled from the backup settings and the archiver is
' checked. The Okay click then sets a busy state and hands the slow work to a worker thread.
' Workers send UI changes back through SetProcessingState and SetRestartText, which re-post
' themselves with BeginInvoke. BackupRestoreResult tells the caller whether a restart is needed.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports FW.ExtensionMethods

Namespace AppFramework.Forms
<System.Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Forms.BackupRestore")> _
Public Class BackupRestore
    Inherits FW.Forms.MetroForm

    ''' <summary>
    ''' Lets SetProcessingState re-post itself onto the UI thread when a worker thread calls it.
    ''' </summary>
    Private Delegate Sub SetProcessingStateCallback(ByVal isProcessing As Boolean)
    Private Delegate Sub SetRestartTextDelegate()

    ''' <summary>
    ''' The archiver is built on the UI thread before this thread starts, and the thread's method
    ''' then reads it, so the two must not be recreated while a worker runs.
    ''' </summary>
    Private threadPerform As Thread
    Private archiver As FW.IO.File.Archive
    ''' <summary>
    ''' Holds the last DetectArchiverExecutable result, so cmdOkay_Click can check again after the
    ''' user has put the executable in place, without reopening the form.
    ''' </summary>
    Private archiverAvailable As Boolean

    Friend _app As App

    <System.ComponentModel.EditorBrowsable(EditorBrowsableState.Advanced)> _
    <System.Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Forms.BackupRestore.BackupRestoreResultFlag")> _
    Public Enum BackupRestoreResultFlag As Integer
        None = 0
        RestartRequired = 1
    End Enum
    ''' <summary>
    ''' Stays None unless the user agrees to restart, or later presses the Restart button.
    ''' </summary>
    Private _BackupRestoreResult As BackupRestoreResultFlag

    Public Sub New(ByVal parent As App)
        Me.InitializeComponent()
        _app = parent
    End Sub

    <System.Xml.Serialization.XmlIgnore()> _
    <Newtonsoft.Json.JsonIgnore()> _
    Protected Friend ReadOnly Property App As App
        Get
            Return _app
        End Get
    End Property

    Public ReadOnly Property BackupRestoreResult As BackupRestoreResultFlag
        Get
            Return _BackupRestoreResult
        End Get
    End Property

    Private Sub BackupRestoreMetroForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.AcceptButton = cmdOkay
        Me.CancelButton = cmdCancel
        cmdOkay.Font = New Font(cmdOkay.Font, FontStyle.Bold)

        Me.App.Forms.Register(Me, AppForms.RegisterFormOptions.Auto)
        Me.AddFormDragger(graBottom)

        graNoItemsToBackup.Body = graNoItemsToBackup.Body.Replace("{app}", Me.App.Settings.Application.NameReadable)

        ' The default name is the readable app name plus today's date as day, short month and
        ' four-digit year, with the .afb extension.
        dlgSave.FileName = $"{Me.App.Settings.Application.NameReadable} Backup [{DateTime.Now.ToString("dd-MMM-yyyy")}].afb"
        PopulateItems()
        ' Items are loaded before detection, so the list shows even when detection disables the
        ' other controls and shows its warning.
        archiverAvailable = DetectArchiverExecutable()
        ' Set last because this raises TextChanged, which enables Okay only once the checked items
        ' from PopulateItems exist.
        txtFile.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), dlgSave.FileName)
    End Sub

    Private Sub BackupRestoreMetroForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        SetAccents(True)
    End Sub

    Private Sub BackupRestoreMetroForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        SetAccents(False)
    End Sub

    Private Sub BackupRestoreMetroForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.RemoveFormDragger(graBottom)
    End Sub

    Private Sub radBackup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radBackup.CheckedChanged
        ' The Okay caption doubles as a mode flag that lvwItems_ItemChecked and cmdOkay_Click
        ' compare against.
        cmdOkay.Text = "&Backup"
        graRestore.Visible = False
        If lvwItems.Items.Count = 0 Then
            graNoItemsToBackup.BringToFront()
            graNoItemsToBackup.Visible = True
        End If
    End Sub

    Private Sub radRestore_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles radRestore.CheckedChanged
        cmdOkay.Text = "&Restore"
        If graNoItemsToBackup.Visible = True Then
            graNoItemsToBackup.Visible = False
        End If
        graRestore.BringToFront()
        graRestore.Visible = True
    End Sub

    Private Sub txtFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFile.TextChanged
        ' Okay needs at least one checked location and a non-empty path, in either mode.
        cmdOkay.Enabled = (lvwItems.CheckedItems.Count > 0 AndAlso txtFile.TextLength > 0)
    End Sub

    Private Sub cmdFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFile.Click
        If radBackup.Checked Then
            dlgSave.Title = "Enter filename for backup..."
            dlgSave.Filter = "Backup Files (*.afb)|*.afb"
            If dlgSave.ShowDialog(Me) = DialogResult.OK Then
                txtFile.Text = dlgSave.FileName
            End If
        Else
            dlgOpen.Title = "Select existing backup file..."
            dlgOpen.Filter = "Backup Files (*.afb)|*.afb|All Files (*.*)|*.*"
            If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
                txtFile.Text = dlgOpen.FileName
            End If
        End If
    End Sub

    Private Sub lvwItems_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwItems.ItemChecked
        ' Leaves Okay alone in restore mode, after a staged restore (Restart caption), and while
        ' processing, since only processing disables Cancel.
        If cmdOkay.Text <> "&Restore" AndAlso cmdOkay.Text <> "Restart" AndAlso cmdCancel.Enabled Then
            cmdOkay.Enabled = (lvwItems.CheckedItems.Count > 0 AndAlso txtFile.TextLength > 0)
        End If
    End Sub

    Private Sub cmdOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOkay.Click
        ' The Restart caption comes only from SetRestartText, after a staged restore whose restart
        ' prompt was declined.
        If cmdOkay.Text = "Restart" Then
            ' We're restarting NOW.
            _BackupRestoreResult = BackupRestoreResultFlag.RestartRequired
            Me.Close()
            Return
        End If

        ' If the archiver is still missing, detection shows its warning again and nothing runs. If
        ' it is now present, the controls detection disabled are turned back on.
        If archiverAvailable = False Then
            archiverAvailable = DetectArchiverExecutable()
            If archiverAvailable = False Then
                Return
            End If
            radRestore.Enabled = True
            radBackup.Enabled = True
            txtFile.Enabled = True
            cmdFile.Enabled = True
        End If

        ' This disables OK and Close until a worker, a failed file check or a failed backup setup
        ' calls SetProcessingState(False).
        SetProcessingState(True)
        If radBackup.Checked = True Then
            ' PerformBackup throws before any worker starts when a location item is empty, so the
            ' busy state is cleared here before the exception goes on. PerformRestore clears that
            ' state itself when its file check fails.
            Try
                PerformBackup()
            Catch
                SetProcessingState(False)
                Throw
            End Try
        Else
            PerformRestore()
        End If
    End Sub

    Private Sub PopulateItems()
        With lvwItems
            Dim isGroupUsed As Boolean
            .BeginUpdate()
            .Items.Clear()
            For Each thisItem In Me.App.Settings.BackupRestore.Locations
                ' The settings object rides in Tag so PerformBackup can read the location's items
                ' back from each checked row.
                Dim listItem As New ListViewItem(thisItem.Name) With {.Checked = thisItem.IsChecked, .Tag = thisItem}
                If thisItem.Image IsNot Nothing Then
                    ' Keying by hash code string stores an image object only once, even when
                    ' several locations share it.
                    If imlImages.Images.ContainsKey(thisItem.Image.GetHashCode.ToString()) = False Then imlImages.Images.Add(thisItem.Image.GetHashCode.ToString(), thisItem.Image)
                    listItem.ImageKey = thisItem.Image.GetHashCode.ToString()
                End If
                If thisItem.Group.IsNotEmpty() Then
                    listItem.Group = .GetOrCreateGroup(thisItem.Group)
                    isGroupUsed = True
                End If
                listItem.SubItems.Add(thisItem.Description)
                .Items.Add(listItem)
            Next
            .EndUpdate()
            ' Groups are made collapsible only when at least one location named a group.
            If isGroupUsed = True Then
                .SetGroupState(FW.Win32.Constants.ListViewGroupState.Collapsible)
            End If
        End With

        If lvwItems.Items.Count = 0 Then
            graNoItemsToBackup.BringToFront()
            graNoItemsToBackup.Visible = True
        End If
    End Sub

    Private Function DetectArchiverExecutable() As Boolean
        ' The archiver counts as missing when its configured path fails IsEmpty(True), or when the
        ' first tuple value from FW.IO.File.Exists is False.
        If Me.App.Locations.File.Archiver.IsEmpty(True) OrElse FW.IO.File.Exists(Me.App.Locations.File.Archiver).Item1 = False Then
            radRestore.Enabled = False
            radBackup.Enabled = False
            txtFile.Enabled = False
            cmdFile.Enabled = False
            MessageBox.Show("The Tools\7z.exe program does not exist; back-up and restoring will not be available until the program is placed into that location, along with its 7z.dll file.", "Not Available", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If
        Return True
    End Function

    Private Sub SetProcessingState(ByVal isProcessing As Boolean)
        ' BeginInvoke queues the call without waiting, so a worker thread carries on at once.
        If Me.InvokeRequired Then
            Dim setProcessingStateCb As New SetProcessingStateCallback(AddressOf SetProcessingState)
            Me.BeginInvoke(setProcessingStateCb, isProcessing)
            Return
        End If

        If isProcessing = True Then
            busyIndicator.Start(True)
        Else
            busyIndicator.Stop(True)
        End If
        cmdOkay.Enabled = Not isProcessing
        cmdCancel.Enabled = Not isProcessing
    End Sub

    Private Sub PerformBackup()
        ' The output file is whatever path is in txtFile, whether typed or chosen in the save
        ' dialog.
        archiver = New FW.IO.File.Archive(Me.App.Locations.File.Archiver) With {.Archiver = FW.IO.File.Archive.ArchiveType.SevenZipLzma2, .MultiThreaded = True, .SolidArchive = True, .Filename = txtFile.Text}

        For Each itm As ListViewItem In lvwItems.Items
            If itm.Checked = True Then
                Dim locationSection = DirectCast(itm.Tag, FW.AppFramework.Settings.BackupRestoreSettings.LocationBase)
                For Each locationItem In locationSection.Items
                    ' A single empty item aborts the whole backup before compression starts. Items
                    ' added so far stay in this archiver, but it is rebuilt on the next attempt.
                    If locationItem.IsEmpty(True) Then Throw New ArgumentException($"The {locationSection.Name} location item has no path/file specified.")
                    archiver.Items.Add(locationItem)
                Next
            End If
        Next

        ' Compression runs off the UI thread, so the busy indicator keeps animating until
        ' DoPerformBackup clears the processing state.
        threadPerform = New Thread(AddressOf DoPerformBackup) With {.Name = "Backup"}
        threadPerform.Start()
    End Sub

    Private Sub DoPerformBackup()
        Dim result = archiver.Compress()
        If result.Successful = True Then
            MessageBox.Show("The backup has successfully been created.", "Backup Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show($"The backup has failed: {result.Message }", "Backup Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Runs only after the result message is dismissed, so Okay and Cancel stay disabled until
        ' the user acknowledges it.
        SetProcessingState(False)
    End Sub

    Private Sub PerformRestore()
        ' The file is checked on the UI thread, and the busy state is cleared before the message,
        ' because no worker will be started to clear it.
        If FW.IO.File.Exists(txtFile.Text).Item1 = False Then
            SetProcessingState(False)
            MessageBox.Show("The selected backup file does not exist.", "Cannot Restore", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        ' Only Filename is read later, by DoPerformRestore, which copies the file rather than
        ' extracting it here.
        archiver = New FW.IO.File.Archive(Me.App.Locations.File.Archiver) With {.Archiver = FW.IO.File.Archive.ArchiveType.SevenZipLzma2, .MultiThreaded = True, .Filename = txtFile.Text}
        threadPerform = New Thread(AddressOf DoPerformRestore) With {.Name = "Restore"}
        threadPerform.Start()
    End Sub

    Private Sub DoPerformRestore()
        ' The backup is copied unchanged to Restore.afb in the updates path. The prompt that
        ' follows says the restoration is finished by restarting.
        Dim result = FW.IO.File.Copy(archiver.Filename, Path.Combine(Me.App.Locations.Path.Updates, "Restore.afb"), 1048576, FW.IO.File.CopyOptions.PreallocateDestinationSpace)
        If result.Item1 = True Then
            If MessageBox.Show($"The backup file has been prepared for restoration.{vbCrLf}{vbCrLf}To complete the restoration process, {Me.App.Settings.Application.NameReadable} needs to restart. Any settings changes that are made until the restart will be lost.{vbCrLf}{vbCrLf}Restart {Me.App.Settings.Application.NameReadable} now?", "Restore Settings", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' We're restarting NOW.
                _BackupRestoreResult = BackupRestoreResultFlag.RestartRequired
                ' Requested from the worker thread, after the result flag is set, so the caller
                ' sees RestartRequired once the form closes.
                Me.CloseAsync(0)
            Else
                ' Forewarn the user that the restart is required. The caller will deal with that.
                SetRestartText()
            End If
        Else
            MessageBox.Show("There was a problem copying the restoration file to the Updates directory.", "Restore Backup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        ' Also re-enables Cancel, so after a declined restart the user can close the form or press
        ' Restart.
        SetProcessingState(False)
    End Sub

    Private Sub SetRestartText()
        If Me.InvokeRequired = True Then
            Dim setRestartTextCb As New SetRestartTextDelegate(AddressOf SetRestartText)
            Me.BeginInvoke(setRestartTextCb)
            Return
        End If
        ' From now on, an Okay click takes the restart branch in cmdOkay_Click, and
        ' lvwItems_ItemChecked stops changing Okay.
        cmdOkay.Text = "Restart"
        cmdOkay.Enabled = True
    End Sub

    Private Sub SetAccents(ByVal active As Boolean)
        ' Called on activation and deactivation, so the bottom strip shows the accent colour only
        ' while the form is active. The busy indicator's background ends up matching the strip in
        ' both states.
        graBottom.BackColor = If(active, MetroBackend.ActiveTheme.Colors.AccentLight, MetroBackend.ActiveTheme.Colors.ControlLightLight)
        busyIndicator.BackColor = If(active, MetroBackend.ActiveTheme.Colors.AccentLight, graBottom.BackColor)
        busyIndicator.BackColor = graBottom.BackColor
        busyIndicator.ForeTheme = If(active, Themes.AccentedColor.Accent, Themes.AccentedColor.ForeColor)
    End Sub

End Class
End Namespace
