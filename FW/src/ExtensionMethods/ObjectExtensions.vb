Imports System.Runtime.CompilerServices

Namespace ExtensionMethods
''' <summary>
''' Null tests plus thin wrappers over IO.File.Serializer and IO.File.Xml. File handling and error
''' reporting live in those classes.
''' </summary>
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.ObjectExtensions")>
Public Module ObjectExtensions

    ''' <summary>
    ''' Gets a value indicating whether the specified <see cref="Object"/> is <c>Nothing</c> (<c>Null</c> on C#). 
    ''' </summary>
    ''' <param name="value">The source Object.</param>
    <Extension()>
    Public Function IsNothing(ByVal value As Object) As Boolean
        Return value Is Nothing
    End Function

    ''' <summary>
    ''' Gets a value indicating whether the specified <see cref="Object"/> is not <c>Nothing</c> (<c>Null</c> on C#).
    ''' </summary>
    ''' <param name="value">The source Object.</param>
    <Extension()>
    Public Function IsNotNothing(ByVal value As Object) As Boolean
        Return value IsNot Nothing
    End Function

    ''' <summary>
    ''' Load a json file.
    ''' </summary>
    ''' <typeparam name="T">The Type to be loaded.</typeparam>
    ''' <param name="fileName">The filename.</param>
    ''' <returns>The Type.</returns>
    ''' <example>
    ''' <code>
    ''' Dim settings = LoadAsJson(Of Settings)("filename.json")
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function LoadAsJson(Of T)(ByVal fileName As String,
                                     Optional ByVal options As IO.File.Serializer.SerializerOptions = IO.File.Serializer.SerializerOptions.None) As T

        ' This extends String, so the file name is the receiver: "settings.json".LoadAsJson(Of
        ' T)() reads that file.
        Return IO.File.Serializer.LoadJson(Of T)(fileName, options)
    End Function

    ''' <summary>
    ''' Load a json file.
    ''' </summary>
    ''' <param name="fileName">The filename.</param>
    ''' <param name="T">The Type to be loaded.</param>
    ''' <returns>The object.</returns>
    ''' <example>
    ''' <code>
    ''' Dim settings = DirectCast(LoadAsJson("filename.json", GetType(Settings)), Settings)
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function LoadAsJson(ByVal fileName As String, ByVal T As Type,
                               Optional ByVal options As IO.File.Serializer.SerializerOptions = IO.File.Serializer.SerializerOptions.None) As Object

        Return IO.File.Serializer.LoadJson(fileName, T, options)
    End Function

    ''' <summary>
    ''' Load a json file.
    ''' </summary>
    ''' <param name="fileName">The filename.</param>
    ''' <param name="T">The Type to be loaded.</param>
    ''' <returns>The object.</returns>
    <Extension()>
    Public Function LoadAsJson(ByVal fileName As String, ByVal T As Type) As Object
        ' Equivalent to the overload above with options fixed to None.
        Return IO.File.Serializer.LoadJson(fileName, T, IO.File.Serializer.SerializerOptions.None)
    End Function

    ''' <summary>
    ''' Save as a json file.
    ''' </summary>
    ''' <param name="value">The value.</param>
    ''' <param name="fileName">The filename.</param>
    ''' <returns>Tuple(Of Boolean, String) with Item1 = success:boolean and Item2 = fileName:string</returns>
    ''' <example>
    ''' <code>
    ''' Dim settings As New Settings
    ''' settings.SaveAsJson(settings, "filename.json")
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function SaveAsJson(ByVal value As Object, ByVal fileName As String,
                               Optional ByVal options As IO.File.Serializer.SerializerOptions = IO.File.Serializer.SerializerOptions.None) As (Boolean, String)

        Return IO.File.Serializer.SaveJson(value, fileName, options)
    End Function

    ''' <summary>
    ''' Save an object as XML File.
    ''' </summary>
    ''' <param name="value">The object to XML save.</param>
    ''' <param name="fileName">The filename.</param>
    ''' <returns>Return success state (<c>True</c> or <c>False</c>)</returns>
    ''' <example>
    ''' <code>
    ''' Dim settings As New Settings
    ''' settings.SaveAsXML (settings, "filename.xml")
    ''' </code>
    ''' </example>
    <Extension()>
    Public Function SaveAsXml(ByVal value As Object, ByVal fileName As String) As String
        Return IO.File.Xml.Save(value, fileName)
    End Function

    ''' <summary>
    ''' Gets the string representation of the specified object.
    ''' </summary>
    ''' <param name="value">The objet.</param>
    ''' <remarks>
    ''' This is a nice to have function, in case you need to know the object's content in string. 
    ''' This function has to serializes the object in memory, in order to return a string value.
    ''' Use with caution.
    ''' </remarks>
    ''' <returns>The string serialized object, or <c>Nothing</c> if the operation fails (the code throws an exception).</returns>
    <Extension()>
    Public Function XmlSerializeToString(ByVal value As Object) As String

        ' GetType runs before the Try. A Nothing value therefore throws NullReferenceException
        ' instead of returning Nothing, and XmlSerializer constructor failures also escape.
        Dim xmlSerializer As New System.Xml.Serialization.XmlSerializer(value.GetType)
        Dim stringBuilder As New System.Text.StringBuilder

        Try
            Using writer As System.IO.TextWriter = New System.IO.StringWriter(stringBuilder)
                ' The serializer is built for the runtime type, so members of a derived class are
                ' written too.
                xmlSerializer.Serialize(writer, value)
            End Using

            Return stringBuilder.ToString

        Catch ex As Exception
            ' Any serialization failure is swallowed and reported only as Nothing.
            Return Nothing
        End Try

    End Function

End Module
End Namespace
