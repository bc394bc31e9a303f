' Decides whether a profile's run conditions hold, judged here only by network availability. A
' profile with no network condition always passes.
Namespace Core


    <Xml.Serialization.XmlType("FS.Main.Core.Conditions")> _
    Friend Class Conditions


        Friend Shared Function ConditionsAreMet(profile As FS.Plugins.Profile) As Boolean
            If profile.Conditions.NetworkConnectionPresent Then
                ' Records the modifier in the exception handler's extra data, so a later error
                ' report shows which network condition applied.
                Startup.App.Exceptions.AdditionalData.Add("Profile.Conditions.NetworkConnectionPresent", profile.Conditions.NetworkConnectionPresentModifier.ToString)
                ' Example: modifier IsPresent while the machine reports no network returns False;
                ' IsNotPresent while a network is available also returns False.
                If profile.Conditions.NetworkConnectionPresentModifier = FS.Plugins.ProfileConditions.NetworkConnectionPresentModifiers.IsPresent AndAlso Not My.Computer.Network.IsAvailable Then
                    Return False
                End If
                If profile.Conditions.NetworkConnectionPresentModifier = FS.Plugins.ProfileConditions.NetworkConnectionPresentModifiers.IsNotPresent AndAlso My.Computer.Network.IsAvailable Then
                    Return False
                End If
            End If

            Return True
        End Function


    End Class


End Namespace
