Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace Services.Account

  ''' <summary>
  ''' Account Service
  ''' </summary>
  ''' <remarks>
  ''' </remarks>
  <XmlType("VellaZa.Framework.Services.Account.Service")>
  Public Class Service

#Region " Public Enumerations "

    ''' <summary>
    ''' Outcome codes for a login attempt. NotLoggedIn is the value Status starts with.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.Services.Account.Service.LoginResult")>
    Public Enum LoginResult
      NotLoggedIn
      OK_LoggedIn
      Error_UnknownApiKey
      Error_TooManyAttempts
      Error_ServiceNotAvailable
      Error_UnknownError
    End Enum

#End Region

#Region " Private Declarations "

    ''' <summary>
    ''' Feedback, credentials and diagnostic information each receive this Service in their
    ''' constructor, so they can reach its other parts.
    ''' </summary>
    Private _Feedback As Feedback
    Private _Credentials As UserCredentials
    Private _DiagnosticInformation As DiagnosticInformation

    Private _Status As LoginResult = LoginResult.NotLoggedIn

#End Region

#Region " Constructor(s) "

    ''' <summary>
    ''' Initializes a new instance of the <see cref="Service"/> class.
    ''' </summary>
    ''' <param name="applicationIdentifier">The application identifier.</param>
    ''' <param name="applicationName">Name of the application.</param>
    ''' <param name="applicationVersion">The application's version</param>
    Public Sub New(ByVal applicationIdentifier As String, ByVal applicationName As String, ByVal applicationVersion As Version)

      ' Construct Credentials
      _Credentials = New UserCredentials(Me)

      ' Construct Diagnostic Information
      _DiagnosticInformation = New DiagnosticInformation(Me, applicationIdentifier, applicationName, applicationVersion)

      ' Construct Feedback
      _Feedback = New Feedback(Me)

    End Sub

#End Region

#Region " Public Properties (Settings) "

    ''' <summary>
    ''' Provides access to the feedback Functions
    ''' </summary>
    ''' <value>The feedback.</value>
    Public ReadOnly Property Feedback As Feedback
      Get
        Return _Feedback
      End Get
    End Property

    ''' <summary>
    ''' Provides access to the user credentials
    ''' </summary>
    ''' <value>The credentials.</value>
    Public ReadOnly Property Credentials As UserCredentials
      Get
        Return _Credentials
      End Get
    End Property

    ''' <summary>
    ''' Provides access to diagnostic information
    ''' </summary>
    ''' <value>The diagnostic information.</value>
    Public ReadOnly Property DiagnosticInformation As DiagnosticInformation
      Get
        Return _DiagnosticInformation
      End Get
    End Property

    ''' <summary>
    ''' Gets the status.
    ''' </summary>
    ''' <value>The status.</value>
    Public ReadOnly Property Status As LoginResult
      Get
        Return _Status
      End Get
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Sets the credentials.
    ''' </summary>
    ''' <param name="apiKey">The api key.</param>
    ''' <param name="guid">The GUID.</param>
    ''' <param name="email">The email.</param>
    Public Sub SetCredentials(ByVal apiKey As String, ByVal guid As String, Optional email As String = Nothing)
      ' ApiKey is assigned before Email, and Email is assigned before Guid. If the Email setter
      ' throws because the address has no "@", the new key is already stored but Guid still holds
      ' its old value.
      _Credentials.ApiKey = apiKey
      _Credentials.Email = email
      _Credentials.Guid = guid
    End Sub

    ''' <summary>
    ''' Verifies the ApiKey
    ''' </summary>
    ''' <returns>FeedbackData.</returns>
    ''' <remarks>
    ''' In order to verify that a ApiKey is valid, it is not necessry to
    ''' provide an Email address or Unique user identifier.
    ''' </remarks>
    Public Function VerifyApiKey() As FeedbackData

      ' Setup and gather values to post
      Dim post As Dictionary(Of String, String) = SetupPostData()

      ' Submit the request here
      Dim retVal As FW.Network.Http.SendRequestResponse = SendRequest(Urls.ACCOUNT_VERIFY_KEY, post)

      ' If no response object was returned, the request could not be sent
      If retVal Is Nothing Then
        Return New FeedbackData With {._errorText = "The request could not be sent.", ._hasError = True}
      End If

      ' If there was a fatal error
      If (retVal.ErrorText IsNot Nothing AndAlso retVal.ErrorText.Length > 0) Then
        ' A non-empty ErrorText means the request itself failed. The transport details are
        ' returned and the body is not parsed.
        Return New FeedbackData With {._webException = retVal.WebException, ._errorException = retVal.Exception, ._errorText = retVal.ErrorText, ._hasError = True}
      End If

      ' A body that is not valid JSON for FeedbackData does not throw to the caller. It is turned
      ' into a FeedbackData with _hasError set.
      Try
        ' The response should be JavaScript Object Notation String, convert the value return to the corresponding type
        Dim data As FeedbackData = JsonConvert.DeserializeObject(Of FeedbackData)(retVal.ResponseText)
        If data Is Nothing Then Throw New InvalidOperationException("The server returned an empty response.")
        Return data
      Catch ex As Exception
        ' The request succeeded here and only the response text could not be read, so no web
        ' exception is attached.
        Return New FeedbackData With {._errorException = ex, ._errorText = ex.Message, ._hasError = True}
      End Try

    End Function

#End Region

#Region " Internal Methods "

    ''' <summary>
    ''' Sets up the post.
    ''' </summary>
    ''' <returns>Dictionary&lt;System.String, System.String&gt;.</returns>
    Friend Function SetupPostData() As Dictionary(Of String, String)
      ' Credentials are added before diagnostic information, and both use Dictionary.Add on the
      ' same dictionary. A key written by both would throw ArgumentException.
      Dim retVal As New Dictionary(Of String, String)
      _Credentials.AddInfoToPost(retVal)
      _DiagnosticInformation.AddInfoToPost(retVal)
      Return retVal
    End Function

    ''' <summary>
    ''' Sends the request.
    ''' </summary>
    ''' <param name="url">The URL.</param>
    ''' <param name="values">The values.</param>
    ''' <returns>Results from the query.</returns>
    Friend Function SendRequest(ByVal url As String, ByRef values As Dictionary(Of String, String)) As FW.Network.Http.SendRequestResponse
      Try
        ' Gives, for example, "MyApp via VellaZa.Framework.Services.Account" when ApplicationName
        ' is "MyApp".
        Dim userAgent As String = String.Format("{0} via VellaZa.Framework.Services.Account", _DiagnosticInformation.ApplicationName)
        Return FW.Network.Http.SendRequest(url, values, Nothing, userAgent, FW.Network.Http.SendRequestType.POST, Nothing, Nothing, "")
      Catch ex As Exception
        ' Any exception is swallowed here. The caller receives Nothing instead of a response
        ' object.
        Return Nothing
      End Try
    End Function

#End Region

  End Class

End Namespace
