' Shows an About dialog built from the host app's About settings when it loads: header, version,
' release date, message, disclaimer, logos, scrolling text and up to five links. Activating and
' deactivating the dialog switches the header and footer between the theme accent and its disabled
' colour. Clicking a link starts the URL kept in that label's Tag. If that fails, the URL is
' copied to the clipboard and a message is shown.
Imports System.Windows.Forms
Imports VellaZa.Suite.Controls
Imports VellaZa.Suite.Core.AppFramework.Settings
Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports VellaZa.Suite.Metro

Namespace AppFramework.Forms

    Public Class About
        ''' <summary>
        ''' The host app supplies the settings, the main form and the message box used by this
        ''' dialog.
        ''' </summary>
        Private hostApp As App

        Sub New(app As App)
            InitializeComponent()
            Me.hostApp = app
        End Sub
        Private Sub About_Load(sender As Object, e As EventArgs) Handles Me.Load
            ' Copies the main form's TopMost setting, so a topmost main window does not cover the
            ' dialog. The value is False when there is no app or no main form.
            TopMost = hostApp IsNot Nothing AndAlso hostApp.MainForm IsNot Nothing AndAlso hostApp.MainForm.TopMost
            graFooter.SetupDefaultButtons()
            graHeader.Title = hostApp.Settings.About.Title
            graHeader.Body = hostApp.Settings.About.TitleBody

            labVersion.Text = hostApp.Settings.About.Version
            ' The release-date row is shown only for years after 2000. For example, a date in year
            ' 1 hides both labels, though the text is still set.
            labHReleaseDate.Visible = hostApp.Settings.About.ReleaseDate.Year > 2000
            labReleaseDate.Visible = labHReleaseDate.Visible
            labReleaseDate.Text = hostApp.Settings.About.ReleaseDate.ToReadableDate()
            labMessage.Text = hostApp.Settings.About.Message
            labDisclaimer.Visible = hostApp.Settings.About.Disclaimer.IsNotEmpty()
            ' Two single quotes in the settings text become a double-quote character.
            labDisclaimer.Text = hostApp.Settings.About.Disclaimer.Replace("''", Chr(34))

            graHeader.Image = hostApp.Settings.About.Logo48
            graBackground.Image = hostApp.Settings.About.Logo256
            If hostApp.Settings.About.ScrollText.IsNotEmpty() Then
                ' In the scroll text, "|" becomes a CR LF line break, a literal "\t" becomes eight
                ' spaces, and two single quotes become a double quote.
                labScroller.Text = hostApp.Settings.About.ScrollText.Replace("|", Chr(13) + Chr(10)).Replace("\t", "        ").Replace("''", Chr(34))
                labScroller.StartScrolling()
            End If
            PopulateLinks()
        End Sub
        Private Sub About_Activated(sender As Object, e As EventArgs) Handles Me.Activated
            SetAccents(True)
        End Sub
        Private Sub About_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
            SetAccents(False)
        End Sub
        Private Sub About_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
            ' A close request while the scroller has focus and shows its text box only hides the
            ' box and cancels the close. The next close request goes through.
            If ActiveControl IsNot Nothing AndAlso ActiveControl Is labScroller AndAlso labScroller.TextBoxVisible Then
                labScroller.TextBoxVisible = False
                e.Cancel = True
            End If
        End Sub
        ''' <summary>
        ''' The footer's first button closes the dialog.
        ''' </summary>
        Private Sub graFooter_Button2Clicked(sender As Object, e As EventArgs) Handles graFooter.Button1Clicked
            Close()
        End Sub
        Private Sub lnkLinks_Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLinks_Link1.LinkClicked, lnkLinks_Link2.LinkClicked, lnkLinks_Link3.LinkClicked, lnkLinks_Link4.LinkClicked, lnkLinks_Link5.LinkClicked
            Dim linkLabel As LinkLabel = sender
            ' SetLink stores the URL in Tag, so an empty Tag means there is nothing to open.
            If CStr(linkLabel.Tag).IsEmpty() Then Return
            Try
                Process.Start(CStr(linkLabel.Tag))
            Catch ex As Exception
                ' If the browser cannot be launched, the URL goes to the clipboard so the user can
                ' paste it by hand.
                Clipboard.SetText(CStr(linkLabel.Tag), TextDataFormat.Text)
                hostApp.Message("There was an error while attempting to launch the system's default web-browser to display the selected link." +
                            Chr(124) + Chr(124) +
                            "The link has been copied to the clipboard so it can be manually pasted into a browser.", "Browser Error", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, "\t\")
            End Try
        End Sub

        Private Sub PopulateLinks()
            Dim visible As Boolean
            ' Each label gets the matching list entry, or Nothing when the list is shorter. With
            ' two links, labels three to five get Nothing and are hidden. The links heading
            ' appears only if some label is visible.
            If SetLink(lnkLinks_Link1, If(hostApp.Settings.About.Links.Count >= 1, hostApp.Settings.About.Links(0), Nothing)) Then visible = True
            If SetLink(lnkLinks_Link2, If(hostApp.Settings.About.Links.Count >= 2, hostApp.Settings.About.Links(1), Nothing)) Then visible = True
            If SetLink(lnkLinks_Link3, If(hostApp.Settings.About.Links.Count >= 3, hostApp.Settings.About.Links(2), Nothing)) Then visible = True
            If SetLink(lnkLinks_Link4, If(hostApp.Settings.About.Links.Count >= 4, hostApp.Settings.About.Links(3), Nothing)) Then visible = True
            If SetLink(lnkLinks_Link5, If(hostApp.Settings.About.Links.Count >= 5, hostApp.Settings.About.Links(4), Nothing)) Then visible = True
            labLinks.Visible = visible
        End Sub
        Private Function SetLink(linkLabel As LinkLabel, link As AboutSettings.AboutLink) As Boolean
            linkLabel.Text = If(link IsNot Nothing, link.Text, "")
            linkLabel.Tag = If(link IsNot Nothing, link.Url, "")
            If link IsNot Nothing AndAlso link.ToolTip.IsNotEmpty() Then ToolTip.SetToolTip(linkLabel, link.ToolTip)
            ' A label is shown only when its link has both text and a URL. The result decides
            ' whether the links heading is visible.
            linkLabel.Visible = link IsNot Nothing AndAlso link.Text.IsNotEmpty() AndAlso link.Url.IsNotEmpty()
            Return linkLabel.Visible
        End Function
        Private Sub SetAccents(active As Boolean)
            graHeader.StartColor = If(active, MetroBackend.ActiveTheme.Colors.Accent, MetroBackend.ActiveTheme.Colors.AccentDisabled)
            ' The footer takes the header's start colour, so the two always share the same accent.
            graFooter.BackColor = graHeader.StartColor
        End Sub
    End Class
End Namespace
