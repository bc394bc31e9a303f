Imports VellaZa.Update

Namespace Common
Friend Class Updates

    Friend Shared Sub Check(parentForm As Form)
        Dim qUpdater As New Updater(parentForm,
                                    "filesieve4",
                                    "http://updates.example/",
                                    "FileSieve",
                                    Application.ProductVersion.Substring(0, 4)) With {.IsInstaller = True}
        qUpdater.CheckForUpdate()
    End Sub

    ''' <summary>
    ''' Builds the same updater as Check, but shows the changelog and returns True only when
    ''' CheckForUpdateSilently returns True.
    ''' </summary>
    Friend Shared Function CheckSilently(parentForm As Form) As Boolean
        Dim qUpdater As New Updater(parentForm,
                                    "filesieve4",
                                    "http://updates.example/",
                                    "FileSieve",
                                    Application.ProductVersion.Substring(0, 4)) With {.IsInstaller = True}

        If qUpdater.CheckForUpdateSilently() Then
            qUpdater.ShowChangelog()
            Return True
        End If
        Return False

    End Function

End Class
End Namespace
