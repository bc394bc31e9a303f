Imports System.Xml.Serialization

Namespace Services.Account

  ''' <summary>
  ''' Fixed endpoints that Service posts to. ACCOUNT_VERIFY_KEY is the target used by VerifyApiKey.
  ''' </summary>
  <XmlType("VellaZa.Framework.Services.Account.Urls")>
  Public NotInheritable Class Urls

    ' This class is used for storing constant Urls which are used by this service
    Public Const ACCOUNT_FEEDBACK As String = "https://services.example/services/app/feedback"
    Public Const ACCOUNT_VERIFY_KEY As String = "https://services.example/services/app/verifyapikey"

  End Class

End Namespace
