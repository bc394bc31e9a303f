Imports FW.ExtensionMethods
Imports FW.AppFramework.Logging
Imports FS.Plugins

Namespace Core

    ''' <summary>
    ''' The profiles of the profiles folder (AppData-Profiles, one .fsp file each) and the active
    ''' one, which the main window shows and edits.
    ''' </summary>
    <Xml.Serialization.XmlType("FS.Main.Core.Profiles")>
    Friend Class Profiles

#Region "Variables"

        Private Shared _list As New List(Of Profile)
        Private Shared _active As Profile

        ''' <summary>
        ''' Raised by RaiseEvent_ProfilesListChanged after a profile is added, removed, renamed or
        ''' moved in List.
        ''' </summary>
        Friend Shared Event ProfilesListChanged As EventHandler

        Friend Shared ReadOnly Property List() As List(Of Profile)
            Get
                Return _list
            End Get
        End Property

        ''' <summary>
        ''' The profile being edited and run. Also FS.Plugins' Profile.ActiveProfile, and its Guid
        ''' is kept in the settings (Profile.ActiveProfile) so the next start selects it again.
        ''' </summary>
        Friend Shared Property Active() As Profile
            Get
                Return _active
            End Get
            Set(value As Profile)
                _active = value
                Profile.ActiveProfile = value
                If value IsNot Nothing AndAlso Startup.AppSettings IsNot Nothing AndAlso Startup.AppSettings.Profile IsNot Nothing Then
                    Startup.AppSettings.Profile.ActiveProfile = value.Guid
                End If
            End Set
        End Property

        Private Shared ReadOnly Property ProfilesPath() As String
            Get
                Return Startup.App.Locations.Path.Custom("AppData-Profiles")
            End Get
        End Property

#End Region

#Region "Loading and saving"

        ''' <summary>
        ''' Loads every profile of the profiles folder. An empty folder gets a default profile. The
        ''' active profile is the one saved in the settings, else the first.
        ''' </summary>
        Friend Shared Sub Scan()
            Dim path As String = ProfilesPath
            If Not IO.Directory.Exists(path) Then IO.Directory.CreateDirectory(path)

            _list = Profile.LoadProfiles(path)

            If _list.Count = 0 Then
                Dim newProfile As Profile = Profile.CreateDefault(path)
                newProfile.Save()
                _list.Add(newProfile)
                Startup.App.Logging.Add($"No profiles found. Created '{newProfile.Name}'.", LogLevel.Information, "Profiles.Scan")
            End If

            Dim activeGuid As String = If(Startup.AppSettings?.Profile?.ActiveProfile, "")
            Dim found As Profile = If(activeGuid.IsEmpty(True), Nothing, GetProfileByGuid(activeGuid))
            Active = If(found, _list(0))

            Startup.App.Logging.Add($"{_list.Count} profile(s) loaded from {path}.", LogLevel.Information, "Profiles.Scan")
        End Sub

        ''' <summary>
        ''' Links each profile's method and modifier data to the loaded plugins by Guid; Nothing
        ''' links every profile. Data whose plugin isn't loaded keeps its Guid.
        ''' </summary>
        Friend Shared Sub LinkProfileMetadata(profile As Profile)
            If profile Is Nothing Then
                For Each p As Profile In _list
                    LinkProfileMetadata(p)
                Next
                Exit Sub
            End If

            If profile.Methods IsNot Nothing Then
                For Each methodData As ProfileMethodData In profile.Methods
                    Dim plugin As FW.AppFramework.Plugins.Plugin = Common.Plugins.Host.GetPlugin(methodData.MethodGuid)
                    If plugin Is Nothing Then Continue For
                    methodData.Method = plugin
                    methodData.MethodSettings = ToPluginSettings(methodData.MethodSettings, plugin)
                Next
            End If
            Dim activeMethod As ProfileMethodData = profile.GetMethodData(profile.ActiveMethodGuid)
            If activeMethod IsNot Nothing Then profile.ActiveMethod = activeMethod

            If profile.Modifiers IsNot Nothing Then
                For Each modifierData As ProfileModifierData In profile.Modifiers
                    Dim plugin As FW.AppFramework.Plugins.Plugin = Common.Plugins.Host.GetPlugin(modifierData.ModifierGuid)
                    If plugin Is Nothing Then Continue For
                    modifierData.Modifier = plugin
                    modifierData.ModifierSettings = ToPluginSettings(modifierData.ModifierSettings, plugin)
                Next
                If profile.ActiveModifiers.Count = 0 Then
                    For Each guid As String In profile.ActiveModifierGuids
                        Dim modifierData As ProfileModifierData = profile.GetModifierData(guid)
                        If modifierData IsNot Nothing AndAlso modifierData.Modifier IsNot Nothing Then profile.ActiveModifiers.Add(modifierData)
                    Next
                End If
            End If

            ' Each trigger gets its profile and a trigger of its own (by Guid) that works on its settings.
            If profile.Triggers IsNot Nothing Then
                For Each triggerData As ProfileTriggerData In profile.Triggers
                    triggerData._profile = profile
                    If triggerData.Trigger IsNot Nothing OrElse triggerData.TriggerGuid.IsEmpty(True) Then Continue For
                    Dim template As FS.Plugins.Interfaces.ITrigger = Triggers.GetITriggerByGuid(triggerData.TriggerGuid)
                    If template Is Nothing Then Continue For
                    triggerData.Trigger = CType(Activator.CreateInstance(template.GetType()), FS.Plugins.Interfaces.ITrigger)
                    If triggerData.TriggerSettings Is Nothing OrElse Not template.Settings.GetType().IsInstanceOfType(triggerData.TriggerSettings) Then
                        triggerData.TriggerSettings = CType(Activator.CreateInstance(template.Settings.GetType()), TriggerSettings)
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Settings read from a profile file without their type come back as JSON objects; they are
        ''' converted to the plugin's settings type.
        ''' </summary>
        Private Shared Function ToPluginSettings(settings As Object, plugin As FW.AppFramework.Plugins.Plugin) As Object
            Dim json As Newtonsoft.Json.Linq.JObject = TryCast(settings, Newtonsoft.Json.Linq.JObject)
            If json Is Nothing OrElse plugin.IPluginFS?.Settings Is Nothing Then Return settings
            Try
                Return json.ToObject(plugin.IPluginFS.Settings.GetType)
            Catch ex As Newtonsoft.Json.JsonException
                Startup.App.Logging.Add($"Couldn't read the {plugin.Name} settings of a profile: {ex.Message}", LogLevel.Warning, "Profiles.LinkProfileMetadata")
                Return settings
            End Try
        End Function

        ''' <summary>
        ''' Saves the active profile to its file.
        ''' </summary>
        Friend Shared Sub Save()
            If _active Is Nothing Then Exit Sub

            _active.UpdateModifierMetadata()
            Dim result As (Boolean, String) = _active.Save()
            If Not result.Item1 Then
                Startup.App.Logging.Add($"Couldn't save the {_active.Name} profile: {result.Item2}", LogLevel.Error, "Profiles.Save")
            End If
        End Sub

        ''' <summary>
        ''' Writes a copy of the profile to fileName; the profile keeps its own file.
        ''' </summary>
        Friend Shared Function Export(profile As Profile, fileName As String) As (Successful As Boolean, ErrorMessage As String)
            If profile Is Nothing Then Return (False, "No profile.")
            profile.UpdateModifierMetadata()
            Dim result As (Boolean, String) = profile.SaveAsJson(fileName, FW.IO.File.Serializer.SerializerOptions.Indented)
            Return (result.Item1, result.Item2)
        End Function

        Friend Shared Sub RaiseEvent_ProfilesListChanged()
            RaiseEvent ProfilesListChanged(Nothing, EventArgs.Empty)
        End Sub

#End Region

#Region "Look-ups"

        Friend Shared Function GetProfileByName(name As String) As Profile
            If name.IsEmpty(True) Then Return Nothing
            For Each p As Profile In _list
                If String.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return Nothing
        End Function

        Friend Shared Function GetProfileByGuid(guid As String) As Profile
            If guid.IsEmpty(True) Then Return Nothing
            For Each p As Profile In _list
                If String.Equals(p.Guid, guid, StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return Nothing
        End Function

        Friend Shared Function GetEnabledSourceItems() As List(Of SourceItem)
            Dim enabled As New List(Of SourceItem)
            If _active Is Nothing Then Return enabled
            For Each si As SourceItem In _active.SourceItems
                If si.IsEnabled Then enabled.Add(si)
            Next
            Return enabled
        End Function

        Friend Shared Function ContainsSourceItem(path As String) As Boolean
            If _active Is Nothing OrElse path.IsEmpty(True) Then Return False
            Dim wanted As String = path.TrimEnd("\"c, "/"c)
            For Each si As SourceItem In _active.SourceItems
                If si.Path IsNot Nothing AndAlso String.Equals(si.Path.TrimEnd("\"c, "/"c), wanted, StringComparison.OrdinalIgnoreCase) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' The active modifiers' names, e.g. "Casing, Date Stamp".
        ''' </summary>
        Friend Shared Function GetModifiersAsString() As String
            If _active Is Nothing Then Return ""
            Dim names As New List(Of String)
            For Each modifierData As ProfileModifierData In _active.ActiveModifiers
                If modifierData.Modifier IsNot Nothing Then names.Add(modifierData.Modifier.Name)
            Next
            Return String.Join(", ", names)
        End Function

#End Region

#Region "Source items"

        ''' <summary>
        ''' Adds a folder to the active profile's source items and to the list. Returns False when
        ''' the folder is already a source item (or is the destination, unless the settings allow
        ''' it). silent: no message for a rejected folder (several folders, automation).
        ''' </summary>
        Friend Shared Function AddSourceItem(path As String, Optional silent As Boolean = False) As Boolean
            If _active Is Nothing OrElse path.IsEmpty(True) Then Return False

            If ContainsSourceItem(path) Then
                If Not silent Then Common.Messages.Msg($"The folder '{path}' is already a source item of this profile.", "Add Source Item", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            If Not Startup.AppSettings.Items.AllowDestinationAsSourceItem AndAlso _active.Destination.IsNotEmpty AndAlso
               String.Equals(_active.Destination.TrimEnd("\"c, "/"c), path.TrimEnd("\"c, "/"c), StringComparison.OrdinalIgnoreCase) Then
                If Not silent Then Common.Messages.Msg($"The folder '{path}' is the destination of this profile and cannot also be a source item.", "Add Source Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Dim si As New SourceItem(path)
            If si.Name.IsEmpty(True) Then si.Name = path.TrimEnd("\"c, "/"c).GetLastPath()
            _active.SourceItems.Add(si)
            If Startup.AppSettings.Items.RememberLastAddedSourceItemPath Then _active.LastAddedSourceItemPath = path

            DisplaySourceItemInListView(si, Not silent)
            DisplayNoSourceItemsBanner()
            Common.Gui.UpdateSourceItemsAddHint()
            Return True
        End Function

        ''' <summary>
        ''' Removes the source items whose folder no longer exists (paths holding a % code are
        ''' kept) and saves. Returns how many were removed.
        ''' </summary>
        Friend Shared Function PurgeSourceItems() As Integer
            If _active Is Nothing Then Return 0
            Dim removed As Integer
            For x As Integer = _active.SourceItems.Count - 1 To 0 Step -1
                Dim si As SourceItem = _active.SourceItems(x)
                If si.Path IsNot Nothing AndAlso si.Path.Contains("%") Then Continue For
                If si.Path.IsEmpty(True) OrElse Not si.Path.DirectoryExistsOnDisk().Item1 Then
                    _active.SourceItems.RemoveAt(x)
                    removed += 1
                End If
            Next
            If removed > 0 Then Save()
            Return removed
        End Function

        ''' <summary>
        ''' Fills the list with the active profile's source items.
        ''' </summary>
        Friend Shared Sub DisplaySourceItems(listView As FW.Forms.Controls.ListView)
            listView.BeginUpdate()
            listView.Items.Clear()
            If _active IsNot Nothing Then
                For Each si As SourceItem In _active.SourceItems
                    listView.Items.Add(CreateSourceItemListViewItem(si))
                Next
            End If
            listView.EndUpdate()
            DisplayNoSourceItemsBanner()
            Common.Gui.UpdateSourceItemsAddHint()
        End Sub

        ''' <summary>
        ''' Shows a source item in the main window's list: its row is refreshed, or added (and the
        ''' item added to the active profile if it isn't in it). selectItem selects the row.
        ''' </summary>
        Friend Shared Function DisplaySourceItemInListView(sourceItem As SourceItem, selectItem As Boolean) As ListViewItem
            Dim listView As FW.Forms.Controls.ListView = Common.Forms.Main.lvwSourceItems_List
            If _active IsNot Nothing AndAlso Not _active.SourceItems.Contains(sourceItem) Then _active.SourceItems.Add(sourceItem)

            Dim lvi As ListViewItem = Nothing
            For Each item As ListViewItem In listView.Items
                If item.Tag Is sourceItem Then
                    lvi = item
                    Exit For
                End If
            Next

            Dim fresh As ListViewItem = CreateSourceItemListViewItem(sourceItem)
            If lvi Is Nothing Then
                lvi = listView.Items.Add(fresh)
            Else
                lvi.Text = fresh.Text
                lvi.ToolTipText = fresh.ToolTipText
                lvi.Checked = fresh.Checked
                lvi.ForeColor = fresh.ForeColor
                lvi.SubItems(1).Text = fresh.SubItems(1).Text
                lvi.SubItems(2).Text = fresh.SubItems(2).Text
            End If

            If selectItem Then
                listView.SelectedItems.Clear()
                lvi.Selected = True
                lvi.Focused = True
                lvi.EnsureVisible()
            End If

            Return lvi
        End Function

        Private Shared Function CreateSourceItemListViewItem(si As SourceItem) As ListViewItem
            Dim lvi As New ListViewItem(If(Startup.AppSettings.Items.ShowFullPathInSourceList OrElse si.Name.IsEmpty(True), si.Path, si.Name)) With {
                .Tag = si,
                .Checked = si.IsEnabled,
                .ToolTipText = si.Path,
                .ForeColor = If(si.IsEnabled, SystemColors.WindowText, SystemColors.GrayText)
            }
            lvi.SubItems.Add(si.SearchPatternFileItems)
            lvi.SubItems.Add(si.GetPatternsAsString(RegexPattern.RegexPatternTypes.Ignore))
            Return lvi
        End Function

        ''' <summary>
        ''' The "no source items" banner (and the free edition's limits under it) shows while the
        ''' active profile has no source items.
        ''' </summary>
        Friend Shared Sub DisplayNoSourceItemsBanner()
            Dim main As FS.Main.Forms.Main = Common.Forms.Main
            If main Is Nothing Then Exit Sub
            Dim empty As Boolean = _active IsNot Nothing AndAlso _active.SourceItems.Count = 0
            main.graSourceItems_NoItems.Visible = empty
            main.graSourceItems_FreewareLimitations.Visible = empty AndAlso Common.Features.MaximumSourceItems <= 4UL
        End Sub

        ''' <summary>
        ''' Enables the source item toolbar for the list's contents and selection.
        ''' </summary>
        Friend Shared Sub SetupSourceItemsGuiState()
            Dim main As FS.Main.Forms.Main = Common.Forms.Main
            If main Is Nothing Then Exit Sub
            Dim selected As Integer = main.lvwSourceItems_List.SelectedItems.Count
            Dim total As Integer = main.lvwSourceItems_List.Items.Count
            main.tbrSourceItems_Add.Enabled = _active IsNot Nothing
            main.tbrSourceItems_Edit.Enabled = selected = 1
            main.tbrSourceItems_Duplicate.Enabled = selected > 0
            main.tbrSourceItems_Remove.Enabled = selected > 0
            main.tbrSourceItems_Clear.Enabled = total > 0
            main.tbrSourceItems_Purge.Enabled = total > 0
            DisplayNoSourceItemsBanner()
        End Sub

#End Region

#Region "Display"

        ''' <summary>
        ''' Lists the profiles in the Profile Manager's list.
        ''' </summary>
        Friend Shared Sub Display(listView As FW.Forms.Controls.ListView)
            listView.BeginUpdate()
            listView.Items.Clear()
            For Each p As Profile In _list
                Dim lvi As New ListViewItem(p.Name) With {.Checked = p.IsEnabled, .Tag = p}
                lvi.SubItems.Add(p.AllowedModes.ToString())
                listView.Items.Add(lvi)
            Next
            listView.EndUpdate()
        End Sub

        ''' <summary>
        ''' Lists the profiles in the main window's profile box, selects the active one and shows
        ''' it in the main window.
        ''' </summary>
        Friend Shared Sub Display(comboBox As FW.Forms.Controls.ComboBoxEx)
            If _active IsNot Nothing AndAlso Not _list.Contains(_active) Then Active = If(_list.Count > 0, _list(0), Nothing)

            comboBox.BeginUpdate()
            comboBox.Items.Clear()
            For Each p As Profile In _list
                comboBox.Items.Add(p, p.Name)
            Next
            comboBox.EndUpdate()
            If _active IsNot Nothing Then comboBox.SelectItemByData(_active, 0)

            DisplayActive()
        End Sub

        ''' <summary>
        ''' Shows the active profile's source items, destination and options in the main window.
        ''' The controls' change handlers don't save while this runs.
        ''' </summary>
        Friend Shared Sub DisplayActive()
            Dim main As FS.Main.Forms.Main = Common.Forms.Main
            If main Is Nothing OrElse _active Is Nothing Then Exit Sub

            Dim userFired As Boolean = main.UserFired
            main.UserFired = False
            Try
                DisplaySourceItems(main.lvwSourceItems_List)
                SetupSourceItemsGuiState()

                main.txtDestination_Destination.Text = _active.Destination

                main.radOptions_CopyMode_Simulate.Checked = (_active.CopyMode = Profile.CopyModes.Simulate)
                main.radOptions_CopyMode_Copy.Checked = (_active.CopyMode = Profile.CopyModes.Copy)
                main.radOptions_CopyMode_Move.Checked = (_active.CopyMode = Profile.CopyModes.Move)
                main.radOptions_CopyMode_Delete.Checked = (_active.CopyMode = Profile.CopyModes.Delete)
                main.radOptions_CopyMode_CreateFolders.Checked = (_active.CopyMode = Profile.CopyModes.CreateFolders)
                main.chkOptions_CopyMode_Delete_ToRecycleBin.Checked = _active.DeleteCopyModeToRecycleBin
                main.ctxReviewSettings_CopyModeState_Simulation.Checked = main.radOptions_CopyMode_Simulate.Checked
                main.ctxReviewSettings_CopyModeState_Copy.Checked = main.radOptions_CopyMode_Copy.Checked
                main.ctxReviewSettings_CopyModeState_Move.Checked = main.radOptions_CopyMode_Move.Checked
                main.ctxReviewSettings_CopyModeState_Delete.Checked = main.radOptions_CopyMode_Delete.Checked
                main.picOptions_CopyMode_Delete.Visible = (_active.CopyMode = Profile.CopyModes.Delete)

                Dim hasMethod As Boolean = _active.ActiveMethod IsNot Nothing AndAlso _active.ActiveMethod.Method IsNot Nothing
                ' The plugins work on the active profile's settings, as when picked in the Methods and
                ' Modifiers windows.
                If hasMethod Then _active.ActiveMethod.Method.IPluginFS.Initialize(Startup.App, Common.Plugins.Host, _active.ActiveMethod.Method, _active.ActiveMethod.MethodSettings, Nothing)
                For Each modifierData As ProfileModifierData In _active.ActiveModifiers
                    If modifierData.Modifier IsNot Nothing Then modifierData.Modifier.IPluginFS.Initialize(Startup.App, Common.Plugins.Host, modifierData.Modifier, modifierData.ModifierSettings, Nothing)
                Next
                main.labOptions_Method.Text = If(hasMethod, _active.ActiveMethod.Method.IPluginFS().Information.NameExtended, " - none -")
                main.labOptions_Method.ForeColor = If(hasMethod, Color.Green, Color.Red)
                main.labOptions_Modifiers.Text = If(_active.ActiveModifiers.Count > 0, GetModifiersAsString(), "- none -")

                main.cboDestination_OverwriteRules_NoMatch.SelectItemByData(_active.OverwriteNoMatchAction, 0)
                main.labDestination_OverwriteRules_RuleEditor.Text = _active.GetOverwriteRulesSummary()
                main.labDestination_OverwriteRules_Options.Text = _active.GetOverwriteOptionsSummary()

                Common.Gui.UpdateMirroredDestinations()
                Common.Gui.UpdateWindowTitle()
            Finally
                main.UserFired = userFired
            End Try
        End Sub

        ''' <summary>
        ''' Mirrors only work in Copy mode: the notice shows while the active profile has enabled
        ''' mirrors and another copy mode.
        ''' </summary>
        Friend Shared Sub UpdateMultipleDestinationsNotice()
            Dim main As FS.Main.Forms.Main = Common.Forms.Main
            If main Is Nothing Then Exit Sub
            main.labDestination_MultipleDestinationsRequiresCopyMode.Visible = _active IsNot Nothing AndAlso
                _active.GetActiveMirroredDestinationCount() > 0 AndAlso _active.CopyMode <> Profile.CopyModes.Copy
        End Sub

#End Region

    End Class

End Namespace
