Namespace AppFramework.Forms
Friend Class ComponentManager

    Private hostApp As App

    Public Sub New(hostApp As App)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.hostApp = hostApp
    End Sub

    Private Sub PluginManager_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Setup the header.
        graHeader.Title = hostApp.Settings.Application.Name & " Component Management"
        graHeader.Body = "Check, disable, install, and remove modular components for " & hostApp.Settings.Application.Name & "."
        ' Setup the default buttons.
        graFooter.SetupDefaultButtons()
        ' Populate the list of components.
        PopulateComponents()
    End Sub

    Private Sub PluginManager_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
    End Sub

    Private Sub lvwPlugins_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwComponents.SelectedIndexChanged
        ' Enable the Remove button if there is an item selected.
        tbrComponents_Uninstall.Enabled = lvwComponents.IsItemSelected
    End Sub

    Private Sub tbrPlugins_Uninstall_Click(sender As Object, e As EventArgs) Handles tbrComponents_Uninstall.Click
    End Sub

    Private Sub tbrPlugins_Install_FromFile_Click(sender As Object, e As EventArgs) Handles tbrComponents_Install_FromFile.Click

        ' Choose a file.
        dlgOpen.Title = "Select component to installl..."
        dlgOpen.Filter = "Components (*.afu)|*.afu"
        If Not dlgOpen.ShowDialog(owner:=Me) = DialogResult.OK Then Return

        ' Copy the file to the directory where updates are stored.
        ' If an update already exists, simply overwrite it with the new version that the user has selected.
        Dim fileName As String = System.IO.Path.Combine(hostApp.Locations.Path.Updates, System.IO.Path.GetFileName(dlgOpen.FileName))
        ' This check has to run before the copy, because afterwards the file always exists. Its
        ' result decides both the prompt and whether a pending row is added, so an overwrite never
        ' lists the same update twice.
        Dim updateExists = DoesUpdateExist(dlgOpen.FileName)

        ' Check if there's already an update with the same name waiting to be installed.
        If updateExists Then

            Dim options = hostApp.Message("The selected component is already waiting to be installed when {app} is next started.||Overwrite the existing component with this new one?", "Component Update Exists", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\")
            ' Only No cancels. Any other result goes on to overwrite the pending file.
            Select Case options
                Case DialogResult.No
                    Return

            End Select
        End If

        ' A failed copy leaves the list and the restart link unchanged.
        If FW.IO.File.CopySimple(dlgOpen.FileName, fileName, True).Successful Then

            ' Because this process can be done any number of times before the next restart,
            ' make sure the user knows that they must restart before ANY change takes effect.
            If updateExists = False Then AddPendingUpdate(dlgOpen.FileName)
            lnkRestart.Visible = True
        Else
            ' Show the error message.
            hostApp.Message("There was a problem copying the component to the updates directory.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")

        End If

    End Sub

    Private Sub lnkRestart_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRestart.LinkClicked
        hostApp.Settings.System.RestartRequired = True
        ' RestartRequired is set before DialogResult, because assigning DialogResult closes the
        ' modal dialog and the caller reads the flag afterwards.
        Me.DialogResult = Windows.Forms.DialogResult.Yes
    End Sub

    Private Sub PopulateComponents()

        lvwComponents.BeginUpdate()
        ' Clearing first lets this be called again without duplicating rows.
        lvwComponents.Items.Clear()

        ' Add all currently installed plugins.
        Dim pluginsGroup As ListViewGroup = lvwComponents.GetOrCreateGroup("Installed Plugins")
        For Each Plugin In hostApp.Plugins.List

            ' Do not allow any hidden plugin to be listed for uninstallation
            ' as it may prove detremental to the user's experience.
            If Plugin.UserVisible = False Then Continue For

            ' All good, go ahead and add this add-in to the list.
            Dim item As New ListViewItem(Plugin.Name) With {.Group = pluginsGroup, .Checked = Plugin.Enabled, .Tag = Plugin}
            item.SubItems.Add(Plugin.Version.ToString)
            item.SubItems.Add(Plugin.Information.Description)
            lvwComponents.Items.Add(item)

        Next
        lvwComponents.EndUpdate()
        ' Group counts and row state are applied after EndUpdate. AddPendingUpdate repeats both
        ' because it may create a new group.
        lvwComponents.ShowGroupItemCounts()
        lvwComponents.SetGroupState(Win32.Constants.ListViewGroupState.Normal)

    End Sub

    Private Sub AddPendingUpdate(fileName As String)
        ' Unlike plugin rows, a pending row has no Tag, so code reading Tag as a plugin must skip
        ' this group.
        Dim item As New ListViewItem(System.IO.Path.GetFileNameWithoutExtension(fileName)) With {.Group = lvwComponents.GetOrCreateGroup("Pending Updates")}
        item.Checked = True
        item.SubItems.Add("-")
        item.SubItems.Add("This component will be installed at the next restart.")
        lvwComponents.Items.Add(item)
        lvwComponents.ShowGroupItemCounts()
        lvwComponents.SetGroupState(Win32.Constants.ListViewGroupState.Normal)
    End Sub

    Public Function DoesUpdateExist(fileName As String) As Boolean
        ' Only the file name is compared, so a same-named package from any other folder counts as
        ' already pending.
        Return System.IO.File.Exists(System.IO.Path.Combine(hostApp.Locations.Path.Updates, System.IO.Path.GetFileName(fileName)))
    End Function

End Class
End Namespace
