Imports System.Net
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports Newtonsoft.Json

Namespace Services.Account
''' <summary>
''' Represents feedback data.
''' </summary>
<XmlType("VellaZa.Framework.Services.Account.FeedbackData")> _
Public Class FeedbackData
	''' <summary>
	''' Initialises a new instance of the <see cref="FeedbackData"/> class.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Represents the status code.
	''' </summary>
	<JsonProperty(PropertyName:="StatusCode")>
	Private _statusCode As String

	''' <summary>
	''' Represents the status text.
	''' </summary>
	<JsonProperty(PropertyName:="StatusText")>
	Private _statusText As String

	''' <summary>
	''' Gets the status code.
	''' </summary>
	<JsonIgnore()>
	<Browsable(True)>
	<DefaultValue(GetType(String), Nothing)>
	<Category("")>
	<Description("")>
	Public ReadOnly Property StatusCode As String
		Get
			' Filled only from the JSON "StatusCode" member through the private field; error
			' results built by Send leave it Nothing.
			Return _statusCode
		End Get
	End Property

	''' <summary>
	''' Gets the status text.
	''' </summary>
	<JsonIgnore()>
	<Browsable(True)>
	<DefaultValue(GetType(String), Nothing)>
	<Category("")>
	<Description("")>
	Public ReadOnly Property StatusText As String
		Get
			' Filled only from the JSON "StatusText" member; Nothing on locally built error
			' results.
			Return _statusText
		End Get
	End Property

	''' <summary>
	''' Represents whether an error has occurred.
	''' </summary>
	''' <remarks>The error could also be detailed in the status.</remarks>
	Friend _hasError As Boolean

	''' <summary>
	''' Gets whether an error has occurred.
	''' </summary>
	''' <returns>Whether an error occurred.</returns>
	Public ReadOnly Property HasError() As Boolean
		Get
			' Only Send's failure paths set this; a parsed reply leaves it False even when its
			' status reports an error.
			Return _hasError
		End Get
	End Property

	''' <summary>
	''' Represents the error text.
	''' </summary>
	Friend _errorText As String

	''' <summary>
	''' Gets the error text, if any.
	''' </summary>
	''' <returns>Diagnostic error text.</returns>
	Public ReadOnly Property ErrorText() As String
		Get
			' Nothing whenever the server reply was parsed.
			Return _errorText
		End Get
	End Property

	''' <summary>
	''' Represents the exception raised by the operation.
	''' </summary>
	Friend _errorException As Exception

	''' <summary>
	''' Gets the exception that was thrown during processing.
	''' </summary>
	''' <returns>An exception.</returns>
	Public ReadOnly Property ErrorException() As Exception
		Get
			' Holds either the HTTP layer's exception or the deserialization exception.
			Return _errorException
		End Get
	End Property

	''' <summary>
	''' Represents the web exception during processing.
	''' </summary>
	''' <remarks>The latest WebException stored here.</remarks>
	Friend _webException As WebException

	''' <summary>
	''' Gets the web exception during processing.
	''' </summary>
	''' <returns>A web exception.</returns>
	''' <remarks>The latest WebException set.</remarks>
	Public ReadOnly Property WebException As WebException
		Get
			' Set only when the HTTP layer reported an error; Nothing after a parse failure.
			Return _webException
		End Get
	End Property
End Class
End Namespace
