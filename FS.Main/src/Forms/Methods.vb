' Lists every plugin whose type is Method, lets the user pick one for the active profile, hosts
' that plugin's settings editor and validates its settings before closing with OK. On load the
' list is filled and the method the profile held at construction is preselected. Selection changes
' pass from lvwMethods_SelectedIndexChanged into the SelectedMethod setter, which swaps the header
' text and the visible panel and tells editors they are deselected or selected. The profile's
' ActiveMethod is shared state: the list handler and the OK handler write it, and the setter reads
' it to deselect the previous editor. Closing the form notifies each hosted editor and empties the
' editor panel.
Imports System.ComponentModel
Imports System.Globalization
Imports FW.ExtensionMethods.ListViewItemExtensions
Imports FW.ExtensionMethods.StringExtensions
Imports FW.ExtensionMethods.ControlExtensions
Imports FS.Plugins
Imports FW.Win32

Namespace Forms
''' <summary>
''' The XmlType attribute gives the class a fixed XML type name for serialization, whatever its
''' namespace.
''' </summary>
<System.Xml.Serialization.XmlType("FS.Main.Forms.Methods")>
Friend Class Methods

#Region "Constructor"

    ''' <summary>
    ''' Only the profile's active method is kept, so PopulateMethodPlugins can find and preselect
    ''' its list item on load; the profile itself is not stored.
    ''' </summary>
    Public Sub New(ByVal profile As Profile)
        InitializeComponent()
        _method = profile.ActiveMethod
    End Sub

#End Region ' Constructor

#Region "Local Variables"

    ''' <summary>
    ''' Method that was active when the dialog opened; only PopulateMethodPlugins reads it, to match
    ''' a list item by Guid.
    ''' </summary>
    Private _method As ProfileMethodData
    ''' <summary>
    ''' Backing field for SelectedMethod; the list handler, Verify and the link handlers read it
    ''' directly and so skip the setter's UI work.
    ''' </summary>
    Private _selectedMethod As ProfileMethodData

#End Region ' Local Variables

#Region "Properties"

#Region "SelectedMethod"

    Friend Property SelectedMethod As ProfileMethodData
        Get
            Return _selectedMethod
        End Get
        Set(value As ProfileMethodData)

            ' The previous editor is deselected only when the profile's active method is a
            ' different object from the incoming value. The test reads Core.Profiles.Active and
            ' not _selectedMethod, so it depends on callers keeping ActiveMethod in step with the
            ' previous selection.
            If Core.Profiles.Active.ActiveMethod IsNot Nothing AndAlso
                Core.Profiles.Active.ActiveMethod.Method IsNot Nothing AndAlso
                Core.Profiles.Active.ActiveMethod IsNot value AndAlso
                Core.Profiles.Active.ActiveMethod.Method.IPluginFS.SettingsEditor IsNot Nothing Then
                ' Deactivate the current method
                Core.Profiles.Active.ActiveMethod.Method.IPluginFS.SettingsEditor.PluginDeselected(Nothing, New Plugins.Forms.Editors.SettingsEditor.PluginDeselectedEventArgs)
            End If

            ' The field is stored before the UI updates so the visibility lines at the end see the
            ' new value.
            _selectedMethod = value

            If _selectedMethod IsNot Nothing AndAlso
                _selectedMethod.Method IsNot Nothing Then

                ' Doubling each ampersand keeps it literal where a single & would be read as a
                ' mnemonic marker.
                graHeader.Title = _selectedMethod.Method.IPluginFS.Information.Name.Replace("&", "&&")
                graHeader.Body = _selectedMethod.Method.IPluginFS.Information.Summary.Replace("&", "&&")

                If _selectedMethod.Method.IPluginFS.SettingsEditor IsNot Nothing Then

                    ' If the editor isn't already in our control, add it...
                    If Not panelEditors.Controls.Contains(_selectedMethod.Method.IPluginFS.SettingsEditor) Then
                        ' Editors are added once and then stay in panelEditors across selections.
                        ' Switching methods only changes which editor is in front, and editors
                        ' leave the panel only when the form closes.
                        panelEditors.Controls.Add(_selectedMethod.Method.IPluginFS.SettingsEditor)
                    End If

                    ' Load the plugin editor...
                    _selectedMethod.Method.IPluginFS.SettingsEditor.SettingsLoaded()
                    ' The order is SettingsLoaded, then BringToFront, then PluginSelected, so the
                    ' editor holds its settings and is on top before it is told it is active.
                    _selectedMethod.Method.IPluginFS.SettingsEditor.BringToFront()

                    ' Activate the method
                    _selectedMethod.Method.IPluginFS.SettingsEditor.PluginSelected(Nothing, New Plugins.Forms.Editors.SettingsEditor.PluginSelectedEventArgs)

                    ' Raising the panel over graNoSettings and graNoMethodSelected makes the front
                    ' editor the visible layer.
                    panelEditors.BringToFront()
                Else
                    ' A plugin without a settings editor shows the graNoSettings panel instead.
                    graNoSettings.BringToFront()
                End If

            Else

                ' A null selection resets the header to prompt text.
                graHeader.Title = "Select a Method"
                graHeader.Body = "Please select a Method from the list that should process the source items."
                graNoMethodSelected.BringToFront()

            End If

            ' The icon and details link appear only with a selection; the verify link also needs
            ' the plugin to declare CanValidate.
            graNoMethodSelected.Visible = (_selectedMethod Is Nothing)
            picPluginDetails.Visible = Not graNoMethodSelected.Visible
            lnkPluginDetails.Visible = picPluginDetails.Visible
            lnkVerify.Visible = (_selectedMethod IsNot Nothing AndAlso _selectedMethod.Method.IPluginFS.Capabilities.CanValidate)
            ' This keeps the verification label above the panels for when Verify shows it.
            labVerificationIsOk.BringToFront()

        End Set
    End Property

#End Region ' SelectedMethod

#End Region ' Properties

#Region "Form Events"

    ''' <summary>
    ''' Form is loaded and the Method plugins are populated.
    ''' </summary>
    ''' <param name="sender">System.Object.</param>
    ''' <param name="e">EventArgs.</param>
    Private Sub Methods_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set the Form and Theme them
        Startup.App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.Auto)
        ' Registration and theming run before the list is filled, so the form is already themed
        ' when preselection fires the selection handler.
        Theming.Theme.Apply(Me)

        ' Go through the list of plugins and load the Methods...
        PopulateMethodPlugins()

    End Sub

    Private Sub Methods_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        ' The selected plugin's documentation is used when it is not empty; otherwise the window's
        ' general help page is shown.
        Common.Help.Show(If(_selectedMethod IsNot Nothing AndAlso _selectedMethod.Method.IPluginFS.Information.Documentation.IsNotEmpty, _selectedMethod.Method.IPluginFS.Information.Documentation, "https://docs.example/documentation/usage/methods-window"))
    End Sub

    Private Sub Methods_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp

        Select Case e.KeyCode
            ' F1 and Help always open the general page, even when a method with its own
            ' documentation is selected.
            Case Keys.F1, Keys.Help
                ' Display help...
                Common.Help.Show("https://docs.example/documentation/usage/methods-window")

            ' This reuses the link handler with Nothing for the event args, which that handler
            ' never reads.
            Case Keys.F2
                ' Method information and feedback...
                lnkPluginDetails_LinkClicked(lnkPluginDetails, Nothing)

            ' F12 goes through the footer button, so the same validation as a click applies.
            Case Keys.F12
                ' Ok...
                graFooter.Button1.PerformClick()

        End Select

    End Sub

    ''' <summary>
    ''' Form is closing so notify the settings editors and release them.
    ''' </summary>
    ''' <param name="sender">System.Object.</param>
    ''' <param name="e">FormClosingEventArgs.</param>
    Private Sub Modifiers_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' Every SettingsEditor in the panel gets Closing, including editors of methods that were
        ' selected earlier, because each editor stays in the panel once added.
        For Each editor As Control In panelEditors.Controls
            If TypeOf editor Is Plugins.Forms.Editors.SettingsEditor Then
                DirectCast(editor, Plugins.Forms.Editors.SettingsEditor).Closing(Me, New Plugins.Forms.Editors.SettingsEditor.EditorClosingEventArgs(Me, True))
            End If
        Next

        ' Clearing detaches the editors from this form; the instances are still reachable through
        ' each plugin's SettingsEditor, and the setter adds them again when a later dialog selects
        ' them.
        panelEditors.Controls.Clear()

    End Sub

#End Region ' Form Events

#Region "Control Events"

#Region " ListView "

    Private Sub lvwMethods_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwMethods.SelectedIndexChanged

        ' An empty selection resets the setter only when something was selected. ActiveMethod is
        ' left unchanged here, so the profile keeps the last chosen method.
        If lvwMethods.SelectedItems.Count = 0 Then

            If _selectedMethod IsNot Nothing Then
                SelectedMethod = Nothing
            End If

        Else

            ' Get a reference to the selected Method
            Dim method As FW.AppFramework.Plugins.Plugin = lvwMethods.SelectedItems(0).Tag

            ' Check to see if the item has changed
            If _selectedMethod Is Nothing OrElse _selectedMethod.Method IsNot method Then

                ' Per-profile data is looked up by the plugin's Guid; a new record is made only on
                ' the first selection of that plugin in this profile.
                Dim methodData As ProfileMethodData = Core.Profiles.Active.GetMethodData(method.Guid)

                If methodData Is Nothing Then

                    ' Create new settings
                    method.Settings = Activator.CreateInstance(method.IPluginFS.Settings.GetType)

                    ' Create new project data
                    methodData = New ProfileMethodData With {
                        .Method = method,
                        .MethodSettings = method.Settings
                    }

                    ' Adding the record to the profile lets later selections of the same plugin
                    ' find it through GetMethodData.
                    Core.Profiles.Active.Methods.Add(methodData)

                End If

                ' The setter runs before ActiveMethod is updated, so its check compares the old
                ' active method with the new data and deselects the old editor.
                SelectedMethod = methodData

                ' Indicate that this is the currently selected action so that all other operations are filtered down using it.
                Core.Profiles.Active.ActiveMethod = SelectedMethod

                ' Initialise the settings
                If _selectedMethod.Method.IPluginFS.SettingsEditor IsNot Nothing Then
                    ' Initialize hands the plugin this profile's settings, and SettingsLoaded is
                    ' then called again so the editor reflects them.
                    _selectedMethod.Method.IPluginFS.Initialize(Startup.App, Common.Plugins.Host, _selectedMethod.Method, _selectedMethod.MethodSettings, Nothing)
                    _selectedMethod.Method.IPluginFS.SettingsEditor.SettingsLoaded()
                End If

            End If
        End If

    End Sub

#End Region ' ListView

#Region " Link Labels "

    Private Sub lnkPluginDetails_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPluginDetails.LinkClicked
        ' Display plugin feedback
        If _selectedMethod IsNot Nothing Then
            ' Nothing happens without a selection; this also covers F2.
            Common.Forms.ShowPluginDetails(_selectedMethod.Method, Me)
        End If
    End Sub

    Private Sub lnkVerify_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkVerify.LinkClicked
        ' Verify the settings...
        Verify()
    End Sub

#End Region ' Link Labels

#Region " Gradient Panels "

    ''' <summary>
    ''' Footer panel action button is clicked.
    ''' </summary>
    ''' <param name="sender">System.Object.</param>
    ''' <param name="e">EventArgs.</param>
    Private Sub graFooter_Button1Clicked(sender As Object, e As EventArgs) Handles graFooter.Button1Clicked

        ' Ensure the selected method is the active method
        Core.Profiles.Active.ActiveMethod = _selectedMethod

        ' Ensure the settings are up-to-snuff.
        If Verify(True).Status = ValidateResult.ValidateStatuses.OK Then

            ' Deactivate the current method
            If _selectedMethod IsNot Nothing AndAlso Core.Profiles.Active.ActiveMethod.Method.IPluginFS.SettingsEditor IsNot Nothing Then
                ' ActiveMethod was set to _selectedMethod just above, even if validation then
                ' fails, so this deselects the chosen editor before closing. Verify runs with
                ' onlyShowErrors True, and a null selection counts as OK, so the dialog can close
                ' with no method.
                Core.Profiles.Active.ActiveMethod.Method.IPluginFS.SettingsEditor.PluginDeselected(Nothing, New Plugins.Forms.Editors.SettingsEditor.PluginDeselectedEventArgs)
            End If

            ' DialogResult is set before Close so the caller can tell acceptance apart from other
            ' closes; FormClosing then notifies the editors.
            DialogResult = DialogResult.OK
            Close()

        End If

    End Sub

#End Region ' Gradient Panels

#Region " Buttons "

    Private Sub cmdNoMethodsInstalled_Click(sender As Object, e As EventArgs) Handles cmdNoMethodsInstalled.Click
        ' This button is shown only when the list ended up empty.
        Common.Forms.ShowMissingPluginsWindow()
    End Sub

    Private Sub labVerificationIsOk_Click(sender As Object, e As EventArgs) Handles labVerificationIsOk.Click
        ' Clicking the success label hides it before its timed display ends.
        labVerificationIsOk.Visible = False
    End Sub

#End Region ' Buttons

#End Region ' Control Events

#Region "Custom Functions/Subs"

    ''' <summary>
    ''' Populates the Method plugin in the list control.
    ''' </summary>
    Private Sub PopulateMethodPlugins()

        ' Local Variables
        Dim lvi As ListViewItem = Nothing

        ' Suspend screen updates
        lvwMethods.BeginUpdate()

        ' Clear the control
        lvwMethods.Items.Clear()

        ' Add in the items
        For Each plugin As FW.AppFramework.Plugins.Plugin In Startup.App.Plugins.List

            ' The filter uses the plugin's interface, but each item's Tag holds the Plugin
            ' wrapper, which the selection handler needs for its Guid and settings.
            Dim pluginInterface As Interfaces.IPlugin = plugin.IPlugin

            If pluginInterface.Information.Type = PluginType.Method Then

                ' Add the image to our image list...
                If Not imlImages.Images.ContainsKey(pluginInterface.Information.Name) AndAlso
                   pluginInterface.Information.Logo16 IsNot Nothing Then
                    ' Images are keyed by plugin name, so plugins that share a name share the
                    ' first logo added; a plugin with no logo gets an ImageKey that matches no
                    ' image.
                    imlImages.Images.Add(pluginInterface.Information.Name, pluginInterface.Information.Logo16)
                End If

                ' Add the item
                Dim oItem As New ListViewItem(pluginInterface.Information.Name) With {
                    .Group = lvwMethods.GetOrCreateGroup(pluginInterface.Information.Category),
                    .ImageKey = pluginInterface.Information.Name,
                    .ToolTipText = plugin.Information.Description.Replace("|", vbCrLf),
                    .Tag = plugin
                }
                lvwMethods.Items.Add(oItem)

                ' The Guid saved at construction is compared with each plugin's Guid; if several
                ' match, the last one wins.
                If _method IsNot Nothing AndAlso _method.MethodGuid = pluginInterface.Information.Guid Then
                    lvi = oItem
                End If
            End If

        Next

        ' Select the active item, otherwise clear the selected item and set the method to nothing...
        If lvi IsNot Nothing Then
            ' Set selected item...
            lvi.Select(False, True)
        Else
            ' With no match, the setter shows the select-a-method prompt and hides the details
            ' links.
            SelectedMethod = Nothing
        End If

        ' Resume screen updates
        lvwMethods.EndUpdate()

        Dim oGroup As ListViewGroup
        For i As Integer = 0 To lvwMethods.Groups.Count - 1
            oGroup = lvwMethods.Groups(i)
            ' Counts are added after the items are in, so a group "Images" with 3 items becomes
            ' "Images (3)"; N0 adds group separators, for example "1,234" in an English culture.
            oGroup.Header &= String.Format(" ({0})", oGroup.Items.Count.ToString("N0", CultureInfo.CurrentCulture))
        Next

        ' Groups are made collapsible after their headers are final.
        lvwMethods.SetGroupState(Constants.ListViewGroupState.Collapsible)

        ' Determine the state of the no-methods-installed notice...
        labNoMethodsInstalled.Visible = (lvwMethods.Items.Count = 0)
        ' The notice and its button appear only when no Method plugins were found.
        cmdNoMethodsInstalled.Visible = labNoMethodsInstalled.Visible

    End Sub

    ''' <summary>
    ''' Indicates whether the items are valid to continue.
    ''' </summary>
    ''' <returns>
    ''' The <see cref="ValidateResult"/> of the verification.
    ''' </returns>
    Private Function Verify(Optional onlyShowErrors As Boolean = False) As ValidateResult

        ' No selection counts as OK, which lets the footer button close without a method.
        If _selectedMethod Is Nothing Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.OK)
        End If

        ' The plugin validates against the whole active profile, not just its own settings.
        Dim result As ValidateResult = _selectedMethod.Method.IPluginFS.Validate(Core.Profiles.Active)

        If result Is Nothing Then

            ' Plugin did not provide a value...
            Common.Messages.Msg($"The {_selectedMethod.Method.Name} method doesn't appear to support settings validation.", "Verify Settings",
                                    System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, "\t\")
            ' A null result shows an error and returns Unsupported; since it is not OK, the footer
            ' button will not close.
            Return New ValidateResult(ValidateResult.ValidateStatuses.Unsupported, "The Method doesn't appear to support settings validation.")

        Else

            Select Case result.Status

                Case ValidateResult.ValidateStatuses.OK
                    ' The success label shows for 2000 ms only on an explicit verify; the OK path
                    ' passes True and suppresses it.
                    If Not onlyShowErrors Then labVerificationIsOk.VisibleForDuration(2000)

                ' Failed and Error are both shown with an error icon; Warning and Unsupported also
                ' block closing, because the footer accepts only OK.
                Case ValidateResult.ValidateStatuses.Failed, ValidateResult.ValidateStatuses.Error
                    Common.Messages.Msg(result.Message, _selectedMethod.Method.Name,
                                         MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")

                Case ValidateResult.ValidateStatuses.Unsupported
                    ' Unsupported goes through Startup.App.Message and not Common.Messages.Msg,
                    ' with one extra string argument.
                    Startup.App.Message($"The {_selectedMethod.Method.Name} method has indicated that it doesn't support settings verification.", Nothing,
                                         MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")

                Case ValidateResult.ValidateStatuses.Warning
                    Common.Messages.Msg(result.Message, _selectedMethod.Method.Name,
                                         MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")

                Case Else
                    ' Any other status shows a warning that includes the raw status and message.
                    Common.Messages.Msg($"An unknown status was returned by {_selectedMethod.Method.Name}. This is likely to be an error.||    {result.Status}: {result.Message}", "Verify",
                                             MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
            End Select

            ' The plugin's own result is returned unchanged, so the footer button tests its
            ' Status.
            Return result

        End If

    End Function

#End Region ' Custom Functions/Subs

End Class
End Namespace
