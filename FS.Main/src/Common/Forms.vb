' Keeps shared references to the application's windows and opens or closes them from one place.
' Modal dialogs are shown owned by Main or by a caller's form and disposed when ShowDialog
' returns, and some of them then save profiles. The RegexTester and FolderCreator tool windows
' toggle: if the stored field is Nothing, a new form is shown modelessly and stored, otherwise the
' stored form is closed. Several methods record context in Startup.App.Exceptions.AdditionalData
' before opening a window. ShowSimulation and Close move themselves onto the UI thread through the
' delegates declared at the end.
Imports FW.ExtensionMethods

Namespace Common
<System.Xml.Serialization.XmlType("FS.Main.Common.Forms")>
Friend NotInheritable Class Forms
#Region "Fields"
    ''' <summary>
    ''' Main is the owner for most dialogs here and is the thread reference for ShowSimulation, so
    ''' it must be set before those methods run.
    ''' </summary>
    Friend Shared Property Main As FS.Main.Forms.Main
    Friend Shared Property ProfileManager As FS.Main.Forms.ProfileManager
    Friend Shared Property Destinations As FS.Main.Forms.Destinations
    Friend Shared Property OverwriteRulesEditor As FS.Main.Forms.OverwriteRulesEditor
    Friend Shared Property Simulation As FS.Plugins.Forms.Simulation
    Friend Shared Property Jobs As FS.Main.Forms.Jobs
    Friend Shared Property PluginDetails As FS.Main.Forms.PluginDetails
    Friend Shared Property Settings As FS.Main.Forms.Settings
    Friend Shared Property TransactionLogs As FS.Main.Forms.TransactionLogs
    Friend Shared Property RegexTester As FS.Main.Forms.RegexTester
    Friend Shared Property FolderCreator As FS.Main.Forms.Extras.FolderCreator
    Friend Shared Property InterfaceEditor As FS.Main.Forms.Extras.InterfaceEditor
#End Region

#Region "Methods"
    ''' <summary>
    ''' Off the UI thread, BeginInvoke queues this same method on Main's thread and returns without
    ''' waiting. On the UI thread, a Simulation form is created and shown only when the current one
    ''' is not available. So repeated calls refresh the open window with the active profile and list
    ''' instead of opening another.
    ''' </summary>
    Friend Shared Sub ShowSimulation()
        If Main.InvokeRequired Then
            Dim d As New ShowSimulationDelegate(AddressOf ShowSimulation)
            Main.BeginInvoke(d)
        Else
            If Simulation.IsNotAvailable Then
                Simulation = New FS.Plugins.Forms.Simulation(Startup.App, Startup.AppSettings)
                Simulation.Show()
            End If

            Simulation.UpdateSimulation(FS.Main.Core.Profiles.Active, FS.Main.Core.Simulation.GetAppropriateList())
        End If
    End Sub

    ''' <summary>
    ''' A new form is created on every call and replaces whatever the field held. Profiles are saved
    ''' only when the dialog returns OK.
    ''' </summary>
    Friend Shared Sub ShowDestinations()
        Destinations = New FS.Main.Forms.Destinations
        ' The form's FormClosing sets Destinations to Nothing, so it is disposed through its own reference.
        Using form As FS.Main.Forms.Destinations = Destinations
            If form.ShowDialog(Main) = DialogResult.OK Then
                FS.Main.Core.Profiles.Save()
            End If
        End Using
    End Sub

    Friend Shared Sub ShowPluginDetails(ByVal plugin As FW.AppFramework.Plugins.Plugin, Optional ByVal parentForm As Form = Nothing)
        Startup.App.Exceptions.AdditionalData.Clear("Plugin.FileName", If(plugin Is Nothing, "(null)", plugin.FileName))
        Startup.App.Exceptions.AdditionalData.Add("ParentForm", If(parentForm Is Nothing OrElse parentForm.IsDisposed, "(null)", parentForm.Name))

        ' An existing PluginDetails form is reused as it is, in which case the plugin argument is
        ' not passed to it.
        If PluginDetails Is Nothing Then PluginDetails = New FS.Main.Forms.PluginDetails(plugin)
        ' With no parent form given, the dialog is owned by Main. Its FormClosing sets
        ' PluginDetails to Nothing, so it is disposed through its own reference.
        Using form As FS.Main.Forms.PluginDetails = PluginDetails
            form.ShowDialog(If(parentForm, Main))
        End Using
    End Sub

    ''' <summary>
    ''' This overload follows the same flow as the plugin version. It records the trigger's
    ''' Information.Name under the "Plugin.FileName" key and builds the form from the trigger data.
    ''' </summary>
    Friend Shared Sub ShowPluginDetails(ByVal trigger As FS.Plugins.ProfileTriggerData, Optional ByVal parentForm As Form = Nothing)
        Startup.App.Exceptions.AdditionalData.Clear("Plugin.FileName", If(trigger Is Nothing OrElse trigger.Trigger Is Nothing, "(null)", trigger.Trigger.Information.Name))
        Startup.App.Exceptions.AdditionalData.Add("ParentForm", If(parentForm Is Nothing OrElse parentForm.IsDisposed, "(null)", parentForm.Name))

        If PluginDetails Is Nothing Then PluginDetails = New FS.Main.Forms.PluginDetails(trigger)
        Using form As FS.Main.Forms.PluginDetails = PluginDetails
            form.ShowDialog(If(parentForm, Main))
        End Using
    End Sub

    Friend Shared Sub ShowInvalidFilenamesEditor()
        Using IFE As New FS.Main.Forms.InvalidFilenameEditor
            If IFE.ShowDialog(Main) = DialogResult.OK Then
                FS.Main.Core.Profiles.Save()
            End If
        End Using
    End Sub

    Friend Shared Sub ShowProfileTriggers(ByVal profile As FS.Plugins.Profile)
        Startup.App.Exceptions.AdditionalData.Clear("Profile.Name", If(profile Is Nothing, "(null)", profile.Name))

        ' The current trigger state is saved and triggers are switched off while the dialog is
        ' open. They are switched back on afterward only if they were on before. Profiles.Active
        ' is saved whatever the dialog returns, and it is not necessarily the profile that was
        ' passed in.
        Dim enableTriggers As Boolean = FS.Main.Core.Triggers.Enabled
        FS.Main.Core.Triggers.Enabled = False
        Using p As New FS.Main.Forms.ProfileTriggers(profile)
            p.ShowDialog(Main)
            FS.Main.Core.Profiles.Active.Save()
        End Using
        If enableTriggers Then FS.Main.Core.Triggers.Enabled = True
    End Sub

    Friend Shared Sub ShowRegexTester(Optional ByVal parentTextBox As FW.Forms.Controls.TextBoxEx = Nothing)
        Startup.App.Exceptions.AdditionalData.Clear("ParentTextBox.Name", If(parentTextBox Is Nothing OrElse parentTextBox.IsDisposed, "(null)", parentTextBox.Name))

        ' With a text box, a fresh modal tester is owned by the text box's form and the
        ' RegexTester field is left untouched. Without one, the call toggles the shared modeless
        ' tester owned by Main.
        If parentTextBox IsNot Nothing Then
            Using RT As New FS.Main.Forms.RegexTester(parentTextBox)
                RT.ShowDialog(parentTextBox.FindForm)
            End Using
        Else
            If RegexTester Is Nothing Then
                RegexTester = New FS.Main.Forms.RegexTester(parentTextBox)
                RegexTester.Show(Main)
            Else
                RegexTester.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only records the text box name, then hands Main and the text box to the shared date/time
    ''' editor dialog.
    ''' </summary>
    Friend Shared Sub ShowDateTimeEditor(Optional ByVal parentTextBox As FW.Forms.Controls.TextBoxEx = Nothing)
        Startup.App.Exceptions.AdditionalData.Clear("ParentTextBox.Name", If(parentTextBox Is Nothing OrElse parentTextBox.IsDisposed, "(null)", parentTextBox.Name))
        FS.Plugins.Dialogs.ShowDateTimeEditor(Main, parentTextBox)
    End Sub

    ''' <summary>
    ''' Toggles the same way as the modeless RegexTester: the first call shows and stores the form,
    ''' and a call with the field set closes it.
    ''' </summary>
    Friend Shared Sub ShowFolderCreator()
        If FolderCreator Is Nothing Then
            FolderCreator = New FS.Main.Forms.Extras.FolderCreator
            FolderCreator.Show(Main)
        Else
            FolderCreator.Close()
        End If
    End Sub

    Friend Shared Sub ShowFileAttributes()
        Using FileAttributes As New FS.Main.Forms.Extras.FileAttributes
            FileAttributes.ShowDialog(Main)
        End Using
    End Sub

    Friend Shared Sub ShowSettings()
        Settings = New FS.Main.Forms.Settings
        ' Any result other than Cancel applies the taskbar progress setting and redraws the source
        ' items list. The form's FormClosing sets Settings to Nothing, so it is disposed through its own reference.
        Using form As FS.Main.Forms.Settings = Settings
            If form.ShowDialog(Main) <> DialogResult.Cancel Then
                FS.Main.Core.Results.ResultsControls.Taskbar.EnableTaskProgress = Startup.AppSettings.Advanced.EnableTaskbarProgress
                FS.Main.Core.Profiles.DisplaySourceItems(Main.lvwSourceItems_List)
            End If
        End Using
    End Sub

    Friend Shared Sub ShowLog(Optional ByVal showInactive As Boolean = False)
        Startup.App.Forms.ShowLog(Main)
    End Sub

    Friend Shared Sub ShowTransactionLogs(Optional ByVal showInactive As Boolean = False)
        Using tl As New FS.Main.Forms.TransactionLogs
            tl.ShowDialog(Main)
        End Using
    End Sub

    Friend Shared Sub ShowMissingPluginsWindow()
        Using form As New FS.Main.Forms.MissingPlugins
            form.ShowDialog(Main)
        End Using
    End Sub

    ''' <summary>
    ''' Unlike ShowSimulation, a call from another thread uses Invoke, which blocks until the form's
    ''' own thread has run Close with the same form. That call then takes the else branch.
    ''' </summary>
    Friend Shared Sub Close(ByVal form As Form)
        Startup.App.Exceptions.AdditionalData.Clear("Form.Name", If(form Is Nothing OrElse form.IsDisposed, "(null)", form.Name))

        If form.InvokeRequired Then
            Dim d As New CloseDelegate(AddressOf Close)
            form.Invoke(d, form)
        Else
            form.Close()
        End If
    End Sub

    ''' <summary>
    ''' Each of the four forms is closed only if it exists and is not disposed. RegexTester,
    ''' FolderCreator and the modal dialogs are not touched here.
    ''' </summary>
    Friend Shared Sub CloseAllExceptMain()
        If ProfileManager IsNot Nothing AndAlso Not ProfileManager.IsDisposed Then ProfileManager.Close()
        If OverwriteRulesEditor IsNot Nothing AndAlso Not OverwriteRulesEditor.IsDisposed Then OverwriteRulesEditor.Close()
        If Simulation IsNot Nothing AndAlso Not Simulation.IsDisposed Then Simulation.Close()
        If InterfaceEditor IsNot Nothing AndAlso Not InterfaceEditor.IsDisposed Then InterfaceEditor.Close()
    End Sub
#End Region

#Region "Delegates"
    ''' <summary>
    ''' These delegates match the signatures of Close and ShowSimulation so those methods can be
    ''' passed to Invoke and BeginInvoke.
    ''' </summary>
    Private Delegate Sub CloseDelegate(ByVal form As Form)
    Private Delegate Sub ShowSimulationDelegate()
#End Region

End Class
End Namespace
