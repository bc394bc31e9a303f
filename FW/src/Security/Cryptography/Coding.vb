' Static helpers that move text and bytes to and from Base64, encrypt and decrypt strings with
' Rijndael under a caller's key and IV, rotate letters, build random printable strings and derive
' keys with PBKDF2. No method keeps state between calls, and the private constructor stops
' instances. EncryptString and DecryptString are a pair: one turns UTF-16 bytes into ciphertext
' and then Base64, the other undoes those steps, so both need the same key and IV.
Imports System.Security.Cryptography
Imports System.Text
Imports FW.Utility
Imports FW.ExtensionMethods

Namespace Security.Cryptography

    Public NotInheritable Class Coding

        Private Sub New()

        End Sub

        Public Shared Function Base64Encode(ByVal text As String) As String

            If text.IsEmpty Then Return Nothing

            Dim enc As String = ""

            Try
                ' ASCII turns any character above code 127 into '?', so such text does not come
                ' back intact from Base64DecodeToString.
                enc = Convert.ToBase64String(Encoding.ASCII.GetBytes(text.ToCharArray))
            Catch ex As Exception
                enc = text
            End Try

            Return enc

        End Function

        Public Shared Function Base64DecodeToString(ByVal text As String) As String

            If text.IsEmpty Then Return Nothing

            Dim b() As Byte

            Dim dec As String = ""

            Try
                b = Convert.FromBase64String(text)
                dec = Encoding.ASCII.GetString(b)
            Catch ex As Exception
                ' Input that is not valid Base64 gives Nothing, so callers can tell a failed
                ' decode from a success.
                dec = Nothing
            End Try

            Return dec

        End Function

        Public Shared Function Base64Encode(bytes As Byte()) As String
            ' An empty array is rejected with the same exception as Nothing.
            If bytes Is Nothing OrElse bytes.Length = 0 Then _
            Throw New ArgumentNullException("bytes", "Bytes needs to be a byte array with at least one element.")

            Try
                Return Convert.ToBase64String(bytes)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Shared Function Base64DecodeToBytes(encodedByteArray As String) As Byte()
            If encodedByteArray Is Nothing OrElse encodedByteArray.Length = 0 Then _
            Throw New ArgumentNullException("encodedByteArray", "encodedByteArray needs to be a valid Base64 encoded string.")

            Try
                Return Convert.FromBase64String(encodedByteArray)
            Catch ex As Exception
                ' Null or empty input throws, but a string that is not valid Base64 gives Nothing.
                Return Nothing
            End Try
        End Function

        Public Shared Function EncryptString(ByVal text As String, key As Byte(), iv As Byte()) As String

            If text.IsEmpty Then Return Nothing

            Using algorithm As RijndaelManaged = New RijndaelManaged()
            ' The key and IV lengths must suit Rijndael, or CreateEncryptor throws. With the
            ' default 16-byte block and padding, "Hi" is 4 UTF-16 bytes, which pad to 16 bytes and
            ' become 24 Base64 characters.
            Using encryptor As ICryptoTransform = algorithm.CreateEncryptor(key, iv)

            Dim buffer As Byte() = Encoding.Unicode.GetBytes(text)
            Return Convert.ToBase64String(encryptor.TransformFinalBlock(buffer, 0, buffer.Length))
            End Using
            End Using

        End Function

        Public Shared Function DecryptString(ByVal encryptedText As String, key As Byte(), iv As Byte()) As String

            If encryptedText.IsEmpty Then Return Nothing

            Using algorithm As RijndaelManaged = New RijndaelManaged()
            Using decryptor As ICryptoTransform = algorithm.CreateDecryptor(key, iv)

            ' Invalid Base64 or a wrong key raises an exception here, which is not caught.
            Dim buffer As Byte() = Convert.FromBase64String(encryptedText)
            ' Unicode must match the encoding EncryptString used, or the characters come out
            ' garbled.
            Return Encoding.Unicode.GetString(decryptor.TransformFinalBlock(buffer, 0, buffer.Length))
            End Using
            End Using

        End Function

        ''' <summary>
        ''' Rotates each letter A-Z and a-z by 13 places ("Hello" gives "Uryyb"); other characters
        ''' stay as they are. Applying it twice gives back the text.
        ''' </summary>
        Public Shared Function Rot13(ByVal text As String) As String

            If text.IsEmpty Then Return text

            Dim chars As Char() = text.ToCharArray
            For i As Integer = 0 To chars.Length - 1
                Dim c As Char = chars(i)
                If c >= "a"c AndAlso c <= "z"c Then
                    ' For 'x', 23 + 13 = 36, and 36 Mod 26 = 10, giving 'k'.
                    chars(i) = ChrW((AscW(c) - AscW("a"c) + 13) Mod 26 + AscW("a"c))
                ElseIf c >= "A"c AndAlso c <= "Z"c Then
                    chars(i) = ChrW((AscW(c) - AscW("A"c) + 13) Mod 26 + AscW("A"c))
                End If
            Next

            Return New String(chars)

        End Function

        Public Shared Function GenerateRandomString(ByVal length As Integer) As String

            Dim code As String = ""

            Using rng As New RNGCryptoServiceProvider()
                ' A bound of 3 gives four bytes, exactly one UInt32.
                Dim randomBytes(3) As Byte
                For i As Integer = 1 To length
                    rng.GetBytes(randomBytes)
                    ' Mod 94 gives 0 to 93, so codes run from 32 (space) to 125 ('}'). A length of
                    ' zero or less gives an empty string.
                    code &= Chr(32 + CInt(BitConverter.ToUInt32(randomBytes, 0) Mod 94UI))
                Next
            End Using

            Return code

        End Function

        Public Shared Function Generate(ByVal password As String, ByVal size As Integer, Optional ByVal iterations As Integer = 10000, Optional ByRef salt() As Byte = Nothing) As Byte()
            If password.IsEmpty Then Throw New ArgumentNullException("password", "Password needs to contain at least one character.")
            If size <= 0 Then Throw New ArgumentOutOfRangeException("size", "Size value needs to be a positive integer.")
            If iterations <= 0 Then Throw New ArgumentOutOfRangeException("iterations", "Iterations value needs to be a positive integer.")

            ' Salt is ByRef, so the generated salt goes back to the caller, who must keep it and
            ' pass it in again to derive the same key.
            If salt Is Nothing Then
                ' VB array bounds are inclusive, so the salt holds one byte more than the number
                ' Next returns.
                salt = New Byte(Randomisation.Random.Next(4096, 8192)) {}

                Using rng As New RNGCryptoServiceProvider()
                    rng.GetBytes(salt)
                End Using
            End If

            Using pbkdf2 As New Rfc2898DeriveBytes(password, salt, iterations)
                ' The same password, salt, iterations and size always give the same bytes.
                Return pbkdf2.GetBytes(size)
            End Using
        End Function

    End Class

End Namespace
