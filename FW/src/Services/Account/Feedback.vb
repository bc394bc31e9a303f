Imports System.ComponentModel
Imports System.Net
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.ExtensionMethods

Namespace Services.Account
''' <summary>
''' Represents a class that sends feedback to the author.
''' </summary>
<XmlType("VellaZa.Framework.Services.Account.Feedback")> _
Public Class Feedback

	''' <summary>
	''' Represents the service.
	''' </summary>
	Private _service As Service

	''' <summary>
	''' Initialises a new instance of the <see cref="Feedback"/> class.
	''' </summary>
	''' <param name="service">The service.</param>
	Public Sub New(ByVal service As Service)
		' Send reads the post data and the application name from this service.
		_service = service
	End Sub

	''' <summary>
	''' Shows the feedback dialog.
	''' </summary>
	''' <param name="service">The service.</param>
	''' <param name="subCategory">The sub category name.</param>
	''' <param name="parentForm">The form that represents the parent of the feedback dialog.</param>
	''' <returns>A <see cref="DialogResult"/>.</returns>
	Public Function ShowForm(ByVal service As Service, Optional ByVal subCategory As String = Nothing, Optional ByVal parentForm As System.Windows.Forms.Form = Nothing) As DialogResult
		' The dialog uses the service passed here, not the one given to the constructor; Using
		' disposes the form once ShowDialog returns.
		Using form As New Forms.Feedback(service, subCategory)
			Return form.ShowDialog(parentForm)
		End Using
	End Function

	''' <summary>
	''' Sends feedback to the author with the specified text.
	''' </summary>
	''' <param name="feedbackText">The feedback to text.</param>
	''' <param name="appSubCategory">The sub category to send the feedback under.</param>
	''' <param name="feedbackType">The type of feedback to send.</param>
	''' <returns>A <see cref="FeedbackData"/>.</returns>
	Public Function Send(ByVal feedbackText As String, Optional ByVal appSubCategory As String = Nothing, Optional feedbackType As FeedbackType = FeedbackType.Miscellaneous) As FeedbackData
		' Empty text is rejected with an exception before any request is built.
		If feedbackText.IsEmpty(True) Then Throw New ArgumentNullException("feedbackText", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "feedbackText"))

		Dim postData As Dictionary(Of String, String) = _service.SetupPostData
		' The appSubName key is left out entirely when no sub category is given.
		If appSubCategory IsNot Nothing AndAlso appSubCategory.Length > 0 Then postData.Add("appSubName", appSubCategory)
		' The enum name is sent, e.g. "Bug" rather than 2, so renaming a member changes what the
		' server receives.
		postData.Add("type", feedbackType.ToString)
		' Dictionary.Add throws if the prepared post data already holds any of these keys.
		postData.Add("text", feedbackText)

		Dim result As Network.Http.SendRequestResponse = Network.Http.SendRequest(Urls.ACCOUNT_FEEDBACK, postData, Nothing,
																				  String.Format("{0} via VellaZa.Suite.Account", _service.DiagnosticInformation.ApplicationName),
																				  Network.Http.SendRequestType.POST, Nothing, Nothing, "")
		' A transport failure is returned as an error result instead of being thrown.
		If result.ErrorText IsNot Nothing AndAlso result.ErrorText.Length > 0 Then
			Return New FeedbackData With {._errorException = result.Exception, ._webException = result.WebException, ._errorText = result.ErrorText, ._hasError = True}
		Else
			Try
				' Any deserialization exception is also turned into an error result, so Send
				' itself only throws for empty text.
				Dim data As FeedbackData = JsonConvert.DeserializeObject(Of FeedbackData)(result.ResponseText)
				If data Is Nothing Then Throw New InvalidOperationException("The server returned an empty response.")
				Return data
			Catch ex As Exception
				Return New FeedbackData With {._errorException = ex, ._errorText = ex.Message, ._hasError = True}
			End Try
		End If
	End Function

	''' <summary>
	''' Represents the type of feedback to send.
	''' </summary>
	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<XmlType("VellaZa.Framework.Services.Account.Feedback.FeedbackType")> _
	Public Enum FeedbackType As Integer
		''' <summary>
		''' Send a piece of feedback that doesn't fit into the other sections.
		''' </summary>
		Miscellaneous = 0

		''' <summary>
		''' Send a suggestion that would improve the application.
		''' </summary>
		Suggestion = 1

		''' <summary>
		''' Send a bug report.
		''' </summary>
		Bug = 2
	End Enum
End Class
End Namespace
