Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports VellaZa.Suite.Core.AppFramework

''' <summary>
''' Applies command-line parameters by driving the main form's controls as a user would, and keeps
''' an automation state and an exit code for other code to read once HandleParameters has run.
''' </summary>
Friend Class CommandLine

    ''' <summary>
    ''' Stays 0 unless a setter fails. Each setter writes its own code: 99 for a feature the edition
    ''' lacks, 101/109 for window state, 201/203/204 for profile, 301/309 for copy mode and 401/402
    ''' for destination.
    ''' </summary>
    Private Shared _exitCode As Integer
    ''' <summary>
    ''' Moves from None to Requested when there are parameters, then to Completed or Aborted.
    ''' </summary>
    Private Shared _automationMode As Plugins.AutomationStates = Plugins.AutomationStates.None

    Public Shared ReadOnly Property AutomationMode As Plugins.AutomationStates
        Get
            Return _automationMode
        End Get
    End Property

    Public Shared ReadOnly Property ExitCode As Integer
        Get
            Return _exitCode
        End Get
    End Property

    ''' <summary>
    ''' Only a failing PROFILE, DESTINATION or COPYMODE stops the run. A bad WINDOWSTATE writes its
    ''' exit code while the loop carries on, and START returns nothing to check.
    ''' </summary>
    Friend Shared Sub HandleParameters()
        If Startup.App.Parameters.List.Count = 0 Then Exit Sub

        _automationMode = Plugins.AutomationStates.Requested

        Dim iAction As Integer
        For Each param As KeyValuePair(Of String, String) In Startup.App.Parameters.List

            iAction += 1
            ' Keys are compared upper-cased, so "profile" and "PROFILE" match alike. An unlisted
            ' key is passed over without a log entry, and values reach the setters untrimmed.
            Select Case param.Key.ToUpper

                ' Parameters run in list order. For example, a PROFILE value matching neither a
                ' name nor a GUID jumps to Aborted with code 203, so a later START never runs.
                Case "PROFILE" : If SetProfile(param.Value) = False Then GoTo Aborted
                Case "DESTINATION" : If SetDestination(param.Value) = False Then GoTo Aborted
                Case "COPYMODE" : If SetCopyMode(param.Value) = False Then GoTo Aborted
                Case "START" : Start()
                Case "WINDOWSTATE" : SetWindowState(param.Value)
                Case "CLOSE", "EXIT" : Common.Forms.Main.Close()

            End Select

        Next

        ' Reached whenever no jump happened, so the state can be Completed while ExitCode holds
        ' 101 or 109 from WINDOWSTATE.
        _automationMode = Plugins.AutomationStates.Completed
        Startup.App.Logging.Add("Automation completed.", Logging.Levels.Info, "Automation")
        Exit Sub

' Only the three checked setters jump here, and the failing one has already written the ExitCode
' this log entry reports.
Aborted:
        _automationMode = Plugins.AutomationStates.Aborted
        Startup.App.Logging.Add($"Automation aborted. Exit code: {ExitCode.ToString}", Logging.Levels.Error, "Automation")

    End Sub

    ''' <summary>
    ''' Accepts MINIMISE or MINIMIZE and RESTORE or NORMAL in any case. Anything else, such as
    ''' MAXIMIZE, returns False with code 109.
    ''' </summary>
    Private Shared Function SetWindowState(state As String) As Boolean
        If state.IsEmpty Then
            Startup.App.Logging.Add("No parameter specified for SetWindow.", Logging.Levels.Warning, "Automation")
            _exitCode = 101
            Return False
        End If

        Select Case state.ToUpper
            Case "MINIMISE", "MINIMIZE" : Common.Forms.Main.WindowState = FormWindowState.Minimized
                Return True
            Case "RESTORE", "NORMAL" : Common.Forms.Main.WindowState = FormWindowState.Normal
                Return True
            Case Else
                Startup.App.Logging.Add($"Unable to determine SetWindow parameter: {state} ", Logging.Levels.Warning, "Automation")
                _exitCode = 109
                Return False
        End Select
    End Function

    ''' <summary>
    ''' The checks run in a fixed order: edition feature, then empty name, then lookup. So a free
    ''' edition given an empty name reports 99, not 201.
    ''' </summary>
    Private Shared Function SetProfile(name As String) As Boolean
        If Common.Features.MultipleProfiles = False Then
            Startup.App.Logging.Add("Multiple profiles are not supported in the Freeware Edition.", Logging.Levels.Error, "Automation")
            _exitCode = 99
            Return False
        End If

        If name.IsEmpty Then
            Startup.App.Logging.Add("Profile name to be set is empty.", Logging.Levels.Error, "Automation")
            _exitCode = 201
            Return False
        End If

        name = name.ToUpper

        Dim p As Plugins.Profile = Core.Profiles.GetProfileByName(name)
        If p Is Nothing Then
            Startup.App.Logging.Add($"Profile not found by name ('{name}'); assuming GUID...", Logging.Levels.Error, "Automation")
            ' The same string is tried as a GUID only when the name lookup returns Nothing.
            p = Core.Profiles.GetProfileByGuid(name)
            If p Is Nothing Then
                Startup.App.Logging.Add("Profile not found by GUID, either.", Logging.Levels.Error, "Automation")
                _exitCode = 203
                Return False
            End If
        End If

        Startup.App.Logging.Add($"Active Profile found by name '{name}'.", Logging.Levels.Info, "Automation")

        ' The profile becomes active by being selected in the profile combo box, and False here
        ' gives code 204.
        Dim result As Boolean = Common.Forms.Main.cboSourceItems_Profile.SelectItemByData(p, -1)
        If result = True Then
            Startup.App.Logging.Add($"Active Profile set by name '{name}'.", Logging.Levels.Info, "Automation")
        Else
            Startup.App.Logging.Add($"Profile '{name}' was found but wasn't able to be set.", Logging.Levels.Error, "Automation")
            _exitCode = 204
        End If
        Return result

    End Function

    ''' <summary>
    ''' DELETE is checked against the feature before the Select, so without it the call fails with
    ''' 99. A known mode is applied by raising its radio button's Click, which runs the form's own
    ''' handling.
    ''' </summary>
    Private Shared Function SetCopyMode(mode As String) As Boolean
        If mode.IsEmpty Then
            Startup.App.Logging.Add("No parameter specified for SetCopyMode.", Logging.Levels.Warning, "Automation")
            _exitCode = 301
            Return False
        End If

        If mode.ToUpper = "DELETE" AndAlso Common.Features.DeleteCopyMode = False Then
            Startup.App.Logging.Add("The Delete copymode is not supported in the Freeware Edition.", Logging.Levels.Error, "Automation")
            _exitCode = 99
            Return False
        End If

        Select Case mode.ToUpper
            Case "SIMULATE" : Common.Forms.Main.radOptions_CopyMode_Simulate.PerformClick()
            Case "COPY" : Common.Forms.Main.radOptions_CopyMode_Copy.PerformClick()
            Case "MOVE" : Common.Forms.Main.radOptions_CopyMode_Move.PerformClick()
            Case "DELETE" : If Common.Features.DeleteCopyMode Then Common.Forms.Main.radOptions_CopyMode_Delete.PerformClick()
            Case Else
                Startup.App.Logging.Add($"Unknown copy mode specified: {mode}", Logging.Levels.Error, "Automation")
                _exitCode = 309
                Return False
        End Select

        Startup.App.Logging.Add($"Copy mode set to: {mode.ToUpper}", Logging.Levels.Info, "Automation")
        Return True

    End Function

    ''' <summary>
    ''' Rejects an empty value with 401 and a path failing the on-disk check with 402. Otherwise the
    ''' path is written to the destination text box and nothing more.
    ''' </summary>
    Private Shared Function SetDestination(path As String) As Boolean
        If path.IsEmpty Then
            Startup.App.Logging.Add("No parameter specified for Destination.", Logging.Levels.Warning, "Automation")
            _exitCode = 401
            Return False
        End If

        If path.ExistsOnDisk = False Then
            Startup.App.Logging.Add($"Path specified for destination does not exist on disk: {path}", Logging.Levels.Warning, "Automation")
            _exitCode = 402
            Return False
        End If

        Common.Forms.Main.txtDestination_Destination.Text = path
        Startup.App.Logging.Add($"Destination path set to: {path}", Logging.Levels.Info, "Automation")
        Return True

    End Function

    ''' <summary>
    ''' Shows the processing panel, then raises the start button's Click, so the run goes through
    ''' the same handler as a user's click.
    ''' </summary>
    Private Shared Sub Start()
        Startup.App.Logging.Add("Starting processing.", Logging.Levels.Info, "Automation")
        Common.Gui.ShowPanel(Plugins.Enumerations.Panels.Processing)
        Common.Forms.Main.cmdReviewSettings_Start.PerformClick()
    End Sub

End Class
