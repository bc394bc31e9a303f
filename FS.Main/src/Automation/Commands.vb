' Runs the individual automation commands against the main form and the currently active profile.
' Each function returns an AutomationResults value and logs under the "Automation" category. Hard
' and most soft failures also store a numeric code in Handler.ExitCode, with each command using
' its own range of codes and 99 meaning a feature flag is off. Most commands work through the GUI,
' by setting controls or calling PerformClick, so the form's own handlers do the real work, just
' as they would for a user. SetProfile picks which profile is active, so it must run before the
' source, method and modifier commands, which all read or change Active. Start and Wait are
' asynchronous, so the caller must await them before sending the next command.
Imports System.Xml.Serialization
Imports FS.Main.Common
Imports FS.Main.Core.Methods
Imports FS.Main.Core.Modifiers
Imports FS.Main.Core.Profiles
Imports FS.Main.Core.Process
Imports FS.Plugins
Imports FS.Plugins.Automation
Imports FS.Plugins.Common
Imports Logging = FW.AppFramework.Logging
Imports FW.AppFramework.Plugins
Imports FW.ExtensionMethods
Imports FW.IO.File.Serializer

Namespace Automation

  ''' <summary>
  ''' The XmlType attribute pins the type name that XmlSerializer uses for this class to a fixed,
  ''' fully qualified string.
  ''' </summary>
  <XmlType(TypeName:="FS.Main.Automation.Commands")> Friend Class Commands

    ''' <summary>
    ''' Finds a profile by name first and then by GUID, and activates it by selecting it in the
    ''' profile combo box. Exit codes: 99 when the feature is off, 201 for an empty name, 203 when
    ''' nothing matches, and 204 when the match can't be selected.
    ''' </summary>
    Friend Shared Function SetProfile(name As String) As AutomationResults

      If Not Features.MultipleProfiles Then
        App.Logging.Add("Multiple profiles are not supported in the Freeware Edition.", Logging.LogLevel.Error, "Automation")
        Handler.ExitCode = 99
        Return AutomationResults.HardFail
      End If

      If name.IsEmpty(True) Then
        App.Logging.Add("Profile name to be set is empty.", Logging.LogLevel.Error, "Automation")
        Handler.ExitCode = 201
        Return AutomationResults.HardFail
      End If

      ' The name is uppercased once, so the name lookup and the GUID fallback both receive the
      ' uppercased text. For example, "work" is looked up as "WORK".
      name = name.ToUpper
      Dim foundProfile As Profile = GetProfileByName(name)

      If foundProfile Is Nothing Then
        App.Logging.Add(String.Format("Profile not found by name ('{0}'); assuming GUID...", name), Logging.LogLevel.Warning, "Automation")

        foundProfile = GetProfileByGuid(name)

        If foundProfile Is Nothing Then
          App.Logging.Add("Profile not found by GUID, either.", Logging.LogLevel.Error, "Automation")
          Handler.ExitCode = 203
          Return AutomationResults.HardFail
        Else
          App.Logging.Add(String.Format("Active Profile found by GUID '{0}'.", foundProfile.Guid), Logging.LogLevel.Information, "Automation")
        End If
      Else
        App.Logging.Add(String.Format("Active Profile found by name '{0}'.", name), Logging.LogLevel.Information, "Automation")
      End If

      ' The profile becomes active through the combo box selection rather than by assigning Active
      ' directly. A False result means the selection failed, and this returns HardFail with code
      ' 204.
      If Common.Forms.Main.cboSourceItems_Profile.SelectItemByData(foundProfile, -1) Then
        App.Logging.Add(String.Format("Active Profile set to '{0}'.", name), Logging.LogLevel.Information, "Automation")
      Else
        App.Logging.Add(String.Format("Profile '{0}' was found but wasn't able to be set.", name), Logging.LogLevel.Error, "Automation")
        Handler.ExitCode = 204
        Return AutomationResults.HardFail
      End If

      Return AutomationResults.Success
    End Function

    ''' <summary>
    ''' Chooses the copy mode by clicking the matching radio button on the main form, so the form's
    ''' own click handlers apply the mode.
    ''' </summary>
    Friend Shared Function SetCopyMode(mode As String) As AutomationResults

      If mode.IsEmpty(True) Then
        App.Logging.Add("No parameter specified for SetCopyMode.", Logging.LogLevel.Error, "Automation")
        Handler.ExitCode = 301
        Return AutomationResults.HardFail
      End If

      ' Delete is checked before the Select Case runs. A disabled Delete therefore reports code 99
      ' rather than 309 for an unknown mode.
      If mode.ToUpper = "DELETE" Then
        If Not Features.DeleteCopyMode Then
          App.Logging.Add("The Delete Copy Mode is not supported in the Freeware Edition.", Logging.LogLevel.Error, "Automation")
          Handler.ExitCode = 99
          Return AutomationResults.HardFail
        End If
      End If

      ' Matching ignores case through ToUpper. For example, "move" clicks the Move radio button,
      ' and "xcopy" falls through to Case Else with code 309.
      Select Case mode.ToUpper
        Case "SIMULATE"
          Common.Forms.Main.radOptions_CopyMode_Simulate.PerformClick()
        Case "COPY"
          Common.Forms.Main.radOptions_CopyMode_Copy.PerformClick()
        Case "MOVE"
          Common.Forms.Main.radOptions_CopyMode_Move.PerformClick()
        Case "DELETE"
          If Features.DeleteCopyMode Then
            Common.Forms.Main.radOptions_CopyMode_Delete.PerformClick()
          End If
        Case Else
          App.Logging.Add(String.Format("Unknown copy mode specified: {0}", mode), Logging.LogLevel.Error, "Automation")
          Handler.ExitCode = 309
          Return AutomationResults.HardFail
      End Select

      App.Logging.Add(String.Format("Copy mode set to: {0}", mode.ToUpper), Logging.LogLevel.Information, "Automation")
      Return AutomationResults.Success
    End Function

    ''' <summary>
    ''' Removes every source from both the profile's list and the list view so the two stay in step.
    ''' The count is read first so the log can report how many were removed.
    ''' </summary>
    Friend Shared Function ClearSources() As AutomationResults
      Dim count As Integer = Active.SourceItems.Count

      Active.SourceItems.Clear()
      Common.Forms.Main.lvwSourceItems_List.Items.Clear()
      SetupSourceItemsGuiState()
      Gui.UpdateSourceItemsAddHint()
      App.Logging.Add(String.Format("Cleared {0:N0} source(s).", count), Logging.LogLevel.Information, "Automation")

      Return AutomationResults.Success
    End Function

    Friend Shared Function SetSources(paths As String) As AutomationResults
      ' If(paths, "") turns a null argument into an empty string, so Split returns an empty array
      ' and the call fails with code 701 instead of throwing.
      Dim sources As String() = If(paths, "").Split(CommandLine.SourceDelimiters, StringSplitOptions.RemoveEmptyEntries)

      If sources.IsEmpty Then
        App.Logging.Add("No path specified for Source.", Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 701
        Return AutomationResults.HardFail
      End If

      If Active Is Nothing Then
        App.Logging.Add("Couldn't add sources due to no Profile being active.", Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 702
        Return AutomationResults.HardFail
      End If

      Dim addCount As Integer = 0

      ' Each piece is trimmed, and pieces that are only whitespace are skipped. For example, if
      ' two paths are given and only the first is accepted by LoadSource, addCount ends at 1 and
      ' the result is Success.
      For i As Integer = 0 To sources.Count - 1
        Dim source As String = sources(i).Trim
        If source.IsEmpty(True) Then Continue For

        If LoadSource(source) = AutomationResults.Success Then
          addCount += 1
        End If
      Next

      ' The source panel's GUI state is refreshed only when at least one source was added. If none
      ' were added, the function returns SoftFail.
      If addCount > 0 Then SetupSourceItemsGuiState()

      Return If(addCount > 0, AutomationResults.Success, AutomationResults.SoftFail)
    End Function

    ''' <summary>
    ''' Reads one or more JSON files, each holding a list of SourceItem, and appends every item
    ''' whose path is not already in the active profile. It returns Success if anything was added
    ''' and SoftFail otherwise.
    ''' </summary>
    Friend Shared Function LoadSources(paths As String) As AutomationResults

      If Not Features.SourceItemsImportExporting Then
        App.Logging.Add("The LoadSource command is not supported in the Freeware Edition.", Logging.LogLevel.Error, "Automation")
        Handler.ExitCode = 99
        Return AutomationResults.HardFail
      End If

      Dim files As String() = If(paths, "").Split(CommandLine.SourceDelimiters, StringSplitOptions.RemoveEmptyEntries)

      If files.IsEmpty Then
        App.Logging.Add("No files specified for LoadSources.", Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 710
        Return AutomationResults.HardFail
      End If

      If Active Is Nothing Then
        App.Logging.Add("Couldn't add sources due to no Profile being active.", Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 702
        Return AutomationResults.HardFail
      End If

      Dim addCount As Integer = 0
      ' BeginUpdate stops the list view from repainting while many rows are added. The matching
      ' EndUpdate comes after the loop over all files.
      Common.Forms.Main.lvwSourceItems_List.BeginUpdate()

      For i As Integer = 0 To files.Count - 1
        Dim file As String = files(i).Trim
        If file.IsEmpty(True) Then Continue For

        Dim items As List(Of SourceItem) = LoadJson(Of List(Of SourceItem))(file, SerializerOptions.None)

        ' A file that yields an empty list is logged, and processing moves on to the next file.
        If items.IsEmpty Then
          App.Logging.Add(String.Format("Source file appears to be empty. Source: {0}", file), Logging.LogLevel.Warning, "Automation")
          Continue For
        End If

        For j As Integer = 0 To items.Count - 1
          Dim item As SourceItem = items(j)

          ' Each added item goes into Active.SourceItems at once, so the check also catches a path
          ' repeated later in the same file or in a later file.
          If ContainsSourceItem(item.Path) Then
            App.Logging.Add(String.Format("Source Item already present in Profile. Source path: {0}", item.Path), Logging.LogLevel.Information, "Automation")
          Else
            Active.SourceItems.Add(item)
            DisplaySourceItemInListView(item, True)
            addCount += 1
          End If
        Next

        items.Clear()
      Next

      Common.Forms.Main.lvwSourceItems_List.EndUpdate()
      If addCount > 0 Then SetupSourceItemsGuiState()
      App.Logging.Add(String.Format("Added {0:N0} items from specified source files.", addCount), Logging.LogLevel.Information, "Automation")

      Return If(addCount > 0, AutomationResults.Success, AutomationResults.SoftFail)
    End Function

    ''' <summary>
    ''' Uses the form's purge toolbar button, so the purge rules live in that button's handler. This
    ''' command always reports Success.
    ''' </summary>
    Friend Shared Function PurgeSources() As AutomationResults
      Common.Forms.Main.tbrSourceItems_Purge.PerformClick()
      Return AutomationResults.Success
    End Function

    Friend Shared Function SetDestination(path As String) As AutomationResults

      If path.IsEmpty(True) Then
        App.Logging.Add("No parameter specified for Destination.", Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 601
        Return AutomationResults.HardFail
      End If

      ' Only a folder that already exists is accepted. Item1 of DirectoryExistsOnDisk's result is
      ' the existence flag.
      If Not path.DirectoryExistsOnDisk.Item1 Then
        App.Logging.Add(String.Format("Path specified for destination does not exist on disk: {0}", path), Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 602
        Return AutomationResults.HardFail
      End If

      ' The destination is stored only in the text box, so the value takes effect through whatever
      ' reads that control.
      Common.Forms.Main.txtDestination_Destination.Text = path
      App.Logging.Add(String.Format("Destination path set to: {0}", path), Logging.LogLevel.Information, "Automation")

      Return AutomationResults.Success
    End Function

    ''' <summary>
    ''' Looks the plugin up by name first and then by GUID, then makes it the profile's active
    ''' method. When the profile has no stored data for that method, it is given fresh default
    ''' settings.
    ''' </summary>
    Friend Shared Function SetMethod(methodName As String) As AutomationResults

      If methodName.IsEmpty(True) Then
        App.Logging.Add("No name/GUID specified for Method.", Logging.LogLevel.Error, "Automation")
        Handler.ExitCode = 501
        Return AutomationResults.HardFail
      End If

      Dim methodplug As Plugin = GetMethodByName(methodName)
      If methodplug Is Nothing Then methodplug = GetMethodByGuid(methodName)

      If methodplug Is Nothing Then
        App.Logging.Add(String.Format("A Method with the name/GUID of '{0}' was not found.", methodName), Logging.LogLevel.Error, "Automation")
        Handler.ExitCode = 502
        Return AutomationResults.HardFail
      End If

      Dim methodData As ProfileMethodData = Active.GetMethodData(methodplug.Guid)

      If methodData Is Nothing Then
        ' The settings type must have a parameterless constructor for Activator.CreateInstance to
        ' work. The same new instance is stored on the plugin and in the new ProfileMethodData, so
        ' both refer to one settings object.
        methodplug.Settings = Activator.CreateInstance(methodplug.IPluginFS.Settings.GetType)
        methodData = New ProfileMethodData With {.Method = methodplug, .MethodSettings = methodplug.Settings}
        ' The new data is added to Active.Methods, so the default settings become part of the
        ' profile, not just the current run.
        Active.Methods.Add(methodData)
        App.Logging.Add(String.Format("No configured settings found for the '{0}' Method; created defaults.", methodName), Logging.LogLevel.Information, "Automation")
      End If

      Active.ActiveMethod = methodData

      With Common.Forms.Main.labOptions_Method
        .Text = methodData.Method.IPluginFS.Information.NameExtended
        .ForeColor = If(methodData IsNot Nothing, Drawing.Color.Green, Drawing.Color.Red)
      End With

      Return AutomationResults.Success
    End Function

    ''' <summary>
    ''' Adds modifiers to the active set; modifiers that were already active stay active, and
    ''' ClearModifiers empties the set. Names are split on commas or pipes but not trimmed. A name
    ''' or GUID that matches no plugin is logged and skipped.
    ''' </summary>
    Friend Shared Function SetModifiers(modifierNames As String) As AutomationResults

      If modifierNames.IsEmpty(True) Then
        App.Logging.Add("No name/GUID specified for Modifier.", Logging.LogLevel.Error, "Automation")
        Handler.ExitCode = 601
        Return AutomationResults.HardFail
      End If

      Dim names As String() = modifierNames.Split({","c, "|"c}, StringSplitOptions.RemoveEmptyEntries)

      For counter As Integer = 0 To names.Count - 1
        Dim name As String = names(counter)
        Dim modifierplug As Plugin = GetModifierByName(name)
        If modifierplug Is Nothing Then modifierplug = GetModifierByGuid(name)

        If modifierplug Is Nothing Then
          App.Logging.Add(String.Format("A Modifier with the name/GUID of '{0}' was not found. Skipped this Modifier.", name), Logging.LogLevel.Error, "Automation")
          Continue For
        End If

        Dim modifierData As ProfileModifierData = Active.GetModifierData(modifierplug.Guid)

        If modifierData Is Nothing Then
          modifierplug.Settings = Activator.CreateInstance(modifierplug.IPluginFS.Settings.GetType)
          modifierData = New ProfileModifierData With {.Modifier = modifierplug, .ModifierSettings = modifierplug.Settings}
          Active.Modifiers.Add(modifierData)
          App.Logging.Add(String.Format("No configured settings found for the '{0}' Modifier; created defaults.", name), Logging.LogLevel.Information, "Automation")
        End If

        ' The Contains check stops a modifier that is named twice, or is already active, from
        ' being listed twice.
        If Not Active.ActiveModifiers.Contains(modifierData) Then
          Active.ActiveModifiers.Add(modifierData)
        End If
      Next
      ' The metadata is refreshed once, after all the names have been processed.
      Active.UpdateModifierMetadata()

      Common.Forms.Main.labOptions_Modifiers.Text = If(Active.ActiveModifiers.Count > 0, GetModifiersAsString(), "- none -")

      ' HardFail is returned only when no modifier is active at the end. For example, "A|B" with
      ' both unknown and none active beforehand fails, but no exit code is set.
      Return If(Active.ActiveModifiers.Count > 0, AutomationResults.Success, AutomationResults.HardFail)
    End Function

    ''' <summary>
    ''' RemoveModifiers returns the number it removed, which is used only for the log. The label is
    ''' then rebuilt from whatever remains active.
    ''' </summary>
    Friend Shared Function ClearModifiers() As AutomationResults
      Dim count As Integer
      count = Active.RemoveModifiers()

      Common.Forms.Main.labOptions_Modifiers.Text = If(Active.ActiveModifiers.Count > 0, GetModifiersAsString(), "- none -")
      App.Logging.Add(String.Format("Cleared {0:N0} Modifier(s).", count), Logging.LogLevel.Information, "Automation")

      Return AutomationResults.Success
    End Function

    ''' <summary>
    ''' Both the British and American spellings are accepted. An empty or unknown argument is a
    ''' SoftFail, with code 101 or 109.
    ''' </summary>
    Friend Shared Function SetWindowState(state As String) As AutomationResults

      If state.IsEmpty(True) Then
        App.Logging.Add("No parameter specified for SetWindow.", Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 101
        Return AutomationResults.SoftFail
      End If

      Select Case state.ToUpper
        Case "MINIMISE", "MINIMIZE"
          Common.Forms.Main.WindowState = FormWindowState.Minimized
        Case "RESTORE", "NORMAL"
          Common.Forms.Main.WindowState = FormWindowState.Normal
        Case Else
          App.Logging.Add(String.Format("Unable to determine SetWindow parameter: {0} ", state), Logging.LogLevel.Warning, "Automation")
          Handler.ExitCode = 109
          Return AutomationResults.SoftFail
      End Select

      App.Logging.Add(String.Format("Window state set to: {0}", state.ToUpper), Logging.LogLevel.Information, "Automation")

      Return AutomationResults.Success
    End Function

    Friend Shared Function SetMainWindowLocation(location As String) As AutomationResults

      If location.IsEmpty(True) Then
        App.Logging.Add("No location parameters specified for SetWindowLocation.", Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 102
        Return AutomationResults.SoftFail
      End If

      Dim locationPoint As Drawing.Point

      ' Any exception thrown while parsing the text into a Point becomes a SoftFail with code 103,
      ' so a bad location does not end the automation run.
      Try
        locationPoint = location.ToPoint
      Catch ex As Exception
        App.Logging.Add(String.Format("The location passed to SetWindowLocation resulted in an error: {0}", ex.Message), Logging.LogLevel.Warning, "Automation")
        Handler.ExitCode = 103
        Return AutomationResults.SoftFail
      End Try

      Common.Forms.Main.Location = locationPoint
      App.Logging.Add(String.Format("SetWindowLocation moved the main window to: {0}", locationPoint), Logging.LogLevel.Warning, "Automation")

      Return AutomationResults.Success
    End Function

    ''' <summary>
    ''' Adds a single path for SetSources. The checks run in order: the feature's item limit, then
    ''' the root drive rule, then the actual add.
    ''' </summary>
    Private Shared Function LoadSource(path As String) As AutomationResults
      ' With a limit of N, the attempt made when N items already exist is refused. Besides
      ' logging, this also shows the no-source banner and a message.
      If Active.SourceItems.Count >= Features.MaximumSourceItems Then
        Handler.ExitCode = 99
        App.Logging.Add("Couldn't add source due to reaching Freeware Edition source limit.", Logging.LogLevel.Warning, "Automation")
        DisplayNoSourceItemsBanner()
        Common.Messages.Demo_SourceItemLimitReached()
        Return AutomationResults.SoftFail
      End If

      If AppSettings.Advanced.SourceItemRootDriveCheck Then
        ' When the setting is on, a drive root such as "D:\" ends with ":\" and is refused with
        ' code 703, while "D:\Data" passes this check.
        If path.EndsWith(":\", StringComparison.OrdinalIgnoreCase) Then
          Handler.ExitCode = 703
          App.Logging.Add(String.Format("Couldn't add source ('{0}') due to SourceItemRootDriveCheck being enabled.", path), Logging.LogLevel.Warning, "Automation")
          Common.Messages.Source_CannotAddRootOfDrive()
          Return AutomationResults.SoftFail
        End If
      End If

      If AddSourceItem(path, True) Then
        ' A source given on the command line takes every file: the rule Start would otherwise ask
        ' the user about, which would stop an unattended run.
        Active.SourceItems.Last.RegexPatterns.Add(New RegexPattern)
        App.Logging.Add(String.Format("Added source: {0}", path), Logging.LogLevel.Information, "Automation")
        Return AutomationResults.Success
      Else
        ' A False result from AddSourceItem is reported as code 704, and the log shows only the
        ' last part of the path.
        Handler.ExitCode = 704
        App.Logging.Add(String.Format("Couldn't add source. Already exists? ('{0}')", path.GetLastPath), Logging.LogLevel.Warning, "Automation")
        Return AutomationResults.SoftFail
      End If
    End Function

    ''' <summary>
    ''' Starts processing through the review panel's Start button and then checks IsSieving every
    ''' 1.5 seconds. The returned task finishes only once sieving has stopped, and the result is
    ''' always Success.
    ''' </summary>
    Friend Shared Async Function Start() As Task(Of AutomationResults)
      App.Logging.Add("Starting processing.", Logging.LogLevel.Information, "Automation")
      ' The Start button clicks only while its panel is shown; its handler then shows Processing.
      Gui.ShowPanel(Plugins.Enumerations.Panels.ReviewSettings)
      Common.Forms.Main.cmdReviewSettings_Start.PerformClick()

      While IsSieving
        Await Task.Delay(1500)
      End While

      Return AutomationResults.Success
    End Function

    ''' <summary>
    ''' Pauses the automation for the given number of milliseconds. A bad value is only logged as a
    ''' SoftFail and sets no exit code.
    ''' </summary>
    Friend Shared Async Function Wait(value As String) As Task(Of AutomationResults)
      Dim interval As Integer

      If Not Integer.TryParse(value, interval) Then
        App.Logging.Add(String.Format("Couldn't determine the wait interval: {0}", value), Logging.LogLevel.Warning, "Automation")
        Return AutomationResults.SoftFail
      End If

      ' Integer.TryParse can't produce a value above Integer.MaxValue, so the upper test rejects
      ' only that exact value. For example, "0" is a SoftFail, and "2500" waits 2.5 seconds.
      If interval < 1 OrElse interval >= Integer.MaxValue Then
        App.Logging.Add(String.Format("Wait interval is out of range: {0}. Minimum is 1, Maximum is {1}.", interval, Integer.MaxValue - 1), Logging.LogLevel.Warning, "Automation")
        Return AutomationResults.SoftFail
      End If

      App.Logging.Add(String.Format("Halting automation for {0:N0} milliseconds.", interval), Logging.LogLevel.Information, "Automation")
      Await Task.Delay(interval)
      Return AutomationResults.Success
    End Function
  End Class
End Namespace
