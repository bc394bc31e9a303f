Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace Services.Account
''' <summary>
''' Represents diagnostic information to be sent to the author to assist with troubleshooting.
''' </summary>
<XmlType("VellaZa.Framework.Services.Account.DiagnosticInformation")> _
Public Class DiagnosticInformation
	''' <summary>
	''' Represents the service.
	''' </summary>
	Private _Service As Service

	''' <summary>
	''' Represents the application identifier.
	''' </summary>
	Private _ApplicationIdentifier As String

	''' <summary>
	''' Represents the application name.
	''' </summary>
	Private _ApplicationName As String

	''' <summary>
	''' Represents the version of the application.
	''' </summary>
	Private _ApplicationVersion As Version

	''' <summary>
	''' Initialises a new instance of the <see cref="DiagnosticInformation"/> class.
	''' </summary>
	''' <param name="service">The service.</param>
	''' <param name="applicationIdentifier">The application identifier. This identifies the processor bit architecture and any other information that needs to be conveyed.</param>
	''' <param name="applicationName">The application's name.</param>
	''' <param name="applicationVersion">The version of the application.</param>
	Public Sub New(ByVal service As Service, ByVal applicationIdentifier As String, ByVal applicationName As String, ByVal applicationVersion As Version)
		' The name is required because it is posted and also shown in the connection error
		' message.
		If applicationName Is Nothing OrElse applicationName.Length = 0 Then Throw New ArgumentNullException("applicationName", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "applicationName"))
		' The version is required because AddInfoToPost calls ToString on it.
		If applicationVersion Is Nothing Then Throw New ArgumentNullException("applicationVersion", String.Format("{0} is null (Nothing in Visual Basic).", "applicationVersion"))

		' The service and identifier are not checked; a Nothing identifier is posted as a Nothing
		' value.
		_Service = service
		_ApplicationIdentifier = applicationIdentifier
		_ApplicationName = applicationName
		_ApplicationVersion = applicationVersion
	End Sub

	''' <summary>
	''' Gets the service.
	''' </summary>
	''' <value>The service.</value>
	Public ReadOnly Property Service As Service
		Get
			Return _Service
		End Get
	End Property

	''' <summary>
	''' Gets the application identifier. This identifies the processor bit architecture and any other information that needs to be conveyed.
	''' </summary>
	''' <value>The application identifier.</value>
	Public ReadOnly Property ApplicationIdentifier As String
		Get
			Return _ApplicationIdentifier
		End Get
	End Property

	''' <summary>
	''' Gets the application name.
	''' </summary>
	''' <value>The application name.</value>
	Public ReadOnly Property ApplicationName As String
		Get
			Return _ApplicationName
		End Get
	End Property
	''' <summary>
	''' Gets the version of the application.
	''' </summary>
	''' <value>The application version.</value>
	Public ReadOnly Property ApplicationVersion As Version
		Get
			Return _ApplicationVersion
		End Get
	End Property

	''' <summary>
	''' Adds the diagnostic information to the specified post data.
	''' </summary>
	''' <param name="values">The post data to add the information to. Cannot be null (Nothing in Visual Basic).</param>
	Friend Sub AddInfoToPost(ByRef values As Dictionary(Of String, String))
		' Dictionary.Add throws on a duplicate key, so this must be called once per dictionary and
		' only when these keys are absent.
		values.Add("appName", _ApplicationName)
		values.Add("appVersion", _ApplicationVersion.ToString)
		values.Add("appIdentifier", _ApplicationIdentifier)
	End Sub
End Class
End Namespace
