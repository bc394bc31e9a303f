' Checks whether the current Windows identity is in the built-in Administrators role and reports
' failures in the returned tuple instead of throwing.
Imports System.Security.Principal
Imports System.Xml.Serialization

''' <summary>
''' Represents a User of this framework.
''' </summary>
<XmlType("VellaZa.Framework.User")>
Public NotInheritable Class User

    Public Shared Function IsAdministrator() As (Administrator As Boolean, ErrorMessage As String)

        Dim administrator As Boolean
        Try
            Dim Ident As WindowsIdentity = WindowsIdentity.GetCurrent()
            Dim principal As WindowsPrincipal = New WindowsPrincipal(Ident)
            administrator = (principal.IsInRole(WindowsBuiltInRole.Administrator))
        Catch ex As Exception
            ' A Nothing ErrorMessage means the check succeeded, which is how callers can tell "not
            ' admin" apart from "check failed".
            Return (False, ex.Message)
        End Try

        Return (administrator, Nothing)

    End Function

End Class
