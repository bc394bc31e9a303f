' An About dialog that fills its title, version, release date, watermark, optional admin badge and
' up to seven link labels from the owning App's settings when it loads. The constructor stores the
' App before Load runs, so every handler reads settings through the App property. Each link label
' carries its URL in Tag, and clicking it starts that URL with the shell, showing it in a message
' box if that fails. Escape closes the form, and closing sets StopParticleTimer.
Imports System.ComponentModel
Imports FW.ExtensionMethods
Imports FW.Windows
Imports Newtonsoft.Json
Imports System.Xml.Serialization
Imports FW.AppFramework.Settings

Namespace AppFramework.Forms
<XmlType("VellaZa.Framework.AppFramework.Forms.AboutMetroForm")>
Public Class AboutMetroForm
    Inherits FW.Forms.MetroForm
#Region " Properties "
    Private adminBadgeWindowButton As FW.Forms.Controls.Metro.WindowButtons.TextButton
    Friend _app As App
    ''' <summary>
    ''' Read-only view of _app, kept out of XML and JSON serialization.
    ''' </summary>
    <XmlIgnore>
    <JsonIgnore>
    Protected Friend ReadOnly Property App() As App
        Get
            Return _app
        End Get
    End Property
#End Region

#Region " New "
    Public Sub New(parent As App)
        InitializeComponent()

        ' Must be set here because the Load handler dereferences App.Settings, so a Nothing parent
        ' fails on load.
        _app = parent

    End Sub
#End Region


#Region "Methods"

    Private Sub AboutMetroForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Mirrors the main form's TopMost so the dialog is not hidden behind it; a missing or
        ' disposed main form leaves the dialog non-topmost.
        Me.TopMost = Me.App.MainForm IsNot Nothing AndAlso Not Me.App.MainForm.IsDisposed AndAlso Me.App.MainForm.TopMost

        Me.Text = Me.App.Settings.Application.NameReadable

        ' Only the first tuple item is used as the elevation flag.
        If User.IsAdministrator().Item1 Then
            Me.adminBadgeWindowButton = New FW.Forms.Controls.Metro.WindowButtons.TextButton("ADMIN", $"{Me.App.Settings.Application.NameReadable} is running under administrative privileges") With {.Checked = True}
            ' The spacer is added before the badge so the two go into the window button row
            ' together.
            Me.WindowButtons.Buttons.Add(New FW.Forms.Controls.Metro.WindowButtons.SpacerButton)
            Me.WindowButtons.Buttons.Add(Me.adminBadgeWindowButton)
        End If


        Me.labBlurb.Text = Me.App.Settings.About.ScrollText
        Me.labDisclaimer.Text = Me.App.Settings.About.Disclaimer

        Me.labVersion_Value.Text = My.Application.Info.Version.TrimZeroesToString()
        ' A single-character result such as "2" is padded to "2.00".
        If Me.labVersion_Value.Text.Length = 1 Then Me.labVersion_Value.Text &= ".00"

        ' Hides both release labels when the year is 2000 or earlier, so an unset Date (year 1) is
        ' never shown.
        Me.labReleased.Visible = Me.App.Settings.About.ReleaseDate.Year > 2000
        Me.labReleased_Value.Visible = Me.labReleased.Visible
        Me.labReleased_Value.Text = Me.App.Settings.About.ReleaseDate.ToReadableDate

        Me.labTarget_Value.Text = "x64"
        Me.ToolTip.SetToolTip(Me.labTarget_Value, "Target Architecture|This build of the software has been specifically optimised for 64-BIT computers.")

        ' Falls back to the embedded resource when no 256-pixel logo is configured.
        Me.WatermarkImage = If(Me.App.Settings.About.Logo256 Is Nothing, My.Resources.about, Me.App.Settings.About.Logo256) 'About.png

        Me.PopulateLinks()
    End Sub

    Private Sub AboutMetroForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        Me.StopParticleTimer = True

    End Sub

    Private Sub AboutMetroForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Escape
                e.Handled = True
                Me.Close()

                Return
        End Select
    End Sub

    Private Sub lnkLinks_Link_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        Dim l As LinkLabel = DirectCast(sender, LinkLabel)
        If Not DirectCast(l.Tag, String).IsEmpty(True) Then
            Try
                System.Diagnostics.Process.Start(DirectCast(l.Tag, String))
            Catch ex As Exception
                Clipboard.SetText(DirectCast(l.Tag, String), TextDataFormat.Text, 4)
            End Try
        End If

    End Sub

    Private Sub lnkLink_Click(sender As Object, e As EventArgs) Handles lnkLinks1.Click, lnkLinks2.Click, lnkLinks3.Click, lnkLinks4.Click, lnkLinks5.Click, lnkLinks6.Click, lnkLinks7.Click
        ' Tag is the URL string written by SetLink, or "" for a slot with no link.
        Dim s As String = DirectCast(DirectCast(sender, FW.Forms.Controls.Metro.MetroLinkLabel).Tag, String)

        If Not s.IsEmpty(True) Then
            Try
                System.Diagnostics.Process.Start(s)
            Catch ex As Exception
                MessageBox.Show($"There was a problem launching the system's default browser. Please enter the below URL into a browser to visit it.{vbNewLine}{vbNewLine}  Url: {s}", "View Website", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Private Sub PopulateLinks()
        Dim flag As Boolean
        ' Each slot takes the link at the same index, or Nothing when the list is shorter: with
        ' three links, slots 4 to 7 get Nothing and are hidden. The flag becomes True if any slot
        ' is shown.
        If SetLink(Me.lnkLinks1, If(Me.App.Settings.About.Links.Count >= 1, Me.App.Settings.About.Links(0), Nothing)) Then flag = True
        If SetLink(Me.lnkLinks2, If(Me.App.Settings.About.Links.Count >= 2, Me.App.Settings.About.Links(1), Nothing)) Then flag = True
        If SetLink(Me.lnkLinks3, If(Me.App.Settings.About.Links.Count >= 3, Me.App.Settings.About.Links(2), Nothing)) Then flag = True
        If SetLink(Me.lnkLinks4, If(Me.App.Settings.About.Links.Count >= 4, Me.App.Settings.About.Links(3), Nothing)) Then flag = True
        If SetLink(Me.lnkLinks5, If(Me.App.Settings.About.Links.Count >= 5, Me.App.Settings.About.Links(4), Nothing)) Then flag = True
        If SetLink(Me.lnkLinks6, If(Me.App.Settings.About.Links.Count >= 6, Me.App.Settings.About.Links(5), Nothing)) Then flag = True
        If SetLink(Me.lnkLinks7, If(Me.App.Settings.About.Links.Count >= 7, Me.App.Settings.About.Links(6), Nothing)) Then flag = True

        ' The links heading appears only when at least one link is visible.
        Me.labLinks.Visible = flag
    End Sub

    Private Function SetLink(ByVal linkLabel As FW.Forms.Controls.Metro.MetroLinkLabel, ByVal link As AboutSettings.AboutLink) As Boolean
        linkLabel.Text = If(link IsNot Nothing, link.Text, "")
        linkLabel.Tag = If(link IsNot Nothing, link.Url, "")
        ' A tooltip is only set, never cleared, so an empty ToolTip leaves any earlier one in
        ' place.
        If link IsNot Nothing AndAlso link.ToolTip.IsNotEmpty Then
            Me.ToolTip.SetToolTip(linkLabel, link.ToolTip)
        End If

        ' A link shows only when both its text and URL are non-empty.
        Dim isShown As Boolean = link IsNot Nothing AndAlso link.Text.IsNotEmpty AndAlso link.Url.IsNotEmpty
        linkLabel.Visible = isShown

        Return isShown
    End Function
#End Region

End Class
End Namespace
