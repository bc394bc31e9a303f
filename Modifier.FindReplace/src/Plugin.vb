' Rewrites each item's new path or file name by running an ordered list of regular-expression
' find/replace entries over it. The host hands over the settings in Initialize and checks the
' enabled entries with Validate. Starting compiles every entry's pattern, and Process then calls
' ProcessRegEx once per item. The compiled regex and error flag that Starting stores on each entry
' are what ProcessRegEx reads. If Starting has not run, FindRegEx is still Nothing and no entry
' applies. Reading Information refreshes NameExtended from the current entry count.
Imports FW.AppFramework.Plugins
Imports FW.ExtensionMethods
Imports System.IO
Imports Modifier.FindReplace.Types
Imports FS.Plugins.Utility.RegEx
Imports FS.Plugins.Utility.Formatter

<PluginAttribute(PluginType.Standard,
        PluginEditor.CustomEditor,
        "8A92AF3B-59BF-4215-8BF1-60FA5F562D6F",
        "Find Replace",
        "1.9.0.0",
        "Find and replace components of a file's path and filename.",
        "",
        "Metadata",
        GetType(Settings),
        "Sam Porter",
        "https://filesieve.example/",
        True,
        True,
        False)>
Public Class Plugin
    Implements FS.Plugins.Interfaces.IPlugin

#Region " Plugin Variables "

    ''' <summary>
    ''' Shared by all instances and set by Initialize, so the last plugin initialized decides its
    ''' value.
    ''' </summary>
    Friend Shared Property Host As PluginHost

    ''' <summary>
    ''' Set by Starting to the profile that is about to run.
    ''' </summary>
    Friend Property Profile As FS.Plugins.Profile

#End Region

#Region " Information Variables "

    Friend Property _information As FS.Plugins.Information
    Friend Property _capabilities As FS.Plugins.Capabilities

    Public Sub New()
        MyBase.New()

        ' Built once here; only NameExtended changes later, each time Information is read.
        _information = New FS.Plugins.Information(
            name:="Find Replace",
            version:=New Version(1, 9, 0, 0),
            guid:="8A92AF3B-59BF-4215-8BF1-60FA5F562D6F",
            type:=FS.Plugins.PluginType.Modifier,
            category:="General",
            author:="Sam Porter") With {
            .Summary = "Find and replace components of a file's path and filename.",
            .AuthorEmail = "author@mail.example",
            .Website = "https://author.example/",
            .Documentation = "https://filesieve.example/documentation/modifier/find-replace",
            .Logo16 = My.Resources.replace3
        }

        _capabilities = New FS.Plugins.Capabilities()

    End Sub

    Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
        Get

            ' With no entries, NameExtended is cleared; with no settings it keeps its value.
            If _settings?.FindReplaceEntries.Count > 0 Then

                Dim count = _settings.FindReplaceEntries.Count

                If count = 1 Then
                    _information.NameExtended = "Find Replace: One entry"
                Else
                    ' Example: with three entries, NameExtended becomes "Find Replace: 3 entries".
                    _information.NameExtended = $"Find Replace: {_settings.FindReplaceEntries.Count.ToString()} entries"
                End If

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

#End Region

#Region " Initialization "

    ''' <summary>
    ''' Starts as an empty Settings, but Initialize overwrites it with whatever object the host
    ''' passes.
    ''' </summary>
    Public Property _settings As New Settings
    Friend Property _settingsEditor As Forms.Editors.SettingsEditor

    Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
        Get
            ' Created on first read and reused afterwards; the editor gets this plugin instance so
            ' it works on the same _settings.
            If _settingsEditor Is Nothing Then
                _settingsEditor = New Forms.Editors.SettingsEditor(Me)
            End If
            Return _settingsEditor
        End Get
    End Property

    Public Function Initialize(app As FW.AppFramework.App, host As PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As PluginInitializationResult Implements IPlugin.Initialize
        Plugin.Host = host
        ' DirectCast throws InvalidCastException if the host passes an object that is not a
        ' Settings.
        _settings = DirectCast(settings, Settings)
        Return PluginInitializationResult.OK
    End Function

#End Region

#Region " Operation "

    Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate

        ' Disabled entries are skipped, and the first failing entry ends validation with its
        ' message.
        For i = 0 To _settings.FindReplaceEntries.Count - 1

            Dim entry = _settings.FindReplaceEntries(i)
            If Not entry.IsEnabled Then Continue For
            ' The blank check runs before the regex check, so an empty pattern gets its own
            ' message instead of the regex one.
            If entry.Find.IsEmpty(True) Then
                Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Failed,
                        message:=$"There's an entry with a blank Find value.")
            End If

            ' The pattern is tried with the entry's own options against the sample TestData path.
            If Not FS.Plugins.Utility.RegEx.Validate(entry.Find, entry.FindRegExOptions, _settings.TestData).IsValid Then
                Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Failed,
                        message:="The Find regular expression is not valid.")
            End If

        Next

        Return FS.Plugins.ValidateResult.OK

    End Function

    Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting

        Me.Profile = profile

        ' Disabled entries are compiled too; only the regex is built here, not the editor's list
        ' view item.
        For Each findReplace As Types.FindReplace In _settings.FindReplaceEntries
            findReplace.Initialize(True, False)
        Next

    End Sub

    Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process

        ' Works on item.NewFile, so it sees the results of earlier modifiers and not the original
        ' source file.
        Dim result = ProcessRegEx(_settings, item.NewFile.Path, item.NewFile.FileName)

        ' Only items the Method processed are changed; IsProcessed is left as the Method set it.
        If item.IsProcessed Then
            ' An empty result is ignored. Example: Find ".*" with an empty Replace on the file
            ' name yields "", so the file name stays as it was.
            If result.Item1.IsNotEmpty() Then
                item.NewFile.Path = result.Item1
            End If
            If result.Item2.IsNotEmpty() Then
                item.NewFile.FileName = result.Item2
            End If
        End If

    End Sub

    Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing
        ' Nothing to do.
    End Sub

    Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished
        ' Nothing to do.
    End Sub

    ''' <summary>
    ''' Rules run in list order, and each one tests and rewrites the output of the previous one.
    ''' Example: rules "a"→"b" then "b"→"c" on "a.txt" give "c.txt".
    ''' </summary>
    Friend Shared Function ProcessRegEx(settings As Settings, path As String, fileName As String) As (path As String, fileName As String)

        Dim newPath = path
        Dim newFileName = fileName

        For Each findReplace As Types.FindReplace In settings.FindReplaceEntries

            ' Entries whose pattern was blank or failed to compile are skipped along with the
            ' disabled ones.
            If Not findReplace.IsEnabled OrElse findReplace.HasError Then Continue For
            ' Still Nothing when Initialize has not been run with initRegEx on this entry.
            If findReplace.FindRegEx Is Nothing Then Continue For

            Select Case findReplace.Field

                Case Types.FindReplace.Fields.Path
                    ' With no match, Regex.Replace would return the string unchanged, so this
                    ' check only skips that call.
                    If Not findReplace.FindRegEx.Match(newPath).Success Then
                        Continue For
                    End If

                    ' Every match is replaced, and Replace may use group references. Example: Find
                    ' "(\d+)" with Replace "#$1" turns "a1b22" into "a#1b#22".
                    newPath = findReplace.FindRegEx.Replace(newPath, findReplace.Replace)

                Case Types.FindReplace.Fields.FileName
                    If Not findReplace.FindRegEx.Match(newFileName).Success Then
                        Continue For
                    End If

                    newFileName = findReplace.FindRegEx.Replace(newFileName, findReplace.Replace)

            End Select

        Next

        ' Process reads these values as Item1 (path) and Item2 (file name).
        Return (path:=newPath, fileName:=newFileName)

    End Function

#End Region

#Region " Disposal "

    Public Sub Dispose() Implements IPlugin.Dispose
        ' Nothing to do.
    End Sub

    Private Function IPlugin_Perform(Optional data As Object = Nothing) As PerformResult Implements IPlugin.Perform
        ' Direct execution is not supported; this plugin only acts through Process.
        Return PerformResult.Unimplemented

    End Function

    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements IPlugin.ShuttingDown

    End Sub

#End Region

End Class
