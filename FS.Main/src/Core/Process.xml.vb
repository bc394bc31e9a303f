Option Compare Text

Imports System.Runtime
Imports System.Text.RegularExpressions
Imports System.Xml.Serialization
Imports Logging = FW.AppFramework.Logging
Imports FW.ExtensionMethods
Imports FW.Forms.Controls
Imports FW.Hardware
Imports FW.IO
Imports FW.IO.Directory
Imports FS.Main.Common
Imports FS.Plugins
Imports FS.Plugins.Enumerations
Imports FS.Plugins.ProfileClasses
Imports FS.Plugins.SettingsClasses.Advanced

Namespace Core

<XmlType("FS.Main.Core.Process")>
Partial Friend Class Process

    Friend Shared Property IsSieving As Boolean

    Friend Shared Property SievingStartedSource As Enumerations.SievingStartedSources = Enumerations.SievingStartedSources.Unknown

    Private Shared WithEvents timerStatistics As Timers.Timer
    Private Shared ReadOnly processingStopwatch As New Stopwatch
    Private Shared prescanThreads As List(Of Threading.Thread)
    Private Shared prescanItems As List(Of List(Of SourceItem))
    Private Shared prescanThreadCompleted As Long
    Private Shared prescanThreadTotal As Long
    Private Shared memoryUsageBefore As Long

    ''' <summary>
    ''' Set by Start only when it had to create the destination. RemoveEmptyDestination deletes
    ''' nothing unless this is True.
    ''' </summary>
    Private Shared weCreatedDestinationDirectory As Boolean
    ''' <summary>
    ''' Shared instances returned by ProcessItem for every item. Callers read Result and must not
    ''' change them.
    ''' </summary>
    Private Shared ReadOnly resultsOk As New ProcessItemResults(ProcessItemResults.Results.Ok)
    Private Shared ReadOnly resultsSkipped As New ProcessItemResults(ProcessItemResults.Results.Skipped)
    Private Shared ReadOnly resultsError As New ProcessItemResults(ProcessItemResults.Results.Error)
    Private Shared threadProcess As Threading.Thread
    ''' <summary>
    ''' Signalled means running. Reset parks the worker at its next pauseEvent.WaitOne until Set is
    ''' called again.
    ''' </summary>
    Private Shared pauseEvent As Threading.ManualResetEvent
    ''' <summary>
    ''' Inverted flag: signalled means keep going and Reset means stop requested, so every Not
    ''' stopEvent.WaitOne(0) reads as "stop now". WaitOne(0) only polls the state and never blocks.
    ''' </summary>
    Private Shared stopEvent As Threading.ManualResetEvent
    ''' <summary>
    ''' Each filtering function holds its own lock object. Immediate and Rules filtering never wait
    ''' on each other, but two calls of the same kind run one at a time.
    ''' </summary>
    Private Shared rulesImmediateLock As Object = New Object()
    Private Shared rulesImmediateRules As Object = New Object()

    <XmlType("FS.Main.Core.Process.ProcessingStartedEventArgs")>
    Friend Class ProcessingStartedEventArgs
        Inherits EventArgs

        Private _Profile As Profile

        Public Sub New(profile As Profile)
            _Profile = profile
        End Sub

        Friend ReadOnly Property Profile As Profile
            Get
                Return _Profile
            End Get
        End Property

    End Class

    <XmlType("FS.Main.Core.Process.ProcessingFinishedEventArgs")>
    Friend Class ProcessingFinishedEventArgs
        Inherits EventArgs

        Private _Profile As Profile

        Public Sub New(profile As Profile)
            _Profile = profile
        End Sub

        Friend ReadOnly Property Profile As Profile
            Get
                Return _Profile
            End Get
        End Property

    End Class

    Friend Shared Event ProcessingStarted(sender As Object, e As ProcessingStartedEventArgs)
    Friend Shared Event ProcessingFinished(sender As Object, e As ProcessingFinishedEventArgs)

    Private Shared _isPaused As Boolean

    Friend Shared Property IsPaused() As Boolean
        Get
            Return _isPaused
        End Get

        Set(value As Boolean)

            ' Off the UI thread the whole setter does nothing, not even storing the value.
            ' Assignments made from the processing thread therefore leave _isPaused and the
            ' buttons unchanged.
            If Not Common.Forms.Main.InvokeRequired Then

                _isPaused = value

                If _isPaused Then
                    If pauseEvent IsNot Nothing Then pauseEvent.Reset()
                    SetProgressState(Common.Forms.Main.prgProcessing_Progress, ProgressBarExtensions.ProgressState.Paused)
                Else
                    If pauseEvent IsNot Nothing Then pauseEvent.Set()
                    SetProgressState(Common.Forms.Main.prgProcessing_Progress, ProgressBarExtensions.ProgressState.Running)
                End If

                If Common.Forms.Main IsNot Nothing AndAlso Not Common.Forms.Main.IsDisposed Then
                    Common.Forms.Main.cmdProcessing_PauseResume.Text = If(_isPaused, "Resume", "Pause")
                    Common.Forms.Main.cmdProcessing_PauseResume.Image = If(_isPaused, My.Resources.media_play_green, My.Resources.media_pause)
                End If

                Results.ResultsControls.Taskbar.State = If(_isPaused, _
                                                   FW.Forms.Common.TaskBar.ProgressState.Paused, FW.Forms.Common.TaskBar.ProgressState.Normal)

            End If

        End Set

    End Property

    ''' <summary>
    ''' Marshals to the progress bar's thread with BeginInvoke, which returns without waiting for
    ''' the change.
    ''' </summary>
    Private Delegate Sub SetProgressStateDelegate(ByVal progressBar As ProgressBar, ByVal state As ProgressBarExtensions.ProgressState)
    Private Shared Sub SetProgressState(ByVal progressBar As ProgressBar, ByVal state As ProgressBarExtensions.ProgressState)
        If progressBar.InvokeRequired Then
            Dim x As New SetProgressStateDelegate(AddressOf SetProgressState)
            progressBar.BeginInvoke(x, New Object() {progressBar, state})
        Else
            progressBar.SetState(state)
        End If
    End Sub

    ''' <summary>
    ''' Can be called repeatedly: the timer is created once, disabled, and later only its interval
    ''' is refreshed, clamped to 10–100000 ms. The events start signalled, meaning not paused and
    ''' not stopped.
    ''' </summary>
    Friend Shared Sub Initialize()

        Dim interval As Integer = AppSettings.Advanced.StatisticsUpdateInterval.EnsureBetween(10, 100000)

        If timerStatistics Is Nothing Then
            timerStatistics = New Timers.Timer(interval) With {.Enabled = False}
        Else
            If timerStatistics.Interval <> interval Then timerStatistics.Interval = interval
        End If

        If pauseEvent Is Nothing Then pauseEvent = New Threading.ManualResetEvent(True)
        If stopEvent Is Nothing Then stopEvent = New Threading.ManualResetEvent(True)

    End Sub

    ''' <summary>
    ''' Each disposal has its own Try so one failure does not stop the rest.
    ''' </summary>
    Friend Shared Sub Dispose()
        If timerStatistics IsNot Nothing Then
            Try
                timerStatistics.Enabled = False
                timerStatistics.Dispose()
            Catch ex As Exception

            End Try
        End If
        Try
            If pauseEvent IsNot Nothing Then pauseEvent.Dispose()
        Catch ex As Exception

        End Try
        Try
            If stopEvent IsNot Nothing Then stopEvent.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the prechecks in order and stops at the first failure, passing quiet to each. The
    ''' diagnostic entry is recorded only when every check passes.
    ''' </summary>
    Friend Shared Function CanProcess(profile As Profile, Optional quiet As Boolean = False) As Boolean

        If Not ReviewSettings.IsPrecheckForProcessingModeValid(profile, quiet) Then Return False
        If Not ReviewSettings.IsPrecheckForSourceItemsValid(profile, quiet) Then Return False
        If Not ReviewSettings.IsPrecheckForDestinationValid(profile, quiet) Then Return False
        If Not ReviewSettings.IsPrecheckForOptionsValid(profile, quiet) Then Return False
        If Not ReviewSettings.IsPrecheckForPluginsValid(profile, quiet) Then Return False

        App.Exceptions.AdditionalData.Add("Profile CanProcess", "True")
        Return True

    End Function

    ''' <summary>
    ''' Validates the destination, records diagnostics, then hands the work to a background thread.
    ''' Returning early after a failed destination check leaves the worker unstarted.
    ''' </summary>
    Friend Shared Sub Start()

        IsSieving = True
        UpdateInterfaceState()

        Statistics.Reset()
        Statistics.Status = "Preparing..."

        ' Simulate and DeleteSources write nothing into the destination, so it is neither created
        ' nor checked for writeability.
        If Profiles.Active.CopyMode <> Profile.CopyModes.Simulate And Profiles.Active.CopyMode <> Profile.CopyModes.Delete Then

            If Not Profiles.Active.DestinationEncoded.ExistsOnDisk.Item1 Then

                Dim dir As (Successful As Boolean, Created As Boolean, ErrorMessage As String) = _
                        Profiles.Active.DestinationEncoded.CreateDirectory

                If Not dir.Successful Then

                    Statistics.Status = "Aborted; couldn't create destination."
                    App.Message(String.Format("Couldn't create the destination directory for the Profile.{0}{1}" & _
                                          "    Destination: {2}{3}" & _
                                          "    Error: {4}",
                                          vbCrLf,
                                          vbCrLf,
                                          Profiles.Active.DestinationEncoded,
                                          vbCrLf,
                                          dir.ErrorMessage.IfEmpty("Erm, I dunno?", Nothing)),
                            Nothing,
                            MessageBoxButtons.OK,
                            MessageBoxIcon.Error,
                            "\t\",
                            "|")

                    IsSieving = False
                    UpdateInterfaceState()
                    Return

                Else
                    ' Recorded only when this run created the folder, so RemoveEmptyDestination
                    ' never deletes a folder that already existed.
                    weCreatedDestinationDirectory = dir.Created
                End If

            End If

            ' Checked even for a folder that already existed, since a successful CreateDirectory
            ' does not show that files can be written there.
            Dim dirWrite As (Successful As Boolean, ErrorMessage As String) =
                    Profiles.Active.DestinationEncoded.DirectoryIsWriteable("VellaZa.Suite.FileSystem")

            If Not dirWrite.Successful Then

                Statistics.Status = "Aborted; destination isn't writeable."
                App.Message(String.Format("The destination directory does not appear to be writeable." & _
                                          "{0}{1}" & _
                                          "    Destination: {2}{3}" & _
                                          "    Error: {4}",
                                          vbCrLf,
                                          vbCrLf,
                                          Profiles.Active.DestinationEncoded,
                                          vbCrLf,
                                          dirWrite.ErrorMessage.IfEmpty("I dunno why!", Nothing)),
                        Nothing,
                        MessageBoxButtons.OK,
                        MessageBoxIcon.Error,
                        "\t\",
                        "|")

                IsSieving = False
                UpdateInterfaceState()
                Return

            End If

        End If

        File.InitializeCopyBuffers()
        ' The values recorded below are attached to exception reports, so a crash during this run
        ' carries the profile's settings.
        App.Exceptions.AdditionalData.Clear("CopyBufferSize", AppSettings.Advanced.CopyBufferSize.ToString())
        App.Exceptions.AdditionalData.Add("ActiveMethod.Name",
                                          String.Format("{0} {1}",
                                                        Profiles.Active.ActiveMethod.Method.Name,
                                                        Profiles.Active.ActiveMethod.Method.Version))
        If Profiles.Active.ActiveMethod.Method.IPluginFS IsNot Nothing Then _
            App.Exceptions.AdditionalData.Add("Profile.ActiveMethod.NameExtended",
                                              Profiles.Active.ActiveMethod.Method.IPluginFS.Information.NameExtended)

        App.Exceptions.AdditionalData.Add("SourceItems.Count", Profiles.Active.SourceItems.Count.ToString())
        App.Exceptions.AdditionalData.Add("Destination", Profiles.Active.Destination)
        App.Exceptions.AdditionalData.Add("DestinationEncoded", Profiles.Active.DestinationEncoded)
        App.Exceptions.AdditionalData.Add("Overwrite.Options", Profiles.Active.GetOverwriteOptionsSummary())
        App.Exceptions.AdditionalData.Add("Overwrite.Rules", Profiles.Active.GetOverwriteRulesSummary())
        App.Exceptions.AdditionalData.Add("Overwrite.Fallback", Profiles.Active.OverwriteNoMatchAction.ToString())
        App.Exceptions.AdditionalData.Add("Profile.CopyMode", Profiles.Active.CopyMode.ToString())
        App.Exceptions.AdditionalData.Add("Profile.OverwriteNoMatchAction", Profiles.Active.OverwriteNoMatchAction.ToString())
        App.Exceptions.AdditionalData.Add("Profile.OverwritePrerequisite", Profiles.Active.OverwritePrerequisite.ToString())
        App.Exceptions.AdditionalData.Add("Profile.SourceItems.Count", Profiles.Active.SourceItems.Count.ToString())
        ' Triggers?. yields Nothing when the profile has no trigger list, instead of throwing.
        App.Exceptions.AdditionalData.Add("Profile.Triggers.Count", Profiles.Active.Triggers?.Count.ToString())

        App.Logging.Add()
        App.Logging.Add(String.Format("Profile: {0}", Profiles.Active.Name), 2, "Process.Start")
        App.Logging.Add(String.Format("  Mode: {0}", Profiles.Active.CopyMode), 2, "Process.Start")
        App.Logging.Add(String.Format("  Method: {0}", Profiles.Active.ActiveMethod.Method.Name), 2, "Process.Start")
        If Not Profiles.GetModifiersAsString().IsEmpty(True) Then _
            App.Logging.Add(String.Format("  Modifiers: {0}", Profiles.GetModifiersAsString()), 2, "Process.Start")
        App.Logging.Add(String.Format("  Source Items: {0}", Profiles.Active.SourceItems.Count), 2, "Process.Start")
        App.Logging.Add(String.Format("  Destination: {0}", Profiles.Active.Destination), 2, "Process.Start")
        App.Logging.Add(String.Format("  DestinationEncoded: {0}", Profiles.Active.DestinationEncoded), 2, "Process.Start")
        App.Logging.Add(String.Format("  Overwrite Options: {0}", Profiles.Active.GetOverwriteOptionsSummary()), 2, "Process.Start")
        App.Logging.Add(String.Format("  Overwrite Rules: {0}", Profiles.Active.GetOverwriteRulesSummary()), 2, "Process.Start")
        App.Logging.Add(String.Format("  Overwrite Fallback: {0}", Profiles.Active.OverwriteNoMatchAction), 2, "Process.Start")

        Common.Forms.Main.cmdProcessing_PauseResume.Enabled = True
        Common.Forms.Main.cmdProcessing_Stop.Enabled = True

        App.Logging.Add("Preparing to process items.", 2, "Process.Start")
        ' Both events are set before the thread starts, so a stop or pause left over from an
        ' earlier run cannot end or block the new one at its first check.
        pauseEvent.Set()
        stopEvent.Set()
        ' A background thread, so closing the application does not wait for a run to finish. Its
        ' priority comes from the advanced settings.
        threadProcess = New Threading.Thread(AddressOf DoStart) With {
            .Name = "FileSieve4 Processing Thread",
            .Priority = AppSettings.Advanced.ProcessingPriority,
            .IsBackground = True
        }
        threadProcess.Start()

    End Sub

    ''' <summary>
    ''' Setting pauseEvent wakes a paused worker so it can reach its next stopEvent check. Resetting
    ''' stopEvent is what ends the loops. The worker notices at its next item or pattern, not
    ''' instantly.
    ''' </summary>
    Friend Shared Sub [Stop]()
        IsSieving = False
        IsPaused = False
        If pauseEvent IsNot Nothing Then pauseEvent.Set()
        If stopEvent IsNot Nothing Then stopEvent.Reset()
    End Sub

    ''' <summary>
    ''' Body of the processing thread: diagnostics, prescan, then processing and completion. The
    ''' thread is started without an argument, so value is Nothing.
    ''' </summary>
    Private Shared Sub DoStart(ByVal value As Object)

        If AppSettings.Advanced.SetShutdownPreventationReason Then
            Computer.Session.CreateShutdownReason(Common.Forms.Main, String.Format("Actively processing Profile: {0}", Profiles.Active.Name))
            App.Logging.Add("Told Windows that it shouldn't shutdown while we're actively processing a Profile.", 0, Nothing)
        End If

        App.Exceptions.AdditionalData.Clear("Profiles.Count", Profiles.List.Count)
        ' A local reference used only to record diagnostics, cleared once they are written. The
        ' run itself reads Profiles.Active.
        Dim activeProfile As Profile = Profile.ActiveProfile
        App.Exceptions.AdditionalData.Add("Profile.Name", activeProfile.Name)
        App.Exceptions.AdditionalData.Add("Profile.ActiveMethod.Name", activeProfile.ActiveMethod.Method.Name)
        If activeProfile.ActiveMethod.Method.IPluginFS IsNot Nothing Then _
            If activeProfile.ActiveMethod.Method.IPluginFS.Information.NameExtended <> activeProfile.ActiveMethod.Method.Name Then _
                App.Exceptions.AdditionalData.Add("Profile.ActiveMethod.NameExtended",
                                                  activeProfile.ActiveMethod.Method.IPluginFS.Information.NameExtended)
        If activeProfile.ActiveModifiers.Count > 0 Then
            For i As Integer = 0 To activeProfile.ActiveModifiers.Count - 1
                Dim modifierData As ProfileModifierData = activeProfile.ActiveModifiers(i)
                App.Exceptions.AdditionalData.Add($"Profile.ActiveModifiers[{i}].Name", modifierData.Modifier.Name)
                If modifierData.Modifier.IPluginFS IsNot Nothing Then _
                    App.Exceptions.AdditionalData.Add($"Profile.ActiveModifiers[{i}].NameExtended",
                                                      modifierData.Modifier.IPluginFS.Information.NameExtended)
            Next
        Else
            App.Exceptions.AdditionalData.Add("Profile.ActiveModifiers.Count", 0)
        End If
        App.Exceptions.AdditionalData.Add("Profile.AllowedModes", activeProfile.AllowedModes.ToString())
        App.Exceptions.AdditionalData.Add("Profile.CompleteAction", activeProfile.CompleteAction.ToString())
        App.Exceptions.AdditionalData.Add("Profile.CopyMode", activeProfile.CopyMode.ToString())
        App.Exceptions.AdditionalData.Add("Profile.EnsureSourceItemsExist", activeProfile.EnsureSourceItemsExist)
        App.Exceptions.AdditionalData.Add("Profile.OverwriteNoMatchAction", activeProfile.OverwriteNoMatchAction.ToString())
        App.Exceptions.AdditionalData.Add("Profile.OverwriteOptions.HashAlgorithm", activeProfile.OverwriteOptions.ComparisonContentHashAlgorithm.ToString())
        App.Exceptions.AdditionalData.Add("Profile.OverwriteOptions.MetadataFields", activeProfile.OverwriteOptions.ComparisonMetadataFields.ToString())
        App.Exceptions.AdditionalData.Add("Profile.OverwriteOptions.ComparisonMethod", activeProfile.OverwriteOptions.ComparisonMethod.ToString())
        App.Exceptions.AdditionalData.Add("Profile.OverwriteRules.Count", activeProfile.OverwriteRules.Count)
        If activeProfile.OverwriteRules.Count > 0 Then
            For i As Integer = 0 To activeProfile.OverwriteRules.Count - 1
                Dim overwriteRule As Rule = activeProfile.OverwriteRules(i)
                If overwriteRule Is Nothing Then
                    App.Exceptions.AdditionalData.Add($"Profile.OverwriteRules[{i}]", "(null)")
                Else
                    App.Exceptions.AdditionalData.Add($"Profile.OverwriteRules[{i}].Action", overwriteRule.Action.ToString())
                    App.Exceptions.AdditionalData.Add($"Profile.OverwriteRules[{i}].Field", overwriteRule.Field.ToString())
                    App.Exceptions.AdditionalData.Add($"Profile.OverwriteRules[{i}].IsEnabled", overwriteRule.IsEnabled)
                    App.Exceptions.AdditionalData.Add($"Profile.OverwriteRules[{i}].RegEx", overwriteRule.RegEx)
                    App.Exceptions.AdditionalData.Add($"Profile.OverwriteRules[{i}].RenameMask", overwriteRule.RenameMask)
                End If
            Next
        Else
            App.Exceptions.AdditionalData.Add("Profile.OverwriteRules.Count", 0)
        End If
        If activeProfile.SourceItems.Count > 0 Then
            For i As Integer = 0 To activeProfile.SourceItems.Count - 1
                Dim sourceItem As SourceItem = activeProfile.SourceItems(i)
                If sourceItem Is Nothing Then
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}]", "(null)")
                Else
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].Name", sourceItem.Name)
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].DeleteEmptySubFolders", sourceItem.DeleteEmptySubFolders)
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].EnsureExists", sourceItem.EnsureExists.ToString())
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].GetFilesMode", sourceItem.GetFilesMode.ToString())
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].IgnoreFilter", sourceItem.IgnoreFilter.ToString())
                    ' Records "?" instead of a count when Items is empty or missing.
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].Items.Count", If(Not sourceItem.Items.IsNotEmpty, "?", sourceItem.Items.Count.ToString()))
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].MaximumFilesize", sourceItem.MaximumFilesize)
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].MinimumFilesize", sourceItem.MinimumFilesize)
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].RegExOptions", sourceItem.RegExOptions.ToString())
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].RegexPatterns.Count", sourceItem.RegexPatterns.Count)
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].RulesType", sourceItem.RulesType.ToString())
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].SearchFilter", sourceItem.SearchFilter.ToString())
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].SearchOption", sourceItem.SearchOption.ToString())
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{i}].SearchPatternFileItems", sourceItem.SearchPatternFileItems)
                End If
            Next
        Else
            App.Exceptions.AdditionalData.Add("Profile.SourceItems.Count", 0)
        End If
        If activeProfile.Triggers.Count > 0 Then
            For i As Integer = 0 To activeProfile.Triggers.Count - 1
                Dim triggerData As ProfileTriggerData = activeProfile.Triggers(i)
                If triggerData Is Nothing Then
                    App.Exceptions.AdditionalData.Add($"Profile.Triggers[{i}]", "(null)")
                ElseIf triggerData.Trigger Is Nothing Then
                    App.Exceptions.AdditionalData.Add($"Profile.Triggers[{i}].Trigger", "(null)")
                Else
                    App.Exceptions.AdditionalData.Add($"Profile.Triggers[{i}].Name", triggerData.Trigger.Information.Name)
                End If
            Next
        Else
            App.Exceptions.AdditionalData.Add("Profile.Triggers.Count", 0)
        End If
        App.Exceptions.AdditionalData.Add("Profile.ShowInWindowsExplorer", activeProfile.ShowInWindowsExplorer)
        App.Exceptions.AdditionalData.Add("Profile.WasUpgraded", activeProfile.ProfileWasUpgraded)
        activeProfile = Nothing

        ' System.Timers.Timer raises Elapsed on a thread-pool thread, so the results view is
        ' refreshed off both the UI and processing threads.
        timerStatistics.Enabled = True
        Statistics.StartedTime = DateTime.Now
        Statistics.Status = "Gathering data on source items..."
        ' Update the interface
        SetProcessingCompletionState(isComplete:=False)
        ' Shared events have no instance, so the sender is Nothing.
        RaiseEvent ProcessingStarted(Nothing, New ProcessingStartedEventArgs(Profiles.Active))
        Events.ProcessingStarted(Profiles.Active)

        ' Get the source items - the user can stop it here if they want
        LogProcessingBeforeStatistics()
        ' Patterns must be built before filtering, which skips any pattern whose PatternRegex is
        ' Nothing.
        Profiles.Active.InitializeRegexPatterns()
        ' Times the prescan. Process_GetSourceItems logs the elapsed time while the stopwatch is
        ' still running.
        processingStopwatch.Restart()
        Process_GetSourceItems()
        processingStopwatch.Stop()

        ' Compact the Large Object Heap and collect after the item enumeration
        Runtime.GCSettings.LargeObjectHeapCompactionMode = GCLargeObjectHeapCompactionMode.CompactOnce
        GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True, True)

        ' Process_GetSourceItems_Rules_Immediate raises FileProgressTotal once for every enabled
        ' pattern it tests, so it is not a file count. For example, 10 files against 2 enabled
        ' patterns with no Exclude hit give 20. A zero total, or a stop requested during the
        ' prescan, ends the run here without processing anything.
        If Statistics.FileProgressTotal = 0 OrElse Not stopEvent.WaitOne(0) Then

            ' Check that the destination hasn't got anything in it
            ' Ensure that:
            '   1. we created it
            '   2. it's empty (no folders and no files)
            ' .. in which case remove it as part of the cleanup
            RemoveEmptyDestination()

            timerStatistics.Enabled = False

            IsSieving = False
            IsPaused = False

            ' The "no items found" message takes priority even when a stop was also requested.
            Statistics.Status = If(Statistics.FileProgressTotal = 0, "No items found for processing. Aborted.", "User stopped sieving. Aborted.")
            Results.ResultsControls.Update()
            App.Logging.Add(If(Statistics.FileProgressTotal = 0, "No items found for processing. Aborted.", "User stopped sieving. Aborted."), 2, "Process.DoStart")
            UpdateInterfaceState()
            SetProcessingCompletionState(isComplete:=True)

            If AppSettings.Advanced.SetShutdownPreventationReason Then _
                App.Logging.Add("Told Windows that it can now shutdown as we've only gone and finished " & _
                                "processing a Profile, innit! Ain't we lovely?", 0, Nothing)
            ' Called whether or not a shutdown reason was created at the start.
            Computer.Session.DestroyShutdownReason(Common.Forms.Main)

            Return

        End If

        ' Found some items for processing

        App.Logging.Add(String.Format("Found {0:N0} items for processing.", Statistics.FileProgressTotal), 2, "Process.DoStart")

        ' Initialise the progress bar
        Results.ResultsControls.InitProgressBar()

        ' Do the interesting stuff
        App.Logging.Add("Processing items...", 2, "Process.DoStart")
        Statistics.Status = "Processing items..."
        Results.ResultsControls.Update()
        Process_ProcessSourceItems()
        IsSieving = False
        IsPaused = False
        timerStatistics.Enabled = False

        ' Completed processing
        App.Logging.Add(String.Format("Processing complete{0}", If(Statistics.ErroredItems <= 0, ".", "; please check Log for errors.")), 2, "Process.DoStart")
        Statistics.Status = String.Format("Processing complete{0}", If(Statistics.ErroredItems <= 0, ".", "; please check Log for errors."))
        Results.ResultsControls.Taskbar.Value = 0
        Results.ResultsControls.Taskbar.State = FW.Forms.Common.TaskBar.ProgressState.NoProgress
        Results.ResultsControls.Update()
        LogProcessingAfterStatistics()
        Action.ProfileJobComplete(Profiles.Active)
        If AppSettings.Advanced.PerformGarbageCollectionAfterProcessing Then
            App.Logging.Add(String.Format("Performing Post-Process Action: {0}-Generation Garbage Collection",
                                          GC.MaxGeneration),
                            2, "Process.PerformPostProcessActions")
            Runtime.GCSettings.LargeObjectHeapCompactionMode = GCLargeObjectHeapCompactionMode.CompactOnce
            GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True, True)
        End If

        If AppSettings.Advanced.SetShutdownPreventationReason Then _
            App.Logging.Add("Told Windows that it can now shutdown as we've finished processing a Profile.", 0, Nothing)
        Computer.Session.DestroyShutdownReason(Common.Forms.Main)

        RaiseEvent ProcessingFinished(Nothing, New ProcessingFinishedEventArgs(Profiles.Active))
        Events.ProcessingFinished(Profiles.Active)

        If Profiles.Active.CopyMode = Profile.CopyModes.Simulate Then Common.Forms.ShowSimulation()

        ' The final UI update runs on its own thread so the processing thread can end first. It
        ' waits UiWaitForThreadExit milliseconds before touching the interface.
        updateUiThread = New Threading.Thread(AddressOf updateUi) With {
            .IsBackground = True,
            .Priority = Threading.ThreadPriority.AboveNormal,
            .Name = "FileSieve4 Update UI Thread"
        }
        updateUiThread.Start()

    End Sub

    Private Shared updateUiThread As Threading.Thread

    Private Shared Sub updateUi()
        If AppSettings.Advanced.UiWaitForThreadExit > 0 Then Threading.Thread.Sleep(AppSettings.Advanced.UiWaitForThreadExit)
        ' Any errored item turns the completion state into Error.
        SetProcessingCompletionState(isComplete:=True, result:=If(Statistics.ErroredItems > 0, Enumerations.Results.Error, Enumerations.Results.OK))
        UpdateInterfaceState()
    End Sub

    ''' <summary>
    ''' Prescan: builds each enabled source item's Items list from disk. Every source item visited
    ''' gets an empty, non-null list first, which the processing loops check for. A stop, running
    ''' out of memory or a free-edition limit ends the whole prescan, not just the current source
    ''' item; a file whose Item can't be built is logged, counted as an error and skipped.
    ''' </summary>
    Private Shared Sub Process_GetSourceItems()

        Dim sourceItemsProcessed As Long

        ' Allow the user to quickly cancel if they need to
        Threading.Thread.Sleep(AppSettings.Advanced.GetSourceItemsPreDelay.EnsureBetween(1, Integer.MaxValue - 1))

        ' Go through each source item and get the items for processing
        For index As Integer = 0 To Profiles.Active.SourceItems.Count - 1

            ' Get the source item
            Dim sourceItem As SourceItem = Profiles.Active.SourceItems(index)

            ' Reset the items collection
            If sourceItem.Items Is Nothing Then
                sourceItem.Items = New List(Of Item)
            Else
                sourceItem.Items.Clear()
            End If

            ' Check the sourceItem is enabled to be processed (the user can disable parts of a profile)
            If sourceItem.IsEnabled Then

                ' Update the interface
                Statistics.CurrentItem = sourceItem.Path

                ' Get the desired files
                Dim rawItems As IEnumerable(Of FileItems.FileItem)
                Dim searchOptions As New Directory.SearchOptions(sourceItem.SearchPatternFileItems, sourceItem.SearchOption) With {
                    .SearchPatternRegExOptions = sourceItem.RegExOptions,
                    .MinimumFilesize = sourceItem.MinimumFilesize,
                    .MaximumFilesize = sourceItem.MaximumFilesize,
                    .MaximumFileCount = sourceItem.MaximumFileCount,
                    .MaximumDepth = sourceItem.MaximumFolderDepth
                }
                ' Only Standard and Fast pass the search options. Pri lists the path without any
                ' pattern, size, count or depth limits.
                Select Case sourceItem.GetFilesMode
                    Case SourceItem.GetFilesModes.Yield
                        rawItems = Directory.EnumerateGetFiles(sourceItem.Path, searchOptions)
                    Case SourceItem.GetFilesModes.Burst
                        rawItems = Directory.GetFiles(sourceItem.Path, searchOptions).Items
                    Case SourceItem.GetFilesModes.BurstFast
                        rawItems = Directory.GetFilesFast(sourceItem.Path).Items
                    Case Else
                        App.Logging.Add(String.Format("Unknown GetFilesMode for '{0}' specified: {1}",
                                                      sourceItem.Name,
                                                      sourceItem.GetFilesMode),
                                        3, "Core.Process.Process_GetSourceItems")
                        ' An unknown mode skips this source item without counting it toward the
                        ' source item limit.
                        Continue For
                End Select
                If sourceItem.Items IsNot Nothing Then _
                    App.Exceptions.AdditionalData.Add($"Profile.SourceItems[{index}].Items.Count",
                                                      If(sourceItem.Items.Count <= 0, "0", sourceItem.Items.Count.ToString()))

                ' Apply RegEx matches to the files
                Select Case sourceItem.RulesType
                    ' Any other RulesType leaves the listing unfiltered.
                    Case SourceItem.RulesTypes.[Immediate]
                        rawItems = Process_GetSourceItems_Rules_Immediate(sourceItem, rawItems)
                    Case SourceItem.RulesTypes.Rules
                        rawItems = Process_GetSourceItems_Rules_Rules(sourceItem, rawItems)
                End Select

                ' Create our processing units - Item instances
                For fileIndex As Integer = 0 To rawItems.Count - 1

                    ' Get our file
                    Dim rawItem As FileItems.FileItem = rawItems(fileIndex)

                    ' Allow the user to stop the sieving while it's running
                    If Not stopEvent.WaitOne(0) Then
                        ' Tell other threads for this Sieving thread that we're done
                        prescanThreadCompleted = Threading.Interlocked.Increment(prescanThreadCompleted)
                        ' prescanThreadCompleted is raised on the stop path as well as at the end,
                        ' so the counter records this pass as finished either way.
                        Return
                    End If

                    ' Allow the user to pause the sieving while it's running
                    pauseEvent.WaitOne(Threading.Timeout.Infinite)

                    ' Record how much data we've processed
                    Statistics.ProcessedInBytesTotal = Threading.Interlocked.Add(Statistics.ProcessedInBytesTotal, rawItem.FileSize)

                    ' The file's size was already added to ProcessedInBytesTotal, so a file whose
                    ' Item fails to build is still counted there. OutOfMemoryException shows a
                    ' message and ends the prescan, keeping the items gathered so far, while any
                    ' other failure is logged and that file is skipped.
                    Try
                        ' Store the file for processing
                        sourceItem.Items.Add(New Item(Profiles.Active, sourceItem, rawItem))
                    Catch exOutOfMemory As OutOfMemoryException
                        App.Logging.Add($"FileSieve has reached the 3GB memory limit for a 32-BIT application. " &
                                        $"Error: {exOutOfMemory.Message}", 4, Nothing)
                        Messages.Application_OutOfMemory()
                        Return
                    Catch ex As Exception
                        App.Logging.Add($"Couldn't prepare '{rawItem.PathAndFilename}' for processing. Error: {ex.Message}", 4, "Core.Process.Process_GetSourceItems")
                        Statistics.ErroredItems += 1
                        Continue For
                    End Try

                    ' Stop the enumeration if we're in trial mode to save the poor little CPU - no point; they've hit their 'limit'
                    If CDec(sourceItem.Items.Count) >= Features.MaximumItems Then _
                        App.Logging.Add($"Reached the Free version Item limit of {Features.MaximumItems}. " &
                                        $"Skipping ahead.", 3, "Process_GetSourceItems") : GoTo skip

                    ' Garbage collect periodically in case we're using lots of memory
                    If (Threading.Interlocked.Read(Statistics.FileProgressTotal) Mod AppSettings.Advanced.GarbageCollectionBreakPoint) = 0 Then
                        ' GarbageCollectionBreakPoint must not be zero, because Mod by zero
                        ' throws. The forced collect runs whenever the running total is an exact
                        ' multiple of it.
                        Runtime.GCSettings.LargeObjectHeapCompactionMode = GCLargeObjectHeapCompactionMode.CompactOnce
                        GC.Collect(GC.MaxGeneration, GCCollectionMode.Forced, True, True)
                    End If

                Next

                ' Finished enumerating source item; add to the count if required
                sourceItemsProcessed += 1
                ' Counted after a source item's files are added. With a limit of 2, the second
                ' source item is read in full before the prescan stops.
                If CDec(Threading.Interlocked.Read(sourceItemsProcessed)) >= Features.MaximumSourceItems Then _
                    App.Logging.Add($"Reached the Free version Source Item limit of {Features.MaximumSourceItems}. " &
                                    $"Skipping ahead.", 3, "Process_GetSourceItems") : GoTo skip

            End If

        Next

skip:
        ' Tell other threads for this Sieving thread that we're done
        App.Logging.Add(String.Format("Pre-scan Time: {0} seconds.", processingStopwatch.Elapsed.TotalSeconds), Logging.LogLevel.Information, "Process.Process_GetSourceItems")
        ' Also reached through GoTo skip when a free-edition limit is hit.
        prescanThreadCompleted = Threading.Interlocked.Increment(prescanThreadCompleted)

    End Sub

    ''' <summary>
    ''' Starts the method plugin and then each modifier in list order before any item is touched. It
    ''' then dispatches on the method's processing mode: Immediate handles each item as soon as the
    ''' method has processed it, while CompleteQueue runs the method over all items before any file
    ''' work. Any other mode processes nothing.
    ''' </summary>
    Private Shared Sub Process_ProcessSourceItems()

        processingStopwatch.Reset()

        Simulation.Initialize()

        App.Logging.Add(String.Format("The Processing Engine has been set to {0} mode by the {1} method.",
                                      Profiles.Active.ActiveMethod.Method.IPluginFS.Capabilities.ProcessingMode,
                                      Profiles.Active.ActiveMethod.Method.IPluginFS.Information.Name),
                        Logging.LogLevel.Information, "Process.ProcessSourceItems")

        ' Initialise the method
        If Profiles.Active.ActiveMethod IsNot Nothing Then
            App.Logging.Add($"{Profiles.Active.ActiveMethod.Method.Name}.Starting() called.", 0, Nothing)
            Profiles.Active.ActiveMethod.Method.IPluginFS.Initialize(App, Common.Plugins.Host, Profiles.Active.ActiveMethod.Method, Profiles.Active.ActiveMethod.MethodSettings, Nothing)
            Profiles.Active.ActiveMethod.Method.IPluginFS.Starting(Profiles.Active)
        Else
            App.Logging.Add("Profiles.Active.ActiveMethod appears to be null!", 3, Nothing)
        End If

        ' Initialize the modifiers
        If Profiles.Active.ActiveModifiers IsNot Nothing Then
            For index As Integer = 0 To Profiles.Active.ActiveModifiers.Count - 1
                Dim modifier As ProfileModifierData = Profiles.Active.ActiveModifiers(index)
                If modifier.Modifier?.IPlugin Is Nothing Then Continue For
                App.Logging.Add(String.Format("Running modifier {0}...", modifier.Modifier.Name),
                                Logging.LogLevel.Information, "Process.ProcessSourceItems")
                modifier.Modifier.IPluginFS.Initialize(App, Common.Plugins.Host, modifier.Modifier, modifier.ModifierSettings, Nothing)
                modifier.Modifier.IPluginFS.Starting(Profiles.Active)
            Next
        Else
            App.Logging.Add("The Profiles.Active.Modifiers collection appears to be null!", 0, Nothing)
        End If

        ' Start timing the processing
        processingStopwatch.Start()

        ' Go through each source item and get the items for processing
        Select Case Profiles.Active.ActiveMethod.Method.IPluginFS.Capabilities.ProcessingMode

            Case ProcessingModes.Stream
                Process_ProcessSourceItems_Stream()

            Case ProcessingModes.Stage
                Process_ProcessSourceItems_Stage()

            Case Else
                ' Do nothing

        End Select

        ' Tell the method and the modifiers that processing is finishing
        Profiles.Active.ActiveMethod.Method.IPluginFS.Finishing(Profiles.Active)
        For Each modifier As ProfileModifierData In Profiles.Active.ActiveModifiers
            If modifier.Modifier?.IPlugin IsNot Nothing Then modifier.Modifier.IPluginFS.Finishing(Profiles.Active)
        Next

        ' Tidy Up
        If AppSettings.Advanced.DeleteEmptySourceItemSubFoldersWhenProcessingComplete Then ProcessSourceItem_DeleteEmptySubFolders()

        ' Processing is now complete
        processingStopwatch.Stop()
        Profiles.Active.ActiveMethod.Method.IPluginFS.Finished(Profiles.Active)
        For Each modifier As ProfileModifierData In Profiles.Active.ActiveModifiers
            If modifier.Modifier?.IPlugin IsNot Nothing Then modifier.Modifier.IPluginFS.Finished(Profiles.Active)
        Next

        ' Log it!
        App.Logging.Add(String.Format("Processing Time: {0}",
                                      If(processingStopwatch.Elapsed.TotalSeconds > 6,
                                         processingStopwatch.Elapsed.TotalSeconds.ToString("N0") & " seconds.",
                                         processingStopwatch.ElapsedMilliseconds.ToString("N0") & " milliseconds.")),
                        Logging.LogLevel.Information, "Process.ProcessSourceItems")

    End Sub

    ''' <summary>
    ''' Immediate rules: patterns are tried in list order, and the first one that matches decides:
    ''' an Include adds the file once and an Exclude leaves it out. With patterns [Include "txt",
    ''' Include "a", Exclude "b"], a.txt and b.txt are each added once, because their Include
    ''' matched before the Exclude was reached. A file that matches no Include is never added. On
    ''' stop the list gathered so far is returned.
    ''' </summary>
    Friend Shared Function Process_GetSourceItems_Rules_Immediate(ByVal sourceItem As SourceItem, ByRef items As IEnumerable(Of FileItems.FileItem)) As IEnumerable(Of FileItems.FileItem)

        Dim _result As New List(Of FileItems.FileItem)

        SyncLock rulesImmediateLock

            ' Go through each item
            For i As Integer = 0 To items.Count - 1

                ' Get our file
                Dim item As FileItems.FileItem = items(i)

                ' Go through each pattern
                For iP As Integer = 0 To sourceItem.RegexPatterns.Count - 1

                    Dim rx As RegexPattern = sourceItem.RegexPatterns(iP)

                    ' Allow the user to pause the sieving while it's running
                    If pauseEvent.SafeWaitHandle.IsClosed = False Then pauseEvent.WaitOne(Threading.Timeout.Infinite)

                    ' Check if we've been told to stop
                    If stopEvent.SafeWaitHandle.IsClosed = False AndAlso Not stopEvent.WaitOne(0) Then Return _result

                    ' Check for a comparison
                    If rx.IsEnabled AndAlso rx.PatternRegex IsNot Nothing Then

                        ' Add to the current count
                        Statistics.FileProgressTotal += 1

                        ' Execute the regex
                        Dim comparison As Match = rx.PatternRegex.Match(item.PathAndFilename)

                        If rx.PatternType = RegexPattern.RegexPatternTypes.Allow Then

                            ' We're looking for a match to add to the Items collection
                            If comparison.Success Then ' tough doobie - that's what he wants, matey!
                                _result.Add(item)
                                ' The first rule that matches decides, so the file is added once
                                Exit For
                            End If

                        ElseIf rx.PatternType = RegexPattern.RegexPatternTypes.Ignore Then

                            ' We're looking for a match to avoid adding the file to the Items collection
                            If comparison.Success Then ' tough doobie - that's it for you, matey!
                                ' Any excludes stop checking the remaining patterns for this file
                                Exit For
                            End If

                        End If

                    End If

                Next

            Next

        End SyncLock

        Return _result

    End Function

    ''' <summary>
    ''' Rules mode keeps a file only when every enabled Include matches and no enabled Exclude
    ''' matches, checked in list order up to the first failure. With no enabled patterns every file
    ''' is kept, whereas Immediate mode would keep none. Each file is added at most once.
    ''' </summary>
    Friend Shared Function Process_GetSourceItems_Rules_Rules(ByVal sourceItem As SourceItem, ByRef items As IEnumerable(Of FileItems.FileItem)) As IEnumerable(Of FileItems.FileItem)

        Dim _result As New List(Of FileItems.FileItem)

        SyncLock rulesImmediateRules

            ' Go through each item
            For i As Integer = 0 To items.Count - 1

                ' Get our file
                Dim item As FileItems.FileItem = items(i)

                ' Go through each pattern
                For iP As Integer = 0 To sourceItem.RegexPatterns.Count - 1

                    Dim rx As RegexPattern = sourceItem.RegexPatterns(iP)

                    ' Allow the user to pause the sieving while it's running
                    pauseEvent.WaitOne(Threading.Timeout.Infinite)

                    ' Check if we've been told to stop
                    If Not stopEvent.WaitOne(0) Then Return _result

                    ' Check for a comparison
                    If rx.IsEnabled AndAlso rx.PatternRegex IsNot Nothing Then

                        ' Execute the regex
                        Dim comparison As Match = rx.PatternRegex.Match(item.PathAndFilename)

                        If rx.PatternType = RegexPattern.RegexPatternTypes.Allow Then

                            ' We're looking for a match to add to the Items collection
                            If comparison.Success Then Continue For ' tough doobie - that's what he wants, matey!
                            ' A failed Include rejects the file at once, and later patterns are
                            ' not tried.
                            GoTo skip

                        ElseIf rx.PatternType = RegexPattern.RegexPatternTypes.Ignore Then

                            ' We're looking for a match to avoid adding the file to the Items collection
                            If comparison.Success Then GoTo skip ' tough doobie - that's it for you, matey!

                        End If

                    End If

                Next

                _result.Add(item)

Skip:
            Next

        End SyncLock

        Return _result

    End Function

    ''' <summary>
    ''' Immediate-mode loop: for each item the method plugin fills in the target, codes are
    ''' expanded, and the file is handled straight away. It is then repeated into any extra
    ''' destinations. DestinationEncoded is re-encoded for every item, so it always reflects the
    ''' item last processed.
    ''' </summary>
    Private Shared Sub Process_ProcessSourceItems_Stream()

        Dim sourceItemsProcessed As Long
        Dim showDemoLimitMessage As Boolean

        ' Go through each source item and get the items for processing
        For indexSI As Integer = 0 To Profiles.Active.SourceItems.Count - 1

            ' Get the source item
            Dim sourceItem As SourceItem = Profiles.Active.SourceItems(indexSI)

            ' Check that the source item appears legit
            If sourceItem Is Nothing Then

                ' Shouldn't be possible, but never say never:
                App.Logging.Add("There is a Source Item that appears to be null! Skipping.", 3, Nothing)
                Continue For

            ElseIf sourceItem.Items Is Nothing Then

                ' Error with Get Source Items collection
                App.Logging.Add($"The Source Item '{sourceItem.Name}' has an Items collection that appears to be null! Skipping.", 3, Nothing)
                Continue For

            End If

            ' Skip disabled or empty source items
            If Not sourceItem.IsEnabled _
            OrElse sourceItem.Items.Count = 0 Then Continue For

            ' Allow the user to stop the sieving while it's running
            If Not stopEvent.WaitOne(0) Then Exit For

            ' BEGIN item processing
            For indexI As Integer = 0 To sourceItem.Items.Count - 1

                ' Get the item
                Dim item As Item = sourceItem.Items(indexI)

                ' Check that the item appears legit
                If item Is Nothing Then

                    ' Error with Items collection
                    App.Logging.Add($"There is an Item that appears to be null within the '{sourceItem.Name}' Source Item! Skipping.", 3, Nothing)
                    Continue For

                ElseIf item.OldFile Is Nothing Then

                    ' Error with Items.OldFile collection
                    App.Logging.Add($"Item.OldFile appears to be null within the '{sourceItem.Name}' Source Item! Skipping.", 3, Nothing)
                    Continue For

                ElseIf item.SourceItem Is Nothing Then

                    ' Error with Items.SourceItem
                    App.Logging.Add($"Item.SourceItem appears to be null within the '{sourceItem.Name}' Source Item! Skipping.", 3, Nothing)
                    Continue For

                End If

                ' Allow the user to pause the sieving while it's running
                pauseEvent.WaitOne(Threading.Timeout.Infinite)

                ' Check if we've been told to stop
                If Not stopEvent.WaitOne(0) Then Exit For

                ' Update the interface
                Statistics.CurrentItem = item.OldFile.Path

                ' DO THE PROCESSING
                Dim pResult As ProcessItemResults
                Try
                    ' A method exception marks the item as errored and moves on. Such items never
                    ' reach ProcessItem and do not advance FileProgressCurrent.
                    Profiles.Active.ActiveMethod.Method.IPluginFS.Process(sourceItem, item)
                Catch ex As Exception
                    If item IsNot Nothing Then
                        item.IsProcessed = False
                        item.Status = Enumerations.Results.Error
                        item.StatusMessage = ex.Message
                        App.Logging.Add($"The {Profiles.Active.ActiveMethod.Method.Name} Method crashed on item '{item.OldFile.Name}' with error: {ex.Message}", 4, "Core.Process.Process_ProcessSourceItems_Stream")
                    Else
                        App.Logging.Add($"The {Profiles.Active.ActiveMethod.Method.Name} Method crashed on an item that was null! Error: {ex.Message}", 4, "Core.Process.Process_ProcessSourceItems_Stream")
                    End If
                    Statistics.ErroredItems += 1
                    Continue For
                End Try

                ' Check for any codes in the destination path or destination filename
                If Not item.SourceItem.DisableCodesEncoding Then

                    ' Check the output file for codes
                    If item.NewFile.Path.Contains("%") Then item.NewFile.Path =
                        Profile.Encode(item.NewFile.Path,
                                       Profile.ActiveProfile,
                                       item)

                    ' Check the filename
                    If item.NewFile.FileName.Contains("%") Then item.NewFile.FileName =
                        Profile.Encode(item.NewFile.FileName,
                                       Profile.ActiveProfile,
                                       item)

                    ' Check if the Profile has a target directory
                    If Profiles.Active.DestinationRequiresEncoding Then Profiles.Active.DestinationEncoded = _
                        Profile.Encode(Profiles.Active.Destination, Profiles.Active, item)

                End If

                ' get processing result
                pResult = ProcessItem(sourceItem, item)

                ' Clone resource file - for multi-destinations
                ' In Merge mode with multiple destinations enabled, the item is also processed into each extra destination
                If Profiles.Active.Destination IsNot Nothing Then
                    ' Extra destinations apply only in Merge mode with the feature enabled. Their
                    ' ProcessItem results are discarded, so status and statistics reflect the main
                    ' destination only.
                    If Profiles.Active.Destinations.Count > 0 AndAlso Features._multipleDestinations _
                     AndAlso Profiles.Active.CopyMode = Profile.CopyModes.Copy Then
                        ' While item.OldFile properties stay static, the item.NewFile properties are updated with
                        ' the destination it will be processed to; item.NewFile.UpdatePaths(<<directory>>) must be called
                        ' when .Path or .FileName are updated

                        ' Cascade through the list
                        For Each extraDestination As Destination In Profiles.Active.Destinations
                            ' Check it's enabled to avoid trying to guess when we don't know
                            If extraDestination.IsEnabled AndAlso Not extraDestination.Path.IsEmpty(True) Then

                                ' Check for encoding
                                If Not item.SourceItem.DisableCodesEncoding Then

                                    ' Overwrite the path for this extra destination
                                    ' IMPORTANT NOTE: call "active profile" variants to keep this thread safe
                                    Dim extraDestinationPath As String = If(extraDestination.Path.Contains("%"),
                                                         Profile.Encode(extraDestination.Path, Profiles.Active, item),
                                                         extraDestination.Path)

                                    ' Set both the path and filename in one fell-swoop
                                    item.NewFile.UpdatePaths(extraDestinationPath)

                                End If

                                ' Process the item into this destination
                                ProcessItem(sourceItem, item)

                            End If
                        Next

                        ' Update the file back to the main destination
                        If Not item.SourceItem.DisableCodesEncoding Then
                            ' Restores the main target so the status update below sees the main
                            ' destination path.
                            item.NewFile.UpdatePaths(Profiles.Active.DestinationEncoded)
                        End If

                    End If
                Else
                    ' Log it as a critical error; shouldn't be getting to multi-process a null destination
                    App.Logging.Add("Profiles.Active.Destination appears to be null! Skipping mirroring.", 3, Nothing)
                    ' A null Destination skips the status and statistics update for this item,
                    ' after ProcessItem has already run for it.
                    Continue For
                End If
                ' Update the item status
                Select Case pResult.Result
                    Case ProcessItemResults.Results.Ok
                        ' Trim the destination file so that is doesn't start with a slash
                        item.NewFile.Path = StringExtensions.TrimStart(item.NewFile.Path, New String() {"/", "\"})
                        item.Status = Enumerations.Results.OK
                    Case ProcessItemResults.Results.Error
                        item.Status = Enumerations.Results.Error
                        Statistics.ErroredItems += 1
                    Case ProcessItemResults.Results.Skipped
                        item.Status = Enumerations.Results.Skipped
                        Statistics.SkippedItems += 1
                End Select

                ' Add statistics
                Statistics.FileProgressCurrent += 1
                Statistics.ProcessedInBytes += item.OldFile.FileSize
                ' The limit is checked after the item has been handled. With a limit of 100, the
                ' 100th file is processed and only then does the run end. IsProcessed is cleared
                ' on that item afterwards.
                If CDec(Statistics.FileProgressCurrent) >= Features.MaximumItems Then

                    ' Allows trial mode to cap the process
                    item.IsProcessed = False
                    item.StatusMessage = $"Reached the Free edition item limit of {Features.MaximumItems}. Aborting."
                    App.Logging.Add(item.StatusMessage, 3, "Process_ProcessSourceItems_Stream")
                    showDemoLimitMessage = True
                    GoTo skip

                End If

            Next

            ' END item processing

            If Not AppSettings.Advanced.DeleteEmptySourceItemSubFoldersWhenProcessingComplete Then
                ProcessSourceItem_DeleteEmptySubFolder(sourceItem)
            End If

            'Stop the enumeration if we're in trial mode to save the poor little CPU - no point; they've hit their 'limit'
            If CDec(sourceItemsProcessed) >= Features.MaximumSourceItems Then

                ' Allows trial mode to cap the process
                App.Logging.Add($"Reached the Free edition Source Item limit of {Features.MaximumSourceItems}. Aborting.", 3, "Process_ProcessSourceItems_Stream")
                Exit For

            End If

        Next

skip:
        ' Shown once, after both loops have been left.
        If showDemoLimitMessage Then Messages.Demo_ItemLimitReached()

    End Sub

    ' Task: copy the file to the destination directory (and multiple destinations, if required)
    Private Shared Sub Process_ProcessSourceItems_Stage()

        ' CompleteQueue mode runs in two phases. First the method plugin and code expansion run
        ' over every enabled item. Then each item still marked IsProcessed is handled by
        ' ProcessItem.
        Dim stageItems As New List(Of Item)
        Dim sourceItemsProcessed As Long
        Dim processedItemsProcessed As Long
        Dim showDemoLimitMessage As Boolean

        ' Go through each source item and get the items for processing
        For indexSI As Integer = 0 To Profiles.Active.SourceItems.Count - 1

            ' Get the source item
            Dim sourceItem As SourceItem = Profiles.Active.SourceItems(indexSI)

            ' Check that the source item appears legit
            If sourceItem Is Nothing Then

                ' Shouldn't be possible, but never say never:
                App.Logging.Add("There is a Source Item that appears to be null! Skipping.", 3, Nothing)
                Continue For

            ElseIf sourceItem.Items Is Nothing Then

                ' Error with Get Source Items collection
                App.Logging.Add($"The Source Item '{sourceItem.Name}' has an Items collection that appears to be null! Skipping.", 3, Nothing)
                Continue For

            ElseIf sourceItem.Items.Count <= 0 Then

                ' Uninteresting
                Continue For

            End If

            ' Allow the user to stop the sieving while it's running
            If Not stopEvent.WaitOne(0) Then Exit For

            ' BEGIN source item processing
            If sourceItem.IsEnabled Then

                ' Counted before the items, so a source item counts toward the limit even if none
                ' of its items pass.
                sourceItemsProcessed += 1

                ' BEGIN item processing
                For indexI As Integer = 0 To sourceItem.Items.Count - 1

                    ' Get the item
                    Dim item As Item = sourceItem.Items(indexI)

                    ' Check that the item appears legit
                    If item Is Nothing Then

                        ' Error with Items collection
                        App.Logging.Add($"There is an Item that appears to be null within the '{sourceItem.Name}' Source Item! Skipping.", 3, Nothing)
                        Continue For

                    ElseIf item.OldFile Is Nothing Then

                        ' Error with Items.OldFile collection
                        App.Logging.Add($"Item.OldFile appears to be null within the '{sourceItem.Name}' Source Item! Skipping.", 3, Nothing)
                        Continue For

                    ElseIf item.SourceItem Is Nothing Then

                        ' Error with Items.SourceItem
                        App.Logging.Add($"Item.SourceItem appears to be null within the '{sourceItem.Name}' Source Item! Skipping.", 3, Nothing)
                        Continue For

                    End If

                    ' Allow the user to pause the sieving while it's running
                    pauseEvent.WaitOne(Threading.Timeout.Infinite)

                    ' Check if we've been told to stop
                    If Not stopEvent.WaitOne(0) Then Exit For

                    ' Update the interface
                    Statistics.CurrentItem = item.OldFile.Path

                    ' DO THE PROCESSING
                    Try
                        Profiles.Active.ActiveMethod.Method.IPluginFS.Process(sourceItem, item)
                    Catch ex As Exception
                        If item IsNot Nothing Then
                            item.IsProcessed = False
                            item.Status = Enumerations.Results.Error
                            item.StatusMessage = ex.Message
                            App.Logging.Add($"The {Profiles.Active.ActiveMethod.Method.Name} Method crashed on item '{item.OldFile.Name}' with error: {ex.Message}", 4, "Core.Process.Process_ProcessSourceItems_Stage")
                        Else
                            App.Logging.Add($"The {Profiles.Active.ActiveMethod.Method.Name} Method crashed on an item that was null! Error: {ex.Message}", 4, "Core.Process.Process_ProcessSourceItems_Stage")
                        End If
                        Statistics.ErroredItems += 1
                        Continue For
                    End Try

                    ' Check for any codes in the destination path or destination filename
                    If Not item.SourceItem.DisableCodesEncoding Then

                        ' Check the output file for codes
                        If item.NewFile.Path.Contains("%") Then item.NewFile.Path =
                            Profile.Encode(item.NewFile.Path,
                                           Profile.ActiveProfile,
                                           item)

                        ' Check the filename
                        If item.NewFile.FileName.Contains("%") Then item.NewFile.FileName =
                            Profile.Encode(item.NewFile.FileName,
                                           Profile.ActiveProfile,
                                           item)

                        ' Check if the Profile has a target directory
                        If Profiles.Active.DestinationRequiresEncoding Then Profiles.Active.DestinationEncoded = _
                            Profile.Encode(Profiles.Active.Destination, Profiles.Active, item)

                    End If

                    ' Add to the processed collection
                    stageItems.Add(item)
                    processedItemsProcessed += 1
                    ' The item that reaches the limit is queued but has IsProcessed cleared. Phase
                    ' two therefore counts it in progress without handling it.
                    If CDec(processedItemsProcessed) >= Features.MaximumItems Then
                        item.IsProcessed = False
                        App.Logging.Add($"Reached the Free edition item limit of {Features.MaximumItems}. Skipping ahead.", 3, "Process_ProcessSourceItems_Stage")
                        showDemoLimitMessage = True
                        GoTo skip
                    End If

                Next
                ' END item processing

                'Stop the enumeration if we're in trial mode to save the poor little CPU - no point; they've hit their 'limit'
                If CDec(sourceItemsProcessed) >= Features.MaximumSourceItems Then
                    App.Logging.Add($"Reached the Free edition Source Item limit of {Features.MaximumSourceItems}. Skipping ahead.", 3, "Process_ProcessSourceItems_Stage")
                    Exit For
                End If

            End If
            ' END source item processing

        Next

skip:
        ' BEGIN process the staged files
        For index1 As Integer = 0 To Profiles.Active.SourceItems.Count - 1

            ' Get the source item
            Dim sourceItem As SourceItem = Profiles.Active.SourceItems(index1)

            ' Allow the user to stop the sieving while it's running
            If Not stopEvent.WaitOne(0) Then Exit For

            ' Phase two walks SourceItems again rather than the staged list, and relies on
            ' IsProcessed to tell which items to handle.
            For index2 As Integer = 0 To sourceItem.Items.Count - 1

                ' Get the item
                Dim item As Item = sourceItem.Items(index2)

                ' Allow the user to pause the sieving while it's running
                pauseEvent.WaitOne(Threading.Timeout.Infinite)

                ' Check if we've been told to stop
                If Not stopEvent.WaitOne(0) Then Exit For

                ' Check if there was an error during the Process stage or an IsEnabled was returned as False
                If Not item.IsProcessed Then

                    ' Unprocessed items still advance progress and processed bytes.
                    Statistics.FileProgressCurrent += 1
                    Statistics.ProcessedInBytes += item.OldFile.FileSize

                Else

                    ' Copy the file and process if requested
                    Dim result As ProcessItemResults = ProcessItem(sourceItem, item)

                    ' Clone resource file - for multi-destinations
                    ' In Merge mode with multiple destinations enabled, the item is also processed into each extra destination
                    If Profiles.Active.Destinations.Count > 0 AndAlso Features._multipleDestinations AndAlso Profiles.Active.CopyMode = Profile.CopyModes.Copy Then
                        ' While item.OldFile properties stay static, the item.NewFile properties are updated with
                        ' the destination it will be processed to; item.NewFile.UpdatePaths(<<directory>>) must be called
                        ' when .Path or .FileName are updated

                        ' Cascade through the list
                        For Each extraDestination As Destination In Profiles.Active.Destinations
                            ' Check it's enabled to avoid trying to guess when we don't know
                            If extraDestination.IsEnabled AndAlso Not extraDestination.Path.IsEmpty(True) Then

                                ' Check for encoding
                                If Not item.SourceItem.DisableCodesEncoding Then

                                    ' Overwrite the path for this extra destination
                                    ' IMPORTANT NOTE: call "active profile" variants to keep this thread safe
                                    Dim extraDestinationPath As String = Profile.Encode(extraDestination.Path, Profiles.Active, item)

                                    ' Set both the path and filename in one fell-swoop
                                    item.NewFile.UpdatePaths(extraDestinationPath)

                                End If

                                ' Process the item into this destination
                                ProcessItem(sourceItem, item)

                            End If
                        Next

                        ' Update the file back to the main destination
                        If Not item.SourceItem.DisableCodesEncoding Then
                            ' Restores the main target after the extra destinations. Unlike the
                            ' stream loop, each extra path is encoded even when it holds no code.
                            item.NewFile.UpdatePaths(Profiles.Active.DestinationEncoded)
                        End If
                    End If

                    ' Update the item status
                    Select Case result.Result
                        Case ProcessItemResults.Results.Ok
                            ' Do nothing
                        Case ProcessItemResults.Results.Error
                            Statistics.ErroredItems += 1
                        Case ProcessItemResults.Results.Skipped
                            Statistics.SkippedItems += 1
                    End Select

                    ' Add statistics
                    Statistics.FileProgressCurrent += 1
                    Statistics.ProcessedInBytes += item.OldFile.FileSize

                End If

            Next

            ' Delete any empty folders?
            If Not AppSettings.Advanced.DeleteEmptySourceItemSubFoldersWhenProcessingComplete Then
                ProcessSourceItem_DeleteEmptySubFolder(sourceItem)
            End If

        Next

        ' The user is using the trial and has hit one of the limits - show a message
        If showDemoLimitMessage Then Messages.Demo_ItemLimitReached()

    End Sub

    ''' <summary>
    ''' Returns one of the shared result instances. Steps run in this order: reject items the method
    ''' left unprocessed or without a target, optionally re-check that the source still exists,
    ''' apply overwrite rules when the target exists, run modifiers, then act on the copy mode. Any
    ''' mode other than Merge, Transfer, Structure and DeleteSources only records a simulation
    ''' entry.
    ''' </summary>
    Private Shared Function ProcessItem(ByVal sourceItem As SourceItem, ByRef item As Item) As ProcessItemResults

        ' Is this a valid item?
        If Not item.IsProcessed OrElse item.NewFile.PathAndFileName.IsEmpty(True) Then Return Process.resultsSkipped

        ' Check that the source file hasn't been removed
        If sourceItem.CheckForFileExistenceBeforeProcessing AndAlso Not item.OldFile.PathAndFilename.ExistsOnDisk.Item1 Then

            ' Report it
            item.StatusMessage = $"Source file no longer exists: '{item.OldFile.PathAndFilename}'"
            App.Logging.Add($"Source file no longer exists: '{item.OldFile.PathAndFilename}'", 0, "Process.ProcessItem")
            Return Process.resultsSkipped

        End If

        ' Set when the destination file did not exist before processing
        Dim fileExistsInDestination As Boolean
        ' GetDestinationInfo must run before the overwrite rules, which compare against the
        ' existing target and may clear IsProcessed to skip the item. An absent target bypasses
        ' the overwrite rules entirely.
        If item.NewFile.DestinationPathAndFileName.ExistsOnDisk.Item1 Then

            ' Get more info on it for the overwrite rules
            item.NewFile.GetDestinationInfo()

            ' Check to see if it needs to be overwritten
            OverwriteRules.ProcessItem(item)

            ' Result: should skip
            If Not item.IsProcessed Then Return Process.resultsSkipped

        Else

            ' The file doesn't exist in the destination; therefore overwrite/uniqueness rules don't matter
            fileExistsInDestination = True

        End If

        ' Trigger modifiers before processing
        If Not Modifiers.Process(sourceItem, item) Then Statistics.ErroredItems += 1

        ' BEGIN copy mode: copy or move file
        If Profiles.Active.CopyMode = Profile.CopyModes.Copy _
         OrElse Profiles.Active.CopyMode = Profile.CopyModes.Move Then

            ' Copy / move:
            '    Check the folder structure for the item and create it if it doesn't exist
            If Not ProcessItem_CreateFolder(item) Then Return Process.resultsError

            ' Merge mode: copy file from source to destination
            If Profiles.Active.CopyMode = Profile.CopyModes.Copy Then
                ' Add the file to the destination folder
                Dim overwrite As FW.IO.File.CopyOptions = FW.IO.File.CopyOptions.Overwrite
                If Not AppSettings.Processing.PreallocateDestinationSpace Then overwrite = FW.IO.File.CopyOptions.Default
                Dim copySuccessful As (Successful As Boolean, ErrorMessage As String) =
                    FW.IO.File.Copy(item.OldFile.PathAndFilename,
                                    item.NewFile.DestinationPathAndFileName,
                                    AppSettings.Advanced.CopyBufferSize,
                                    overwrite)
                ' Attributes are aligned only after a successful copy. The date stamps further
                ' down are applied only when the copy worked.
                If copySuccessful.Successful Then

                    ' Check the Attributes are the same
                    ProcessItem_Attributes(item)

                    ' Add to the copy count?
                    If fileExistsInDestination Then Statistics.AddedItems += 1

                Else

                    ' Report an error
                    item.Status = Enumerations.Results.Error
                    item.StatusMessage =
                            $"Error copying. Error: {copySuccessful.ErrorMessage}. " &
                            $"Source: '{item.OldFile.PathAndFilename}' to " &
                            $"'{item.NewFile.DestinationPathAndFileName}'"
                    App.Logging.Add(item.StatusMessage, 4, "Process.ProcessItem")
                    Return Process.resultsError

                End If

            ElseIf Profiles.Active.CopyMode = Profile.CopyModes.Move Then

                ' Move the file
                Dim moveSuccessful As (Successful As Boolean, ErrorMessage As String) =
                    FW.IO.File.Move(item.OldFile.PathAndFilename,
                                    item.NewFile.DestinationPathAndFileName)
                If moveSuccessful.Successful Then

                    ' Check the Attributes are the same
                    ProcessItem_Attributes(item)

                    ' Add to the copy count?
                    If fileExistsInDestination Then Statistics.AddedItems += 1

                Else

                    ' Report an error
                    item.Status = Enumerations.Results.Error
                    item.StatusMessage =
                            $"Error Moving: {moveSuccessful.ErrorMessage}. " &
                            $"Source: '{item.OldFile.PathAndFilename}' to " &
                            $"'{item.NewFile.DestinationPathAndFileName}'"
                    App.Logging.Add(item.StatusMessage, 4, "Process.ProcessItem")
                    Return Process.resultsError

                End If

            End If

            ' (copy/move) Check on the dates that are needed to be set on the file
            ProcessItem_DateStamps(item)

            ' BEGIN 'STRUCTURE' copy mode
            ' Only the folder structure of the items is created in the destination
        ElseIf Profiles.Active.CopyMode = Profile.CopyModes.CreateFolders Then

            ' Structure: check the folder structure for the item and create it if it doesn't exist
            Dim folderResult As (Successful As Boolean, Created As Boolean, ErrorMessage As String) =
                    item.NewFile.DestinationPath.CreateDirectory
            ' Structure mode creates only the folder. An existing folder counts as skipped and a
            ' new one as created. A failure marks the item NonMatch and counts it as an error.
            If folderResult.Created OrElse Not folderResult.Successful Then
                If folderResult.Successful Then
                    Statistics.CreatedFolders += 1
                Else
                    item.Status = Enumerations.Results.Skipped
                    item.StatusMessage = $"Error creating directory. Directory: '{item.NewFile.DestinationPath}'. Error: {folderResult.ErrorMessage}"
                    App.Logging.Add(item.StatusMessage, 3, "Process.ProcessItem")
                    Statistics.ErroredItems += 1
                End If
            Else
                Statistics.SkippedItems += 1
            End If
            ' END 'STRUCTURE' copy mode

        ElseIf Profiles.Active.CopyMode = Profile.CopyModes.Delete Then

            ' Delete the file
            Dim moveSuccessful As (Successful As Boolean, ErrorMessage As String) = _
                    item.OldFile.PathAndFilename.DeleteFromDisk(Profiles.Active.DeleteCopyModeToRecycleBin)
            If moveSuccessful.Successful Then
                Statistics.DeletedItems += 1
            Else
                ' Report an error
                item.Status = Enumerations.Results.Error
                item.StatusMessage = $"Error deleting. Source: '{item.OldFile.PathAndFilename}'. Error: {moveSuccessful.ErrorMessage}"
                App.Logging.Add(item.StatusMessage, 4, "Process.ProcessItem")
                Statistics.ErroredItems += 1
            End If

        Else

            ' Simulation: record the item
            Simulation.AddEntry(item)

        End If

        ' Success!
        Return Process.resultsOk

    End Function

    ''' <summary>
    ''' Creates the item's target folder on demand and records the outcome in CreatedDirectory. A
    ''' failure is counted as an error here and returns False, so ProcessItem stops before copying.
    ''' </summary>
    Private Shared Function ProcessItem_CreateFolder(ByVal item As Item) As Boolean

        ' Check the folder structure for the item and create it if it doesn't exist
        Dim folderResult As (Successful As Boolean, Created As Boolean, ErrorMessage As String) =
                item.NewFile.DestinationPath.CreateDirectory
        If folderResult.Successful Then
            If folderResult.Created Then
                item.CreatedDirectory = DirectoryCreation.Created
                App.Logging.Add($"Created directory '{item.NewFile.DestinationPath}'", 0, "Process.ProcessItem")
                Statistics.CreatedFolders += 1
            Else
                item.CreatedDirectory = DirectoryCreation.AlreadyExists
            End If
        Else
            item.StatusMessage = $"Error creating directory '{item.NewFile.DestinationPath}'. Error: {folderResult.ErrorMessage}"
            item.CreatedDirectory = DirectoryCreation.Error
            Statistics.ErroredItems += 1
            App.Logging.Add(item.StatusMessage, 4, "Process.ProcessItem")
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Touches the target only when the attributes differ. Without
    ''' CheckForFileExistenceBeforeProcessing the existence test is skipped, and a missing target
    ''' ends up in the Catch as an error.
    ''' </summary>
    Private Shared Sub ProcessItem_Attributes(ByVal item As Item)

        ' Check the Attributes are the same
        If item.OldFile.Attributes <> item.NewFile.Attributes Then
            If Not item.SourceItem.CheckForFileExistenceBeforeProcessing OrElse IO.File.Exists(item.NewFile.DestinationPathAndFileName) Then
                Try

                    ' Overwrite the destination attributes
                    IO.File.SetAttributes(item.NewFile.DestinationPathAndFileName, item.NewFile.Attributes)

                Catch ex As Exception

                    item.Status = Enumerations.Results.Error
                    item.StatusMessage = $"Error setting attributes to '{item.NewFile.Attributes}' on '{item.NewFile.DestinationPathAndFileName}'. Error: {ex.Message}"
                    App.Logging.Add(item.StatusMessage, 3, "Process.ProcessItem_Attributes")
                    Statistics.ErroredItems += 1

                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each timestamp has its own Try so one failure does not stop the others, which means one item
    ''' can add up to three errors. Only timestamps the item asked for (HasValue) are written.
    ''' </summary>
    Private Shared Sub ProcessItem_DateStamps(ByVal item As Item)
        If Not item.SourceItem.CheckForFileExistenceBeforeProcessing OrElse IO.File.Exists(item.NewFile.DestinationPathAndFileName) Then
            Try
                ' Set the CreationTime if requested
                If item.NewFile.SetCreationTime.HasValue Then IO.File.SetCreationTime(item.NewFile.DestinationPathAndFileName, item.NewFile.SetCreationTime.Value)
            Catch ex As Exception
                item.Status = Enumerations.Results.Error
                item.StatusMessage = $"Error changing file's CreationTime to '{item.NewFile.SetCreationTime.Value}' on '{item.NewFile.DestinationPathAndFileName}'. Error: {ex.Message}"
                App.Logging.Add(item.StatusMessage, 3, "Process.ProcessItem_DateStamps")
                Statistics.ErroredItems += 1
            End Try
            Try
                ' Set the LastAccessTime if requested
                If item.NewFile.SetLastAccessedTime.HasValue Then IO.File.SetLastAccessTime(item.NewFile.DestinationPathAndFileName, item.NewFile.SetLastAccessedTime.Value)
            Catch ex As Exception
                item.Status = Enumerations.Results.Error
                item.StatusMessage = $"Error changing file's LastAccessedTime to '{item.NewFile.SetLastAccessedTime.Value}' on '{item.NewFile.DestinationPathAndFileName}'. Error: {ex.Message}"
                App.Logging.Add(item.StatusMessage, 3, "Process.ProcessItem_DateStamps")
                Statistics.ErroredItems += 1
            End Try
            Try
                ' Set the LastWriteTime if requested
                If item.NewFile.SetLastWriteTime.HasValue Then IO.File.SetLastWriteTime(item.NewFile.DestinationPathAndFileName, item.NewFile.SetLastWriteTime.Value)
            Catch ex As Exception
                item.Status = Enumerations.Results.Error
                item.StatusMessage = $"Error changing file's LastWriteTime to '{item.NewFile.SetLastWriteTime.Value}' on '{item.NewFile.DestinationPathAndFileName}'. Error: {ex.Message}"
                App.Logging.Add(item.StatusMessage, 3, "Process.ProcessItem_DateStamps")
                Statistics.ErroredItems += 1
            End Try
        End If
    End Sub

    Private Shared Sub ProcessSourceItem_DeleteEmptySubFolders()

        ' Nested, Simulate, Structure and Merge never tidy source folders. Transfer and
        ' DeleteSources, which take files out of the sources, do.
        If Profiles.Active.CopyMode = Profile.CopyModes.None OrElse Profiles.Active.CopyMode = Profile.CopyModes.Simulate OrElse Profiles.Active.CopyMode = Profile.CopyModes.CreateFolders _
         OrElse Profiles.Active.CopyMode = Profile.CopyModes.Copy OrElse Profiles.Active.CopyMode = Profile.CopyModes.CreateFolders Then Return

        ' Go through the enabled source items that had items and delete their empty sub-folders
        For index As Integer = 0 To Profiles.Active.SourceItems.Count - 1
            Dim si As SourceItem = Profiles.Active.SourceItems(index)
            If si Is Nothing Then
                App.Logging.Add("SourceItem is null!", 3, "Core.Process.ProcessSourceItem_DeleteEmptySubFolders()")
                Continue For
            ElseIf Not si.IsEnabled Then
                Continue For
            ElseIf si.Items Is Nothing Then
                App.Logging.Add("SourceItem.Items is null!", 3, "Core.Process.ProcessSourceItem_DeleteEmptySubFolders()")
                Continue For
            ElseIf si.Items.Count <= 0 Then
                ' Nothing to do if there's nothing done
                Continue For
            End If
            ProcessSourceItem_DeleteEmptySubFolder(si)
        Next

    End Sub

    ''' <summary>
    ''' Also requires the source item's own DeleteEmptySubFolders flag. TopDirectoryOnly sources are
    ''' never tidied.
    ''' </summary>
    Private Shared Sub ProcessSourceItem_DeleteEmptySubFolder(ByVal si As SourceItem)
        If Profiles.Active.CopyMode = Profile.CopyModes.None _
         OrElse Profiles.Active.CopyMode = Profile.CopyModes.Simulate _
         OrElse Profiles.Active.CopyMode = Profile.CopyModes.CreateFolders _
         OrElse Profiles.Active.CopyMode = Profile.CopyModes.Copy _
         OrElse Not si.DeleteEmptySubFolders _
         OrElse si.SearchOption = IO.SearchOption.TopDirectoryOnly _
         Then Return
        ' GetFileCount gives zero, a positive count, or a negative value on a scan error. Only
        ' zero leads to deletion, so any file left anywhere below the path blocks it.
        Dim fileCount As Long = Directory.GetFileCount(si.Path)
        If fileCount = 0 Then
            ' OK, delete that folder and all subfolders with it
            App.Logging.Add(
                $"Delete Empty Sub-Folders is enabled and no remaining files found: deleting all folders " &
                $"under '{si.Name}'.", 2, Nothing)
            si.Path.DeleteDirectoryFromDisk(True,
                                            AppSettings.Advanced.DeleteEmptySourceItemFolderWhenProcessingCompleteMode =
                                                              DeleteSourceItemFolderModes.DeleteSubFolders)
        ElseIf fileCount > 0 Then
            App.Logging.Add(
                $"Delete Empty Sub-Folders is enabled but there are {fileCount:N0} remaining file(s) found. " &
                $"Deletion aborted.", 2, Nothing)
        Else
            App.Logging.Add(
                $"Delete Empty Sub-Folders is enabled but there was an error scanning source item {si.Name} " &
                $"for remaining files. Deletion aborted.", 2, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Removes the destination only when this run created it and it holds neither folders nor
    ''' files, so anything processed into it keeps it in place.
    ''' </summary>
    Public Shared Sub RemoveEmptyDestination()

        ' Check that the destination hasn't got anything in it
        ' Ensure that:
        '   1. we created it
        '   2. it's empty (no folders and no files)
        ' .. in which case remove it as part of the cleanup

        If weCreatedDestinationDirectory Then

            ' Check the destination is empty
            App.Logging.Add("We created the destination directory but it looks like nothing was processed into " & _
                            "it, so determine if we should actually remove it:", 0, "Process.DoStart")
            Dim directories As List(Of String) = Profiles.Active.DestinationEncoded.GetDirectories()
            Dim files As FileItems = Profiles.Active.DestinationEncoded.GetFilesFast()
            If (directories Is Nothing OrElse directories.Count = 0) _
             AndAlso files.Items.Count = 0 Then

                ' Destination is devoid of folders and files, so delete it
                App.Logging.Add("  yep, looks totally empty - time to delete!", 0, "Process.DoStart")
                Dim result As _
                        (Successful As Boolean, ErrorMessage As String) =
                        Profiles.Active.DestinationEncoded.DeleteDirectoryFromDisk(False, False)

                If result.Successful Then

                    App.Logging.Add("    Deleted! Whoo, yeah!", 0, "Process.DoStart")

                Else

                    App.Logging.Add($"    Oh no. Couldn't delete it because: {result.ErrorMessage}", 0,
                                    "Process.DoStart")

                End If

            Else

                ' Nope, at least one item is in it, leave it alone!
                App.Logging.Add($"  nope, it contains {If(directories Is Nothing, 0, directories.Count)} dir(s) and {files.Items.Count} file(s) - might as well leave it alone.", 0, "Process.DoStart")

            End If

        End If

    End Sub

#Region "Events"

    ''' <summary>
    ''' Runs on a thread-pool thread at the interval set in Initialize.
    ''' </summary>
    Private Shared Sub timerStatistics_Elapsed(sender As Object, e As Timers.ElapsedEventArgs) Handles timerStatistics.Elapsed
        Results.ResultsControls.Update()
    End Sub

    Private Sub Process_ProcessingFinished(sender As Object, e As ProcessingFinishedEventArgs) Handles Me.ProcessingFinished

    End Sub

#End Region

    ' Pre-scan thread area
    ' Calculate how many threads to run the sieve with
    Private Shared Sub CalculatePrescanThreads()

        ' Initialise the threads collection
        If prescanThreads Is Nothing Then
            prescanThreads = New List(Of Threading.Thread)
        Else
            prescanThreads.Clear()
        End If
        If prescanItems Is Nothing Then
            prescanItems = New List(Of List(Of SourceItem))
        Else
            prescanItems.Clear()
        End If

        ' Build the scan queues

        ' Special case - pre-scan is set to 1 thread
        If Features.MaximumPreScanThreads = 1 OrElse
           Profiles.Active.PreScanThreads = 1 Then

            ' Add all the items to a single scan queue
            Dim spawn As New List(Of SourceItem)
            For index As Integer = 0 To Profiles.Active.SourceItems.Count - 1
                Dim si As SourceItem = Profiles.Active.SourceItems(index)
                ' If we have a valid item, add it to the spawn queue
                If si.IsEnabled AndAlso Not si.Path.IsEmpty(True) Then
                    spawn.Add(si)
                End If
            Next
            prescanItems.Add(spawn)
            ' Add a single thread to scan it
            prescanThreads.Add(New Threading.Thread(AddressOf Process_GetSourceItems) With {
                               .Name = "Sieving #1", .IsBackground = True, .Priority = Threading.ThreadPriority.BelowNormal})

        End If

        ' Split the pre-scan by the first character in the base folder path
        Dim dic As New Dictionary(Of Char, List(Of SourceItem))
        ' Source items are grouped by the first character of their path. For example, C:\a, C:\b,
        ' D:\x and \\srv\share give three queues keyed 'C', 'D' and '\'. The key is
        ' case-sensitive, so c:\y would form a fourth.
        For index As Integer = 0 To Profiles.Active.SourceItems.Count - 1

            ' Get the source item
            Dim si As SourceItem = Profiles.Active.SourceItems(index)

            ' If we have a valid item, locate and add it to the dictionary key for the first character which will be
            ' the volume reference "c" or "d" etc
            If si.IsEnabled AndAlso Not si.Path.IsEmpty(True) Then

                ' Get the drive letter/UNC server name
                Dim v As Char = si.Path.Substring(0, 1)

                If dic.ContainsKey(v) Then
                    dic(v).Add(si)
                Else
                    dic.Add(v, New List(Of SourceItem) From {si})
                End If

            End If

        Next

        ' Copy the dictionary values into a list for threading
        For Each valuePair As KeyValuePair(Of Char, List(Of SourceItem)) In dic
            ' Initialise the collection used to hold the thread parameters
            Dim spawn As New List(Of SourceItem)
            For Each si As SourceItem In valuePair.Value
                spawn.Add(si)
            Next
            ' Add this spawn to the prescan items collection
            prescanItems.Add(spawn)
        Next

        ' Figure out how many threads we will need
        Dim t As Integer
        ' With PreScanThreads at 0 there is one thread per queue, capped at the processor count,
        ' so three queues on an 8-core machine give 3. The feature limit then caps whatever was
        ' chosen.
        If Features.MaximumPreScanThreads = 1 OrElse
           Profiles.Active.PreScanThreads = 1 Then
            ' We're in single instance mode - only one thread
            t = 1
        ElseIf Profiles.Active.PreScanThreads = 0 Then
            ' Auto-decide - one thread per volume, limited to the number of processors on the system
            t = Math.Min(dic.Count, Environment.ProcessorCount)
        Else
            ' Use the limit supplied by the user
            t = Profiles.Active.PreScanThreads
        End If

        ' Never exceed the number of pre-scan threads allowed by the feature set
        prescanThreadTotal = Math.Min(t, Features.MaximumPreScanThreads)
        ' Threads are created here but not started.
        For count As Long = 1 To prescanThreadTotal
            prescanThreads.Add(New Threading.Thread(AddressOf Process_GetSourceItems) With {
                               .Name = $"Sieving #{count}", .IsBackground = True, .Priority = Threading.ThreadPriority.BelowNormal})
        Next

    End Sub

    ''' <summary>
    ''' Runs only when LogStatistics is on. A failure reading the process counters is logged as a
    ''' warning and does not stop the run. Using disposes the Process object.
    ''' </summary>
    Private Shared Sub LogProcessingBeforeStatistics()
        If AppSettings.Processing.LogStatistics Then
            Try
                Using currentProcess As Diagnostics.Process = Diagnostics.Process.GetCurrentProcess()
                    With App.Logging
                        .Add("Before Processing Statistics", 0, "Process.DoStart")
                        .Add($"    Threads: {currentProcess.Threads.Count}", 0, "Process.DoStart")
                        .Add($"    Base Priority: {currentProcess.BasePriority}", 0, "Process.DoStart")
                        .Add($"    Priority Class: {currentProcess.PriorityClass}", 0, "Process.DoStart")
                        .Add($"    User CPU Time: {currentProcess.UserProcessorTime}", 0, "Process.DoStart")
                        .Add($"    Total CPU Time: {currentProcess.TotalProcessorTime}", 0, "Process.DoStart")
                        .Add($"    Paged System Memory Size: {currentProcess.PagedSystemMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Non-paged System Memory Size: {currentProcess.NonpagedSystemMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Paged Memory Size: {currentProcess.PagedMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Peak Paged Memory Size: {currentProcess.PeakPagedMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Working Set: {currentProcess.WorkingSet64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Peak Working Set: {currentProcess.PeakWorkingSet64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Private Memory Size: {currentProcess.PrivateMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Virtual Memory Size: {currentProcess.VirtualMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Peak Virtual Memory Size: {currentProcess.PeakVirtualMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add()
                    End With
                End Using
            Catch ex As Exception
                App.Logging.Add($"Error getting before processing statistics: {ex.Message}", Logging.LogLevel.Warning, "Process.DoStart")
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Logs the same counters after processing, for comparison with the figures logged before the
    ''' run.
    ''' </summary>
    Private Shared Sub LogProcessingAfterStatistics()
        If AppSettings.Processing.LogStatistics Then
            Try
                Using currentProcess As Diagnostics.Process = Diagnostics.Process.GetCurrentProcess()
                    With App.Logging
                        .Add("After Processing Statistics", 0, "Process.DoStart")
                        .Add($"    Threads: {currentProcess.Threads.Count}", 0, "Process.DoStart")
                        .Add($"    Base Priority: {currentProcess.BasePriority}", 0, "Process.DoStart")
                        .Add($"    Priority Class: {currentProcess.PriorityClass}", 0, "Process.DoStart")
                        .Add($"    User CPU Time: {currentProcess.UserProcessorTime}", 0, "Process.DoStart")
                        .Add($"    Total CPU Time: {currentProcess.TotalProcessorTime}", 0, "Process.DoStart")
                        .Add($"    Paged System Memory Size: {currentProcess.PagedSystemMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Non-paged System Memory Size: {currentProcess.NonpagedSystemMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Paged Memory Size: {currentProcess.PagedMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Peak Paged Memory Size: {currentProcess.PeakPagedMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Working Set: {currentProcess.WorkingSet64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Peak Working Set: {currentProcess.PeakWorkingSet64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Private Memory Size: {currentProcess.PrivateMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Virtual Memory Size: {currentProcess.VirtualMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add($"    Peak Virtual Memory Size: {currentProcess.PeakVirtualMemorySize64.ToFormattedFilesize(Nothing)}", 0, "Process.DoStart")
                        .Add()
                    End With
                End Using
            Catch ex As Exception
                App.Logging.Add($"Error getting before processing statistics: {ex.Message}", Logging.LogLevel.Warning, "Process.DoStart")
            End Try
        End If
    End Sub

End Class

End Namespace
