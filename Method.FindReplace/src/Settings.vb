' Holds the plugin's list of find and replace entries, plus sample text passed along when patterns
' are validated.
Imports Method.FindReplace.Types
Imports System.ComponentModel

''' <summary>
''' Settings for the current plugin.
''' </summary>
Public Class Settings

    Sub New()
        TestData = ""
        FindReplaceEntries = New List(Of Types.FindReplace)
    End Sub

    <Category("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("")>
    Public Property TestData As String

    <Category("")>
    <Description("")>
    <Browsable(True)>
    Public Property FindReplaceEntries As List(Of Types.FindReplace)

    ''' <summary>
    ''' Follows the ShouldSerialize naming convention, so an empty or missing list is left out of
    ''' serialized output.
    ''' </summary>
    Public Function ShouldSerializeFindReplaceEntries() As Boolean
        Return Me.FindReplaceEntries IsNot Nothing AndAlso Me.FindReplaceEntries.Count > 0
    End Function

End Class
