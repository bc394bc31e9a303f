' Keeps a list of file paths in application settings, then applies one chosen set of attributes
' and optional creation and last-write times to every listed file. Adding or clearing files
' changes the stored list first, then refreshes the button states and the status-bar count. Start
' turns the checkboxes into one attribute value and walks the stored list. It collects a message
' for each file that throws and shows them all in one warning at the end. The Start button handler
' disables itself and shows a busy cursor for as long as Start runs.
Imports FW.Classes.Objects.Data
Imports FW.ExtensionMethods
Imports System.IO

Namespace Forms.Extras
Friend Class FileAttributes
    Inherits Form

    Private Sub DeveloperTools_Load(sender As Object, e As EventArgs) Handles Me.Load
        Startup.App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.Auto)

        'Update the states of buttons, menu items, etc.
        UpdateStates()

        'Update the statistics in the status bar
        UpdateStatistics()
    End Sub

    Private Sub DeveloperTools_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub tbrMain_AddFiles_Click(sender As Object, e As EventArgs) Handles tbrMain_AddFiles.Click

        With dlgFile
            .Title = "Select the files to modify the attributes of..."
            .Filter = "All Files (*.*)|*.*"

            If .ShowDialog(Me) = DialogResult.OK Then
                'Select the files to modify
                If AppSettings.Extras.FileAttributes.Files.IsEmpty Then
                    ' Gives a fresh list when the stored one is reported empty, so the Add calls
                    ' below have a list to work on.
                    AppSettings.Extras.FileAttributes.Files = New List(Of String)
                End If

                'Add files to the list 1 by 1.
                For Each strFile In .FileNames
                    ' List.Contains compares strings exactly, so a path picked again is skipped,
                    ' but the same path in different letter case is added twice.
                    If Not AppSettings.Extras.FileAttributes.Files.Contains(strFile) Then
                        AppSettings.Extras.FileAttributes.Files.Add(strFile)
                    End If
                Next

                'Update the states of buttons, menu items, etc.
                UpdateStates()

                'Update the statistics in the status bar
                UpdateStatistics()
            End If
        End With

    End Sub

    Private Sub tbrMain_ClearFiles_Click(sender As Object, e As EventArgs) Handles tbrMain_ClearFiles.Click

        AppSettings.Extras.FileAttributes.Files.Clear()

        'Update the states of buttons, menu items, etc.
        UpdateStates()

        'Update the statistics in the status bar
        UpdateStatistics()
    End Sub

    ''' <summary>
    ''' Clear and Start are enabled only while at least one file is listed, so Start is not reached
    ''' from the button with an empty list.
    ''' </summary>
    Private Sub UpdateStates()

        tbrMain_ClearFiles.Enabled = AppSettings.Extras.FileAttributes.Files.Count > 0
        tbrMain_Start.Enabled = AppSettings.Extras.FileAttributes.Files.Count > 0

    End Sub

    Private Sub UpdateStatistics()

        ' N0 groups thousands with no decimals, so 1234 files shows as "Files: 1,234" under a
        ' culture that uses commas.
        tbrMain_FileCount.Text = String.Format("Files: {0:N0}", AppSettings.Extras.FileAttributes.Files.Count)

    End Sub

    ''' <summary>
    ''' All work is done before returning an already completed task, so the awaiting handler resumes
    ''' straight away.
    ''' </summary>
    Private Function Start() As Task

        Dim lFileAttributes As IO.FileAttributes = GetAttributesFromGui()
        Dim lFailedFiles As New List(Of String)

        For Each strFile In AppSettings.Extras.FileAttributes.Files
            ' Paths whose ExistsOnDisk result has a false first item are skipped silently and do
            ' not appear in the failure report.
            If strFile.ExistsOnDisk().Item1 Then
                Try

                    With New FileInfo(strFile)
                        ' A read-only file refuses new times, so the flag (whether the file had it
                        ' or it is ticked here) is set only after the times.
                        .Attributes = lFileAttributes And Not IO.FileAttributes.ReadOnly
                        If chkDateTime_Creation.Checked Then .CreationTime = dtpDateTime_Creation.Value
                        If chkDateTime_LastWritten.Checked Then .LastWriteTime = dtpDateTime_LastWritten.Value
                        ' The full set, including ReadOnly if ticked, is applied again once the
                        ' times are written.
                        .Attributes = lFileAttributes
                    End With

                Catch ex As Exception
                    ' One failing file does not stop the loop; its path and the exception message
                    ' are kept for the summary.
                    lFailedFiles.Add(strFile & ": " & ex.Message)
                End Try
            End If
        Next

        If lFailedFiles.Count > 0 Then
            MessageBox.Show(Me, "Some files could not be updated:" & Environment.NewLine & String.Join(Environment.NewLine, lFailedFiles), Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Return Task.CompletedTask
    End Function

    Private Function GetAttributesFromGui() As IO.FileAttributes

        ' Starts from Normal and ORs in each ticked flag, so ticking Hidden and ReadOnly gives
        ' Normal Or Hidden Or ReadOnly.
        GetAttributesFromGui = IO.FileAttributes.Normal

        If chkArchive.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.Archive
        If chkCompressed.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.Compressed
        If chkEncrypted.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.Encrypted
        If chkHidden.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.Hidden
        If chkNotIndexed.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.NotContentIndexed
        If chkOffline.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.Offline
        If chkReadOnly.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.ReadOnly
        If chkSystem.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.System
        If chkTemporary.Checked Then GetAttributesFromGui = GetAttributesFromGui Or IO.FileAttributes.Temporary

    End Function

    Private Async Sub tbrMain_Start_Click(sender As Object, e As EventArgs) Handles tbrMain_Start.Click

        tbrMain_Start.Enabled = False ' true on completion

        ' Use the cursor to show the app is busy.
        Cursor = Cursors.AppStarting
        ' ConfigureAwait(True) resumes on the form's thread, which the cursor and button updates
        ' below need.
        Await Start().ConfigureAwait(True)

        Cursor = Cursors.Default

        tbrMain_Start.Enabled = True

    End Sub

End Class
End Namespace
