Imports FW.ExtensionMethods

Namespace Core

    ''' <summary>
    ''' Shows a run's statistics (Process.Statistics) on the processing panel: the status list,
    ''' the progress bar and the taskbar progress.
    ''' </summary>
    <Xml.Serialization.XmlType("FS.Main.Core.Results")>
    Friend Class Results

        ''' <summary>
        ''' The rows of the status list, in order, with the key of their image in the main window's
        ''' imlImages ("" for none).
        ''' </summary>
        Private Shared ReadOnly RowNames As String() = {"Status", "Current item", "Progress", "Elapsed", "Remaining", "Processed",
                                                        "Added", "Skipped", "Non-matches", "Deleted", "Folders created", "Errors"}
        ''' <summary>
        ''' This array runs parallel to RowNames and must keep the same length and order, because
        ''' Initialize indexes both arrays with the same i.
        ''' </summary>
        Private Shared ReadOnly RowImageKeys As String() = {"", "currentItem", "itemProgress", "elapsedTime", "remainingTime", "",
                                                            "", "skippedItems", "", "", "createdFolders", "erroredItems"}

        ''' <summary>
        ''' Creates the taskbar progress and the status list's rows. Called once from Main's Load.
        ''' </summary>
        Friend Shared Sub Initialize()
            ' There is no Nothing check here, so this must run after the main window exists.
            Dim main As FS.Main.Forms.Main = Common.Forms.Main
            ' Reading Taskbar creates the TaskBar object here if Gui.SetupGui hasn't already done
            ' so.
            ResultsControls.Taskbar.EnableTaskProgress = Startup.AppSettings.Advanced.EnableTaskbarProgress

            With main.lvwProcessing_Status
                .BeginUpdate()
                .Items.Clear()
                For i As Integer = 0 To RowNames.Length - 1
                    ' Name is set to the row title because SetRow finds rows by that key. Renaming
                    ' a row therefore means changing the matching SetRow call in Update.
                    Dim lvi As New ListViewItem(RowNames(i)) With {.Name = RowNames(i), .ImageKey = RowImageKeys(i)}
                    ' The value column stays blank until Update fills it.
                    lvi.SubItems.Add("")
                    .Items.Add(lvi)
                Next
                .EndUpdate()
            End With
        End Sub

        ''' <summary>
        ''' Clears the statistics and the panel before a run.
        ''' </summary>
        Friend Shared Sub Prepare()
            ' Resetting before Update makes the panel show the zeroed statistics rather than the
            ' previous run's.
            Process.Statistics.Reset()
            Dim main As FS.Main.Forms.Main = Common.Forms.Main
            ' These controls are used directly, not through BeginInvoke, so Prepare has to be
            ' called on the UI thread.
            main.prgProcessing_Progress.Value = 0
            main.graProcessing_Complete.Visible = False
            ResultsControls.Update()
        End Sub

        ''' <summary>
        ''' The processing panel's controls, updated from the processing thread through the main
        ''' window.
        ''' </summary>
        Friend Class ResultsControls

            ''' <summary>
            ''' Created lazily by Taskbar.
            ''' </summary>
            Private Shared _taskbar As FW.Forms.Common.TaskBar

            ''' <summary>
            ''' The main window's taskbar progress, created on first use (Gui.SetupGui reads it before
            ''' Initialize runs).
            ''' </summary>
            Friend Shared ReadOnly Property Taskbar As FW.Forms.Common.TaskBar
                Get
                    ' While the main window doesn't exist this stays Nothing, and the next read
                    ' tries again.
                    If _taskbar Is Nothing AndAlso Common.Forms.Main IsNot Nothing Then _taskbar = New FW.Forms.Common.TaskBar(Common.Forms.Main)
                    Return _taskbar
                End Get
            End Property

            ''' <summary>
            ''' These delegates let BeginInvoke call the same methods again on the UI thread.
            ''' </summary>
            Private Delegate Sub UpdateDelegate()
            Private Delegate Sub SetItemStatusDelegate(status As String)

            ''' <summary>
            ''' BeginInvoke needs a live window handle. Callers get Nothing when the window is
            ''' missing, disposed or has no handle yet, and then drop the update.
            ''' </summary>
            Private Shared Function MainWindow() As FS.Main.Forms.Main
                Dim main As FS.Main.Forms.Main = Common.Forms.Main
                If main Is Nothing OrElse main.IsDisposed OrElse Not main.IsHandleCreated Then Return Nothing
                Return main
            End Function

            ''' <summary>
            ''' Sets the progress bar and the taskbar progress to 0 of 100.
            ''' </summary>
            Friend Shared Sub InitProgressBar()
                Dim main As FS.Main.Forms.Main = MainWindow()
                If main Is Nothing Then Exit Sub
                ' From another thread the call is queued on the UI thread and this call returns at
                ' once. The queued call enters again, finds InvokeRequired False and does the
                ' work.
                If main.InvokeRequired Then
                    main.BeginInvoke(New UpdateDelegate(AddressOf InitProgressBar))
                    Exit Sub
                End If
                main.prgProcessing_Progress.Minimum = 0
                main.prgProcessing_Progress.Maximum = 100
                main.prgProcessing_Progress.Value = 0
                ' Taskbar is Nothing while the main window doesn't exist.
                If Taskbar IsNot Nothing Then
                    Taskbar.Maximum = 100
                    Taskbar.Value = 0
                    Taskbar.State = FW.Forms.Common.TaskBar.ProgressState.Normal
                End If
            End Sub

            ''' <summary>
            ''' Shows the percentage of items done (FileProgressCurrent of FileProgressTotal).
            ''' </summary>
            Friend Shared Sub UpdateProgressBar()
                ' The percentage is computed on the calling thread and then again when the queued
                ' call runs on the UI thread, so the later value wins.
                Dim total As Long = Process.Statistics.FileProgressTotal
                ' Integer division with a cap at 100. For example, 37 of 120 gives 3700 \ 120 =
                ' 30. A total of 0 gives 0 rather than a division by zero.
                Dim percentage As Long = If(total > 0, Math.Min(100L, Process.Statistics.FileProgressCurrent * 100L \ total), 0L)
                ' Storing the percentage makes Update's Progress row and progress bar show this
                ' same figure.
                Process.Statistics.FileProgressPercentage = percentage

                Dim main As FS.Main.Forms.Main = MainWindow()
                If main Is Nothing Then Exit Sub
                If main.InvokeRequired Then
                    main.BeginInvoke(New UpdateDelegate(AddressOf UpdateProgressBar))
                    Exit Sub
                End If
                main.prgProcessing_Progress.Value = CInt(percentage)
                If Taskbar IsNot Nothing Then Taskbar.Value = percentage
            End Sub

            Friend Shared Sub SetItemStatus(status As String)
                Dim main As FS.Main.Forms.Main = MainWindow()
                If main Is Nothing Then Exit Sub
                If main.InvokeRequired Then
                    ' The status text travels with the queued call as its argument.
                    main.BeginInvoke(New SetItemStatusDelegate(AddressOf SetItemStatus), status)
                    Exit Sub
                End If
                ' Only the Status row changes; the other rows wait for Update.
                SetRow(main, "Status", status)
            End Sub

            ''' <summary>
            ''' Refreshes every row of the status list from Process.Statistics.
            ''' </summary>
            Friend Shared Sub Update()
                Dim main As FS.Main.Forms.Main = MainWindow()
                If main Is Nothing Then Exit Sub
                If main.InvokeRequired Then
                    main.BeginInvoke(New UpdateDelegate(AddressOf Update))
                    Exit Sub
                End If

                ' BeginUpdate and EndUpdate keep the list from repainting after every row.
                main.lvwProcessing_Status.BeginUpdate()
                SetRow(main, "Status", Process.Statistics.Status)
                SetRow(main, "Current item", Process.Statistics.CurrentItem)
                ' For example, 1234 of 5000 shows as "1,234 of 5,000 (24%)"; the group separator
                ' follows the current culture.
                SetRow(main, "Progress", String.Format("{0:N0} of {1:N0} ({2}%)", Process.Statistics.FileProgressCurrent, Process.Statistics.FileProgressTotal, Process.Statistics.FileProgressPercentage))
                ' In this TimeSpan format, hh is the hours part only (0 to 23), so whole days
                ' aren't shown.
                SetRow(main, "Elapsed", Process.Statistics.ElapsedTime.ToString("hh\:mm\:ss"))
                SetRow(main, "Remaining", Process.Statistics.RemainingTime.ToString("hh\:mm\:ss"))
                SetRow(main, "Processed", String.Format("{0:N0} of {1:N0} bytes", Process.Statistics.ProcessedInBytes, Process.Statistics.ProcessedInBytesTotal))
                SetRow(main, "Added", Process.Statistics.AddedItems.ToString("N0"))
                SetRow(main, "Skipped", Process.Statistics.SkippedItems.ToString("N0"))
                SetRow(main, "Non-matches", Process.Statistics.NonMatches.ToString("N0"))
                SetRow(main, "Deleted", Process.Statistics.DeletedItems.ToString("N0"))
                SetRow(main, "Folders created", Process.Statistics.CreatedFolders.ToString("N0"))
                SetRow(main, "Errors", Process.Statistics.ErroredItems.ToString("N0"))
                main.lvwProcessing_Status.EndUpdate()
                ' The value is clamped to 0 to 100 because a ProgressBar throws when Value falls
                ' outside Minimum to Maximum.
                main.prgProcessing_Progress.Value = CInt(Math.Max(0L, Math.Min(100L, Process.Statistics.FileProgressPercentage)))
            End Sub

            Private Shared Sub SetRow(main As FS.Main.Forms.Main, name As String, value As String)
                ' The string indexer looks up the row by its Name key and gives Nothing when no
                ' such row exists, for example before Initialize.
                Dim lvi As ListViewItem = main.lvwProcessing_Status.Items(name)
                If lvi Is Nothing Then Exit Sub
                ' A row without a value column gets one, so SubItems(1) below always exists.
                If lvi.SubItems.Count < 2 Then lvi.SubItems.Add("")
                ' A Nothing value shows as an empty cell.
                lvi.SubItems(1).Text = If(value, "")
            End Sub

        End Class

    End Class

End Namespace
