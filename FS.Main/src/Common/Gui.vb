' Drives the main window's visible state from shared static helpers: which step panel is in front,
' the header text and help link for that panel, the window title, the error indicator, the
' processing banner and the enabled state of the menu while a run is active. Several entry points
' can be called from worker threads; they check InvokeRequired and re-post themselves to the UI
' thread with BeginInvoke, so callers get no result and must not expect the change to be visible
' straight away. The destination codes context menu is filled by PopulateDestinationCodes, opened
' by ShowDestinationCodesMenu and inserts the chosen code into whichever text box was passed when
' it was last opened. SetupGui and SetupGui_EasterEggs prepare controls once the main form exists.
Imports FS.Plugins
Imports FW
Imports FW.ExtensionMethods
Imports FW.Forms.Controls
Imports FW.Utility
Imports FS.Main.Core.Results
Imports FS.Main.Forms

Namespace Common
''' <summary>
''' Fixes the XML type name used when this type is serialized, independent of its namespace.
''' </summary>
<Xml.Serialization.XmlType("FS.Main.Common.Gui")>
Public NotInheritable Class Gui

    ''' <summary>
    ''' The list in SetupGui_EasterEggs is sized from this value, but its fill loop and the picked
    ''' cases are written for exactly 100 entries.
    ''' </summary>
    Friend Const EASTER_EGG_CHANCE As Integer = 100I 'How probable is an easter egg to appear. 100 = 1/100 chance

    ''' <summary>
    ''' Holds the panel that was current before the last user-fired ShowPanel; ShowLastPanel uses it
    ''' to step back.
    ''' </summary>
    Private Shared lastSelectedPanel As Enumerations.Panels
    ''' <summary>
    ''' Set by ShowDestinationCodesMenu and read by ctxDestination_Codes_Click, so a menu click
    ''' always inserts into the text box the menu was last opened for.
    ''' </summary>
    Private Shared codesTextBox As System.Windows.Forms.TextBox

    Private Shared _lastSelectedPanelHelp As String = "https://help.example/documentation/usage/main-window"
    Friend Shared Property LastSelectedPanelHelp As String
        Get
            Return _lastSelectedPanelHelp
        End Get
        Set(value As String)
            ' The setter also enables the main help link only for a non-empty value, so the
            ' Results panel, which sets an empty string, leaves help disabled.
            _lastSelectedPanelHelp = value
            Startup.App.Exceptions.AdditionalData.Clear("LastSelectedPanelHelp", value)
            Forms.Main.lnkMenu_Help.Enabled = _lastSelectedPanelHelp.IsNotEmpty()
        End Set
    End Property

    ''' <summary>
    ''' Flags whether an error has occured or not.
    ''' </summary>
    Friend Shared Property LogHasError As Boolean
        Get
            Return _logHasError
        End Get
        Set(value As Boolean)

            ' Exits on an unchanged value, so repeated error reports do not restart the animation
            ' or post extra UI work.
            If _logHasError = value Then Exit Property
            _logHasError = value

            ' When the indicator setting is off, the flag still changes but the label and
            ' animation are left as they were.
            If AppSettings.Gui.IndicateProcessingErrorsWithIndicator = True Then
                If Forms.Main.InvokeRequired = True Then
                    Dim d As New UpdateLogHasErrorVisiblityDelegate(AddressOf UpdateLogHasErrorVisiblity)
                    ' BeginInvoke queues the update on the UI thread and returns at once without
                    ' waiting.
                    Forms.Main.BeginInvoke(d)
                Else
                    UpdateLogHasErrorVisiblity()
                End If
            End If
        End Set
    End Property
    Private Shared _logHasError As Boolean

    Private Delegate Sub UpdateLogHasErrorVisiblityDelegate()
    ''' <summary>
    ''' Reads _logHasError when it runs rather than when it was queued, so the label always shows
    ''' the latest value even if the flag flipped in between.
    ''' </summary>
    Private Shared Sub UpdateLogHasErrorVisiblity()
        ' Matches the label background to the menu gradient start colour before showing it.
        Forms.Main.labLogContainsErrors.BackColor = Forms.Main.graMenu.StartColor
        Forms.Main.labLogContainsErrors.Visible = _logHasError
        If _logHasError = True Then
            Forms.Main.LogHasErrorColorRamp.StartAnimation()
        Else
            Forms.Main.LogHasErrorColorRamp.StopAnimation()
        End If
    End Sub

    ''' <summary>
    ''' When True, SetupGui_EasterEggs returns without touching the header.
    ''' </summary>
    Friend Shared DisableEggs As Boolean

    Private Delegate Sub showPanelDelegate(ByVal panel As Enumerations.Panels)
    ''' <summary>
    ''' Brings one step panel to the front and updates the header, the help link and the checked
    ''' menu button to match; any value not listed below falls back to the Introduction panel.
    ''' </summary>
    Friend Shared Sub ShowPanel(ByVal panel As Enumerations.Panels)
        If Forms.Main.InvokeRequired = True Then
            Dim d As New showPanelDelegate(AddressOf ShowPanel)
            ' Re-posts the call with the panel boxed in an object array, so a worker thread
            ' returns before the panel changes.
            Forms.Main.BeginInvoke(d, New Object() {panel})
            Return
        End If

        Dim section As FW.Forms.Controls.Button = Nothing

        Select Case panel
            Case Enumerations.Panels.SourceItems
                section = Forms.Main.cmdMenu_SourceItems
                Forms.Main.panelSourceItems.BringToFront()
                LastSelectedPanelHelp = "https://help.example/documentation/usage/main-window#step1"

            Case Enumerations.Panels.Destination
                section = Forms.Main.cmdMenu_Destination
                Forms.Main.panelDestination.BringToFront()
                LastSelectedPanelHelp = "https://help.example/documentation/usage/main-window#step2"

            Case Enumerations.Panels.Options
                section = Forms.Main.cmdMenu_Options
                Forms.Main.panelOptions.BringToFront()
                LastSelectedPanelHelp = "https://help.example/documentation/usage/main-window#step3"

            Case Enumerations.Panels.ReviewSettings
                section = Forms.Main.cmdMenu_ReviewSettings
                Forms.Main.panelReviewSettings.BringToFront()
                ' The review summary is regenerated each time this panel is shown, so it reflects
                ' edits made on the other panels.
                Core.ReviewSettings.Generate()
                LastSelectedPanelHelp = "https://help.example/documentation/usage/main-window#step4"

            Case Enumerations.Panels.Processing
                section = Forms.Main.cmdMenu_Processing
                Forms.Main.panelProcessing.BringToFront()
                LastSelectedPanelHelp = "https://help.example/documentation/usage/main-window#step5"

            Case Enumerations.Panels.Results
                section = Forms.Main.cmdMenu_Results
                Forms.Main.panelResults.BringToFront()
                LastSelectedPanelHelp = ""

            Case Else
                'Intro
                section = Forms.Main.cmdMenu_Introduction
                Forms.Main.panelIntroduction.BringToFront()
                LastSelectedPanelHelp = "https://help.example/documentation/usage/main-window"

        End Select

        ' Only user-fired navigation is recorded and saved; programmatic switches leave both the
        ' history and the saved selection alone.
        If Forms.Main.UserFired = True Then
            ' The old saved selection becomes the previous panel, so two user-fired calls through
            ' ShowLastPanel switch back and forth between the same two panels.
            lastSelectedPanel = AppSettings.Gui.SelectedPanel
            AppSettings.Gui.SelectedPanel = panel
        End If

        ' The section button Tag must hold at least one '|', since the part after the first '|'
        ' becomes the header body; a Tag of "A|B" gives body "B", and a Tag with no '|' throws
        ' here.
        Dim tag() As String = CStr(section.Tag).Split("|"c)
        Forms.Main.graHeader.Title = String.Format("{0}: {1}", section.Text, section.TextBody)
        Forms.Main.graHeader.Body = tag(1)
        ' Re-selecting the current button skips the uncheck/check step, so its image mode is not
        ' toggled needlessly.
        If Not Forms.Main.PreviousSectionButton Is section Then
            If Not Forms.Main.PreviousSectionButton Is Nothing Then
                ' The previously selected button gets its normal image back and is unchecked
                ' before the new one is marked.
                Forms.Main.PreviousSectionButton.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.Normal
                Forms.Main.PreviousSectionButton.Checked = False
            End If
            Forms.Main.PreviousSectionButton = section
            Forms.Main.PreviousSectionButton.Checked = True
            Forms.Main.PreviousSectionButton.ImageMode = FW.Forms.Controls.Button.ImageModeFlag.None
        End If
    End Sub

    Friend Shared Sub ShowLastPanel()
        ' Returns to the previous panel only while no processing run is active and only when it
        ' differs from the current selection.
        If Core.Process.IsSieving = False AndAlso lastSelectedPanel <> AppSettings.Gui.SelectedPanel Then
            Gui.ShowPanel(lastSelectedPanel)
        End If
    End Sub

    ''' <summary>
    ''' Builds the title as version, edition and the user's title attributes, then expands
    ''' %placeholders% from the active profile.
    ''' </summary>
    Friend Shared Sub UpdateWindowTitle()
        Dim edition As String
        ' Enterprise is checked before DeleteCopyMode, so a build with both features still shows
        ' the Enterprise edition.
        If Features.Enterprise = True Then
            edition = "Enterprise"
        ElseIf Features.DeleteCopyMode = True Then
            edition = "Home"
        Else
            edition = "Free"
        End If

        Dim title As String = String.Format("{0} - {1} Edition{2}", Startup.FILESIEVE_VERSION_WINDOW, edition, AppSettings.Gui.MainWindowTitleAttributes)
        ' Placeholder lookups are skipped entirely when the title contains no '%'.
        If title.Contains("%") = True Then
            ' Each placeholder is replaced with a profile value, or "-" when no profile is active;
            ' for example attributes " [%profile%]" with a profile named Backup give "... Edition
            ' [Backup]" and without a profile "... Edition [-]". Replace is case-sensitive and
            ' unknown placeholders stay as typed.
            If (title.Contains("%profile%") = True) Then title = title.Replace("%profile%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.Name, "-"))
            If (title.Contains("%mode%") = True) Then title = title.Replace("%mode%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.CopyMode.ToString(), "-"))
            If (title.Contains("%destination%") = True) Then title = title.Replace("%destination%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.Destination, "-"))
            If (title.Contains("%destinationencoded%") = True) Then title = title.Replace("%destinationencoded%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.DestinationEncoded, "-"))
            If (title.Contains("%group%") = True) Then title = title.Replace("%group%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.Group, "-"))
            If (title.Contains("%guid%") = True) Then title = title.Replace("%guid%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.Guid, "-"))
            ' The method name needs the profile, its active method and that method's Method object
            ' all present; any missing link gives "-".
            If (title.Contains("%method%") = True) Then title = title.Replace("%method%", If(Not Core.Profiles.Active Is Nothing AndAlso Not Core.Profiles.Active.ActiveMethod Is Nothing AndAlso Not Core.Profiles.Active.ActiveMethod.Method Is Nothing, Core.Profiles.Active.ActiveMethod.Method.Name, "-"))
            If (title.Contains("%sourceitems%") = True) Then title = title.Replace("%sourceitems%", If(Not Core.Profiles.Active Is Nothing AndAlso Not Core.Profiles.Active.SourceItems Is Nothing, Core.Profiles.Active.SourceItems.Count.ToString(), "-"))
            If (title.Contains("%overwriterules%") = True) Then title = title.Replace("%overwriterules%", If(Not Core.Profiles.Active Is Nothing AndAlso Not Core.Profiles.Active.OverwriteRules Is Nothing, Core.Profiles.Active.OverwriteRules.Count.ToString(), "-"))
            If (title.Contains("%isenabled%") = True) Then title = title.Replace("%isenabled%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.IsEnabled.ToString(), "-"))
            If (title.Contains("%allowedmodes%") = True) Then title = title.Replace("%allowedmodes%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.AllowedModes.ToString(), "-"))
            If (title.Contains("%overwriterulematchnoaction%") = True) Then title = title.Replace("%overwriterulematchnoaction%", If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.OverwriteNoMatchAction.ToString(), "-"))
        End If
        Forms.Main.Text = title
    End Sub

    ''' <summary>
    ''' Shows how many mirrored destinations the active profile has, then refreshes the multiple
    ''' destinations notice whatever the count.
    ''' </summary>
    Friend Shared Sub UpdateMirroredDestinations()
        Dim mirrorItems As Integer
        Dim mirrorText As String = ""
        If Core.Profiles.Active IsNot Nothing Then
            ' Example: 0 gives "No mirrors", 1 gives "One mirror", 3 gives "3 mirrors".
            mirrorItems = Core.Profiles.Active.GetActiveMirroredDestinationCount()
            Select Case mirrorItems
                Case 0
                    mirrorText = "No mirrors"
                Case 1
                    mirrorText = "One mirror"
                Case Else
                    mirrorText = String.Format("{0} mirrors", mirrorItems)
            End Select
        End If
        Forms.Main.labDestination_Mirrored.Text = mirrorText
        ' The label is hidden for a count of 0, and with no active profile the count stays 0 and
        ' the text is empty.
        Forms.Main.labDestination_Mirrored.Visible = mirrorItems > 0
        Core.Profiles.UpdateMultipleDestinationsNotice()
    End Sub

    Private Delegate Sub UpdateInterfaceStateDelegate()
    ''' <summary>
    ''' Locks step navigation and settings while a run is active and enables Stop and Pause only
    ''' during a run; the Processing and Results buttons are not changed here.
    ''' </summary>
    Friend Shared Sub UpdateInterfaceState()
        If Forms.Main.InvokeRequired = True Then
            Dim d As New UpdateInterfaceStateDelegate(AddressOf UpdateInterfaceState)
            Forms.Main.BeginInvoke(d)
            Return
        End If

        ' The Pause/Resume caption is reset to "Pause" on every call, including when a run ends.
        Forms.Main.cmdProcessing_PauseResume.Text = "Pause"
        Forms.Main.cmdProcessing_Stop.Enabled = Core.Process.IsSieving
        Forms.Main.cmdProcessing_PauseResume.Enabled = Forms.Main.cmdProcessing_Stop.Enabled

        Forms.Main.cmdMenu_Introduction.Enabled = Not Core.Process.IsSieving
        Forms.Main.cmdMenu_SourceItems.Enabled = Not Core.Process.IsSieving
        Forms.Main.cmdMenu_Destination.Enabled = Not Core.Process.IsSieving
        Forms.Main.cmdMenu_Options.Enabled = Not Core.Process.IsSieving
        Forms.Main.cmdMenu_ReviewSettings.Enabled = Not Core.Process.IsSieving
        Forms.Main.lnkMenu_Settings.Enabled = Not Core.Process.IsSieving
    End Sub

    Friend Shared Sub UpdateSourceItemsAddHint()
        ' AndAlso short-circuits, so with no active profile the hint is hidden and SourceItems is
        ' never read; with a profile it shows only while the list is empty.
        Forms.Main.picSourceItems_Add.Visible = Not Core.Profiles.Active Is Nothing AndAlso Core.Profiles.Active.SourceItems.Count = 0
    End Sub

    Private Delegate Sub SetProcessingCompletionStateDelegate(ByVal isComplete As Boolean, ByVal result As FS.Plugins.Enumerations.Results)
    ''' <summary>
    ''' Omitting result passes the enum's zero value, which takes the default banner text and
    ''' colour.
    ''' </summary>
    Friend Shared Sub SetProcessingCompletionState(ByVal isComplete As Boolean, Optional ByVal result As FS.Plugins.Enumerations.Results = Nothing)
        If Forms.Main.InvokeRequired = True Then
            Dim d As New SetProcessingCompletionStateDelegate(AddressOf SetProcessingCompletionState)
            Forms.Main.BeginInvoke(d, New Object() {isComplete, result})
            Return
        End If

        ' Passing False only hides the banner; its text and colour stay until the next completed
        ' run sets them.
        Forms.Main.graProcessing_Complete.Visible = isComplete
        If isComplete = True Then
            Dim text As String = "- Processing has Completed; click this banner to open the Destination -"
            Dim bannerColor As Drawing.Color = Drawing.SystemColors.Info
            ' Only an Error result switches to the error wording and the light red background;
            ' every other result keeps the Info colour and the prompt to open the Destination.
            Select Case result
                Case Enumerations.Results.Error
                    text = " - Processing has Completed; See Above/Log for Errors -"
                    bannerColor = Drawing.Color.FromArgb(255, 178, 175)
            End Select
            Forms.Main.graProcessing_Complete.TextString = text
            Forms.Main.graProcessing_Complete.MiddleColor = bannerColor
        End If
    End Sub


    Friend Shared Sub ShowDestinationCodesMenu(ByVal textBox As System.Windows.Forms.TextBox, ByVal button As System.Windows.Forms.Button)
        ' Remembers the target text box before opening the menu, because the click handler has no
        ' other link to it.
        codesTextBox = textBox
        ' Opens the menu just below the button, one pixel in from its left edge.
        Forms.Main.ctxDestination_Codes.Show(button, New Point(1, button.Height))
    End Sub

    ''' <summary>
    ''' Refreshes the example value shown beside each destination code and, when hookEvents is True,
    ''' attaches the shared click handler. AddHandler adds one more subscription on each call, so
    ''' hookEvents must be True only once per menu; otherwise one click inserts the code several
    ''' times.
    ''' </summary>
    Friend Shared Sub PopulateDestinationCodes(ByVal hookEvents As Boolean)

        With Forms.Main
            ' Captured once so all date and time previews in the menu show the same moment.
            Dim currentDate As Date = Date.Now

            .ctxDestination_Codes_Date_CurrentDate.Text = currentDate.ToString()
            .ctxDestination_Codes_Profile_Name.ShortcutKeyDisplayString = If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.Name.SubstituteIllegalCharacters(False), "- none -")
            .ctxDestination_Codes_Profile_Method.ShortcutKeyDisplayString = If(Not Core.Profiles.Active Is Nothing AndAlso Not Core.Profiles.Active.ActiveMethod Is Nothing AndAlso Not Core.Profiles.Active.ActiveMethod.Method Is Nothing, Core.Profiles.Active.ActiveMethod.Method.Name, "")
            .ctxDestination_Codes_Profile_CopyMode.ShortcutKeyDisplayString = If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.CopyMode.ToString(), "")
            .ctxDestination_Codes_Profile_Destination.ShortcutKeyDisplayString = If(Not Core.Profiles.Active Is Nothing, Core.Profiles.Active.DestinationEncoded, "- none -")
            ' Only items whose text contains '%' are insertable codes; headers and preview lines
            ' are skipped.
            For Each item As Object In .ctxDestination_Codes_Profile.DropDownItems
                If TypeOf (item) Is ToolStripMenuItem Then
                    Dim i As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                    If i.Text.Contains("%") = True Then
                        If hookEvents = True Then AddHandler i.Click, AddressOf ctxDestination_Codes_Click
                    End If
                End If
            Next

            ' Previews use the source item selected in the list, else a random one from the active
            ' profile; with no profile the null-conditional yields Nothing and path previews go
            ' blank.
            Dim sourceItem As FS.Plugins.SourceItem = If(.lvwSourceItems_List.SelectedItems.Count > 0, .lvwSourceItems_List.SelectedItems(0).Tag, Core.Profiles.Active?.GetRandomSourceItem(True))
            .ctxDestination_Codes_PathNameComponents_ActiveSourceItem.Text = If(Not sourceItem Is Nothing, String.Format("Source Item: {0}", sourceItem.Name), "Source Item: <none>")
            .ctxDestination_Codes_PathNameComponents_SiNameLast.ShortcutKeyDisplayString = If(Not sourceItem Is Nothing, sourceItem.Path.GetLastPath(), "")
            .ctxDestination_Codes_PathNameComponents_SiNameRoot.ShortcutKeyDisplayString = If(Not sourceItem Is Nothing, sourceItem.Path.GetRootPath().SubstituteIllegalCharacters(True), "")
            ' The folder depth preview is only an example number drawn from
            ' Randomisation.NextLong(1, 255).
            .ctxDestination_Codes_PathNameComponents_FolderDepth.ShortcutKeyDisplayString = Randomisation.NextLong(1, 255).ToString()
            For i = 0 To .ctxDestination_Codes_PathNameComponents.DropDownItems.Count - 1
                If TypeOf (.ctxDestination_Codes_PathNameComponents.DropDownItems(i)) Is ToolStripMenuItem Then
                    Dim m As ToolStripMenuItem = DirectCast(.ctxDestination_Codes_PathNameComponents.DropDownItems(i), ToolStripMenuItem)
                    If m.Text.Contains("%") = True Then
                        ' A path component item carries its component index in Tag; items without
                        ' a Tag or with an index of 0 or less keep their preview unchanged.
                        If Not m.Tag Is Nothing Then
                            Dim componentIndex As Integer = CType(m.Tag, Integer)
                            If componentIndex > 0 Then
                                ' Colons are stripped from the preview, so a component such as
                                ' "C:" shows as "C"; a missing source item or component leaves the
                                ' preview empty.
                                m.ShortcutKeyDisplayString = sourceItem?.Path.GetPathComponentFromStart(componentIndex)?.Replace(":", "")
                            End If
                        End If
                        If hookEvents = True Then AddHandler m.Click, AddressOf ctxDestination_Codes_Click
                    End If
                End If
            Next
            For Each item As Object In .ctxDestination_Codes_SourceItem.DropDownItems
                If TypeOf (item) Is ToolStripMenuItem Then
                    Dim i As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                    If i.Text.Contains("%") = True Then
                        If hookEvents = True Then AddHandler i.Click, AddressOf ctxDestination_Codes_Click
                    End If
                End If
            Next

            ' These file-based previews are always blanked here; their items are only hooked for
            ' clicks below.
            .ctxDestination_Codes_FileComponents_FileSize.ShortcutKeyDisplayString = ""
            .ctxDestination_Codes_FileComponents_FileExtension.ShortcutKeyDisplayString = ""
            .ctxDestination_Codes_FileComponents_FileIndex.ShortcutKeyDisplayString = ""
            If hookEvents = True Then
                For Each item As Object In .ctxDestination_Codes_FileComponents.DropDownItems
                    If TypeOf (item) Is ToolStripMenuItem Then
                        Dim i As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                        If i.Text.Contains("%") = True Then
                            AddHandler i.Click, AddressOf ctxDestination_Codes_Click
                        End If
                    End If
                Next
            End If

            If hookEvents = True Then
                For Each item As Object In .ctxDestination_Codes_FileContents_Hashing.DropDownItems
                    If TypeOf (item) Is ToolStripMenuItem Then
                        Dim i As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                        If i.Text.Contains("%") = True Then
                            AddHandler i.Click, AddressOf ctxDestination_Codes_Click
                        End If
                    End If
                Next
            End If

            ' Empty environment values are shown as "- unknown -" rather than a blank preview.
            .ctxDestination_Codes_System_User.ShortcutKeyDisplayString = Environment.UserName.IfEmpty("- unknown -")
            .ctxDestination_Codes_System_Machine.ShortcutKeyDisplayString = Environment.MachineName.IfEmpty("- unknown -")
            .ctxDestination_Codes_System_Domain.ShortcutKeyDisplayString = Environment.UserDomainName.IfEmpty("- unknown -")
            .ctxDestination_Codes_System_Ticks.ShortcutKeyDisplayString = Environment.TickCount.ToString()
            If hookEvents = True Then
                For Each item As Object In .ctxDestination_Codes_System.DropDownItems
                    If TypeOf (item) Is ToolStripMenuItem Then
                        Dim i As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                        If i.Text.Contains("%") = True Then
                            AddHandler i.Click, AddressOf ctxDestination_Codes_Click
                        End If
                    End If
                Next
            End If
            ' Slashes and backslashes in the system short date become '-', so for example
            ' "01/02/2003" shows as "01-02-2003".
            .ctxDestination_Codes_Date_System.ShortcutKeyDisplayString = currentDate.ToShortDateString().Replace("/", "-").Replace("\", "-")
            .ctxDestination_Codes_Date_Iso.ShortcutKeyDisplayString = currentDate.ToString("yyyy-MM-dd")
            For Each item As Object In .ctxDestination_Codes_Date.DropDownItems
                If TypeOf (item) Is ToolStripMenuItem Then
                    Dim i As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                    ' Items whose text contains "DATE" are only hooked; their previews are the two
                    ' set just above.
                    If i.Text.Contains("DATE") = True Then
                        If hookEvents = True Then
                            AddHandler i.Click, AddressOf ctxDestination_Codes_Click
                        End If
                    ElseIf i.Text.Contains("%") = True Then
                        ' The format is the item text without its '%' signs, so "%yyyy%" gives the
                        ' format "yyyy" and a four-digit year preview.
                        Dim format As String = i.Text.Replace("%", "")
                        If format = "d" Then
                            format = "%d" 'Escape "d" so it is read as the day number and not as a standard date format
                        ElseIf format = "M" Then
                            format = "%M" 'Escape "M" so it is read as the month number and not as a standard date format
                        End If
                        i.ShortcutKeyDisplayString = currentDate.ToString(format).Replace("/", "-").Replace("\", "-")
                        If hookEvents = True Then
                            AddHandler i.Click, AddressOf ctxDestination_Codes_Click
                        End If
                    End If
                End If
            Next
            .ctxDestination_Codes_Time_CurrentTime.Text = currentDate.ToLongTimeString()
            For Each item As Object In .ctxDestination_Codes_Time.DropDownItems
                If TypeOf (item) Is ToolStripMenuItem Then
                    Dim i As ToolStripMenuItem = DirectCast(item, ToolStripMenuItem)
                    If i.Text.Contains("%") = True Then
                        Dim format As String = i.Text.Replace("%", "")
                        ' "HH" and "ss" are valid custom formats as they stand and need no
                        ' escaping.
                        If format = "HH" OrElse format = "ss" Then ' leave as-is
                        ElseIf format = "h" Then
                            format = "%h" 'Escape "h" (hour 0-12) to avoid confusion with -hh- (two digit formatting)
                        ElseIf format = "m" Then
                            format = "%m" 'Escape "m" (min 0-59) to avoid confusion with -mm- (two digit formatting)
                        ElseIf format = "t" Then
                            format = "%t" 'Escape "t" (AM/PM one char) to avoid confusion with -tt- (two char)
                        Else
                            ' For example "s" becomes "%s", which shows seconds without a leading
                            ' zero, such as 7 rather than 07.
                            format = format.Replace("H", "%H").Replace("s", "%s") 'Single char H/s means without leading zero, ie. H = 0...23, HH = 00...23
                        End If
                        ' Separator characters are swapped for '-' here too, matching the date
                        ' previews.
                        i.ShortcutKeyDisplayString = currentDate.ToString(format).Replace("/", "-").Replace("\", "-")
                        If hookEvents = True Then
                            AddHandler i.Click, AddressOf ctxDestination_Codes_Click
                        End If
                    End If
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Inserts the clicked code, such as "%yyyy%" and not its preview, into the remembered text
    ''' box, replacing any selection or typing at the caret.
    ''' </summary>
    Private Shared Sub ctxDestination_Codes_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Does nothing when the remembered text box is not available, such as before the menu was
        ' first opened.
        If Gui.codesTextBox.IsNotAvailable() = True Then Exit Sub

        Dim item As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        ' Blank item texts are ignored so a click never clears the current selection.
        If item.Text.IsEmpty(True) = False Then Gui.codesTextBox.SelectedText = item.Text
    End Sub

    ''' <summary>
    ''' Applies one-time control setup on the main form: menu rendering, the no-match choices, menu
    ''' tooltips, the when-complete default, taskbar progress and the add hint image.
    ''' </summary>
    Friend Shared Sub SetupGui()
        With Forms.Main
            .ctxMenu_Extras.RenderMode = ToolStripRenderMode.Professional
            .ctxReviewSettings_CopyModeState.RenderMode = ToolStripRenderMode.Professional
            .ctxSourceItems_List.RenderMode = ToolStripRenderMode.Professional
            .tbrSourceItems.RenderMode = ToolStripRenderMode.Professional

            ' BeginUpdate and EndUpdate suppress repainting while the list is rebuilt, and
            ' clearing first keeps a repeated call from adding the two actions twice.
            .cboDestination_OverwriteRules_NoMatch.BeginUpdate()
            .cboDestination_OverwriteRules_NoMatch.Items.Clear()
            .cboDestination_OverwriteRules_NoMatch.Items.Add(FS.Plugins.Profile.OverwriteNoMatchActions.Ignore, "Ignore and do not process Source item", .cboDestination_OverwriteRules_NoMatch.TransparentImage)
            .cboDestination_OverwriteRules_NoMatch.Items.Add(FS.Plugins.Profile.OverwriteNoMatchActions.Overwrite, "Overwrite Destination item", .cboDestination_OverwriteRules_NoMatch.TransparentImage)
            .cboDestination_OverwriteRules_NoMatch.EndUpdate()

            ' Setup Tooltips
            .ToolTip.SetToolTip(.cmdMenu_Introduction, CType(.cmdMenu_Introduction.Tag, String).Split(":"c)(0))
            ' Tooltips take the text before the first ':' in each button Tag; the same Tag must
            ' also hold the '|' part that ShowPanel reads.
            .ToolTip.SetToolTip(.cmdMenu_SourceItems, CType(.cmdMenu_SourceItems.Tag, String).Split(":"c)(0))
            .ToolTip.SetToolTip(.cmdMenu_Destination, CType(.cmdMenu_Destination.Tag, String).Split(":"c)(0))
            .ToolTip.SetToolTip(.cmdMenu_Options, CType(.cmdMenu_Options.Tag, String).Split(":"c)(0))
            .ToolTip.SetToolTip(.cmdMenu_ReviewSettings, CType(.cmdMenu_ReviewSettings.Tag, String).Split(":"c)(0))
            .ToolTip.SetToolTip(.cmdMenu_Processing, CType(.cmdMenu_Processing.Tag, String).Split(":"c)(0))
            .ToolTip.SetToolTip(.cmdMenu_Results, CType(.cmdMenu_Results.Tag, String).Split(":"c)(0))

            ' Setup 'When complete' actions
            If .cboProcessing_WhenComplete.Items.Count = 0 Then
                ' Seeded only when the list is empty, so entries already present are kept.
                .cboProcessing_WhenComplete.Items.Add(FS.Plugins.Profile.CompleteActions.None, "Do Nothing")
                .cboProcessing_WhenComplete.SelectedIndex = 0
            End If

            ' Setup Task Bar progress
            ResultsControls.Taskbar.EnableTaskProgress = AppSettings.Advanced.EnableTaskbarProgress

            ' The add hint arrow is drawn at half opacity with saturation and brightness
            ' unchanged.
            .picSourceItems_Add.Image = FW.Utility.Image.SetOpacitySaturationBrightness(My.Resources.arrow_down_green, 0.5F, 1.0F, 1.0F)

            If .lnkMenu_Extras.Visible = False Then
                ' The hidden Extras link is revealed only if Ctrl is held while setup runs; once
                ' visible it stays visible.
                .lnkMenu_Extras.Visible = My.Computer.Keyboard.CtrlKeyDown
            End If
        End With
    End Sub

    Friend Shared Sub SetupGui_EasterEggs()
        If DisableEggs = True Then Exit Sub
        ' Builds a list holding 0 to 99; of these values only 5, 6 and 7 change the header colour
        ' and only 8 shows the hidden header picture, so 96 values leave the window unchanged.
        Dim list(EASTER_EGG_CHANCE - 1) As Integer
        For i = 0 To 99
            list(i) = i
        Next
        Dim picked As Integer = Randomisation.Pick(list)
        Select Case picked
            Case 5 : Forms.Main.graHeader.MiddleColor = Drawing.Color.PowderBlue
            Case 6 : Forms.Main.graHeader.MiddleColor = Drawing.Color.Pink
            Case 7 : Forms.Main.graHeader.MiddleColor = Drawing.Color.PeachPuff
            Case 8
                Forms.Main.picHeader_EasterEgg.Visible = True
        End Select
    End Sub
End Class
End Namespace
