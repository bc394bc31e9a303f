Option Compare Text

Imports FW.AppFramework.ExceptionHandlers.Handlers
Imports FW.ExtensionMethods

Namespace AppFramework.ExceptionHandlers.Forms
''' <summary>
''' Crash-report dialog. The handler fills lvwReportDetails_Details (MantisBT.BuildReport) with the
''' caught exception (Core.AppException) before showing it; Send submits the report through
''' MantisBT.BuildAndSendMantisReport.
''' </summary>
Partial Public Class Main
    ''' <summary>
    ''' New instance of the report window.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Perform any set up before showing the form to the user.
    ''' </summary>
    Private Sub Exception_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim exReport As String = ""
        Dim applicationName As String = ""
        Dim submissionUrl As String = ""

        If Core.Parent IsNot Nothing Then
            applicationName = Core.Parent.Settings.Application.NameReadable
            ' Reports can only be sent by the MantisBT handler and to a submission address; without
            ' one the checkbox is disabled, the privacy link is hidden, and comments are cleared and
            ' made read-only.
            If Core.Parent.Exceptions.Handler = ExceptionsSettings.HandlingMode.MantisBT Then submissionUrl = Core.Parent.Exceptions.SubmissionUrl
        End If
        If submissionUrl Is Nothing Then submissionUrl = ""

        Me.chkReportError.Enabled = submissionUrl.Length > 0
        Me.chkIncludeLog.Enabled = submissionUrl.Length > 0
        Me.lnkWhatIsSent.Visible = submissionUrl.Length > 0
        Me.picWhatIsSent.Visible = submissionUrl.Length > 0
        Me.lnkPiqueSite.Text = submissionUrl
        Me.lnkPiqueSite.Visible = submissionUrl.Length > 0
        If submissionUrl.Length = 0 Then Me.txtComments.Clear()

        Me.txtComments.ReadOnly = submissionUrl.Length = 0

        Me.Text = $"{applicationName} - Error Report"

        ' Set the description to the user
        exReport = "An error seems to have occurred within " & applicationName & ". Below is information "
        exReport &= "on what happened; please send this information to us so "
        exReport &= "we can try to prevent this happening in the future. Please accept our apologies for this inconvience."
        Me.labBody.Text = exReport

        ' The value column takes the width the name column leaves.
        Me.colReportDetails_Value.Width = Global.System.Math.Max(100, Me.lvwReportDetails_Details.ClientSize.Width - Me.colReportDetails_Name.Width - 4)

        ' The mock exception of ExceptionsSettings.ThrowException can never be submitted.
        If Core.AppException IsNot Nothing AndAlso Core.AppException.Message = "MOCK_EXCEPTION" Then
            chkReportError.Checked = False
            chkReportError.Enabled = False
        End If

        '  Set a timer that's actually going to focus the comment box
        Me.tmrSetFocus.Enabled = True
    End Sub

    ''' <summary>
    ''' Handle keypresses
    ''' </summary>
    Private Sub txtComments_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtComments.KeyUp
        ' Escape closes without sending or exiting. F1 shows the privacy note; that handler
        ' ignores its event args, so Nothing is passed.
        Select Case e.KeyCode
            ' Exit point for ESC
            Case Keys.Escape
                Me.Close()
            Case Keys.F1
                lnkWhatIsSent_LinkClicked(sender, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Click handler for the okay button.
    ''' </summary>
    Private Async Sub cmdOkay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOkay.Click
        '
        ' Ensure the email address if valid
        '
        If chkReportError.Checked AndAlso txtEmail.TextLength > 0 AndAlso txtEmail.Text.Contains("@") = False Then
            ' Runs only when reporting with a non-empty address; an empty address is allowed. The
            ' only check is for an "@".
            MessageBox.Show("The entered email address does not appear to be valid.", "Send Report", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tabMain.SelectedTab = pagFeedback
            txtEmail.SelectionStart = 0
            txtEmail.SelectionLength = txtEmail.TextLength
            txtEmail.Focus()
            Exit Sub
        End If

        If chkReportError.Checked Then ' Send Report
            ' The exit choice is applied only after the send finishes, so the user sees the result
            ' first.
            Await SendReport()
        End If

        If optActionExit.Checked Then ' Exit
            Application.Exit()
        End If

        Me.Close()
    End Sub

    Private Sub lnkWhatIsSent_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWhatIsSent.LinkClicked
        MessageBox.Show("When submitting exception data to the error tracking server, the only data that is sent is your IP address, contents of the " & vbNewLine & "report as listed in the exception window, your comments, the application's log if you chose" & vbNewLine & "to include it, and your email address if it has been entered. No other information is sent.", "What is sent with the report?", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub CopyToClipboardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToClipboardToolStripMenuItem.Click
        Dim exReport As String = ""

        Dim report As New System.Text.StringBuilder()
        Dim group As ListViewGroup = Nothing
        For Each item As ListViewItem In Me.lvwReportDetails_Details.Items
            If item.Group IsNot group Then
                group = item.Group
                If report.Length > 0 Then report.AppendLine()
                If group IsNot Nothing Then report.AppendLine(group.Header.ToUpperInvariant)
            End If
            report.AppendLine($"   {item.Text}: {If(item.SubItems.Count > 1, item.SubItems(1).Text, "")}")
        Next
        exReport = report.ToString & vbNewLine & "USER COMMENTS" & vbNewLine & "   "

        Dim exComments As String = "None."
        ' Any comment starting with "[" is treated as a placeholder and copied as "None.".
        ' SendReport only drops text starting with "[optional".
        If Not Me.txtComments.Text.StartsWith("[") Then exComments = Me.txtComments.Text
        exReport &= exComments

        Try
            ' Clipboard access can fail while another process holds it; that is reported rather
            ' than thrown.
            Clipboard.SetText(exReport)
        Catch ex As Exception
            MessageBox.Show("Couldn't copy report to the clipboard: " & ex.Message, "Copy to Clipboard", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub chkReportError_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReportError.CheckedChanged
        Me.cmdOkay.Text = If(Me.chkReportError.Checked, "Send", "Close")
    End Sub

    Private Sub lnkPiqueSite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkPiqueSite.LinkClicked
        Try
            ' The base address is the link's own text, so editing the label changes the target.
            Process.Start(Me.lnkPiqueSite.Text)
        Catch ex As Exception
            MessageBox.Show("There was an error trying to launch your web-browser." & vbNewLine & vbNewLine & _
                            "    Error: " & ex.Message, "Error Tracker Website", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Sub tmrSetFocus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrSetFocus.Tick
        ' Disabled first so the timer fires once. It exists because focusing in Load does not
        ' stick before the form is shown.
        Me.tmrSetFocus.Enabled = False
        Me.txtComments.Focus()
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then builds and submits the report to the MantisBT server with the
    ''' user's comments (and email address) and shows the result.
    ''' </summary>
    Friend Async Function SendReport() As Task
        Dim applicationComments As String = ""
        Dim applicationEmail As String = ""
        Dim applicationName As String = Core.Parent.Settings.Application.NameReadable

        ' Gather the user's comments and email address
        If Not Me.txtComments.Text.StartsWith("[optional", StringComparison.OrdinalIgnoreCase) Then applicationComments = Me.txtComments.Text.Trim

        ' An address without "@" is dropped rather than sent.
        If Me.txtEmail.TextLength > 0 AndAlso Me.txtEmail.Text.Contains("@") Then applicationEmail = Me.txtEmail.Text.Trim
        If applicationEmail.Length > 255 Then applicationEmail = applicationEmail.Substring(0, 255)
        If applicationEmail.Length > 0 Then applicationComments = $"{applicationComments}{vbNewLine}{vbNewLine}Email: {applicationEmail}".Trim

        ' Answering No returns with nothing sent and all controls left enabled.
        If System.Windows.Forms.MessageBox.Show("Do you want to submit this crash report?" & vbNewLine & vbNewLine & "If Yes, " & applicationName & " will contact the error tracking" & vbNewLine & "server and submit this information.", "Submit", System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.No Then Return

        ' Further Okay clicks are refused while the request runs.
        cmdOkay.Enabled = False
        Me.txtComments.Enabled = False
        Me.txtEmail.Enabled = False
        Me.Cursor = Cursors.WaitCursor

        Dim result = Await MantisBT.BuildAndSendMantisReport(Me.chkIncludeLog.Checked, applicationComments)

        Me.Cursor = Cursors.Default
        If result.IsSuccessful Then
            System.Windows.Forms.MessageBox.Show($"Thank you, the report has been submitted.{vbNewLine}{vbNewLine}    {result.IssueNumber}", "Result", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        Else
            System.Windows.Forms.MessageBox.Show(result.ErrorMessage.Replace("|", vbNewLine), "Couldn't Send Report", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End If

        ' Okay is re-enabled, but comments and email stay disabled after an attempt.
        cmdOkay.Enabled = True
        Me.txtComments.Enabled = False
        Me.txtEmail.Enabled = False
    End Function
End Class
End Namespace
