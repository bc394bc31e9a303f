Imports System.ComponentModel
Imports FS.Plugins.Scripting
Imports FS.Plugins.Scripting.Script
Imports FW.ExtensionMethods

Namespace Scripting

    ''' <summary>
    ''' Represents a Script item.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <System.Xml.Serialization.XmlType("FS.Plugins.Scripting.ScriptItem")>
    Public Class ScriptItem

        ''' <summary>
        ''' Stores the path and script as given, with no checks.
        ''' </summary>
        Public Sub New(ByVal fileName As String, ByVal script As Script)
            Me.FileName = fileName
            Me.Script = script
        End Sub

        ''' <summary>
        ''' Script stays Nothing, so Save throws until a Script is assigned.
        ''' </summary>
        Public Sub New(ByVal fileName As String)
            Me.FileName = fileName
        End Sub

        Public Sub New()
        End Sub

        ''' <summary>
        ''' The full path and file name of the file.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        Public Property FileName As String = ""

        ''' <summary>
        ''' The <see cref="Script"/> object loaded for the current file.
        ''' </summary>
        <Category("")>
        <Description("")>
        <Browsable(True)>
        Public Property Script As Script

        ''' <summary>
        ''' Returns the Xml serialization option of this class.
        ''' </summary>
        Public Function ShouldSerializeScript() As Boolean
            Return Me.Script IsNot Nothing
        End Function


        ''' <summary>
        ''' Loads a <see cref="Script"/> file object.
        ''' </summary>
        ''' <param name="fileName">The full path and file of the <see cref="Script"/> file.</param>
        ''' <returns><see cref="ScriptItem"/> object.</returns>
        Public Shared Function Load(ByVal fileName As String) As ScriptItem
            ' Returns Nothing when loading produces no Script, so callers must check the result.
            ' The path passed in becomes FileName.
            Dim loadedScript = FW.IO.File.Serializer.LoadJson(Of Script)(fileName, FW.IO.File.Serializer.SerializerOptions.None)
            If loadedScript Is Nothing Then Return Nothing
            Return New ScriptItem(fileName, loadedScript)
        End Function


        ''' <summary>
        ''' Saves the <see cref="Script"/> file.
        ''' </summary>
        ''' <returns>True, if file was saved successfully.</returns>
        Public Function Save(Optional ByVal fileName As String = Nothing) As Boolean
            If Me.Script Is Nothing Then Throw New InvalidOperationException("Script property object is null (Nothing in Visual Basic).")
            ' A given file name replaces FileName for good, so later saves without an argument
            ' write to that new path.
            If fileName.IsNotEmpty Then Me.FileName = fileName
            ' Only the success flag is returned, and the message in Item2 is dropped.
            Return Me.Script.Save(Me.FileName).Item1
        End Function


        Public Overrides Function ToString() As String
            If Me.Script Is Nothing Then
                ' Without a Script this gives the type's full name.
                Return MyBase.ToString
            Else
                Return Me.Script.Name
            End If
        End Function

    End Class

End Namespace
