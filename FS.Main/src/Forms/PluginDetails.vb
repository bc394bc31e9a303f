' Shows a details dialog for either a loaded plugin or a profile trigger, depending on which
' constructor built it. On load the form registers itself with the app's form tracker, then fills
' the shared name, summary, author, website, documentation and description controls from whichever
' source is set. Any empty field is shown as "-". The link handlers read those controls back and
' treat "-" as nothing to open, so they rely on the display methods having run first. Closing the
' form clears the shared reference held in FS.Main.Common.Forms.
Imports System.ComponentModel
Imports FS.Plugins
Imports FW.AppFramework.Plugins
Imports FW.Forms
Imports FW.Forms.Events
Imports FW.AppFramework
Imports FW.IO
Imports FW.ExtensionMethods

Namespace Forms
Friend Class PluginDetails
    ''' <summary>
    ''' Only one of these two fields is set, by the constructor used; the other stays Nothing, and
    ''' the handlers below branch on which one is present.
    ''' </summary>
    Private plugin As FW.AppFramework.Plugins.Plugin
    Private trigger As ProfileTriggerData

    ''' <summary>
    ''' Builds the dialog for a plugin, leaving trigger as Nothing.
    ''' </summary>
    Public Sub New(ByVal plugin As FW.AppFramework.Plugins.Plugin)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.plugin = plugin
    End Sub
    ''' <summary>
    ''' Builds the dialog for a trigger, leaving plugin as Nothing so that every handler takes its
    ''' trigger branch.
    ''' </summary>
    Public Sub New(ByVal trigger As ProfileTriggerData)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.trigger = trigger
    End Sub

#Region "Forms Event Handling"

    Private Sub PluginDetails_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Mark form as open
        Startup.App.Forms.Register(Me, AppForms.RegisterFormOptions.Auto)

        ' Both checks run, but only one field can be set, so only one display method fills the
        ' controls.
        If Not plugin Is Nothing Then DisplayDetails_Plugin()
        If Not trigger Is Nothing Then DisplayDetails_Trigger()
    End Sub
    ''' <summary>
    ''' The help page opens from the title-bar button only when a plugin is shown; for a trigger the
    ''' click does nothing.
    ''' </summary>
    Private Sub PluginDetails_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked
        If Not plugin Is Nothing Then FS.Main.Common.Help.Show("https://product.example/documentation/usage/plugin-details")
    End Sub
    Private Sub PluginDetails_KeyUp(sender As Object, e As KeyEventArgs) Handles Me.KeyUp
        Select Case e.KeyCode
            Case Keys.Help, Keys.F1
                FS.Main.Common.Help.Show("https://product.example/documentation/usage/plugin-details")

            Case Keys.F2
                tabMain.SelectedTab = tabMain_Details

            Case Keys.F9
                ' Reuses the link handler directly, passing Nothing as the event args, which that
                ' handler never reads.
                lnkSendFeedback_LinkClicked(lnkSendFeedback, Nothing)

            Case Keys.F12
                Me.Close()
        End Select
    End Sub
    ''' <summary>
    ''' Clears the reference held in FS.Main.Common.Forms when this dialog closes.
    ''' </summary>
    Private Sub PluginDetails_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Mark form as gone
        FS.Main.Common.Forms.PluginDetails = Nothing
    End Sub

#End Region
#Region "Controls Event Handling"

    Private Sub lnkDetails_Author_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkDetails_Author.LinkClicked
        ' The Tag holds the email address, not the author name shown as text; "-" is the
        ' placeholder the display methods store when no address was given.
        If lnkDetails_Author.Tag Is Nothing OrElse DirectCast(lnkDetails_Author.Tag, String) = "-" Then Exit Sub
        If Not plugin Is Nothing Then
            ' Builds a mailto link whose subject names the item and its version; for example, name
            ' X at version 1.2 gives a subject ending in "X v1.2".
            FW.Shell.Launch(String.Format("mailto:{0}?subject=FileSieve 4 Plugin: {1} v{2}", DirectCast(lnkDetails_Author.Tag, String), plugin.Name, plugin.Version))
        ElseIf Not trigger Is Nothing Then
            FW.Shell.Launch(String.Format("mailto:{0}?subject=FileSieve 4 Trigger: {1} v{2}", DirectCast(lnkDetails_Author.Tag, String), trigger.Trigger.Information.Name, trigger.Trigger.Information.Version))
        End If
    End Sub
    Private Sub lnkDetails_Website_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDetails_Website.LinkClicked
        ' The label text doubles as the URL, so the "-" placeholder set by the display methods
        ' means there is nothing to open.
        If lnkDetails_Website.Text = "-" Then Exit Sub
        FW.Shell.LaunchBrowser(lnkDetails_Website.Text)
    End Sub
    Private Sub lnkDetails_Documentation_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkDetails_Documentation.LinkClicked
        If lnkDetails_Documentation.Text = "-" Then Exit Sub
        FW.Shell.LaunchBrowser(lnkDetails_Documentation.Text)
    End Sub

    Private Sub lnkSendFeedback_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSendFeedback.LinkClicked
        If Not plugin Is Nothing Then
            ' The feedback category is "Type\Name" for a plugin and "Trigger\Name" otherwise; this
            ' dialog closes only when the feedback form returns OK.
            If FS.Main.Common.Account.Service.Feedback.ShowForm(FS.Main.Common.Account.Service, String.Format("{0}\{1}", plugin.IPluginFS().Information.Type, plugin.Name), Me) = Windows.Forms.DialogResult.OK Then Close()
        Else
            If FS.Main.Common.Account.Service.Feedback.ShowForm(FS.Main.Common.Account.Service, String.Format("Trigger\{0}", trigger.Trigger.Information.Name), Me) = Windows.Forms.DialogResult.OK Then Close()
        End If
    End Sub

#End Region

    Private Sub DisplayDetails_Plugin()
        If plugin Is Nothing Then Exit Sub
        ' Appends the plugin file's size to its name; FileSize returns a tuple, and its second
        ' item is what gets formatted.
        labDetails_Name.Text = String.Format("{0} ({1})", plugin.IPluginFS().Information.Name, FW.IO.File.FormattedFilesize(FW.IO.File.FileSize(plugin.Path).Item2))
        labDetails_Summary.Text = If(plugin.Information.Summary.IsNotEmpty(), plugin.Information.Summary, "-")
        lnkDetails_Author.Text = If(plugin.Information.Author.IsNotEmpty(), plugin.Information.Author, "-")
        lnkDetails_Author.Tag = If(plugin.IPluginFS().Information.AuthorEmail.IsNotEmpty(), plugin.IPluginFS().Information.AuthorEmail, "-")
        lnkDetails_Website.Text = If(plugin.Information.Website.IsNotEmpty(), plugin.Information.Website, "-")
        lnkDetails_Documentation.Text = If(plugin.IPluginFS().Information.Documentation.IsNotEmpty(), plugin.IPluginFS().Information.Documentation, "-")
        ' Plugin descriptions use "|" as a line-break marker, which is turned into real newlines
        ' here. An empty description falls back to the summary as is, without the "-" placeholder.
        txtDescription.Text = If(plugin.Information.Description.IsNotEmpty(), plugin.Information.Description.Replace("|", vbNewLine), plugin.Information.Summary)
        ' The tooltip is added only when a real address exists, matching the check in the author
        ' link handler.
        If DirectCast(lnkDetails_Author.Tag, String).IsNotEmpty() AndAlso DirectCast(lnkDetails_Author.Tag, String) <> "-" Then ToolTip.SetToolTip(lnkDetails_Author, "Click to send the author an email...")
    End Sub
    Private Sub DisplayDetails_Trigger()
        If trigger Is Nothing Then Exit Sub
        labDetails_Name.Text = trigger.Trigger.Information.Name
        labDetails_Summary.Text = If(trigger.Trigger.Information.Summary.IsNotEmpty(), trigger.Trigger.Information.Summary, "-")
        lnkDetails_Author.Text = If(trigger.Trigger.Information.Author.IsNotEmpty(), trigger.Trigger.Information.Author, "-")
        lnkDetails_Author.Tag = If(trigger.Trigger.Information.AuthorEmail.IsNotEmpty(), trigger.Trigger.Information.AuthorEmail, "-")
        lnkDetails_Website.Text = If(trigger.Trigger.Information.Website.IsNotEmpty(), trigger.Trigger.Information.Website, "-")
        lnkDetails_Documentation.Text = If(trigger.Trigger.Information.Documentation.IsNotEmpty(), trigger.Trigger.Information.Documentation, "-")
        ' Unlike the plugin version, a trigger description is used without replacing "|" markers.
        txtDescription.Text = If(trigger.Trigger.Information.Description.IsNotEmpty(), trigger.Trigger.Information.Description, trigger.Trigger.Information.Summary)
        If DirectCast(lnkDetails_Author.Tag, String).IsNotEmpty() AndAlso DirectCast(lnkDetails_Author.Tag, String) <> "-" Then ToolTip.SetToolTip(lnkDetails_Author, "Click to send the author an email...")
    End Sub

End Class
End Namespace
