' A license-error dialog that personalises its text with the host application's name and lets the
' user either dismiss it or continue in free mode. Load adds a spacer and a free-mode button to
' the window buttons, tints the steps panel from the theme accent and fills in the "{app}"
' placeholders. Return runs the same Clicked handler as the mouse and ends the dialog with OK,
' while Escape gives Cancel. Two links open the account and forum pages in the browser.
Imports FW.ExtensionMethods

Namespace AppFramework.Forms
Partial Friend Class LicenseLoadError

    ''' <summary>
    ''' Source of the application name used in the title and the label text, so it must be set
    ''' before Load runs.
    ''' </summary>
    Private hostApp As App

    Private WithEvents runAnywayWindowButton As FW.Forms.Controls.Metro.WindowButtons.TextButton

    Public Sub New(ByVal hostApp As App)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.hostApp = hostApp

    End Sub

    Private Sub LicenseLoadError_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Created here rather than in the constructor, so the KeyUp handler depends on Load having
        ' run first.
        runAnywayWindowButton = _
            New FW.Forms.Controls.Metro.WindowButtons.TextButton( _
                "Click Here to run in Free mode", _
                "Ignore this error and run in free mode for now (you may lose settings - ideally, click close to the right, install updated license, and run again); this error will appear again on next start [Key: Return]" _
            )

        WindowButtonsCollection.Buttons.Add(New FW.Forms.Controls.Metro.WindowButtons.SpacerButton())
        WindowButtonsCollection.Buttons.Add(runAnywayWindowButton)

        Me.Text = hostApp.Settings.Application.Name.ToLower() & ": license issue"

        ' Same accent colour at two alpha levels: 32 gives a faint fill and 82 a more visible
        ' border.
        panelInformation2_Steps.BackColor = System.Drawing.Color.FromArgb(32, MetroBackend.ActiveTheme.Colors.Accent)
        panelInformation2_Steps.BorderColor = System.Drawing.Color.FromArgb(82, MetroBackend.ActiveTheme.Colors.Accent)

        ' Labels keep the name's original case, while the title above is lowercased.
        labInformation1_Introduction.Text = labInformation1_Introduction.Text.Replace("{app}", hostApp.Settings.Application.Name)
        labInformation2_Steps.Text = labInformation2_Steps.Text.Replace("{app}", hostApp.Settings.Application.Name)
        labInformation3_Troubleshooting.Text = labInformation3_Troubleshooting.Text.Replace("{app}", hostApp.Settings.Application.Name)
        labInformation4_FreeMode.Text = labInformation4_FreeMode.Text.Replace("{app}", hostApp.Settings.Application.Name)

    End Sub

    Private Sub LicenseLoadError_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.Return
                ' Going through PerformClick keeps keyboard and mouse on one OK path.
                Me.runAnywayWindowButton.PerformClick()
            Case System.Windows.Forms.Keys.Escape
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End Select

    End Sub

    Private Sub LicenseLoadError_FormClosing(ByVal sender As Object, _
                ByVal e As FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub runAnywayWindowButton_Clicked( _
                        ByVal sender As Object, _
                        ByVal e As FW.Forms.Controls.Metro.WindowButtons.Button.ClickedEventArgs _
                ) Handles runAnywayWindowButton.Clicked

        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub lnkAccount_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkAccount.LinkClicked

        CStr("https://account.vendor.example/").LaunchInBrowser()

    End Sub

    Private Sub lnkForums_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkForums.LinkClicked

        CStr("https://forum.vendor.example/").LaunchInBrowser()

    End Sub

End Class
End Namespace
