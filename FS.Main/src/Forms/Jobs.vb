Imports System.ComponentModel
Imports FS.Main.Common
Imports FS.Main.Core
Imports FW.Forms.Controls
Imports FW.Forms.Controls.ListView
Imports FW.ExtensionMethods
Imports FS.Plugins.Enumerations
Imports FS.Plugins

Namespace Forms
Public Class Jobs
#Region " Fields "
	Private batchJobQueue As Queue(Of Job)
	Private originalProfile As Profile
	Private lastRunJob As Job
	Private jobsColumnSorter As ListViewItemComparer
	''' <summary>
	''' Stays False until PopulateJobs has run in Load, so check changes raised while items are
	''' added don't rewrite IsEnabled or save.
	''' </summary>
	Private userFired As Boolean
#End Region

#Region " Delegates "
	Private Delegate Sub SetActiveProfileAndStartDelegate(ByVal job As Job)
#End Region

#Region " Form and Control Events "
	Private Sub Jobs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
		' Register form.
		Startup.App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.MetricsLocation)

		' Apply columns.
		Startup.App.Settings.System.Columns.Apply(Me.lvwJobs)

		' Initialize sorter.
		Me.jobsColumnSorter = New ListViewItemComparer(Me.lvwJobs, True)

		' Init menu strip.
		Me.tbrJobs.RenderMode = ToolStripRenderMode.Professional

		' Theme.
		Theming.Theme.Apply(Me)

		' Init the queue.
		Me.batchJobQueue = New Queue(Of Job)(Core.Profiles.List.Count)

		' Populate the jobs list.
		Me.PopulateProfiles()
		Me.PopulateJobs()

		' Init other.
		Me.userFired = True
	End Sub

	Private Sub Main_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
		Select Case e.KeyCode
			Case Keys.F1, Keys.Help
				Common.Help.Show("https://docs.example/documentation/usage/jobs-window")
			Case Keys.F5
				Me.tbrJobs_Run.PerformClick()
			Case Keys.Delete
				Me.tbrJobs_Remove.PerformClick()
			Case Keys.F12
				Me.Close()
		End Select
	End Sub

	Private Sub Jobs_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
		Common.Help.Show("https://docs.example/documentation/usage/jobs-window")
	End Sub

	Private Sub Jobs_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
		' Closing is refused while a process runs, so the batch handlers and lastRunJob stay live.
		If Core.Process.IsSieving Then
			e.Cancel = True
			Exit Sub
		End If

		' Save columns.
		Startup.App.Settings.System.Columns.Update(Me.lvwJobs)

		' Remove Handlers.
		Me.RemoveHandlers()

		' Save profiles.
		Core.Profiles.Save()

		' Set the forms object to null.
		Common.Forms.Jobs = Nothing
	End Sub

	Private Sub lvwJobs_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwJobs.SelectedIndexChanged
		Me.tbrJobs_Remove.Enabled = Me.lvwJobs.SelectedItems.Count > 0
	End Sub

	Private Sub lvwJobs_ItemDragged(sender As Object, e As ListViewItemDraggedEventArgs) Handles lvwJobs.ItemDragged
		' Mirrors the new position into Core.Jobs.List so its order matches the ListView, which
		' BatchProcess runs top to bottom.
		If e.When = FW.Forms.Controls.TreeView.ItemMoving.After Then
			' Get the Job from the dragged item
			Dim job = DirectCast(e.SourceItem.Tag, Job)

			' Check if Job is not nothing.
			If job IsNot Nothing Then
				' Remove the Job from the list.
				Core.Jobs.List.Remove(job)

				' Insert the job in the new Index
				Core.Jobs.List.Insert(e.NewIndex, job)

				' Save the Job list.
				Core.Jobs.Save()
			End If
		End If
	End Sub

	''' <summary>
	''' Only acts when userFired is True, so loading the list doesn't count as user toggles.
	''' </summary>
	Private Sub lvwJobs_ItemChecked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwJobs.ItemChecked
		' This checks if the item was checked/unchecked via user or via the program.
		If Me.userFired AndAlso e.Item IsNot Nothing Then
			' Set property.
			DirectCast(e.Item.Tag, Job).IsEnabled = e.Item.Checked

			' Verify run.
			Me.tbrJobs_Run.Enabled = Me.lvwJobs.CheckedItems.Count > 0

			' Save list.
			Core.Jobs.Save()
		End If
	End Sub

	Private Sub tbrJobs_Remove_Click(sender As Object, e As EventArgs) Handles tbrJobs_Remove.Click
		' Check if not sieving.
		If Features.Jobs AndAlso Not Core.Process.IsSieving Then
			' Remove from a list and a listview.
			For i = Me.lvwJobs.Items.Count - 1 To 0 Step -1
				' Walks backwards so removing an item doesn't shift the indices still to be
				' visited.
				If Me.lvwJobs.Items(i).Selected Then
					' Get the job and remove it from the list.
					Dim job = DirectCast(Me.lvwJobs.Items(i).Tag, Job)
					Core.Jobs.List.Remove(job)

					' Remove from ListView.
					Me.lvwJobs.Items(i).Remove()
				End If
			Next

			' Select last.
			Me.lvwJobs.SelectLastItem()

			' Verify run.
			Me.tbrJobs_Run.Enabled = Me.lvwJobs.CheckedItems.Count > 0

			' Save profiles.
			Core.Jobs.Save()
		End If
	End Sub

	Private Sub tbrJobs_Run_VerifyCheckmarkedProfiles_Click(sender As Object, e As EventArgs) Handles tbrJobs_Run_VerifyCheckmarkedProfiles.Click
		' Check if not sieving.
		If Features.Jobs AndAlso Not Core.Process.IsSieving Then
			' Check every profile in the job list.
			For i = Me.lvwJobs.Items.Count - 1 To 0 Step -1
				' Walks from the bottom and stops at the first invalid profile, so items above it
				' keep their previous status.
				If Me.lvwJobs.Items(i).Checked Then
					Dim job = DirectCast(Me.lvwJobs.Items(i).Tag, Job)
					If Not Core.Process.CanProcess(job.Profile, False) Then
						job.Status = "Profile is Invalid!"
						Startup.App.Message(String.Format("There is an error with the {0} profile.", job.Profile.Name), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
						Return
					End If

					job.Status = "Profile is Valid."
				End If
			Next
		End If
	End Sub

	Private Async Sub tbrJobs_Run_ButtonClick(sender As Object, e As EventArgs) Handles tbrJobs_Run.ButtonClick
		If Features.Jobs AndAlso Not Core.Process.IsSieving Then
			Me.originalProfile = Core.Profiles.Active
			' Resumes on the UI thread because the code after it touches controls.
			If Not Await Me.ValidateProfiles().ConfigureAwait(True) Then
				Common.Messages.Batch_NoValidProfiles()
				Exit Sub
			End If

			' Change panel.
			Gui.ShowPanel(Panels.Processing)

			' Run profiles.
			AddHandler Core.Process.ProcessingStarted, AddressOf Me.Profile_ProcessingStarted
			' Both handlers stay attached until StartNextJob finds the queue empty.
			AddHandler Core.Process.ProcessingFinished, AddressOf Me.Profile_ProcessingFinished
			Me.BatchProcess()
		End If
	End Sub
#End Region

#Region " Methods "
	Friend Sub PopulateJobs()
		If Not Features.Jobs OrElse Core.Process.IsSieving Then Exit Sub

		With Me.lvwJobs
			.BeginUpdate()
			' Clearing first is required because a ListViewItem already in a ListView can't be
			' added again.
			.Items.Clear()

			For Each job In Core.Jobs.List
				job.Initialize()
				.Items.Add(job.ListViewItem)
			Next

			.EndUpdate()
		End With

		' Verify run.
		Me.tbrJobs_Run.Enabled = Me.lvwJobs.CheckedItems.Count > 0
	End Sub

	Friend Sub PopulateProfiles()
		If Not Features.Jobs OrElse Core.Process.IsSieving Then Exit Sub

		' Remove handlers.
		Me.RemoveHandlers()

		' Populate profiles.
		For Each profile In Core.Profiles.List
			Dim mnu As New ToolStripMenuItem(profile.Name) With
				{
					.ShortcutKeyDisplayString = String.Format("            {0}", profile.CopyMode),
					.ToolTipText = String.Format("Copy Mode: {0}", profile.CopyMode),
					.Tag = profile
				}

			Me.tbrJobs_Add.DropDownItems.Add(mnu)
			AddHandler mnu.Click, AddressOf Me.tbrJobs_Add_Click
		Next

		' Verify run.
		Me.tbrJobs_Run.Enabled = Me.lvwJobs.CheckedItems.Count > 0

		' Add disabled profile.
		If Me.tbrJobs_Add.DropDownItems.Count = 0 Then
			' Stays disabled with no handler, so clicking it can't add a job.
			Me.tbrJobs_Add.DropDownItems.Add(New ToolStripMenuItem("No profiles available") With {.Enabled = False})
		End If
	End Sub

	Private Sub RemoveHandlers()
		For Each itm As Object In Me.tbrJobs_Add.DropDownItems
			If TypeOf (itm) Is ToolStripMenuItem Then
				Dim item = CType(itm, ToolStripMenuItem)
				' The disabled placeholder never gets a Click handler, so only enabled items are
				' detached.
				If item.Enabled Then
					RemoveHandler item.Click, AddressOf Me.tbrJobs_Add_Click
				End If
			End If
		Next

		' Clear
		Me.tbrJobs_Add.DropDownItems.Clear()
	End Sub

	Private Sub BatchProcess()
		If Features.Jobs AndAlso Not Core.Process.IsSieving Then
			For Each itm As ListViewItem In Me.lvwJobs.Items
				Dim job = CType(itm.Tag, Job)
				' Relies on IsValid having been set by ValidateProfiles just before. Simulate
				' profiles are never queued, even when valid.
				If job.IsEnabled AndAlso job.IsValid AndAlso job.Profile.CopyMode <> Profile.CopyModes.Simulate Then
					Me.batchJobQueue.Enqueue(job)
				End If
			Next

			' Start the first job.
			Me.StartNextJob()
		End If
	End Sub

	''' <summary>
	''' Called once at batch start and again from ProcessingFinished, draining one job per call. An
	''' empty queue detaches both process handlers and clears lastRunJob, which ends the batch.
	''' </summary>
	Private Sub StartNextJob()
		If Features.Jobs AndAlso Not Core.Process.IsSieving Then
			' If no more jobs, stop the batch processing.
			If Me.batchJobQueue.Count = 0 Then
				RemoveHandler Core.Process.ProcessingStarted, AddressOf Me.Profile_ProcessingStarted
				RemoveHandler Core.Process.ProcessingFinished, AddressOf Me.Profile_ProcessingFinished
				Me.lastRunJob = Nothing
				' Posted to the UI thread as each job's start is, so the run that is finishing still
				' reads its own profile for its after-processing work.
				Me.BeginInvoke(New MethodInvoker(Sub() Core.Profiles.Active = Me.originalProfile))

				' Finished!
				Exit Sub
			End If

			' Start the next job.
			Me.lastRunJob = Me.batchJobQueue.Dequeue()

			' Define a delegate for setting the active profile
			Dim setAndStart As New SetActiveProfileAndStartDelegate(AddressOf Me.SetActiveProfileAndStart)

			' Invoke the delegate on the UI thread
			Me.lastRunJob.ListViewItem.ListView.BeginInvoke(setAndStart, Me.lastRunJob)
		End If
	End Sub

	''' <summary>
	''' Runs on the UI thread via BeginInvoke, so the next job starts only after the previous
	''' ProcessingFinished handler has returned.
	''' </summary>
	Private Sub SetActiveProfileAndStart(ByVal job As Job)
		If Features.Jobs AndAlso Not Core.Process.IsSieving Then
			Core.Profiles.Active = job.Profile
			Core.Process.Start()
		End If
	End Sub
#End Region

#Region " Event Handlers "
	Private Sub Profile_ProcessingStarted(sender As Object, e As Core.Process.ProcessingStartedEventArgs)
		Me.lastRunJob.Status = "Running..."
	End Sub

	''' <summary>
	''' Status is set before StartNextJob because that call may replace lastRunJob with the next
	''' job.
	''' </summary>
	Private Sub Profile_ProcessingFinished(sender As Object, e As Core.Process.ProcessingFinishedEventArgs)
		Me.lastRunJob.Status = "Done."
		Me.StartNextJob()
	End Sub
#End Region

#Region " Methods - Async "
	''' <summary>
	''' Contains no Await, so it completes synchronously. Returns True only if at least one enabled
	''' job passes CanProcess and ConditionsAreMet and is not in Simulate mode.
	''' </summary>
	Private Async Function ValidateProfiles() As Task(Of Boolean)
		If Not Features.Jobs OrElse Core.Process.IsSieving Then Return False

		Dim hasValidJob As Boolean

		For Each itm As ListViewItem In Me.lvwJobs.Items
			Dim job = CType(itm.Tag, Job)
			If job.IsEnabled Then
				' Set status.
				job.Status = "Validating..."

				' Verify the profile.
				job.IsValid = Core.Process.CanProcess(job.Profile, True)
				job.Status = If(job.IsValid, "Valid.", "Not Valid.")

				' Check if the profile is valid.
				If job.IsValid Then
					' Test conditions.
					job.IsValid = Core.Conditions.ConditionsAreMet(job.Profile)
					job.Status = If(job.IsValid, "Valid.", "Condition not met.")

					' Check if conditions are met.
					If job.IsValid Then
						If job.Profile.CopyMode = Profile.CopyModes.Simulate Then
							job.Status = "Simulation mode!"
						Else
							' Each valid job overwrites the active profile; StartNextJob puts
							' originalProfile back once the batch ends.
							Core.Profiles.Active = job.Profile
							hasValidJob = True
						End If
					End If
				End If
			End If
		Next

		' Return whether any job can be run.
		Return hasValidJob
	End Function

	Private Sub tbrJobs_Add_Click(sender As Object, e As EventArgs)
		If Features.Jobs AndAlso Not Core.Process.IsSieving Then
			' Get profile.
			Dim profile = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, Profile)

			' Create new job.
			Dim job As New Job(profile)
			job.Initialize()

			' Update list.
			Core.Jobs.List.Add(job)

			' Save.
			Core.Jobs.Save()

			' Update listview.
			Me.lvwJobs.Items.Add(job.ListViewItem)
			job.ListViewItem.Select(False, True)

			' Verify run.
			Me.tbrJobs_Run.Enabled = Me.lvwJobs.CheckedItems.Count > 0
		End If
	End Sub
#End Region
End Class
End Namespace
