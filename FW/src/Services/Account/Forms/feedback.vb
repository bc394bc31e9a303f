Imports System.Xml.Serialization
Imports FW.Forms.Controls.Metro
Imports FW.ExtensionMethods

Namespace Services.Account.Forms
''' <summary>
''' Represents the form used to send feedback.
''' </summary>
<XmlType("VellaZa.Framework.Services.Account.Form.Feedback")> _
Friend Class Feedback

	''' <summary>
	''' Represents the <see cref="Service"/> instance.
	''' </summary>
	Private ReadOnly service As Service

	''' <summary>
	''' Represents the sub category name.
	''' </summary>
	Private ReadOnly subCategory As String

	''' <summary>
	''' Initialises a new instance of the <see cref="Feedback"/> class.
	''' </summary>
	''' <param name="service">The service.</param>
	''' <param name="subCategory">The sub category name.</param>
	Public Sub New(ByVal service As Service, Optional ByVal subCategory As String = Nothing)
		MyBase.New()
		InitializeComponent()

		' The service is stored after InitializeComponent but is used only from Load onwards.
		Me.service = service
		Me.subCategory = subCategory
	End Sub

	''' <summary>
	''' Represents the window button that shows what is sent.
	''' </summary>
	Private WithEvents whatIsSentWindowButton As FW.Forms.Controls.Metro.WindowButtons.TextButton

	''' <summary>
	''' Loads the form.
	''' </summary>
	''' <param name="sender">The sender object.</param>
	''' <param name="e">The event information.</param>
	Private Sub Feedback_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		txtEmailAddress.SetCueBanner("Enter your email address if you would like a response...")
		labSendingFeedback.ForeColor = MetroBackend.ActiveTheme.Colors.AccentDark

		With cboRegarding
			Call .BeginUpdate()
			Call .Items.Clear()

			' Each item carries its FeedbackType as item data, which SendFeedback casts back, so
			' the value must stay a FeedbackType.
			Call .Items.Add(FW.Services.Account.Feedback.FeedbackType.Miscellaneous, "Miscellaneous")
			Call .Items.Add(FW.Services.Account.Feedback.FeedbackType.Suggestion, "Suggestion")
			Call .Items.Add(FW.Services.Account.Feedback.FeedbackType.Bug, "Bug")
			' Selecting the first item makes Miscellaneous the default and ensures
			' SelectedItemData is set when sending.
			.SelectedIndex = 0

			Call .EndUpdate()
		End With

		' With an API key, the box shows a placeholder and is read-only; SendFeedback then neither
		' validates it nor copies it into the credentials.
		If service.Credentials.ApiKey.IsNotEmpty(True) Then
			txtEmailAddress.Text = "<using the email address linked to your API Key>"
			txtEmailAddress.ReadOnly = (service.Credentials.ApiKey.IsNotEmpty(True))
		Else
			txtEmailAddress.Text = service.Credentials.Email
		End If

		' Growing and shrinking by one raises two size changes, so size-dependent layout runs
		' again after loading; the final height is unchanged.
		Height += 1
		Height -= 1
	End Sub

	''' <summary>
	''' Handles the closing of the form.
	''' </summary>
	''' <param name="sender">The sender object.</param>
	''' <param name="e">The event information.</param>
	Private Sub Feedback_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
	End Sub

	''' <summary>
	''' Handles the click of the window button that shows what is sent.
	''' </summary>
	''' <param name="sender">The sender object.</param>
	''' <param name="e">The event information.</param>
	Private Sub whatIsSentWindowButton_Clicked(ByVal sender As Object, ByVal e As FW.Forms.Controls.Metro.WindowButtons.Button.ClickedEventArgs) Handles whatIsSentWindowButton.Clicked

	End Sub

	''' <summary>
	''' Makes the <see cref="graFeedback_NoTextEntered"/> invisible when the feedback text box receives input focus.
	''' </summary>
	''' <param name="sender">The sender object.</param>
	''' <param name="e">The event information.</param>
	Private Sub txtFeedback_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFeedback.GotFocus
		' The placeholder panel sits over the text box and must be hidden before typing.
		graFeedback_NoTextEntered.Visible = False
	End Sub

	''' <summary>
	''' Makes the <see cref="graFeedback_NoTextEntered"/> visible when the feedback text box loses input focus and there is no text entered.
	''' </summary>
	''' <param name="sender">The sender object.</param>
	''' <param name="e">The event information.</param>
	Private Sub txtFeedback_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFeedback.LostFocus
		' The placeholder returns only if the box is still empty.
		If txtFeedback.TextLength = 0 Then graFeedback_NoTextEntered.Visible = True
	End Sub

	''' <summary>
	''' Enables or disables the 'send feedback' button.
	''' </summary>
	''' <param name="sender">The sender object.</param>
	''' <param name="e">The event information.</param>
	Private Sub txtFeedback_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFeedback.TextChanged
		' Whitespace-only text keeps the button disabled, matching the trimmed text that is sent.
		cmdSendFeedback.Enabled = (txtFeedback.Text.Trim.Length > 0)
	End Sub

	''' <summary>
	''' Forces the application to give the feedback text box the focus, due to the text label being clicked.
	''' </summary>
	''' <param name="sender">The sender object.</param>
	''' <param name="e">The event information.</param>
	Private Sub graFeedback_NoTextEntered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles graFeedback_NoTextEntered.Click
		txtFeedback.Focus()
	End Sub

	''' <summary>
	''' Sends the feedback.
	''' </summary>
	''' <param name="sender">The sender object.</param>
	''' <param name="e">The event information.</param>
	Private Sub cmdSendFeedback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendFeedback.Click
		' Send runs synchronously on the UI thread, so Refresh paints the disabled button and the
		' wait label before the call blocks.
		cmdSendFeedback.Enabled = False
		cmdSendFeedback.Refresh()

		labSendingFeedback.Visible = True
		labSendingFeedback.Refresh()

		If SendFeedback() Then
			DialogResult = DialogResult.OK
			Close()
		End If

		' Reached after a failed send, restoring the controls so the user can try again.
		cmdSendFeedback.Enabled = True
		labSendingFeedback.Visible = False
	End Sub

	''' <summary>
	''' Sends the feedback.
	''' </summary>
	''' <returns>True if the feedback was sent.</returns>
	Private Function SendFeedback() As Boolean
		' Only runs when there is no API key and an address was typed, and only checks for an "@";
		' an empty address is allowed.
		If service.Credentials.ApiKey.Trim.IsEmpty(True) AndAlso txtEmailAddress.Text.Trim.Length > 0 AndAlso Not txtEmailAddress.Text.Trim.Contains("@") Then
			MessageBox.Show("The entered email address does not appear to be valid.", "Invalid Email Address", MessageBoxButtons.OK, MessageBoxIcon.Warning)
			Return False
		Else
			If service.Credentials.ApiKey.IsEmpty(True) Then
				' The trimmed address, even an empty one, replaces the email held in the service
				' credentials.
				service.Credentials.Email = txtEmailAddress.Text.Trim
			End If

			Dim feedbackType As FW.Services.Account.Feedback.FeedbackType = CType(cboRegarding.SelectedItemData, FW.Services.Account.Feedback.FeedbackType)
			Dim result As FeedbackData = service.Feedback.Send(txtFeedback.Text.Trim, subCategory, feedbackType)

			' A reply without a status code or status text is treated as a failure.
			If result.HasError OrElse result.StatusCode.IsEmpty(True) OrElse result.StatusText.IsEmpty(True) Then
				Dim errorText As String

				' The messages are chosen by matching error text, so any other wording falls
				' through to the raw error text.
				If result.ErrorText.Contains("(500)") OrElse (result.WebException IsNot Nothing AndAlso result.WebException.Status = Net.WebExceptionStatus.ConnectFailure) Then
					errorText = "The feedback server may be undergoing maintenance or is offline; please try again soon."
				ElseIf result.ErrorText.Contains("not be resolved") Then
					errorText = String.Format("Couldn't connect to the feedback server.{0}{1}Please ensure that you have an active and enabled internet connection and that {2} has access to to internet (eg. isn't blocked by a firewall).",
											  vbNewLine, vbNewLine, service.DiagnosticInformation.ApplicationName)
				Else
					errorText = result.ErrorText
				End If

				MessageBox.Show(errorText, "Error During Feedback", MessageBoxButtons.OK, MessageBoxIcon.Error)

				Return False
			Else
				Dim iconType As MessageBoxIcon = MessageBoxIcon.Information

				' The comparison ignores case; any code other than WARNING or ERROR uses the
				' information icon.
				Select Case result.StatusCode.ToUpperInvariant()
					Case "WARNING"
						iconType = MessageBoxIcon.Warning
					Case "ERROR"
						iconType = MessageBoxIcon.Error
				End Select

				MessageBox.Show(result.StatusText, result.StatusCode.ToString, MessageBoxButtons.OK, iconType)

				' Only an OK status closes the dialog; after WARNING or ERROR the message is shown
				' and the dialog stays open.
				Return (result.StatusCode.ToUpper(Globalization.CultureInfo.CurrentUICulture) = "OK")
			End If
		End If
	End Function
End Class
End Namespace
