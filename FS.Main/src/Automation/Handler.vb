' Runs command-line automation. HandleParameters walks the application's parameter list in order
' and passes each trimmed key and value to ProcessCommand. ProcessCommand sends keys starting with
' "SET:" to Properties.SetProperty, sends the other known keys to Commands or AutoFile, and turns
' an exit command into a flag. A SoftFail result is logged and the loop goes on. A HardFail result
' marks the run Failed and stops it. EndAutomation then passes ExitCode to the process and closes
' the main window if an exit was requested.
Imports FS.Plugins.Automation
Imports FW.ExtensionMethods
Namespace Automation
    <Xml.Serialization.XmlType("FS.Main.Automation.Handler")> _
    Friend Class Handler

#Region " INTERFACE "

#Region " ERROR CODES "
        ''' <summary>
        ''' Category name attached to every log entry written from this class.
        ''' </summary>
        Friend Const CATEGORY As String = "Automation"

        ''' <summary>
        ''' Error code constants grouped by the area of automation they concern; nothing in this
        ''' class reads them.
        ''' </summary>
        Friend Const ERRORCODES_IS_FREE_EDITION As Integer = 99
        Friend Const ERRORCODES_WINDOW_STATE As Integer = 100


        Friend Const ERRORCODES_PROFILE As Integer = 200
        Friend Const ERRORCODES_COPYMODE As Integer = 300

        Friend Const ERRORCODES_DESTINATION As Integer = 600

        Friend Const ERRORCODES_METHOD As Integer = 500

        Friend Const ERRORCODES_MODIFIER As Integer = 600

        Friend Const ERRORCODES_SOURCE As Integer = 700

#End Region

#Region " PROPERTIES "

        ''' <summary>
        ''' Becomes Running when HandleParameters starts, then Completed or Failed. With an empty
        ''' parameter list it keeps its default.
        ''' </summary>
        Private Shared _automationMode As AutomationStates = Nothing
        Public Shared ReadOnly Property AutomationMode As AutomationStates
            Get
                Return _automationMode
            End Get
        End Property

        ''' <summary>
        ''' Set by CLOSE, EXIT or QUIT, or by a later exit command after a hard fail; EndAutomation
        ''' reads it.
        ''' </summary>
        <ComponentModel.Browsable(True), _
         ComponentModel.Category(""), _
         ComponentModel.Description(""), _
         ComponentModel.DefaultValue(False)> _
        Public Shared Property ExitWhenComplete As Boolean

        ''' <summary>
        ''' Never assigned in this class; EndAutomation copies whatever value it holds into
        ''' Environment.ExitCode.
        ''' </summary>
        Public Shared Property ExitCode As Integer

        Private Shared _CommentCharacter As String = "#"
        Public Shared ReadOnly Property CommentCharacter As String
            Get
                Return _CommentCharacter
            End Get
        End Property

#End Region

#Region " METHODS "

        ''' <summary>
        ''' Both overloads log under CATEGORY; the one-argument form uses the Information level.
        ''' </summary>
        Friend Shared Sub AddLog(level As FW.AppFramework.Logging.LogLevel, text As String)
            Startup.App.Logging.Add(text, level, CATEGORY)
        End Sub

        Friend Shared Sub AddLog(text As String)
            Startup.App.Logging.Add(text, FW.AppFramework.Logging.LogLevel.Information, CATEGORY)
        End Sub

        ''' <summary>
        ''' Commands match whatever their case, through ToUpper. WAIT, the exit commands and unknown
        ''' commands leave result as Nothing, so they return the enum's default value.
        ''' </summary>
        Friend Shared Async Function ProcessCommand(command As String, value As String) As Task(Of AutomationResults)

            ' Records the current command and value so an exception report shows which step was
            ' running.
            Startup.App.Exceptions.AdditionalData.Add("Command", command)
            Startup.App.Exceptions.AdditionalData.Add("Value", value)

            Startup.App.Logging.Add(String.Format("Command {0} encountered.", command.ToUpper), FW.AppFramework.Logging.LogLevel.Information, CATEGORY)

            Dim result As AutomationResults = Nothing

            ' Keys with the SET: prefix bypass the Select below and return SetProperty's result
            ' directly, with the prefix removed from the property name.
            If command.ToUpper.StartsWith("SET:", StringComparison.OrdinalIgnoreCase) Then

                Return Properties.SetProperty(command.RemoveLeft(4), value)

            Else

                Select Case command.ToUpper
                    Case "WAIT" : Await Commands.Wait(value).ConfigureAwait(True)
                    Case "AUTOFILE" : result = Await AutoFile.Process(value).ConfigureAwait(True)
                        ' AutoFileDepth goes back down by one as each AUTOFILE returns, nested ones too.
                        If Main.Common.Features.Automation Then
                            Startup.App.Logging.Add(String.Format("AutoFile exited with a result of {0}.", result), FW.AppFramework.Logging.LogLevel.Information, CATEGORY) : AutoFile.AutoFileDepth -= 1 : End If

                    Case "PROFILE" : result = Commands.SetProfile(value)

                    Case "CLEARSOURCES" : result = Commands.ClearSources()
                    Case "SOURCES" : result = Commands.SetSources(value)
                    Case "LOADSOURCES" : result = Commands.LoadSources(value)
                    Case "PURGESOURCES" : result = Commands.PurgeSources()

                    Case "DESTINATION" : result = Commands.SetDestination(value)

                    Case "COPYMODE" : result = Commands.SetCopyMode(value)

                    Case "SETMETHOD" : result = Commands.SetMethod(value)

                    Case "SETMODIFIERS" : result = Commands.SetModifiers(value)
                    Case "REMOVEMODIFIERS", "CLEARMODIFIERS" : result = Commands.ClearModifiers()

                    Case "START" : result = Await Commands.Start().ConfigureAwait(True)

                    Case "WINDOWSTATE" : result = Commands.SetWindowState(value)

                    Case "SETWINDOWLOCATION" : result = Commands.SetMainWindowLocation(value)

                    ' Only raises the flag; the window closes in EndAutomation, once every
                    ' parameter has been processed.
                    Case "CLOSE", "EXIT", "QUIT" : ExitWhenComplete = True

                    Case Else
                        AddLog(String.Format("  Ignoring unknown automation command of {0}.", command.ToUpper))
                End Select

                Return result

            End If

        End Function

        Friend Shared Async Sub HandleParameters()

            ' Without parameters nothing runs: the mode stays as it was, EndAutomation is skipped
            ' and the process exit code is left untouched.
            If Startup.App.Parameters.List.Count = 0 Then Exit Sub

            _automationMode = AutomationStates.Running

            Dim result As AutomationResults
            Dim index As Integer
            ' index counts the parameters already handled, so Skip(index) sees only the ones still
            ' to come. Example: a hard fail on the third parameter gives index 3, and the check
            ' starts at the fourth key.
            For Each parameter In Startup.App.Parameters.List
                index += 1

                ' A missing value is passed as Nothing instead of being trimmed, which keeps Trim
                ' from being called on a null value.
                result = Await ProcessCommand(parameter.Key.Trim, If(parameter.Value Is Nothing, Nothing, parameter.Value.Trim)).ConfigureAwait(True)
                ' Any result other than SoftFail or HardFail, the default included, lets the loop
                ' go on without a log entry.
                Select Case result
                    Case AutomationResults.SoftFail
                        AddLog(FW.AppFramework.Logging.LogLevel.Warning, String.Format("Soft fail encountered during {0}. Continuing automation.", parameter.Key.ToUpper))

                    Case AutomationResults.HardFail
                        AddLog(FW.AppFramework.Logging.LogLevel.Error, String.Format("Hard fail encountered during {0}. Aborting automation.", parameter.Key.ToUpper))
                        _automationMode = AutomationStates.Failed
                        AddLog(FW.AppFramework.Logging.LogLevel.Error, String.Format("Automation aborted. Exit code: {0}", ExitCode))
                        ' An exit command later in the list still ends the program, with this exit code.
                        If Startup.App.Parameters.List.Keys.Skip(index).Any(Function(key) {"CLOSE", "EXIT", "QUIT"}.Contains(key.Trim.ToUpper)) Then ExitWhenComplete = True
                        EndAutomation()
                        Exit Sub

                End Select

            Next

            ' Reached only when the whole list ran without a HardFail.
            _automationMode = AutomationStates.Completed
            AddLog(FW.AppFramework.Logging.LogLevel.Information, "Automation completed.")
            EndAutomation()

        End Sub

        ''' <summary>
        ''' Gives the process the exit code of the automation and, after an exit command, closes the
        ''' main window so the program ends.
        ''' </summary>
        Private Shared Sub EndAutomation()
            Environment.ExitCode = ExitCode
            If ExitWhenComplete Then Main.Common.Forms.Main.Close()
        End Sub

#End Region

#End Region

    End Class
End Namespace
