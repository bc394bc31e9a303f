Option Compare Text
Imports System.Text.RegularExpressions
Imports FW.ExtensionMethods
Imports FW.AppFramework.Plugins
Imports FW

''' <summary>
''' The settings type named here is the one Initialize casts the host's settings object to, and the
''' identifier and version must match those in _information below.
''' </summary>
<FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, FW.AppFramework.Plugins.PluginEditor.CustomEditor, "1D4ED31E-B5D5-4B9B-8EE7-F9FDF3A9AD6C", "Parent Rename", "1.2.0.0", "Rename an item to the name of its containing folder.", "Rename an item to the name of its containing folder, or relocate the item to another location using various aspects of the containing folder's name or properties.", "General", GetType(Method.ParentRename.Settings), "Jane Doe", "http://product.example/", True, True, False)>
Public Class Plugin : Implements FS.Plugins.Interfaces.IPlugin, FW.AppFramework.Plugins.IPlugin

    ' The host from which this plugin was instantiated.
    Friend Shared Property Host As FW.AppFramework.Plugins.PluginHost
    ' The current profile, or nothing depending on how the plugin is being used.
    Friend Property Profile As FS.Plugins.Profile


#Region "IPlugin"

    ''' <summary>
    ''' The identifier and version here must stay in step with the plugin attribute on the class.
    ''' </summary>
    Friend Property _information As FS.Plugins.Information = New FS.Plugins.Information("Parent Rename", New Version(1, 2, 0, 0), "1D4ED31E-B5D5-4B9B-8EE7-F9FDF3A9AD6C", FS.Plugins.PluginType.Method, "General", "Jane Doe") With {.Summary = "Rename an item to the name of its containing folder.",
    .Author = "Jane Doe",
    .AuthorEmail = "jane.doe@mail.example",
    .Website = "https://author.example/",
    .Documentation = "https://product.example/documentation/method/parent-rename",
    .Logo16 = My.Resources.element_up16}
    ReadOnly Property Information() As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
        Get
            ' The extended name is rebuilt from the current settings on every read, so it follows
            ' edits without a separate refresh.
            Dim newname As String
            newname = ""
            If _settings.RegularExpression.IsNotEmpty() Then newname = newname & String.Format("{0}, ", _settings.RegularExpression)
            If _settings.NamingMask.IsNotEmpty() Then newname = newname & String.Format("Mask: {0}", _settings.NamingMask)
            newname = If(newname.IsEmpty(True), "Parent Rename: -", String.Format("Parent Rename: {0}", newname))
            ' With only an expression such as ^IMG set, the text is "Parent Rename: ^IMG, " and
            ' the trailing separator is removed here. When a mask follows, there is nothing to
            ' remove.
            newname = newname.RemoveIfEndsWith(", ")
            _information.NameExtended = newname
            Return _information
        End Get
    End Property

    Friend Property _capabilities As FS.Plugins.Capabilities = New FS.Plugins.Capabilities
    ReadOnly Property Capabilities() As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
        Get
            Return _capabilities
        End Get
    End Property

    Public Property _settings As New Method.ParentRename.Settings
    ReadOnly Property Settings() As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
        Get
            Return _settings
        End Get
    End Property

    Friend Property _settingsEditor As Forms.Editors.SettingsEditor
    ReadOnly Property SettingsEditor() As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
        Get
            ' The editor is created on first request and then reused.
            If _settingsEditor Is Nothing Then _settingsEditor = New Forms.Editors.SettingsEditor(Me)
            Return _settingsEditor
        End Get
    End Property

    ' Called once by the host when this plugin is initially loaded.
    Public Function Initialize(ByVal app As FW.AppFramework.App, ByVal host As FW.AppFramework.Plugins.PluginHost, ByVal container As FW.AppFramework.Plugins.Plugin, Optional ByVal settings As Object = Nothing, Optional ByVal data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FW.AppFramework.Plugins.IPlugin.Initialize
        Plugin.Host = host
        ' The host must pass a Settings instance, because the members below read _settings without
        ' checking for Nothing.
        _settings = CType(settings, Method.ParentRename.Settings)
        Return FW.AppFramework.Plugins.PluginInitializationResult.OK
    End Function

    ' Called by the host when a profile containing this plugin is saved.
    Public Function Validate(ByVal profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
        If _settings.RegularExpression.IsNotEmpty() Then
            Try
                ' The expression is built only to report a parse error at save time. Its options
                ' match those in Starting, so validation and processing agree.
                Dim rgx As New Regex(_settings.RegularExpression, RegexOptions.Singleline Or RegexOptions.IgnoreCase)
            Catch ex As Exception
                Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, String.Format("Regular Expression error:{0}{1}    {2}", vbNewLine, vbNewLine, ex.Message))
            End Try
        End If
        If _settings.NamingMask.IsEmpty(True) Then Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "A naming mask hasn't been specified; this determines how the processed items (files) should be named.")
        Try
            ' Formatting the current date catches a bad format string before processing, where the
            ' same string formats the file times.
            Date.Now.ToString(_settings.DateFormatting)
        Catch ex As Exception
            Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, String.Format("Date Formatting error:{0}{1}    {2}", vbNewLine, vbNewLine, ex.Message))
        End Try
        Return FS.Plugins.ValidateResult.OK
    End Function

#End Region

#Region "Processing"

    ' Called by the host prior to processing.
    Dim regEx As Regex
    Dim useRegEx As Boolean
    Dim regExMatchesEverything As Boolean
    Public Sub Starting(ByVal profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
        Me.Profile = profile
        Try
            regEx = If(_settings.RegularExpression.IsNotEmpty, New Regex(_settings.RegularExpression, RegexOptions.Singleline Or RegexOptions.IgnoreCase), Nothing)
            ' When the expression matches everything, Process skips running it for each file.
            regExMatchesEverything = FS.Plugins.Utility.RegEx.IsMatchingEverything(_settings.RegularExpression, True)
            useRegEx = regEx IsNot Nothing
        Catch ex As Exception
            regEx = Nothing
            useRegEx = False
            regExMatchesEverything = False
        End Try
        ' The set is kept between runs but cleared here, so the one-file limit applies within a
        ' single run.
        If processedPaths Is Nothing Then processedPaths = New HashSet(Of String) Else processedPaths.Clear()
    End Sub

    ' Called by the host to process an item.
    ' source: the details of the source of the item (container and import time).
    ' item: the file or container to process.
    Dim processedPaths As HashSet(Of String)
    ''' <summary>
    ''' A folder is only recorded after one of its files is actually given a new name. A file that
    ''' is filtered out, or whose name is unchanged, leaves its folder open for the next file.
    ''' </summary>
    Public Sub Process(ByVal sourceItem As FS.Plugins.SourceItem, ByVal item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process
        Dim path As String

        ' Check if only one file from each directory should be processed.
        If _settings.LimitToOneFilePerDirectory AndAlso processedPaths.Contains(item.OldFile.Path) Then Return

        ' Check for a regular expression.
        If useRegEx AndAlso Not regExMatchesEverything AndAlso Not regEx.Match(item.OldFile.FileName).Success Then Return

        ' Get the requested file path mask.
        path = _settings.NamingMask

        ' Check if parent path information has been requested.
        If path.Contains("%PARENT_") Then
            ' String.Replace is case-sensitive whatever Option Compare says, so placeholders must
            ' be written in upper case exactly as shown.
            path = path.Replace("%PARENT_NAME%", item.OldFile.PathName.GetLastPath)
            path = path.Replace("%PARENT_DRIVE%", item.OldFile.Drive.Left(1))
        End If

        ' Check if file information has been requested.
        If path.Contains("%FILE_") Then
            path = path.Replace("%FILE_NAME%", item.OldFile.Name)
            path = path.Replace("%FILE_EXT%", item.OldFile.ExtensionNoDot)
            path = path.Replace("%FILE_SIZE%", item.OldFile.FileSize.ToString)
            path = path.Replace("%FILE_ATTRIBUTES%", item.OldFile.Attributes.ToAbbreviatedString("-"))
            path = path.Replace("%FILE_CREATIONTIME%", item.OldFile.CreationTime.ToString(_settings.DateFormatting))
            path = path.Replace("%FILE_LASTACCESSTIME%", item.OldFile.LastAccessTime.ToString(_settings.DateFormatting))
            path = path.Replace("%FILE_LASTWRITETIME%", item.OldFile.LastWriteTime.ToString(_settings.DateFormatting))
        End If

        ' Check whether the new filename is the same as the original - this could
        ' be because the name is the same (but in different case) or because it's
        ' already matching the mask.
        If item.OldFile.PathAndFilename.ToLower(Globalization.CultureInfo.CurrentCulture) <> path.ToLower(Globalization.CultureInfo.CurrentCulture) Then
            ' The check above ignores case, so a result that differs only in case leaves the item
            ' unprocessed.
            If _settings.LimitToOneFilePerDirectory Then processedPaths.Add(item.OldFile.Path)
            ' A mask with no folder part, such as the default, gives an empty Path here.
            item.NewFile.Path = System.IO.Path.GetDirectoryName(path)
            item.NewFile.FileName = System.IO.Path.GetFileName(path)
            item.IsProcessed = True
        End If
    End Sub

    ' Called by the host after processing.
    Public Sub Finishing(ByVal profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing
    End Sub

    ' Called by the host after deinitialization.
    Public Sub Finished(ByVal profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished
    End Sub

    ' Called by the host once deinitialization is complete.
    Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose
    End Sub

    ' Allows the plugin to take direct action.
    Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
        Return FW.AppFramework.Plugins.PerformResult.Unimplemented
    End Function

    ' Shuts down the plugin safely.
    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown
    End Sub

#End Region

End Class
