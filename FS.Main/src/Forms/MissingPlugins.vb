Imports FW.IO
Imports FW.IO.FileSystem
Imports FW.ExtensionMethods.StringExtensions
Imports Help = FS.Main.Common.Help

Namespace Forms
''' <summary>
''' Dialog that reports the plugin folder path, whether it exists and how many plugin DLLs it holds;
''' the controls are built in the designer half of this partial class.
''' </summary>
Class MissingPlugins

#Region " Code "
    ''' <summary>
    ''' Standard class entry point code.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region " Window Events "
    ''' <summary>
    ''' Handles the Load event of the current form.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub MissingPlugins_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Fix the bottom buttons to default layout.
        graFooter.SetupDefaultButtons()

        ' Set the plugins path link label.
        lnkAppDataPluginsLocation.Text = App.Locations.Path.Plugins

        ' Get the status.
        Dim AppDataPluginsExists = App.Locations.Path.Custom("AppData-Plugins").DirectoryExistsOnDisk().Item1
        ' The existence check reads the "AppData-Plugins" custom path, while the link text and the
        ' DLL search use Path.Plugins, so this label reflects that custom location only.
        labDoesAppDataPluginsLocationExist.Text = If(AppDataPluginsExists = True, "The above location DOES seem to exist!", "The above location does NOT seem to exist!")
        ' Green and red follow the same Boolean as the text above, so colour and wording always
        ' agree.
        labDoesAppDataPluginsLocationExist.ForeColor = If(AppDataPluginsExists = True, Color.DarkGreen, Color.Red)

        ' Get the status.
        Dim Items = FW.IO.Directory.GetFiles(App.Locations.Path.Plugins, New FW.IO.Directory.SearchOptions("^(Pack|Plugin|Method|Modifier)\..+\.dll$", IO.SearchOption.AllDirectories))
        ' The search walks all subfolders and counts only DLLs whose names start with Pack.,
        ' Plugin., Method. or Modifier.; "Plugin.Foo.dll" counts, a bare "Foo.dll" does not.
        If Items.Items.Count > 0 Then

            ' Change the color and text.
            labDoesAppDataPluginsLocationHasPlugins.ForeColor = Color.DarkGreen
            ' The count fills {0}, so three matching files read "There appears to be 3 plugin DLLs
            ' found."
            labDoesAppDataPluginsLocationHasPlugins.Text = String.Format("There appears to be {0} plugin DLLs found. Maybe they need to be updated? Try renaming the above FileSieve4 directory and re-install the application.", Items.Items.Count)

        Else

            ' Change the color and text.
            labDoesAppDataPluginsLocationHasPlugins.ForeColor = Color.Red
            ' Both placeholders receive vbNewLine, leaving a blank line between the two sentences.
            labDoesAppDataPluginsLocationHasPlugins.Text = String.Format("No plugin DLLs were found within the above Plugins directory.{0}{1}If they weren't manually removed, then the FileSieve installer may have had a problem installing them; try re-installing the application using administrator mode (right-click on the installer and select Run As Admin).", vbNewLine, vbNewLine)

        End If

    End Sub

    ''' <summary>
    ''' Handles the FormClosing event of the current form.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.Windows.Forms.FormClosingEventArgs"/> instance containing the event data.</param>
    Private Sub MissingPlugins_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub
#End Region

#Region " Footer buttons "
    ''' <summary>
    ''' Handles the Button1Clicked event of the GradientPanel objects.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.EventArgs"/> instance containing the event data.</param>
    Private Sub graFooter_Button1Clicked(sender As Object, e As EventArgs) Handles graFooter.Button1Clicked
        ' Close raises FormClosing, whose handler does nothing, so the dialog simply returns to
        ' its caller.
        Me.Close()
    End Sub
#End Region

#Region " Link Labels "
    ''' <summary>
    ''' Handles the LinkClicked event of the LinkLabel objects.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.Windows.Forms.LinkLabelLinkClickedEventArgs"/> instance containing the event data.</param>
    Private Sub lnkAppDataLocation_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAppDataPluginsLocation.LinkClicked
        ' Try to open the location.
        Dim Result = FW.IO.Directory.Explore(lnkAppDataPluginsLocation.Text, False)
        ' Item1 of the Explore result is False when Windows could not open the folder; the message
        ' then gives a path for the user to type by hand.
        If Result.Item1 = False Then
            App.Message(String.Format("There was an error trying to open the location using Windows. Please enter the following location into a Windows Explorer window:{0}{1}    %APPDATA%\FileSieve4\Plugins", vbNewLine, vbNewLine), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
        End If
    End Sub

    ''' <summary>
    ''' Handles the LinkClicked event of the LinkLabel objects.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.Windows.Forms.LinkLabelLinkClickedEventArgs"/> instance containing the event data.</param>
    Private Sub lnkAppDataPluginsLocation_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        ' Try to open the location.
        Dim Result = FW.IO.Directory.Explore(lnkAppDataPluginsLocation.Text, False)
        If Result.Item1 = False Then
            App.Message(String.Format("There was an error trying to open the location using Windows. Please enter the following location into a Windows Explorer window:{0}{1}    %APPDATA%\FileSieve4\Plugins", vbNewLine, vbNewLine), Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
        End If
    End Sub

    ''' <summary>
    ''' Handles the LinkClicked event of the LinkLabel objects.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.Windows.Forms.LinkLabelLinkClickedEventArgs"/> instance containing the event data.</param>
    Private Sub lnkPortableModeDocumentation_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkPortableModeDocumentation.LinkClicked
        Help.Show("https://product.example/documentation/usage/commandline#appcore_portable")
    End Sub

    ''' <summary>
    ''' Handles the LinkClicked event of the LinkLabel objects.
    ''' </summary>
    ''' <param name="sender">The source of the event.</param>
    ''' <param name="e">The <see cref="System.Windows.Forms.LinkLabelLinkClickedEventArgs"/> instance containing the event data.</param>
    Private Sub lnkContactAuthor_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkContactAuthor.LinkClicked
        Help.Show("https://product.example/documentation/contact")
    End Sub
#End Region


End Class
End Namespace
