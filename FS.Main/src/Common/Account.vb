' Builds the shared account service from the saved account settings and opens its feedback form.
' Initialize must run before Feedback, because Service stays Nothing until Initialize assigns it.
Imports FW.Services.Account

Namespace Common
    <Xml.Serialization.XmlType("FS.Main.Common.Account")>
    Friend NotInheritable Class Account
        Friend Shared ReadOnly Property Service As FW.Services.Account.Service

        Friend Shared Sub Initialize()
            ' Only the lengths of the stored Guid and ApiKey go into the exception data, not their
            ' text. Both settings must be non-Nothing, or .Length throws.
            Startup.App.Exceptions.AdditionalData.Clear("Guid.Length", Startup.AppSettings.Account.Guid.Length.ToString)
            Startup.App.Exceptions.AdditionalData.Add("ApiKey.Length", Startup.AppSettings.Account.ApiKey.Length.ToString)

            _Service = New FW.Services.Account.Service("FileSieve 4", System.Windows.Forms.Application.ProductName, My.Application.Info.Version)
            Service.Credentials.Guid = Startup.AppSettings.Account.Guid
            Service.Credentials.ApiKey = Startup.AppSettings.Account.ApiKey
            Service.Credentials.Email = Startup.AppSettings.Account.Email

        End Sub

        Friend Shared Sub Feedback(Optional ByVal subCategory As String = Nothing)
            Service.Feedback.ShowForm(_Service, subCategory, FS.Main.Forms.Main)
        End Sub

    End Class
End Namespace
