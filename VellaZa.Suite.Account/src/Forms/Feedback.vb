' Shows a feedback dialog that collects a category, free text and an optional reply address,
' submits them through the given Account.Service and reports the server's answer in a message box.
' Loading fills the category list and address box, typing toggles the send button and a
' placeholder graphic, and the send button runs SendFeedback, which validates, sends and turns the
' outcome into a Boolean. The dialog closes with DialogResult.OK only when the server's status
' code is OK.
Imports System.ComponentModel
Imports VellaZa.Suite.Metro
Imports VellaZa.Suite.Metro.Forms
Imports VellaZa.Suite.Metro.Forms.Controls
Imports VellaZa.Suite.Metro.Forms.Controls.WindowButtons

Namespace Forms
Friend Class Feedback
    Inherits MetroForm

    ''' <summary>
    ''' Supplies credentials, diagnostic data and the Feedback sender; SendFeedback may write the
    ''' typed address back into its Credentials.
    ''' </summary>
    Private service As Account.Service
    ''' <summary>
    ''' Passed unchanged to Feedback.Send and stays Nothing when the caller omits it.
    ''' </summary>
    Private subCategory As String

    Public Sub New(ByVal service As Account.Service, Optional subCategory As String = Nothing)
        MyBase.New()
        Me.InitializeComponent()
        Me.service = service
        Me.subCategory = subCategory
    End Sub

    Private WithEvents whatIsSentWindowButton As TextButton

    Private Sub Feedback_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Utility.TextBox.SetCueBanner(txtEmailAddress, "Enter your email address if you would like a response...")

        labSendingFeedback.ForeColor = MetroBackend.ActiveTheme.Colors.AccentDark

        ' fill in combobox
        With cboRegarding
            .BeginUpdate()
            .Items.Clear()
            ' Each entry pairs a FeedbackTypes value with its caption; SendFeedback reads the
            ' value back through SelectedItemData, and index 0 makes Miscellaneous the default.
            .Items.Add(Account.Feedback.FeedbackTypes.Miscellaneous, "Miscellaneous")
            .Items.Add(Account.Feedback.FeedbackTypes.Suggestion, "Suggestion")
            .Items.Add(Account.Feedback.FeedbackTypes.Bug, "Bug")
            .SelectedIndex = 0
            .EndUpdate()
        End With

        ' With an API key the box shows a note and is locked, since no typed address is used;
        ' otherwise it starts with the stored email.
        If service.Credentials.ApiKey.IsNotEmpty(True) Then
            txtEmailAddress.Text = "<using the email address linked to your API Key>"
            txtEmailAddress.ReadOnly = service.Credentials.ApiKey.IsNotEmpty(True)
        Else
            txtEmailAddress.Text = service.Credentials.Email
        End If

        ' force redraw (.net quirk)
        Me.Height += 1
        Me.Height -= 1
    End Sub

    Private Sub Feedback_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    Private Sub whatIsSentWindowButton_Clicked(sender As Object, e As Button.ClickedEventArgs) Handles whatIsSentWindowButton.Clicked
    End Sub

    Private Sub txtFeedback_GotFocus(sender As Object, e As EventArgs) Handles txtFeedback.GotFocus
        graFeedback_NoTextEntered.Visible = False
    End Sub

    Private Sub txtFeedback_LostFocus(sender As Object, e As EventArgs) Handles txtFeedback.LostFocus
        ' Uses TextLength, not trimmed text, so feedback of only spaces keeps the placeholder
        ' hidden while TextChanged still leaves the send button disabled.
        If txtFeedback.TextLength = 0 Then
            graFeedback_NoTextEntered.Visible = True
        End If
    End Sub

    Private Sub txtFeedback_TextChanged(sender As Object, e As EventArgs) Handles txtFeedback.TextChanged
        cmdSendFeedback.Enabled = txtFeedback.Text.Trim.Length > 0
    End Sub

    Private Sub graFeedback_NoTextEntered_Click(sender As Object, e As EventArgs) Handles graFeedback_NoTextEntered.Click
        txtFeedback.Focus()
    End Sub

    Private Sub cmdSendFeedback_Click(sender As Object, e As EventArgs) Handles cmdSendFeedback.Click
        ' The send runs synchronously on the UI thread, so Refresh paints the disabled button and
        ' the sending label before the call blocks.
        cmdSendFeedback.Enabled = False
        cmdSendFeedback.Refresh()
        labSendingFeedback.Visible = True
        labSendingFeedback.Refresh()

        If SendFeedback() Then
            DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

        cmdSendFeedback.Enabled = True
        labSendingFeedback.Visible = False
    End Sub

    Private Function SendFeedback() As Boolean
        ' Only without an API key: an empty address is allowed, but a non-empty one lacking @,
        ' such as "bob", shows a warning and aborts before anything is sent.
        If service.Credentials.ApiKey.Trim.IsEmpty AndAlso txtEmailAddress.Text.Trim.Length > 0 AndAlso txtEmailAddress.Text.Trim.Contains("@") = False Then
            MessageBox.Show("The entered email address does not appear to be valid.", "Invalid Email Address", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If

        ' update service email account when no API key is used
        If service.Credentials.ApiKey.IsEmpty(True) Then
            ' An empty entry overwrites any address stored earlier.
            service.Credentials.Email = txtEmailAddress.Text.Trim
        End If

        ' send the feedback
        Dim feedbackType As Account.Feedback.FeedbackTypes = cboRegarding.SelectedItemData
        Dim feedbackData As FeedbackData = service.Feedback.Send(txtFeedback.Text.Trim, subCategory, feedbackType)
        ' A missing status code or status text counts as failure even when HasError is False.
        If feedbackData.HasError OrElse feedbackData.StatusCode.IsEmpty OrElse feedbackData.StatusText.IsEmpty Then
            Dim error_message As String = ""
            ' HTTP 500 in the error text or a refused connection is reported as server downtime, a
            ' name-resolution failure as a local connectivity problem, and anything else as the
            ' raw error text.
            If feedbackData.ErrorText.Contains("(500)") OrElse (feedbackData.WebException IsNot Nothing AndAlso feedbackData.WebException.Status = Net.WebExceptionStatus.ConnectFailure) Then
                error_message = "The feedback server may be undergoing maintenance or is offline; please try again soon."
            ElseIf feedbackData.ErrorText.Contains("not be resolved") Then
                error_message = String.Concat("Couldn't connect to the feedback server.", vbNewLine, vbNewLine, "Please ensure that you have an active and enabled internet connection and that ", service.DiagnosticInformation.ApplicationName, " has access to to internet (eg. isn't blocked by a firewall).")
            Else
                error_message = feedbackData.ErrorText
            End If
            MessageBox.Show(error_message, "Error During Feedback", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Dim messageIcon As MessageBoxIcon = MessageBoxIcon.Information
        ' Compared upper-cased, so "warning" and "Warning" both pick the warning icon; any other
        ' code keeps Information.
        Select Case feedbackData.StatusCode.ToUpper
            Case "WARNING" : messageIcon = MessageBoxIcon.Warning
            Case "ERROR" : messageIcon = MessageBoxIcon.Error
        End Select
        MessageBox.Show(feedbackData.StatusText, feedbackData.StatusCode.ToString, MessageBoxButtons.OK, messageIcon)

        ' A status such as WARNING still shows its message but returns False, leaving the dialog
        ' open.
        Return feedbackData.StatusCode.ToUpper = "OK"
    End Function


End Class
End Namespace
