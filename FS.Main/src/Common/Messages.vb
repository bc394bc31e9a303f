Imports FW.ExtensionMethods

Namespace Common


    ''' <summary>
    ''' All user-facing dialogs go through Msg, so captions, buttons and icons are set per call
    ''' here.
    ''' </summary>
    <Xml.Serialization.XmlType("FS.Main.Common.Messages")> _
    Friend Class Messages


        ''' <summary>
        ''' The || pair puts a blank line between the limit and the question, where the other three
        ''' edition prompts use a single |.
        ''' </summary>
        Friend Shared Sub Demo_SourceItemLimitReached()
            ' {0:N0} adds group separators and no decimals, so 1000 shows as "1,000" under English
            ' cultures. The purchase page opens only on Yes.
            Select Case Msg(String.Format("The Free edition of FileSieve only allows {0:N0} Source Items.||Would you like information on upgrading?", Common.Features.MaximumSourceItems), "Free Edition", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
                ' The purchase location is looked up by the key Application-Purchase and opened in
                ' the browser. No, or closing the box, does nothing.
                Case DialogResult.Yes : Startup.App.Locations.Web.Custom("Application-Purchase").LaunchInBrowser()
            End Select
        End Sub

        ''' <summary>
        ''' Shows MaximumItems instead of MaximumSourceItems. Being a Sub, it gives the caller no
        ''' way to tell which answer was chosen.
        ''' </summary>
        Friend Shared Sub Demo_ItemLimitReached()
            Select Case Msg(String.Format("The Free edition only supports processing {0:N0} items.|Would you like information on upgrading?", Common.Features.MaximumItems), "Free Edition", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
                Case DialogResult.Yes : Startup.App.Locations.Web.Custom("Application-Purchase").LaunchInBrowser()
            End Select
        End Sub

        ''' <summary>
        ''' A fixed text with no limit to format. Yes opens the same purchase location.
        ''' </summary>
        Friend Shared Sub Demo_NoExternalAutomation()
            Select Case Msg("The Free Edition doesn't support automation via an external file.|Would you like information on upgrading?", "Free Edition", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
                Case DialogResult.Yes : Startup.App.Locations.Web.Custom("Application-Purchase").LaunchInBrowser()
            End Select
        End Sub

        ''' <summary>
        ''' The generic form of these prompts, for a feature the edition does not support.
        ''' </summary>
        Friend Shared Sub Demo_Unavailable()
            Select Case Msg("The Free edition does not support this feature.|Would you like information on upgrading?", "Free Edition", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
                Case DialogResult.Yes : Startup.App.Locations.Web.Custom("Application-Purchase").LaunchInBrowser()
            End Select
        End Sub


        ''' <summary>
        ''' The box sets the installed license plug-in version against the required minimum. On Yes
        ''' it only opens the account page; any exit is left to code acting on the False return.
        ''' </summary>
        Friend Shared Function Registered_PluginVersionNotMet() As Boolean
            ' Returns False when the user picks Yes, after the account page has opened. Any other
            ' answer, including closing the box, returns True.
            Select Case Msg(String.Format("Your license needs to be updated as FileSieve has new features that the license may not be providing.||    Installed Version: {0}|    Required Version: {1}||You'll need to exit FileSieve by selecting Yes below, download and install the license installer from your account, and start FileSieve again.||Exit FileSieve and go to your account now?", FS.Plugins.Handler.RegisteredPlugin.Version, Common.Features.REGISTERED_PLUGIN_MINIMUM_VERSION), "License Outdated", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
                ' Call is needed because a statement cannot begin with a string literal. The
                ' extension method then opens the address in the browser.
                Case DialogResult.Yes : Call "https://account.vendor.example/".LaunchInBrowser() : Return False
                Case Else : Return True
            End Select
        End Function
        ''' <summary>
        ''' This is now handled via the VellaZa Framework.
        ''' </summary>
        <Obsolete("This is now handled via the VellaZa Framework.", True)> _
        Friend Shared Function Registered_PluginOutdated() As Boolean
            ' Obsolete with its error flag set, so any call to this function fails to compile.
            Select Case Msg("There was a problem loading the license plugin.||This typically happens if there was a large change to FileSieve and the corresponding plugin system; the installed license plugin requires updating to the new system, which can be done via your FileSieve account.||Go to your FileSieve account now?", "License Plugin Error", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
                ' Same Call pattern as above: Yes opens the account page and returns False.
                Case DialogResult.Yes : Call "https://account.vendor.example/".LaunchInBrowser() : Return False
                Case Else : Return True
            End Select
        End Function


        ''' <summary>
        ''' For an attempted add, the text states that the item was not added.
        ''' Source_CannotBeRootOfDrive gives the same warning without that sentence.
        ''' </summary>
        Friend Shared Sub Source_CannotAddRootOfDrive()
            Msg("A drive cannot be a source item as processing it could be very dangerous. Sorry, but it hasn't been added.||This can be overridden within Settings - Advanced, but it is not recommended unless you know what you are doing.", "Dangerous Source Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\")
        End Sub

        Friend Shared Sub Source_CannotBeRootOfDrive()
            Msg("A drive cannot be a source item as processing it could be very dangerous.||This can be overridden within Settings - Advanced, but it is not recommended unless you know what you are doing.", "Dangerous Source Item", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\")
        End Sub

        ''' <summary>
        ''' item.Name is read while building the text, so item must not be Nothing.
        ''' </summary>
        Friend Shared Function Source_NoRegexPatterns(item As FS.Plugins.SourceItem) As Boolean
            ' Returns True only for Yes; No or closing the box means the match-all rule is
            ' declined.
            Select Case Msg(String.Format("The {0} source item doesn't have any rules that determine how files should be matched or ignored.||Would you like to use a rule that matches all files?", item.Name), "No Rules within Source Item", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
                Case DialogResult.Yes : Return True
                Case Else : Return False
            End Select
        End Function

        ''' <summary>
        ''' OK-only error boxes such as this one and Destination_MirrorAlreadyExists return nothing,
        ''' so they cannot change what the caller does next.
        ''' </summary>
        Friend Shared Sub Destination_MirrorIsAlreadyMainDestination()
            Msg("The directory is already the main destination for the profile.", "Destination Already Used", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
        End Sub

        ''' <summary>
        ''' Returns the raw DialogResult, so the caller decides what each button means.
        ''' </summary>
        Friend Shared Function Destination_MainDestinationIsAlreadyMirror() As DialogResult
            Return Msg("The selected destination is already a mirrored destination.||Would you like to remove it from the mirrored list and use it as the main destination?", "Destination Already a Mirror", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\")
        End Function

        Friend Shared Sub Destination_MirrorAlreadyExists()
            Msg("The directory is already being used as a mirror.", "Destination Already Exists", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
        End Sub

        Friend Shared Sub Options_DestinationDoesNotExist()
            Msg("The Destination directory does not exist.", "Destination Not Found", MessageBoxButtons.OK, MessageBoxIcon.Warning, "\t\")
        End Sub

        ''' <summary>
        ''' The two vbNewLine values together leave one blank line, the same layout that || gives
        ''' elsewhere.
        ''' </summary>
        Friend Shared Sub OverwriteRules_NoComparisonMetadataFieldsSelected()
            ' Line breaks here come from vbNewLine rather than the | marker.
            Msg(String.Format("At least one option needs to be checked if using the Compare File Metadata option.{0}{1}The default option is usually 'File Name'.", vbNewLine, vbNewLine), "No Metadata Options Selected", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        End Sub

        ''' <summary>
        ''' The caller gets the raw answer; only Yes should be read as confirming exit.
        ''' </summary>
        Friend Shared Function Processing_IsPaused_FormClosing() As Windows.Forms.DialogResult
            ' Differs from Processing_FormClosing only in its first sentence and caption, both of
            ' which say that processing is paused.
            Return Msg("FileSieve is currently processing, but is paused.||If you still exit, an error might error which you can (typically!) safely ignore.||Still force exit FileSieve?", "FileSieve is paused", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\")
        End Function

        Friend Shared Function Processing_FormClosing() As Windows.Forms.DialogResult
            Return Msg("FileSieve is currently processing.||If you still exit, an error might error which you can (typically!) safely ignore.||Still force exit FileSieve?", "FileSieve is still processing", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\")
        End Function


        ''' <summary>
        ''' Shown when no profile in the jobs list qualifies. The text names the three conditions it
        ''' needs: enabled, valid and not in Simulation mode.
        ''' </summary>
        Friend Shared Sub Batch_NoValidProfiles()
            Msg("There are no valid profiles within the jobs list.||Profiles need to be enabled, valid, and not set to Simulation mode.", "Jobs", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\")
        End Sub


        ''' <summary>
        ''' The memory figure is fixed text and is not read from the system.
        ''' </summary>
        Friend Shared Sub Application_OutOfMemory()
            Msg("FileSieve has reached the 3GB memory limit for a 32-BIT application.||Try reducing the number of files being processed (process them in multiple steps); this will reduce the amount of memory required.", "Memory Limit Reached", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
        End Sub


        ''' <summary>
        ''' The folder path is inserted after a blank line with four spaces of indent, so it stands
        ''' on its own line for copying.
        ''' </summary>
        Friend Shared Sub Settings_OpenAppDataFolder()
            Msg(String.Format("There was a problem opening the application settings folder. You can do this manually be entering the following into a Windows Explorer window and pressing Enter.||    {0}", Startup.App.Locations.Path.ApplicationData), "App Data", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\")
        End Sub


        ''' <summary>
        ''' OK only, with the Information icon. Like Feedback_InvalidEmailAddress, it just informs
        ''' and returns nothing.
        ''' </summary>
        Friend Shared Sub Feedback_EnterTextIntoTextBox()
            Msg("Please enter your feedback into the textbox.", "No Feedback Given", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        End Sub

        Friend Shared Sub Feedback_InvalidEmailAddress()
            Msg("The entered email address does not appear to be valid. Remember that you can leave it empty if you do not require a response.", "Invalid Email Address", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\")
        End Sub


        ''' <summary>
        ''' Unlike the functions returning a DialogResult, this one interprets the answer itself by
        ''' comparing it with Yes.
        ''' </summary>
        Friend Shared Function ProfileManager_StartProfileCleaning() As Boolean
            ' True only when Yes is chosen.
            Return Msg("Cleaning a Profile will remove any Method and Modifier settings that aren't currently active.||This can remove unused data from the Profile, especially if the Classification Method has been used with its All preset as that can add 50KB of data.||Methods and Modifiers that aren't active will have their settings reset back to the defaults.||Continue with cleaning?", "Clean", MessageBoxButtons.YesNo, MessageBoxIcon.Question, "\t\") = Windows.Forms.DialogResult.Yes
        End Function


        ''' <summary>
        ''' Every text is handed on with "|" as the marker. Message texts here use | and || in that
        ''' role, so a literal pipe in the text would be treated the same way.
        ''' </summary>
        Friend Shared Function Msg(ByVal text As String, ByVal caption As String, Optional ByVal buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional ByVal icon As MessageBoxIcon = MessageBoxIcon.Information, Optional ByVal tabEncodeString As String = "\t\") As DialogResult
            ' Every caller passes "\t\" explicitly, which equals the default. The other arguments
            ' go to Startup.App.Message unchanged, with "|" added as the line marker, and its
            ' DialogResult is returned as is.
            Return Startup.App.Message(text, caption, buttons, icon, tabEncodeString, "|")
        End Function


    End Class


End Namespace
