' Holds one user's account credentials and diagnostic data, builds the form fields for account
' requests and posts them to the account server. The constructor wires UserCredentials,
' DiagnosticInformation and Feedback to this instance, and SetupPostData merges the first two into
' the fields that VerifyApiKey posts through SendRequest. Every failure in VerifyApiKey, whether
' in the connection or in parsing, comes back as a FeedbackData with HasError set rather than as
' an exception.
Imports System.ComponentModel
Imports VellaZa.Suite.Network

Public Class Service
    Private _feedback As Feedback
    Private _credentials As UserCredentials
    Private _diagnosticInformation As DiagnosticInformation
    ''' <summary>
    ''' Starts at NotLoggedIn and is exposed read-only through Status.
    ''' </summary>
    Private _status As LoginResults = LoginResults.NotLoggedIn

    Public ReadOnly Property Feedback As Feedback
        Get
            Return _feedback
        End Get
    End Property

    Public ReadOnly Property Credentials As UserCredentials
        Get
            Return _credentials
        End Get
    End Property

    Public ReadOnly Property DiagnosticInformation As DiagnosticInformation
        Get
            Return _diagnosticInformation
        End Get
    End Property

    Public Sub New(applicationName As String, applicationVersion As Version)
        _credentials = New UserCredentials(Me)
        _diagnosticInformation = New DiagnosticInformation(Me, applicationName, applicationVersion)
        _feedback = New Feedback(Me)
    End Sub

    Public ReadOnly Property Status As LoginResults
        Get
            Return _status
        End Get
    End Property

    ''' <summary>
    ''' Advanced hides the enum from IntelliSense unless advanced members are shown.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum LoginResults
        NotLoggedIn
        OK_LoggedIn
        Error_UnknownApiKey
        Error_TooManyAttempts
        Error_ServiceNotAvailable
        Error_UnknownError
    End Enum

    ''' <summary>
    ''' Overwrites all three values; omitting email sets it to Nothing rather than keeping the
    ''' previous address.
    ''' </summary>
    Public Sub SetCredentials(apiKey As String, guid As String, Optional email As String = Nothing)
        _credentials.ApiKey = apiKey
        _credentials.Email = email
        _credentials.Guid = guid
    End Sub

    Public Function VerifyApiKey() As FeedbackData
        ' setup data to be sent
        Dim postValues As Dictionary(Of String, String) = SetupPostData()

        ' send the data and retrieve the server response
        Dim result As VellaZa.Suite.Network.Http.SendRequestResponse = SendRequest("https://account.example/services/app/verifyapikey", postValues)

        ' connection error?
        If result.ErrorText IsNot Nothing AndAlso result.ErrorText.Length > 0 Then
            ' A non-empty ErrorText means no usable response; the web and general exceptions are
            ' copied through so callers can inspect them.
            Return New FeedbackData With {._webException = result.WebException, ._errorException = result.Exception, ._errorText = result.ErrorText, ._hasError = True}
        End If

        ' deserialize the response
        Try
            Dim data As FeedbackData = Newtonsoft.Json.JsonConvert.DeserializeObject(Of FeedbackData)(result.ResponseText)
            ' An empty response deserializes to Nothing; throwing sends it into the Catch so it
            ' becomes the same error result as malformed JSON.
            If data Is Nothing Then Throw New InvalidOperationException("The server returned an empty response.")
            Return data
        Catch ex As Exception
            Return New FeedbackData With {._errorException = ex, ._errorText = ex.Message, ._hasError = True}
        End Try
    End Function

    Friend Function SetupPostData() As Dictionary(Of String, String)
        ' A fresh dictionary per call, so fields from one request do not carry into another.
        Dim postData As New Dictionary(Of String, String)

        _credentials.AddInfoToPost(postData)
        _diagnosticInformation.AddInfoToPost(postData)

        Return postData
    End Function

    Friend Function SendRequest(url As String, ByRef values As Dictionary(Of String, String)) As VellaZa.Suite.Network.Http.SendRequestResponse
        ' Always a POST. The user agent is built from the application name, e.g. "MyApp via
        ' VellaZa.Suite.Account".
        Return Network.Http.SendRequest(url, values, Nothing, $"{_diagnosticInformation.ApplicationName} via VellaZa.Suite.Account", Network.Http.SendRequestTypes.Post, Nothing, Nothing, "")
    End Function

End Class
