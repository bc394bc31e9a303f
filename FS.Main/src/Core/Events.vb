' Starts a profile's configured external programs before and after processing. Both hooks are
' skipped for simulation runs and when no program path is set. Both use LaunchApplication, which
' checks that the file exists, launches it, and logs any failure with the profile's name.
Imports FW.ExtensionMethods
Imports FW.AppFramework.Logging

Namespace Core


    <Xml.Serialization.XmlType("FS.Main.Core.Events")> _
    Friend Class Events


        Friend Shared Sub ProcessingStarted(profile As FS.Plugins.Profile)
            If profile.CopyMode <> FS.Plugins.Profile.CopyModes.Simulate AndAlso Not profile.Events.RunBeforeProcessing.IsEmpty(True) Then _
                LaunchApplication(profile, profile.Events.RunBeforeProcessing)
        End Sub

        Friend Shared Sub ProcessingFinished(profile As FS.Plugins.Profile)
            If profile.CopyMode <> FS.Plugins.Profile.CopyModes.Simulate AndAlso Not profile.Events.RunAfterProcessing.IsEmpty(True) Then _
                LaunchApplication(profile, profile.Events.RunAfterProcessing)
        End Sub

        ''' <summary>
        ''' Returns True only when the file exists and the launch reports success. The callers above
        ''' ignore this value, so a failure shows up only in the log.
        ''' </summary>
        Private Shared Function LaunchApplication(profile As FS.Plugins.Profile, application As String) As Boolean
            If Not application.ExistsOnDisk().Item1 Then
                Startup.App.Logging.Add(String.Format("Couldn't find post-launch application for {0} Profile: {1}", profile.Name, application), LogLevel.Information, "Processing")
                Return False
            Else
                ' The result is a tuple: Item1 is the success flag and Item2 the failure reason
                ' written to the log.
                Dim result = FW.Shell.Launch(application)
                If Not result.Item1 Then
                    Startup.App.Logging.Add(String.Format("Error launching post-launch application for {0} Profile: {1}. Reason: {2}", profile.Name, application, result.Item2), LogLevel.Information, "Processing")
                    Return False
                Else
                    Return True
                End If
            End If
        End Function


    End Class


End Namespace
