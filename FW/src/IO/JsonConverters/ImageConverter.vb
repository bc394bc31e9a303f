Imports System.IO
Imports System.Drawing.Imaging
Imports Newtonsoft.Json
Imports System.Xml.Serialization

Namespace IO.JsonConverters
  ''' <summary>
  ''' classt needed to convert Image objects to and from Json strings
  ''' </summary>
  <XmlType("VellaZa.Framework.IO.JsonConverters.ImageConverter")>
  Public Class ImageConverter : Inherits JsonConverter
    Public Overrides Function CanConvert(ByVal objectType As Type) As Boolean
      Return objectType = GetType(Bitmap) OrElse objectType = GetType(Image)
    End Function

    Public Overrides Function ReadJson(ByVal reader As JsonReader, ByVal objectType As Type, ByVal existingValue As Object, ByVal serializer As JsonSerializer) As Object
      ' Expects the token to be a Base64 string or null. The MemoryStream is left open because an Image
      ' loaded from a stream needs that stream for its whole lifetime.
      If reader.TokenType = JsonToken.Null Then Return Nothing
      Return DirectCast(Image.FromStream(New System.IO.MemoryStream(Convert.FromBase64String(DirectCast(reader.Value, String)))), Bitmap)
    End Function

    Public Overrides Sub WriteJson(ByVal writer As JsonWriter, ByVal value As Object, ByVal serializer As JsonSerializer)
      Dim objType As Bitmap = DirectCast(value, Bitmap)
      ' JPEG sources stay JPEG; every other format is written as PNG.
      Dim imageType As ImageFormat = If(objType.RawFormat.Equals(ImageFormat.Jpeg), ImageFormat.Jpeg, ImageFormat.Png)

      Using MS As New MemoryStream
        objType.Save(MS, imageType)
        writer.WriteValue(Convert.ToBase64String(MS.ToArray))
      End Using

    End Sub
  End Class
End Namespace
