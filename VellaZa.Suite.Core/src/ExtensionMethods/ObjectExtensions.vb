' Adds object-level helpers: null tests usable in member syntax, and JSON or XML load and save
' calls that forward to the Serializer and Xml members of VellaZa.Suite.FileSystem.IO.File. The
' load methods extend the file name String, while the save methods extend the object being
' written. Options default to SerializerOptions.None throughout.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Runtime.CompilerServices
Imports File = VellaZa.Suite.FileSystem.IO.File

Namespace ExtensionMethods

    Public Module ObjectExtensions

        <Extension()>
        Public Function IsNothing(ByVal obj As Object) As Boolean
            ' Value-type receivers are boxed before the test, so they are never Nothing. The
            ' exception is a Nullable with no value, which boxes to Nothing.
            Return obj Is Nothing
        End Function

        <Extension()>
        Public Function IsNotNothing(ByVal obj As Object) As Boolean
            Return obj IsNot Nothing
        End Function

        <Extension()>
        Public Function LoadAsJson(Of T)(ByVal fileName As String,
                                   Optional ByVal options As File.Serializer.SerializerOptions = File.Serializer.SerializerOptions.None) As T
            Return File.Serializer.LoadJson(Of T)(fileName, options)
        End Function

        <Extension()>
        Public Function LoadAsJson(ByVal fileName As String,
                                   ByVal T As Type,
                                   Optional ByVal options As File.Serializer.SerializerOptions = File.Serializer.SerializerOptions.None) As Object
            Return File.Serializer.LoadJson(fileName, T, options)
        End Function

        ''' <summary>
        ''' A two-argument call resolves to this overload, because VB prefers candidates that omit
        ''' no optional parameters. It passes the same None option as the overload above.
        ''' </summary>
        <Extension()>
        Public Function LoadAsJson(ByVal fileName As String,
                                   ByVal T As Type) As Object
            Return File.Serializer.LoadJson(fileName, T, File.Serializer.SerializerOptions.None)
        End Function

        <Extension()>
        Public Function SaveAsJson(ByVal obj As Object,
                                   ByVal fileName As String,
                                   Optional ByVal options As File.Serializer.SerializerOptions = File.Serializer.SerializerOptions.None) As String
            Return File.Serializer.SaveJson(obj, fileName, options)
        End Function

        <Extension()>
        Public Function SaveAsXml(ByVal obj As Object,
                                  ByVal fileName As String) As String
            Return File.Xml.Save(obj, fileName)
        End Function

    End Module

End Namespace
