Imports System.Text
Imports System.Web.Security
Imports System.Security.Cryptography

Namespace Security.Cryptography

    ''' <summary>
    ''' Hashes of text and of files, as uppercase hex digits.
    ''' </summary>
    Public NotInheritable Class Hashing

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing for null or empty text. Otherwise it returns 32 uppercase hex digits for
        ''' the 16-byte digest.
        ''' </summary>
        Public Shared Function MD5HashString(text As String) As String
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

        ''' <summary>
        ''' As MD5HashString, with SHA-1: Nothing for null or empty text, else 40 uppercase hex
        ''' digits of the UTF-16 bytes' digest.
        ''' </summary>
        Public Shared Function Sha1HashString(text As String) As String
            If text Is Nothing OrElse text.Length = 0 Then Return Nothing
            Using algorithm As New SHA1CryptoServiceProvider()
                Return ToHex(algorithm.ComputeHash(Encoding.Unicode.GetBytes(text)))
            End Using
        End Function

        ''' <summary>
        ''' MD5 of a file's contents; defaultValue when the file cannot be read.
        ''' </summary>
        Public Shared Function MD5Hash(fileName As String, Optional defaultValue As String = Nothing) As String
            Return FileHash(New MD5CryptoServiceProvider(), fileName, defaultValue)
        End Function

        ''' <summary>
        ''' SHA-1 of a file's contents; defaultValue when the file cannot be read.
        ''' </summary>
        Public Shared Function Sha1Hash(fileName As String, Optional defaultValue As String = Nothing) As String
            Return FileHash(New SHA1CryptoServiceProvider(), fileName, defaultValue)
        End Function

        ''' <summary>
        ''' SHA-256 of a file's contents; defaultValue when the file cannot be read.
        ''' </summary>
        Public Shared Function Sha256Hash(fileName As String, Optional defaultValue As String = Nothing) As String
            Return FileHash(New SHA256Managed(), fileName, defaultValue)
        End Function

        ''' <summary>
        ''' SHA-384 of a file's contents; defaultValue when the file cannot be read.
        ''' </summary>
        Public Shared Function Sha384Hash(fileName As String, Optional defaultValue As String = Nothing) As String
            Return FileHash(New SHA384Managed(), fileName, defaultValue)
        End Function

        ''' <summary>
        ''' SHA-512 of a file's contents; defaultValue when the file cannot be read.
        ''' </summary>
        Public Shared Function Sha512Hash(fileName As String, Optional defaultValue As String = Nothing) As String
            Return FileHash(New SHA512Managed(), fileName, defaultValue)
        End Function

        Private Shared Function FileHash(algorithm As HashAlgorithm, fileName As String, defaultValue As String) As String
            Try
                Using algorithm
                    Using stream As New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read, 1048576)
                        Return ToHex(algorithm.ComputeHash(stream))
                    End Using
                End Using
            Catch ex As Exception
                Return defaultValue
            End Try
        End Function

        Private Shared Function ToHex(bytes As Byte()) As String
            Dim result As New StringBuilder(bytes.Length * 2)
            For Each b As Byte In bytes
                result.Append(b.ToString("X2"))
            Next
            Return result.ToString
        End Function

        ''' <summary>
        ''' CRC-32 (the IEEE polynomial used by Zip and PNG), as 8 uppercase hex digits.
        ''' </summary>
        Public NotInheritable Class Crc32

            Private Sub New()
            End Sub

            Private Shared ReadOnly _table As UInteger() = CreateTable()

            Private Shared Function CreateTable() As UInteger()
                Dim table(255) As UInteger
                For i As UInteger = 0 To 255UI
                    Dim entry As UInteger = i
                    For j As Integer = 1 To 8
                        If (entry And 1UI) = 1UI Then
                            entry = (entry >> 1) Xor &HEDB88320UI
                        Else
                            entry >>= 1
                        End If
                    Next
                    table(CInt(i)) = entry
                Next
                Return table
            End Function

            ''' <summary>
            ''' CRC-32 of a file's contents; defaultValue when the file cannot be read.
            ''' </summary>
            Public Shared Function ComputeFileHash(fileName As String, Optional defaultValue As String = Nothing) As String
                Try
                    Dim crc As UInteger = &HFFFFFFFFUI
                    Dim buffer(1048575) As Byte
                    Using stream As New System.IO.FileStream(fileName, System.IO.FileMode.Open, System.IO.FileAccess.Read, System.IO.FileShare.Read, buffer.Length)
                        Dim read As Integer = stream.Read(buffer, 0, buffer.Length)
                        Do While read > 0
                            For i As Integer = 0 To read - 1
                                crc = (crc >> 8) Xor _table(CInt((crc Xor buffer(i)) And &HFFUI))
                            Next
                            read = stream.Read(buffer, 0, buffer.Length)
                        Loop
                    End Using
                    Return (crc Xor &HFFFFFFFFUI).ToString("X8")
                Catch ex As Exception
                    Return defaultValue
                End Try
            End Function

        End Class

    End Class

End Namespace
