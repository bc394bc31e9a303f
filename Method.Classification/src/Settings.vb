' Holds a folder list and a preset version number, exposed to property grids through
' component-model attributes.
Imports System.ComponentModel
Imports System.Xml.Serialization

Public Class Settings
    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property Folders As New List(Of Folder)

    ''' <summary>
    ''' By naming convention, serializers and property grids skip Folders when it is Nothing or
    ''' empty.
    ''' </summary>
    Public Function ShouldSerializeFolders() As Boolean
        Return (Folders IsNot Nothing) AndAlso (Folders.Count > 0)
    End Function

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(1)>
    Public Property LastUpdatedFromPresetsDefaultVersion As Integer = 1

End Class
