' Holds the identity sent with account requests: an API key, an email, a GUID and an ID that
' starts as the Windows user name. A Service is supplied at construction and exposed read-only.
' AddInfoToPost fills a post dictionary from the credentials that service holds, adding the key
' and email only when present. The Email setter is the only one that checks its input.
Imports System.ComponentModel

Public Class UserCredentials

#Region "Fields"
    Private _service As Account.Service
    Private _apiKey As String = ""
    Private _email As String
    Private _guid As String
    Private _id As String
#End Region

#Region "Constructors"
    Public Sub New(service As Service)
        Me._service = service
        ' Id defaults to the logged-on user name, so it is posted as userName unless reassigned.
        _id = Environment.UserName
    End Sub
#End Region

#Region "Properties"

    Public ReadOnly Property [Service] As Service
        Get
            Return _service
        End Get
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property ApiKey() As String
        Get
            Return _apiKey
        End Get
        Set(ByVal value As String)
            _apiKey = value
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(String), Nothing)>
    Public Property Email() As String
        Get
            Return _email
        End Get
        Set(ByVal value As String)
            'Let's ensure that the value being set is a valid email address
            If value IsNot Nothing AndAlso value.Length > 0 AndAlso Not value.Contains("@") Then
                ' Nothing and empty pass and clear the email; any other text without an @ throws
                ' an ArgumentException naming Email and leaves the old value in place.
                Throw New ArgumentException(String.Format("The {0} property value does not appear to be a valid email address.", NameOf(Email)), NameOf(Email))
            End If
            _email = value
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(String), Nothing)>
    Public Property Guid() As String
        Get
            Return _guid
        End Get
        Set(ByVal value As String)
            _guid = value
        End Set
    End Property

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(GetType(String), Nothing)>
    Public Property Id() As String
        Get
            Return _id
        End Get
        Set(ByVal value As String)
            _id = value
        End Set
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Dictionary.Add throws on an existing key, so values must not already hold apiKey, userEmail,
    ''' userGuid or userName.
    ''' </summary>
    Friend Sub AddInfoToPost(ByRef values As Dictionary(Of String, String))
        ' Key and email are read from the service's Credentials object, which need not be this
        ' instance, and are skipped when empty.
        If _service.Credentials._apiKey IsNot Nothing AndAlso _service.Credentials._apiKey.Length > 0 Then
            values.Add("apiKey", _service.Credentials._apiKey)
        End If

        If _service.Credentials._email IsNot Nothing AndAlso _service.Credentials._email.Length > 0 AndAlso _email.Contains("@") Then
            values.Add("userEmail", _service.Credentials._email)
        End If

        ' userGuid and userName are always added, even when Nothing.
        values.Add("userGuid", _guid)
        values.Add("userName", _id)
    End Sub

#End Region

End Class
