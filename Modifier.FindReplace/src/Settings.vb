' Holds the plugin's saved configuration: a sample path for testing patterns and the ordered list
' of find/replace entries.
Imports System.ComponentModel
Imports Modifier.FindReplace.Types

Public Class Settings

#Region " Test String Expression "

    <Category(""), Description(""), Browsable(True)>
    <DefaultValue("D:\Directory\Myfile.mp4")>
    Public Property TestData As String = "D:\Directory\Myfile.mp4"

#End Region

#Region " Find Replace "

    <Category(""), Description(""), Browsable(True)>
    Public Property FindReplaceEntries As New List(Of Types.FindReplace)

    ''' <summary>
    ''' Serializers that follow the ShouldSerialize convention leave the list out when it is empty
    ''' or Nothing.
    ''' </summary>
    Public Function ShouldSerializeFindReplaceEntries() As Boolean
        Return (_FindReplaceEntries IsNot Nothing AndAlso _FindReplaceEntries.Count > 0)
    End Function

#End Region

End Class
