' Shows the result of a failed update check: the error text, a link to the application's first
' about link, and a link that retries the check. The constructor stores the app, and the
' ErrorMessage setter then reads its settings to fill the form. UpdateCheckOptions should be set
' before a retry, because the retry passes it to the checker unchanged. The link colours follow
' whether the form is active.
Namespace AppFramework.Updates.Forms
<System.Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Updates.Forms.CheckError")>
Partial Public Class CheckError

    Public Sub New(ByVal app As App)

        ' This call is required by the designer.
        InitializeComponent()

        ' Must be assigned before ErrorMessage is set, because that setter reads app.Settings.
        Me.app = app

    End Sub

    Private app As App

    Private _errorMessage As String = ""
    Public Property ErrorMessage As String
        Get
            Return _errorMessage
        End Get
        Set(ByVal value As String)
            _errorMessage = value

            Me.labErrorMessage.Text = Me.ErrorMessage

            ' The website link appears only when at least one about link exists, and it always
            ' points to the first one, as the click handler does.
            If app.Settings.About.Links.Count > 0 Then
                Me.lnkVisitApplicationWebsite.Text = $"Visit {app.Settings.Application.NameReadable} Website"
                ToolTipEx.SetToolTip(Me.lnkVisitApplicationWebsite, $"Open in system's browser:{vbNewLine}      {app.Settings.About.Links(0).Url}")
            Else
                Me.lnkVisitApplicationWebsite.Visible = False
            End If
        End Set
    End Property

    ''' <summary>
    ''' Defaults to None; a caller sets it so that a retry repeats the same kind of check.
    ''' </summary>
    Private _UpdateCheckOptions As UpdateChecker.CheckOptions = UpdateChecker.CheckOptions.None
    Public Property UpdateCheckOptions As UpdateChecker.CheckOptions
        Get
            Return _UpdateCheckOptions
        End Get
        Set(ByVal value As UpdateChecker.CheckOptions)
            _UpdateCheckOptions = value
        End Set
    End Property

    Private Sub CheckError_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.WatermarkImage = My.Resources.earth2_warning_faded

        ToolTipEx.SetToolTip(Me.lnkRetryUpdateCheck, "Attempt another update check...")
    End Sub

    Private Sub CheckError_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        SetFocus(True)
    End Sub

    Private Sub CheckError_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate
        SetFocus(False)
    End Sub


    Private Sub lnkVisitApplicationWebsite_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkVisitApplicationWebsite.LinkClicked
        ' The ?. yields Nothing when the first entry itself is Nothing, so nothing is launched for
        ' it.
        Dim url As String = app.Settings.About.Links(0)?.Url

        If Not url.IsEmpty(True) Then
            ' Item1 is a success flag and Item2 the error text. On success the dialog closes; on
            ' failure it stays open after showing the message.
            Dim results = url.LaunchInBrowser()

            If Not results.Item1 Then
                app.Message($"There was an error launching the website in the system's default browser.{vbNewLine}{vbNewLine}    Error: {results.Item2}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
            Else
                Me.Close()
            End If
        End If
    End Sub

    Private Sub SetFocus(formIsActive As Boolean)
        ' When the form is active the links use the accent colours (light normally, dark when
        ' pressed); when inactive they use grey for both states.
        Me.lnkRetryUpdateCheck.LinkColor = If(formIsActive, MetroBackend.ActiveTheme.Colors.AccentLight, MetroBackend.ActiveTheme.Colors.ControlGreyText)
        Me.lnkRetryUpdateCheck.ActiveLinkColor = If(formIsActive, MetroBackend.ActiveTheme.Colors.AccentDark, MetroBackend.ActiveTheme.Colors.ControlGreyText)

        Me.lnkVisitApplicationWebsite.LinkColor = If(formIsActive, MetroBackend.ActiveTheme.Colors.AccentLight, MetroBackend.ActiveTheme.Colors.ControlGreyText)
        Me.lnkVisitApplicationWebsite.ActiveLinkColor = If(formIsActive, MetroBackend.ActiveTheme.Colors.AccentDark, MetroBackend.ActiveTheme.Colors.ControlGreyText)
    End Sub

    Private Async Sub lnkRetryUpdateCheck_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkRetryUpdateCheck.LinkClicked
        ' Both links are disabled and a wait cursor is shown during the await, so a second check
        ' or a browser launch can't start mid-check.
        Me.Cursor = Cursors.WaitCursor
        Me.lnkRetryUpdateCheck.Enabled = False
        Me.lnkVisitApplicationWebsite.Enabled = False

        Dim results As UpdateChecker.CheckResult = Await app.Updates.Check(Me.UpdateCheckOptions)

        Me.lnkRetryUpdateCheck.Enabled = True
        Me.lnkVisitApplicationWebsite.Enabled = True
        Me.Cursor = Cursors.Default

        ' Only NewVersionAvailable closes the dialog; any other result, including another failure,
        ' leaves it open for a further retry.
        If results = UpdateChecker.CheckResult.NewVersionAvailable Then
            Me.Close()
        End If

    End Sub
End Class
End Namespace
