' Runs an automation script file by reading it line by line and passing each "command=setting"
' pair to Handler.ProcessCommand, returning Success, SoftFail or HardFail. Nested runs share one
' depth counter, which is checked against a configured limit before any file is read. The feature
' gate comes first. Commands are awaited one after another, in file order.
Imports System.IO
Imports FS.Plugins.Automation
Imports Logging = FW.AppFramework.Logging
Imports FW.ExtensionMethods

Namespace Automation

    <System.Xml.Serialization.XmlType("FS.Main.Automation.AutoFile")>
    Friend Class AutoFile

        ''' <summary>
        ''' Current AutoFile recursion level. Should allow AutoFiles to be recursively called, but with an end to it.
        ''' </summary>
        Friend Shared Property AutoFileDepth As Integer

        ''' <summary>
        ''' Checks run in a fixed order: feature, depth, existence, read, then emptiness. A disabled
        ''' feature or an exceeded depth gives HardFail, while a missing, unreadable or empty file
        ''' gives SoftFail.
        ''' </summary>
        Friend Shared Async Function Process(value As String) As Task(Of AutomationResults)
            If Not Common.Features.Automation Then

                Handler.ExitCode = 99

                Common.Messages.Demo_NoExternalAutomation()
                Return AutomationResults.HardFail
            End If

            ' The counter is raised before the check, so with a limit of 3 the first three calls
            ' proceed and the fourth sees 4 and aborts.
            AutoFileDepth += 1

            ' The depth grows by one per call, so a nested call past AutoFileDepthLimit (SET:) aborts
            ' before reading its file.
            If AutoFileDepth > Properties.AutoFileDepthLimit Then
                App.Logging.Add($"AutoFile has hit the recursion limit of {Properties.AutoFileDepthLimit}; aborting.", Logging.LogLevel.Information, "Automation")
                Return AutomationResults.HardFail
            End If

            ' Only the first element of the tuple returned by ExistsOnDisk decides whether the
            ' file is used.
            If Not value.ExistsOnDisk.Item1 Then
                App.Logging.Add($"AutoFile file is missing: {value}", Logging.LogLevel.Error, "Automation")
                Return AutomationResults.SoftFail
            End If

            Dim lines As String()

            Try

                lines = File.ReadAllLines(value)

            Catch ex As StackOverflowException

                App.Logging.Add("AutoFile - stack overflow error; aborting.", Logging.LogLevel.Error, "Automation")
                App.Message($"It appears that an AutoFile is being recursively called and has resulted in an error.||" &
                             $"The last AutoFile was {Path.GetFileName(value)}||" &
                             "FileSieve will now have to exit.", Nothing, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error, "\t\", "|")

                Return AutomationResults.HardFail

            Catch ex As Exception

                App.Logging.Add($"AutoFile reading file ({Path.GetFileName(value)}) error: {ex.Message}", Logging.LogLevel.Error, "Automation")
                Return AutomationResults.SoftFail

            End Try

            ' An empty file fails here, but a file of only blank or comment lines passes and just
            ' runs no commands.
            If lines.IsEmpty Then
                App.Logging.Add($"AutoFile file ({Path.GetFileName(value)}) is empty.", Logging.LogLevel.Error, "Automation")
                Return AutomationResults.SoftFail
            Else
                App.Logging.Add($"AutoFile {Path.GetFileName(value)} read; now processing.", Logging.LogLevel.Information, "Automation")
            End If

            Dim args As String()
            Dim separator As Char() = {"="c}
            Dim trimmer As Char() = {" "c, """"c}
            Dim setting As String = ""

            For l = 0 To lines.Count - 1

                Dim line = lines(l)

                If line.IsEmpty(True) Then Continue For

                line = line.TrimStart()

                ' The comment character must start the line once leading whitespace is removed,
                ' and it is matched case-insensitively.
                If line.IsEmpty(True) OrElse line.StartsWith(Handler.CommentCharacter, StringComparison.OrdinalIgnoreCase) Then Continue For

                ' For `Source = "C:\x"`, the split on "=" gives command "Source" and setting C:\x
                ' once spaces and quotes are trimmed. Text after a second "=" is dropped, so
                ' "a=b=c" gives setting "b".
                args = line.Split(separator, StringSplitOptions.RemoveEmptyEntries)

                If args.IsEmpty Then Continue For

                Dim command As String = args(0).Trim(trimmer)

                If args.Count > 1 Then
                    setting = args(1).Trim(trimmer)
                End If

                ' Commands run one at a time in file order, on the UI thread like the command line's.
                Await Handler.ProcessCommand(command, setting).ConfigureAwait(True)

                ' This reset means a later line with no "=" gets an empty setting rather than the
                ' previous line's setting.
                setting = ""

            Next

            ' The results of individual commands are not inspected, so a file that is read through
            ' always returns Success.
            Return AutomationResults.Success

        End Function

    End Class

End Namespace
