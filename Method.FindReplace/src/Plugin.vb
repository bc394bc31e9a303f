' Rewrites a file's target path and filename by matching each enabled find pattern against the
' item's full old path and filename, then putting captured groups into replacement templates. The
' host calls Initialize to hand over the settings, Validate to reject unusable entries, Starting
' to compile every entry's pattern, and then Process once per item. Process hands the work to the
' shared ProcessRegEx. Compiled patterns live on the entries inside the shared settings object, so
' Starting must run before Process, and entries left uncompiled are silently skipped.
Imports FW.ExtensionMethods
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports Method.FindReplace.Forms.Editors
Imports Method.FindReplace.Types
Imports System.Windows.Forms
Imports FW.AppFramework
Imports FW.AppFramework.Plugins
Imports FS.Plugins

''' <summary>
''' A plugin.
''' </summary>
<FW.AppFramework.Plugins.PluginAttribute(
    FW.AppFramework.Plugins.PluginType.Standard,
    FW.AppFramework.Plugins.PluginEditor.CustomEditor,
    "8ACA928B-1445-43F1-874A-E9B6754647B2",
    "Find Replace",
    "1.9.0.0",
    "Find and replace components of a file's path and filename.",
    "",
    "Metadata",
    GetType(Method.FindReplace.Settings),
    "Alex Sample",
    "https://filesieve.example/",
    True,
    True,
    False)>
Public Class Plugin
    Implements FS.Plugins.Interfaces.IPlugin

#Region "Constants"

    ''' <summary>
    ''' Marker written in replacement text before a group number, so "|1" stands for the text
    ''' captured by group 1 and "|0" for the whole match.
    ''' </summary>
    Const GROUP_IDENTIFIER As String = "|"

#End Region

#Region "Private Members"

    ''' <summary>
    ''' Shared across all instances, so the most recent Initialize call sets it for every plugin
    ''' object.
    ''' </summary>
    Friend Shared Property Host As PluginHost
    Friend Property Profile As FS.Plugins.Profile

    Friend Property _information As FS.Plugins.Information
    Friend Property _capabilities As FS.Plugins.Capabilities
    Public Property _settings As New Settings
    Friend Property _settingsEditor As SettingsEditor

#End Region

#Region "Constructor"

    Public Sub New()
        _information = New FS.Plugins.Information("Find Replace", New Version(1, 9, 0, 0), "8ACA928B-1445-43F1-874A-E9B6754647B2", FS.Plugins.PluginType.Method, "General", "Alex Sample") With {
            .Summary = "Find and replace components of a file's path and filename.",
            .AuthorEmail = "author@maker.example",
            .Website = "https://maker.example/",
            .Documentation = "https://filesieve.example/documentation/method/findreplace",
            .Logo16 = My.Resources.replace2
        }
        _capabilities = New FS.Plugins.Capabilities
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' NameExtended counts every entry, enabled or not; when settings are Nothing, the previous
    ''' NameExtended is left as it was.
    ''' </summary>
    Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
        Get
            ' With no entries, NameExtended is cleared.
            If _settings IsNot Nothing AndAlso _settings.FindReplaceEntries.Count > 0 Then
                Select Case _settings.FindReplaceEntries.Count
                    Case 1
                        _information.NameExtended = "Find Replace: One entry"
                    Case Else
                        _information.NameExtended = String.Format("Find Replace: {0} entries", _settings.FindReplaceEntries.Count.ToString)
                End Select
            ElseIf _settings IsNot Nothing Then
                _information.NameExtended = ""
            End If
            Return _information
        End Get
    End Property

    Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
        Get
            Return _capabilities
        End Get
    End Property

    Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
        Get
            ' The editor is built on first request and reused afterwards, and it holds a reference
            ' back to this plugin.
            If _settingsEditor Is Nothing Then
                _settingsEditor = New SettingsEditor(Me)
            End If
            Return _settingsEditor
        End Get
    End Property

    Public Function Initialize(app As App, pluginHost As PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional pluginSettings As Object = Nothing, Optional data As Object = Nothing) As PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize
        Plugin.Host = pluginHost
        ' Replaces the default settings created at construction with the host's object; a Nothing
        ' argument leaves _settings Nothing, which Information tolerates.
        _settings = CType(pluginSettings, Settings)
        Return PluginInitializationResult.Ok
    End Function

    ''' <summary>
    ''' Stops at the first enabled entry that breaks a rule and reports only that failure; disabled
    ''' entries are never checked.
    ''' </summary>
    Public Function Validate(currentProfile As FS.Plugins.Profile) As ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
        For Each item As Types.FindReplace In _settings.FindReplaceEntries
            If item.IsEnabled = True Then
                ' The Contains test matches any pipe character, so a literal "|" in the
                ' replacement is also rejected when the find text is blank.
                If item.FileFindText.IsEmpty(True) AndAlso item.FileReplaceText.Contains(GROUP_IDENTIFIER) Then
                    Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "There's a Find Replace entry that has a blank Find value but the File Replace value is using a capture value from it.")
                End If
                If item.FileFindText.IsEmpty(True) AndAlso item.PathReplaceText.Contains(GROUP_IDENTIFIER) Then
                    Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "There's a Find Replace entry that has a blank Find value but the Path Replace value is using a capture value from it.")
                End If
                If item.FileFindText.IsEmpty(True) AndAlso item.PathReplaceText.IsEmpty(True) AndAlso item.FileReplaceText.IsEmpty(True) Then
                    Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "There's a Find Replace entry that has blank Find and Replace values.")
                End If
                ' Checks the pattern with the entry's own options, passing along the sample text
                ' kept in the settings.
                If FS.Plugins.Utility.RegEx.Validate(item.FileFindText, item.FindRegExOptions, _settings.TestData).IsValid = False Then
                    Return New ValidateResult(ValidateResult.ValidateStatuses.Failed, "The Find regular expression is not valid.")
                End If
            End If
        Next
        Return ValidateResult.OK
    End Function

    Public Sub Starting(currentProfile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
        Me.Profile = currentProfile
        For Each item As Types.FindReplace In _settings.FindReplaceEntries
            ' Compiles each pattern but skips the list view row; ProcessRegEx ignores any entry
            ' whose pattern was not compiled here.
            item.Initialize(True, False)
        Next
    End Sub

    Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process

        ' Item1 is the new path and Item2 the new filename; an empty string means that part keeps
        ' its old value.
        Dim results = ProcessRegEx(_settings, item.OldFile.PathAndFilename)

        ' Has this plugin processed the item?
        item.IsProcessed = results.Item1.IsNotEmpty OrElse results.Item2.IsNotEmpty

        If item.IsProcessed = True Then
            ' Update the new file path and filename.
            If results.Item1.IsNotEmpty Then
                ' Only non-empty parts overwrite NewFile, so an entry with a blank path template
                ' renames the file but keeps its folder.
                item.NewFile.Path = results.Item1
            End If
            If results.Item2.IsNotEmpty Then
                item.NewFile.FileName = results.Item2
            End If
        End If

    End Sub

    Public Sub Finishing(currentProfile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing

    End Sub

    Public Sub Finished(currentProfile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished

    End Sub

    Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose

    End Sub

    Private Function Perform(Optional data As Object = Nothing) As PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
        Return PerformResult.Unimplemented
    End Function

    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FS.Plugins.Interfaces.IPlugin.ShuttingDown

    End Sub

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' Runs every entry in list order against the full path and filename, and each match overwrites
    ''' both results. The last matching entry therefore decides them, even replacing an earlier
    ''' non-empty template with a blank one. Entries that are disabled, flagged with an error or
    ''' lacking a compiled pattern are skipped.
    ''' </summary>
    Friend Shared Function ProcessRegEx(pluginSettings As Settings, pathAndFileName As String) As (String, String)

        ' Initialize.
        Dim newPath As String = ""
        Dim newFileName As String = ""

        For Each item As Types.FindReplace In pluginSettings.FindReplaceEntries
            If item.IsEnabled = True AndAlso item.HasError = False AndAlso item.FileFindRegEx IsNot Nothing Then

                ' Find a match?
                Dim regexMatch As Match = item.FileFindRegEx.Match(pathAndFileName)
                If regexMatch.Success Then
                    ' Update the new file path and filename.
                    newPath = item.PathReplaceText
                    newFileName = item.FileReplaceText

                    ' Do we need to replace capture group identifiers with captured text?
                    Dim index As Integer = 0
                    ' Groups are visited from the highest number down so multi-digit markers go
                    ' first: with groups 0 to 10, "|10" is replaced before "|1", which would
                    ' otherwise turn "|10" into group 1's text followed by "0".
                    For Each matchGroup As Group In regexMatch.Groups
                        If index > -1 AndAlso index < regexMatch.Groups.Count Then
                            ' Example: pattern "(\d+)-(\w+)" matching "12-ab" gives Count 3, so
                            ' groupNumber runs 2, 1, 0; "|2" becomes "ab", "|1" becomes "12" and
                            ' "|0" becomes the whole match "12-ab".
                            Dim groupNumber As Integer = regexMatch.Groups.Count - 1 - index
                            newPath = newPath.Replace($"{GROUP_IDENTIFIER}{groupNumber.ToString}", regexMatch.Groups(groupNumber).Value)
                            newFileName = newFileName.Replace($"{GROUP_IDENTIFIER}{groupNumber.ToString}", regexMatch.Groups(groupNumber).Value)
                            index += 1
                        Else
                            Exit For
                        End If
                    Next
                End If
            End If
        Next

        ' Return the new path and file name, if any.
        Return (newPath, newFileName)

    End Function

#End Region

End Class
