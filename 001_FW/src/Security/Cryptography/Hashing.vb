Imports System.Text
Imports System.Web.Security
Imports System.Security.Cryptography

Namespace Utilities

    Friend Class Hashing

        ''' <summary>
        ''' Returns Nothing for null or empty text. Otherwise it returns 32 uppercase hex digits for
        ''' the 16-byte digest.
        ''' </summary>
        Friend Shared Function MD5HashString(text As String) As String
            If text Is Nothing OrElse text.Length = 0 Then Return Nothing
            Dim [char] As Integer
            Dim part As String = ""
            Dim hex As String = ""
            Dim ue As UnicodeEncoding = New UnicodeEncoding()
            ' UTF-16 little-endian bytes are hashed, so the result differs from an MD5 of the same
            ' text encoded as UTF-8.
            Dim byteSource As Byte() = ue.GetBytes(text)
            Dim md5 As MD5CryptoServiceProvider = New MD5CryptoServiceProvider()
            Dim byteHash As Byte() = md5.ComputeHash(byteSource)
            For Each [char] In byteHash
                ' Each byte becomes two lowercase digits. For example, 10 gives "0a", which is
                ' uppercased to "0A" on return.
                part = [char].ToString("x2")
                If part.Length = 1 Then
                    hex = hex & "0" & part
                Else
                    hex = hex & part
                End If
            Next
            Return hex.ToUpperInvariant
        End Function

    End Class

End Namespace
