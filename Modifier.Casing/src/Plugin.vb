' Rewrites the casing of each item's new path, file name and extension for the host's processing
' pipeline. The host hands over the settings in Initialize and stores the profile in Starting,
' then calls Process for each item. Process passes the item's path and file name to ProcessCasing.
' ProcessCasing splits the file name into base name and extension. It applies the configured
' casing to each part through ApplyCasing, then applies the forced lowercase and uppercase word
' lists through ApplyForceCasing. The settings object in _settings is shared by Process and the
' lazily built settings editor.
Imports FW.ExtensionMethods

<FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, FW.AppFramework.Plugins.PluginEditor.CustomEditor, "4160F489-ADD0-464D-8224-371D4D9891C3", "Casing", "1.7.0.0", "Modify the casing of paths, files, and extensions.", "", "General", GetType(Settings), "Alex Author", "https://docs.example/", True, True, False)>
Public Class Plugin

    Implements FS.Plugins.Interfaces.IPlugin

#Region "Interface"

    ''' <summary>
    ''' Plugin metadata returned through Information; its identifier and version repeat the values
    ''' given in the class attribute.
    ''' </summary>
    Friend Property _information As New FS.Plugins.Information("Casing",
                                                             New System.Version(1, 7, 0, 0),
                                                             "4160F489-ADD0-464D-8224-371D4D9891C3",
                                                             FS.Plugins.PluginType.Modifier,
                                                             "General",
                                                             "Alex Author") With {.Summary = "Modify the casing of paths, files, and extensions.",
                                                                                 .AuthorEmail = "author@mail.example",
                                                                                 .Website = "https://author.example/",
                                                                                 .Documentation = "https://docs.example/documentation/modifier/casing",
                                                                                 .Logo16 = My.Resources.text_normal}
    Friend Property _capabilities As New FS.Plugins.Capabilities
    ''' <summary>
    ''' Replaced in Initialize by whatever settings object the host passes, so this default instance
    ''' is only used before that call.
    ''' </summary>
    Public Property _settings As New Settings
    Friend Property _settingsEditor As Forms.Editors.SettingsEditor

#End Region

#Region " IPlugin "

    Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
        Get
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
            ' The editor is built on first request and cached, so every caller gets the same
            ' editor, constructed with this plugin instance.
            If _settingsEditor Is Nothing Then
                _settingsEditor = New Forms.Editors.SettingsEditor(Me)
            End If
            Return _settingsEditor
        End Get
    End Property
    Public Function Initialize(app As FW.AppFramework.App,
                               host As FW.AppFramework.Plugins.PluginHost,
                               container As FW.AppFramework.Plugins.Plugin,
                               Optional settings As Object = Nothing,
                               Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize

        Me.Host = host
        ' CType throws InvalidCastException if the host passes an object that is not a Settings.
        _settings = CType(settings, Settings)

        Return FW.AppFramework.Plugins.PluginInitializationResult.OK

    End Function
    ''' <summary>
    ''' Accepts every profile, since the settings hold no values that are checked here.
    ''' </summary>
    Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate

        Return FS.Plugins.ValidateResult.OK

    End Function
    Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting

        Me.Profile = profile

    End Sub
    Public Sub Process(sourceItem As FS.Plugins.SourceItem,
                       item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process

        ' Items whose IsProcessed flag is false are left exactly as they are.
        If item.IsProcessed Then

            Dim processResult = ProcessCasing(item.NewFile.Path, item.NewFile.FileName, _settings)

            item.NewFile.Path = processResult.Item1
            ' The name is rebuilt as base name plus a dot and extension, with the dot only when
            ' the cased extension is non-empty. For example, "Report.TXT" with lowercase casing
            ' becomes "report.txt", while "README" with no extension stays dot-free as "readme".
            item.NewFile.FileName = String.Format("{0}{1}",
                                                  processResult.Item2,
                                                  If(Not processResult.Item3.IsEmpty(True), String.Format(".{0}", processResult.Item3), ""))

        End If

    End Sub
    Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing
        ' Do nothing
    End Sub
    Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished
        ' Do nothing
    End Sub

    Friend Shared Function ProcessCasing(path As String,
                                         filename As String,
                                         settings As Settings) As (String, String, String)

        ' Only the last dotted segment counts as the extension, so "archive.tar.gz" yields base
        ' name "archive.tar" and extension ".gz".
        Dim processFilename = IO.Path.GetFileNameWithoutExtension(filename)
        Dim processExtension = IO.Path.GetExtension(filename)

        ' The leading dot is removed so the extension casing and force lists work on the bare
        ' text. Process adds the dot back.
        If processExtension.StartsWith(".") Then processExtension = processExtension.Substring(1)

        ' Path casing is skipped when there is no path. The base name is always passed on, and
        ' ApplyCasing returns empty text unchanged anyway.
        If path.IsNotEmpty Then

            path = ApplyCasing(path, settings.PathCase)
            path = ApplyForceCasing(path, settings)

        End If

        ' Force lists run after the general casing so they override it. For example, UpperCase
        ' turns "my photo" into "MY PHOTO", and a forced-lowercase entry "my" then gives "my
        ' PHOTO".
        processFilename = ApplyCasing(processFilename, settings.FilenameCase)
        processFilename = ApplyForceCasing(processFilename, settings)

        If processExtension.IsNotEmpty Then

            processExtension = ApplyCasing(processExtension, settings.ExtensionCase)
            processExtension = ApplyForceCasing(processExtension, settings)

        End If

        Return (path, processFilename, processExtension)

    End Function

    Friend Shared Function ApplyCasing(text As String, casing As Settings.Casings) As String

        ' Empty text is returned as is, before any casing mode is considered.
        If text.IsEmpty(True) Then Return text

        Select Case casing

            Case Modifier.Casing.Settings.Casings.AlternateCase
                Return text.AlternateCase

            Case Modifier.Casing.Settings.Casings.InitialCase
                Return text.CapitaliseInitial

            Case Modifier.Casing.Settings.Casings.LowerCase
                Return text.ToLower

            Case Modifier.Casing.Settings.Casings.RandomCase
                Return text.RandomiseCase

            Case Modifier.Casing.Settings.Casings.UpperCase
                Return text.ToUpper

            Case Modifier.Casing.Settings.Casings.WordCase
                Return text.CapitaliseWords

        End Select

        ' Any Casings value not matched above leaves the text unchanged.
        Return text

    End Function

    Friend Shared Function ApplyForceCasing(path As String, settings As Settings) As String

        ' LowerUpper runs the lower list first; any other value runs the upper list first. The
        ' second list sees the text as the first left it, so order matters for words in both lists.
        If settings.ForceOrder = Modifier.Casing.Settings.ForceOrders.LowerUpper Then

            path = ApplyForceLowercase(path, settings.ForceLowerCase)
            path = ApplyForceUppercase(path, settings.ForceUpperCase)

        Else

            path = ApplyForceUppercase(path, settings.ForceUpperCase)
            path = ApplyForceLowercase(path, settings.ForceLowerCase)

        End If

        Return path

    End Function
    Friend Shared Function ApplyForceLowercase(text As String, replacements As String) As String

        If text.IsEmpty(True) Then Return text
        If replacements.IsEmpty(True) Then Return text

        Dim result = text

        ' Entries are separated by "|", and empty entries are dropped, so "pdf||doc" yields two
        ' words.
        Dim replacementBreakdown = replacements.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)

        For Each replacement In replacementBreakdown
            ' Each entry is regex-escaped so characters such as "." match literally. Matching
            ' ignores case and can hit anywhere in the text, including inside longer words. The
            ' replacement is the entry's lowercase form with "$" doubled so it is inserted
            ' literally. For example, "Report.PDF" with list "pdf|REPORT" becomes "report.pdf".
            result = System.Text.RegularExpressions.Regex.Replace(result, System.Text.RegularExpressions.Regex.Escape(replacement), replacement.ToLower.Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Next

        Return result

    End Function
    Friend Shared Function ApplyForceUppercase(text As String, replacements As String) As String

        If text.IsEmpty(True) Then Return text
        If replacements.IsEmpty(True) Then Return text

        Dim result = text

        Dim replacementBreakdown = replacements.Split(New Char() {"|"c}, StringSplitOptions.RemoveEmptyEntries)

        For Each replacement In replacementBreakdown
            ' Same steps as the lowercase list but with the uppercase form. Each entry works on
            ' the result of the previous one, so for "a.b" the list "a|A.B" ends as "A.B".
            result = System.Text.RegularExpressions.Regex.Replace(result, System.Text.RegularExpressions.Regex.Escape(replacement), replacement.ToUpper.Replace("$", "$$"), System.Text.RegularExpressions.RegexOptions.IgnoreCase)
        Next

        Return result

    End Function


    Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose
        ' Do nothing
    End Sub
    ''' <summary>
    ''' The host is told this plugin offers no direct action.
    ''' </summary>
    Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FS.Plugins.Interfaces.IPlugin.Perform
        Return FW.AppFramework.Plugins.PerformResult.Unimplemented
    End Function
    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FS.Plugins.Interfaces.IPlugin.ShuttingDown
        ' Do nothing
    End Sub

#End Region

    ''' <summary>
    ''' Assigned in Initialize from the host argument.
    ''' </summary>
    Friend Property Host As FW.AppFramework.Plugins.PluginHost
    ''' <summary>
    ''' Assigned in Starting with the profile of the run about to process items.
    ''' </summary>
    Friend Property Profile As FS.Plugins.Profile

End Class
