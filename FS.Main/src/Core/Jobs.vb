' Keeps the saved job list in memory and in the Jobs file as JSON. Load must run after profiles
' are available, because it binds each job to its profile by GUID. Any job whose profile cannot be
' found is removed and the file is saved again. When the jobs feature is off or the file yields
' nothing, the list starts empty. RemoveJobByProfile changes only the in-memory list; Save writes
' it out.
Imports FW.ExtensionMethods
Imports FW.AppFramework.Logging

Namespace Core


    <Xml.Serialization.XmlType("FS.Main.Core.Jobs")> _
    Friend Class Jobs


#Region "Variables"

        Private Shared _list As List(Of FS.Plugins.Job)
        Friend Shared ReadOnly Property List() As List(Of FS.Plugins.Job)
            Get
                Return Jobs._list
            End Get
        End Property

#End Region


        Friend Shared Sub Load()
            _list = FW.IO.File.Serializer.LoadJson(Of List(Of FS.Plugins.Job))(Startup.App.Locations.File.Custom("Jobs"), FW.IO.File.Serializer.SerializerOptions.None)
            ' With the feature disabled, any loaded jobs are replaced by an empty list, so List is
            ' never Nothing after Load.
            If Common.Features.Jobs AndAlso Not _list Is Nothing Then
                LinkJobMetadata()
            Else
                _list = New List(Of FS.Plugins.Job)
            End If
        End Sub

        Friend Shared Sub Save()
            _list.SaveAsJson(Startup.App.Locations.File.Custom("Jobs"), FW.IO.File.Serializer.SerializerOptions.None)
        End Sub


        Friend Shared Sub LinkJobMetadata()
            ' Bad jobs are gathered first and removed after the loop, because removing inside a
            ' forward index loop would skip entries.
            Dim badJobs As New List(Of FS.Plugins.Job)
            For i = 0 To Jobs._list.Count - 1
                Dim job As FS.Plugins.Job = Jobs._list(i)
                job.Profile = Profiles.GetProfileByGuid(job.ProfileGuid)
                If job.Profile Is Nothing Then badJobs.Add(job)
            Next
            If badJobs.Count > 0 Then
                Common.Gui.LogHasError = True
                For i = 0 To badJobs.Count - 1
                    Startup.App.Logging.Add("A job references a non-existent Profile. Removed.", LogLevel.Information, "Startup.Jobs")
                    Jobs._list.Remove(badJobs(i))
                Next
                ' Saving here makes the removal last, so the same log entries do not repeat at
                ' every start.
                Save()
            End If
        End Sub


        ''' <summary>
        ''' Removes any jobs linked to the profile.
        ''' </summary>
        Friend Shared Function RemoveJobByProfile(profile As FS.Plugins.Profile) As Boolean
            Dim removedAny As Boolean
            ' Counts down so that removing an entry does not shift the ones still to be checked.
            For j = Jobs._list.Count - 1 To 0 Step -1
                If Jobs._list(j).ProfileGuid = profile.Guid Then
                    Jobs._list.Remove(Jobs._list(j))
                    removedAny = True
                End If
            Next

            Return removedAny
        End Function


    End Class


End Namespace
