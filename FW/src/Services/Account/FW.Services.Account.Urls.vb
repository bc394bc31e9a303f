Imports System.Xml.Serialization

Namespace Services.Account

  ''' <summary>
  ''' The endpoints that Service posts to, under Server. ACCOUNT_VERIFY_KEY is the target used by VerifyApiKey.
  ''' </summary>
  <XmlType("VellaZa.Framework.Services.Account.Urls")>
  Public NotInheritable Class Urls

    ''' <summary>
    ''' The account server's address. The real server can't be had: the default is the stand-in
    ''' under stubs/AccountServer on this machine.
    ''' </summary>
    Public Shared Property Server As String = "http://127.0.0.1:8731/"

    ' This class is used for storing constant Urls which are used by this service
    Public Shared ReadOnly Property ACCOUNT_FEEDBACK As String
      Get
        Return Server.TrimEnd("/"c) & "/services/app/feedback"
      End Get
    End Property
    Public Shared ReadOnly Property ACCOUNT_VERIFY_KEY As String
      Get
        Return Server.TrimEnd("/"c) & "/services/app/verifyapikey"
      End Get
    End Property

  End Class

End Namespace
