' Provides a dialog that backs up the application's chosen settings locations into a 7-Zip
' archive, or stages an archive for restoring on the next restart. On load the form lists the
' locations from the backup settings and looks for a 7-Zip executable, turning the controls off if
' none is found. The footer's second button starts the work: the archive is configured on the UI
' thread, then run on a background thread held in threadPerform. Results come back through
' Invoke-aware helpers that reset the busy state or relabel the button as "Restart".
Imports System.Threading
Imports VellaZa.Suite.Controls
Imports VellaZa.Suite.Controls.ExtensionMethods
Imports VellaZa.Suite.Controls.ExtensionMethodsStringEmpty
Imports VellaZa.Suite.Core.AppFramework.Logging
Imports VellaZa.Suite.Core.AppFramework.Settings
Imports VellaZa.Suite.FileSystem.IO
Imports VellaZa.Suite.Metro

Namespace AppFramework.Forms
Friend Class BackupRestore

    Public Sub New(app As App)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.app = app

    End Sub

#Region "Form"

    ''' <summary>
    ''' Supplies settings, file locations, logging and message boxes for every step of the form.
    ''' </summary>
    Private app As App

    Private threadPerform As Thread
    ''' <summary>
    ''' Configured on the UI thread, then used by the worker thread started right after, so a new
    ''' run replaces it only once the buttons have been disabled.
    ''' </summary>
    Private archiver As File.Archive
    ''' <summary>
    ''' Stays empty when no executable is found, and the controls that could start a run are then
    ''' disabled.
    ''' </summary>
    Private archiverExe As String

    Private Sub BackupRestore_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' The start button stays disabled until a target file is entered and at least one item is
        ' checked (see txtFile_TextChanged).
        graFooter.SetupDefaultButtons()
        graFooter.Button2.Enabled = False

        ' Proposes a default file name made of the application name and today's date as day, short
        ' month and four-digit year, with the .afb extension.
        dlgSave.FileName = app.Settings.Application.Name & " Backup [" & DateTime.Now().ToString("dd-MMM-yyyy") & "].afb"

        PopulateItems()
        DetectArchiverExecutable()

    End Sub

    Private Sub BackupRestore_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetAccents(True)
    End Sub

    Private Sub BackupRestore_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        SetAccents(False)
    End Sub

    Private Sub BackupRestore_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub cmdFile_Click(sender As Object, e As EventArgs) Handles cmdFile.Click

    End Sub

    Private Sub radBackup_CheckedChanged(sender As Object, e As EventArgs) Handles radBackup.CheckedChanged

    End Sub

    Private Sub radRestore_CheckedChanged(sender As Object, e As EventArgs) Handles radRestore.CheckedChanged

    End Sub

    Private Sub txtFile_TextChanged(sender As Object, e As EventArgs) Handles txtFile.TextChanged

        ' Enables the start button only when both a file and at least one checked location are
        ' present.
        graFooter.Button2.Enabled = lvwItems.CheckedItems.Count > 0 AndAlso Me.txtFile.TextLength > 0

    End Sub

    Private Sub graFooter_Button2Clicked(sender As Object, e As EventArgs) Handles graFooter.Button2Clicked

        ' After a staged restore the user declined to restart, this button is relabelled
        ' "Restart", so the same click then requests a restart instead of starting another run.
        If graFooter.Button2Text = "Restart" Then

            app.Settings.System.RestartRequired = True
            Me.Close()

        Else
            ' Disables both footer buttons and shows the busy panel before any worker starts,
            ' which stops a second run from being launched while one is in progress.
            SetProcessingState(True)
            If radBackup.Checked Then
                PerformBackup()
            Else
                PerformRestore()
            End If
        End If

    End Sub

    Private Sub graFooter_Button1Clicked(sender As Object, e As EventArgs) Handles graFooter.Button1Clicked

        Me.Close()

    End Sub

#End Region

#Region "Functions"

    Private Sub PopulateItems()

        With lvwItems

            .BeginUpdate()
            .Items.Clear()

            Dim createGroups As Boolean

            For Each location As BackupRestoreSettings.LocationBase In app.Settings.BackupRestore.Locations

                ' The location object is kept in Tag so that PerformBackup can read back the items
                ' to archive for each checked row.
                Dim item As New ListViewItem(location.Name) With {.Checked = location.IsChecked, .Tag = location}
                If location.Image IsNot Nothing Then
                    ' Images are keyed by the Image's hash code, so an image object shared by
                    ' several locations is added to the list only once.
                    If Not imlImages.Images.ContainsKey(location.Image.GetHashCode.ToString) Then
                        imlImages.Images.Add(location.Image.GetHashCode.ToString, location.Image)
                    End If
                    item.ImageKey = location.Image.GetHashCode.ToString
                End If
                If location.Group.IsNotEmpty Then
                    item.Group = .GetOrCreateGroup(location.Group)
                    createGroups = True
                End If
                item.SubItems.Add(location.Description)
                .Items.Add(item)

            Next

            .EndUpdate()

            ' Groups are made collapsible only when at least one location named a group.
            If createGroups Then .SetGroupState(VellaZa.Suite.Controls.ListView.ListViewGroupState.CollapsibleAll)

        End With

    End Sub

    ''' <summary>
    ''' Looks for the 7-Zip executable, taking the first custom file location that exists from the
    ''' keys "Tools-7zip", "Tools-7z", "7zip" and "7z", in that order. If none of those exist, it
    ''' falls back to Tools\7z.exe under the application path.
    ''' </summary>
    Private Sub DetectArchiverExecutable()

        Dim exe As String = ""

        If app.Locations.File.Custom.ContainsKey("Tools-7zip") AndAlso Utility.File.Exists(app.Locations.File.Custom("Tools-7zip")) Then
            exe = app.Locations.File.Custom("Tools-7zip")
        End If

        If exe.IsEmpty AndAlso app.Locations.File.Custom.ContainsKey("Tools-7z") AndAlso Utility.File.Exists(app.Locations.File.Custom("Tools-7z")) Then
            exe = app.Locations.File.Custom("Tools-7z")
        End If

        If exe.IsEmpty AndAlso app.Locations.File.Custom.ContainsKey("7zip") AndAlso Utility.File.Exists(app.Locations.File.Custom("7zip")) Then
            exe = app.Locations.File.Custom("7zip")
        End If

        If exe.IsEmpty AndAlso app.Locations.File.Custom.ContainsKey("7z") AndAlso Utility.File.Exists(app.Locations.File.Custom("7z")) Then
            exe = app.Locations.File.Custom("7z")
        End If

        If exe.IsEmpty AndAlso Utility.File.Exists(System.IO.Path.Combine(app.Locations.Path.Application, "Tools", "7z.exe")) Then
            exe = System.IO.Path.Combine(app.Locations.Path.Application, "Tools", "7z.exe")
        End If

        ' With no archiver found, the mode choice, file box and browse button are disabled, so the
        ' start button cannot be enabled by typing a path.
        If exe.IsEmpty Then
            radBackup.Enabled = False
            radRestore.Enabled = False
            txtFile.Enabled = False
            cmdFile.Enabled = False
            archiverExe = ""
            app.Message("The Tools\7z.exe program does not exist; back-up and restoring will not be available until the program is placed into that location.", "Not Available", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
        Else
            archiverExe = exe
        End If

    End Sub

    Private Sub SetProcessingState(isProcessing As Boolean)

        ' Called from the worker threads as well as the UI thread. BeginInvoke posts the call to
        ' the UI thread and returns without waiting for it.
        If Me.InvokeRequired Then
            Dim d As New SetProcessingStateCallback(AddressOf SetProcessingState)
            Me.BeginInvoke(d, {isProcessing})
        Else
            graBusy.Visible = isProcessing
            graFooter.Button2.Enabled = Not isProcessing
            graFooter.Button1.Enabled = Not isProcessing
        End If

    End Sub

#End Region

#Region "Backup"

    Private Sub PerformBackup()

        archiver = New File.Archive(archiverExe) With {
            .Archiver = File.Archive.ArchiveTypes._7Zip,
            .CompressionLevel = 0,
            .MultiThreaded = True,
            .SolidArchive = True,
            .Filename = txtFile.Text
        }

        ' Gathers every item of every checked location into one archive. An unchecked location
        ' contributes nothing, even if its items overlap with a checked one.
        For Each item As ListViewItem In lvwItems.Items
            If item.Checked Then
                Dim location As BackupRestoreSettings.LocationBase = item.Tag
                For Each subitem In location.Items
                    archiver.Items.Add(subitem)
                Next
            End If
        Next

        ' Compression runs on a named background thread so the form stays responsive; completion
        ' is reported back through SetProcessingState.
        threadPerform = New Thread(AddressOf DoPerformBackup) With {.Name = "Backup"}
        threadPerform.Start()

    End Sub

    Private Sub DoPerformBackup()

        Dim archiveResult = archiver.Compress()
        If archiveResult.Successful Then
            app.Message("The backup has successfully been created.", "Backup Successful", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        Else
            app.Message($"The backup has failed: {archiveResult.Message}", "Backup Failed", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
        End If
        SetProcessingState(False)

    End Sub

#End Region

#Region "Restore"

    Private Sub PerformRestore()

        ' A missing file is caught before any thread starts, so the busy state is undone here
        ' directly.
        If Not File.Exists(txtFile.Text) Then
            SetProcessingState(False)
            app.Message("The selected backup file does not exist.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        Else
            archiver = New File.Archive(archiverExe) With {
                .Archiver = File.Archive.ArchiveTypes._7Zip,
                .MultiThreaded = True,
                .Filename = txtFile.Text
            }
            threadPerform = New Thread(AddressOf DoPerformRestore) With {.Name = "Restore"}
            threadPerform.Start()
        End If

    End Sub

    Private Sub DoPerformRestore()

        ' Restoring only copies the chosen archive into the Updates path as Restore.afb. The
        ' message shown next tells the user that a restart completes the process.
        If File.Copy(archiver.Filename, System.IO.Path.Combine(app.Locations.Path.Updates, "Restore.afb"), 1048576) Then

            app.AddLogEntryIfEnabled("A backup of application settings has been created.", Levels.Information, Nothing)

            Dim restartResult = app.Message($"The backup file has been prepared for restoration.||To complete the restoration process, {app.Settings.Application.Name} needs to restart. Any settings changes that are made until the restart will be lost.||Restart {app.Settings.Application.Name} now?", "Restore Settings", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
            If restartResult = DialogResult.Yes Then
                app.Settings.System.RestartRequired = True
                ' A restart was accepted, so RestartRequired is set and the form is closed
                ' asynchronously from this worker thread.
                Me.CloseAsync()
            Else
                SetRestartText()
            End If
        Else
            app.Message("There was a problem copying the restoration file to the Updates directory.", "Restore Backup", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
        End If
        ' Runs after SetRestartText when the user declines. Both calls are posted to the UI thread
        ' in that order, so the footer buttons end up enabled with the "Restart" label.
        SetProcessingState(False)

    End Sub

    Private Sub SetRestartText()
        ' Marshals itself onto the UI thread when called from the restore worker, the same way
        ' SetProcessingState does.
        If Me.InvokeRequired Then
            Dim d As New SetRestartTextDelegate(AddressOf SetRestartText)
            Me.BeginInvoke(d)
        Else
            graFooter.Button2Text = "Restart"
            graFooter.Button2.Enabled = True
        End If
    End Sub

#End Region

#Region "Delegates"

    ''' <summary>
    ''' These signatures match SetProcessingState and SetRestartText so each can re-post itself
    ''' through BeginInvoke.
    ''' </summary>
    Private Delegate Sub SetProcessingStateCallback(ByVal isProcessing As Boolean)
    Private Delegate Sub SetRestartTextDelegate()
#End Region

    Private Sub SetAccents(active As Boolean)

        ' The header uses the theme's accent colour while the form is active and the disabled
        ' accent colour otherwise. The footer copies that colour so the two stay matched.
        graHeader.StartColor = If(active, MetroBackend.ActiveTheme.Colors.Accent, MetroBackend.ActiveTheme.Colors.AccentDisabled)

        graFooter.BackColor = graHeader.StartColor

    End Sub

End Class
End Namespace
