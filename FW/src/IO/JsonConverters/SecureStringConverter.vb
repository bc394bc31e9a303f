' Serializes SecureString values to JSON as bytes encrypted with the Windows Data Protection API
' in current-user scope, so only the same user account can decrypt them. WriteJson writes the
' encrypted bytes as the property's value, followed by a sibling property "e" holding random
' entropy. ReadJson expects that layout: it reads the value, steps over the "e" name and reads the
' entropy before unprotecting. Empty values and failed decryption both come back as an empty
' SecureString.
Imports System.Security
Imports System.Security.Cryptography
Imports FW.ExtensionMethods
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace IO.JsonConverters
  ''' <summary>
  ''' classt needed to convert System.Security.SecureString objects to and from Json strings
  ''' </summary>
  <XmlType("VellaZa.Framework.IO.JsonConverters.SecureStringConverter")>
  Public Class SecureStringConverter : Inherits Newtonsoft.Json.JsonConverter

    Public Overrides Function CanConvert(ByVal objectType As Type) As Boolean
      Return objectType Is GetType(SecureString)
    End Function

    Public Overrides Function ReadJson(ByVal reader As JsonReader, ByVal objectType As System.Type, ByVal existingValue As Object, ByVal serializer As JsonSerializer) As Object
      ' An empty string is the empty-value form WriteJson produces, so decoding stops there.
      If (TypeOf reader.Value Is String AndAlso CType(reader.Value, String).Length = 0) Then
        Return New SecureString()
      End If

      Dim encryptedData As Byte() = serializer.Deserialize(Of Byte())(reader)

      ' The first Read moves past the value to the "e" property name and the second moves onto the
      ' entropy value. Reaching the end of input returns an empty SecureString.
      If (reader.Read() = False) Then
        Return New SecureString()
      End If

      reader.Read()

      Dim entrophy As Byte() = serializer.Deserialize(Of Byte())(reader)

      Dim decryptedData As Byte()
      Dim returnObject As New SecureString()

      Try
        ' Any failure, such as a different user account or altered entropy, yields an empty
        ' SecureString instead of an exception.
        decryptedData = ProtectedData.Unprotect(encryptedData, entrophy, DataProtectionScope.CurrentUser)
      Catch ex As CryptographicException
        Return returnObject
      Catch ex As Exception
        Return returnObject
      End Try

      If decryptedData Is Nothing OrElse decryptedData.Length = 0 Then
        Return returnObject
      End If

      ' The bytes are decoded as UTF-8, matching the encoding WriteJson used.
      For Each CharS As Char In System.Text.Encoding.UTF8.GetChars(decryptedData)
        returnObject.AppendChar(CharS)
      Next

      encryptedData.Clear()
      decryptedData.Clear()

      Return returnObject
    End Function

    Public Overrides Sub WriteJson(ByVal writer As JsonWriter, ByVal value As Object, ByVal serializer As JsonSerializer)
      Dim stringValue As String = CType(value, SecureString).ToUnsecureString
      If (stringValue Is Nothing OrElse stringValue.Length = 0) Then
        writer.WriteValue(String.Empty)
        writer.WritePropertyName("e")
        writer.WriteValue(String.Empty)
        stringValue = Nothing
        Exit Sub
      End If

      ' New Byte(64) covers indexes 0 to 64, so the entropy is 65 random bytes, generated fresh on
      ' every write.
      Dim entrophy As Byte() = New Byte(64) {}
      Using provider As New System.Security.Cryptography.RNGCryptoServiceProvider()
        provider.GetBytes(entrophy)
      End Using

      Dim ba As Byte() = System.Text.Encoding.UTF8.GetBytes(stringValue)
      Dim encryptedValue As Byte() = ProtectedData.Protect(ba, entrophy, DataProtectionScope.CurrentUser)

      writer.WriteValue(encryptedValue)
      writer.WritePropertyName("e")
      writer.WriteValue(entrophy)

      stringValue = Nothing
      ba.Clear() : encryptedValue.Clear()
    End Sub
  End Class
End Namespace
