' Sorts each item into a directory named after the first character of its old file name. Process
' sorts that character into one of seven categories and hands that category's three settings to
' InjectCodes: the enable flag, the name template and the ignore flag. InjectCodes returns either
' the bare character or the expanded template. Initialize should run before Information, Validate
' or Process, because all three read _settings and Initialize replaces it with the host's object.
' Information, Validate and Process walk the same categories, so a new category needs entries in
' Settings and in all three.
Imports System.IO
Imports FW
Imports FW.ExtensionMethods
Imports FS.Plugins
Imports FS.Plugins.Interfaces

''' <summary>
''' The host registration names the settings type, and Initialize expects that type as its settings
''' argument.
''' </summary>
<AppFramework.Plugins.PluginAttribute(AppFramework.Plugins.PluginType.Standard, AppFramework.Plugins.PluginEditor.CustomEditor, "D5B618B1-62B4-4E0E-A56B-0257A37CD132", "Standard A-Z", "1.8.0.0",
    "Sort items into directories based on the first character of their name.", "", "General", GetType(Settings), "Jordan Ellis", "https://sorter.example/", True, True, False)>
Public Class Plugin
    Implements IPlugin

    Friend Property Host As AppFramework.Plugins.PluginHost

    Friend Property Profile As Profile

    ''' <summary>
    ''' This is the base metadata. The Information getter rewrites NameExtended on this same
    ''' instance at every read instead of building a new one.
    ''' </summary>
    Friend Property _information As Information = New Information("Standard A-Z", New Version(1, 8, 0, 0), "D5B618B1-62B4-4E0E-A56B-0257A37CD132", PluginType.Method, "General", "Jordan Ellis") With {
        .Summary = "Sort items into directories based on the first character of their name.",
        .Author = "Jordan Ellis",
        .AuthorEmail = "author@mail.example",
        .Website = "https://author.example/",
        .Documentation = "https://sorter.example/documentation/method/standard-az",
        .Logo16 = My.Resources.sort_az_descending
        }

    Friend Property _capabilities As Capabilities = New Capabilities()

    ''' <summary>
    ''' Initialize replaces this instance, so until then it only carries the Settings defaults.
    ''' </summary>
    Friend Property _settings As New Settings

    ''' <summary>
    ''' It is built on the first read of SettingsEditor and then reused.
    ''' </summary>
    Friend Property _settingsEditor As Forms.Editors.SettingsEditor

    Friend ReadOnly Property App As AppFramework.App

    Public ReadOnly Property Information As Information Implements IPlugin.Information
        Get
            ' Lists the enabled custom categories in alphabetical order; the ignore flags play no
            ' part. With CustomNumber and CustomSymbol on, the builder holds "Standard A-Z:
            ' Number, Symbol, " before RemoveRight(2, 0) trims its end. With none on, the plain
            ' name is stored.
            Dim nameExtended As New System.Text.StringBuilder(128)
            If _settings.CustomLowercase Then
                nameExtended.Append("Lowercase, ")
            End If
            If _settings.CustomNumber Then
                nameExtended.Append("Number, ")
            End If
            If _settings.CustomPunctuation Then
                nameExtended.Append("Punctuation, ")
            End If
            If _settings.CustomSeparator Then
                nameExtended.Append("Separator, ")
            End If
            If _settings.CustomSymbol Then
                nameExtended.Append("Symbol, ")
            End If
            If _settings.CustomUppercase Then
                nameExtended.Append("Uppercase, ")
            End If
            If _settings.CustomWhitespace Then
                nameExtended.Append("Whitespace, ")
            End If
            If nameExtended.Length = 0 Then
                _information.NameExtended = "Standard A-Z"
            Else
                nameExtended.Insert(0, "Standard A-Z: ")
                _information.NameExtended = nameExtended.RemoveRight(2, 0)
            End If
            Return _information
        End Get
    End Property

    Public ReadOnly Property Capabilities As Capabilities Implements IPlugin.Capabilities
        Get
            Return _capabilities
        End Get
    End Property

    Public ReadOnly Property Settings As Object Implements IPlugin.Settings
        Get
            Return _settings
        End Get
    End Property

    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements IPlugin.SettingsEditor
        Get
            ' The editor is built once with this plugin instance, and later reads return the same
            ' object.
            If _settingsEditor Is Nothing Then
                _settingsEditor = New Forms.Editors.SettingsEditor(Me)
            End If
            Return _settingsEditor
        End Get
    End Property

    Public Function Initialize(app As AppFramework.App, host As AppFramework.Plugins.PluginHost, container As AppFramework.Plugins.Plugin,
                                   Optional settings As Object = Nothing, Optional data As Object = Nothing) As AppFramework.Plugins.PluginInitializationResult Implements IPlugin.Initialize
        Me.Host = host
        ' The host's settings object replaces the default one, so every later read of _settings
        ' sees the user's choices.
        _settings = CType(settings, Settings)
        Return AppFramework.Plugins.PluginInitializationResult.OK
    End Function

    Public Function Validate(profile As Profile) As ValidateResult Implements IPlugin.Validate
        ' Categories are checked in the same order as in the Information getter, and the check
        ' returns at the first enabled category whose name is empty, so only one warning is
        ' reported at a time. Disabled categories are never checked, and the status is a warning,
        ' not an error.
        If _settings.CustomLowercase AndAlso (_settings.CustomLowercaseName.IsEmpty(True)) Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "Lowercase is enabled but its directory name is empty.")
        ElseIf _settings.CustomNumber AndAlso (_settings.CustomNumberName.IsEmpty(True)) Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "Number is enabled but its directory name is empty.")
        ElseIf _settings.CustomPunctuation AndAlso (_settings.CustomPunctuationName.IsEmpty(True)) Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "Punctuation is enabled but its directory name is empty.")
        ElseIf _settings.CustomSeparator AndAlso (_settings.CustomSeparatorName.IsEmpty(True)) Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "Separator is enabled but its directory name is empty.")
        ElseIf _settings.CustomSymbol AndAlso (_settings.CustomSymbolName.IsEmpty(True)) Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "Symbol is enabled but its directory name is empty.")
        ElseIf _settings.CustomUppercase AndAlso (_settings.CustomUppercaseName.IsEmpty(True)) Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "Uppercase is enabled but its directory name is empty.")
        ElseIf _settings.CustomWhitespace AndAlso (_settings.CustomWhitespaceName.IsEmpty(True)) Then
            Return New ValidateResult(ValidateResult.ValidateStatuses.Warning, "Whitespace is enabled but its directory name is empty.")
        End If
        Return ValidateResult.OK
    End Function

#Region "Plugin Events"

    Public Sub Starting(profile As Profile) Implements IPlugin.Starting
        Me.Profile = profile
    End Sub

    Public Sub Process(sourceItem As SourceItem, item As Item) Implements IPlugin.Process
        ' Item1 True means leave the item unprocessed, and Item2 holds the target directory name,
        ' starting as an empty string.
        Dim newName As (Boolean, String)
        newName.Item2 = ""
        ' Only the first character of the old file name decides the category.
        Dim c = item.OldFile.FileName(0)
        ' Order matters because the Char tests overlap. A space is a separator, so it is caught
        ' here before the whitespace test, and only whitespace that is not a separator, such as a
        ' tab, reaches the Whitespace branch. With default settings "2021.log" goes to "#" and
        ' "apple.txt" goes to "a".
        If Char.IsDigit(c) Then
            ' An ignore flag wins over the custom name: the item is marked to skip and InjectCodes
            ' is not called.
            If Not _settings.CustomNumberIgnore Then
                newName = InjectCodes(_settings.CustomNumber, _settings.CustomNumberName, item)
            Else
                newName.Item1 = True
            End If
        ElseIf Char.IsPunctuation(c) Then
            If Not _settings.CustomPunctuationIgnore Then
                newName = InjectCodes(_settings.CustomPunctuation, _settings.CustomPunctuationName, item)
            Else
                newName.Item1 = True
            End If
        ElseIf Char.IsSeparator(c) Then
            If Not _settings.CustomSeparatorIgnore Then
                newName = InjectCodes(_settings.CustomSeparator, _settings.CustomSeparatorName, item)
            Else
                newName.Item1 = True
            End If
        ElseIf Char.IsSymbol(c) Then
            If Not _settings.CustomSymbolIgnore Then
                newName = InjectCodes(_settings.CustomSymbol, _settings.CustomSymbolName, item)
            Else
                newName.Item1 = True
            End If
        ElseIf Char.IsWhiteSpace(c) Then
            If Not _settings.CustomWhitespaceIgnore Then
                newName = InjectCodes(_settings.CustomWhitespace, _settings.CustomWhitespaceName, item)
            Else
                newName.Item1 = True
            End If
        ElseIf Char.IsUpper(c) Then
            If Not _settings.CustomUppercaseIgnore Then
                newName = InjectCodes(_settings.CustomUppercase, _settings.CustomUppercaseName, item)
            Else
                newName.Item1 = True
            End If
        ElseIf Char.IsLower(c) Then
            If Not _settings.CustomLowercaseIgnore Then
                newName = InjectCodes(_settings.CustomLowercase, _settings.CustomLowercaseName, item)
            Else
                newName.Item1 = True
            End If
        Else
            ' Characters that match none of the tests, such as control characters or letters
            ' without case like many CJK ideographs, use the character itself as the directory,
            ' with no template.
            newName.Item2 = CStr(c)
        End If
        ' Only a result that is not skipped touches NewFile.Path. Skipped items keep their path
        ' and have IsProcessed set to False.
        If Not newName.Item1 Then
            item.NewFile.Path = newName.Item2
            item.IsProcessed = True
        Else
            item.IsProcessed = False
        End If
    End Sub

    Public Sub Finishing(profile As Profile) Implements IPlugin.Finishing
        ' nothing
    End Sub

    Public Sub Finished(profile As Profile) Implements IPlugin.Finished
        ' nothing
    End Sub

    Public Sub Dispose() Implements IPlugin.Dispose
    End Sub

    Private Function Perform(Optional data As Object = Nothing) As AppFramework.Plugins.PerformResult Implements AppFramework.Plugins.IPlugin.Perform
        ' Answers the framework's generic Perform call with Unimplemented; sorting runs through
        ' Process instead.
        Return AppFramework.Plugins.PerformResult.Unimplemented
    End Function

    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements AppFramework.Plugins.IPlugin.ShuttingDown
    End Sub

#End Region

#Region "Custom User Methods"

    ' ReSharper disable once UnusedMember.Global
    Public NotInheritable Class Codes

        ''' <summary>
        ''' These are the placeholders InjectCodes expands. {1} is the first character and {0} the
        ''' whole file name, both taken from OldFile.
        ''' </summary>
        Friend Const CODE_FIRST_CHARACTER = "{1}"
        Friend Const CODE_ENTIRE_STRING = "{0}"
        Friend Const CODE_FILE_NAME_NO_EXTENSION = "{filename}"
        Friend Const CODE_FILE_EXTENSION = "{fileext}"
        Friend Const CODE_FILE_SIZE = "{filesize}"
        Friend Const CODE_FILE_SIZE_KB = "{filesizekb}"
        Friend Const CODE_FILE_DRIVE_LETTER = "{filedrive}"
        Friend Const CODE_FILE_ATTRIBUTES = "{fileattributes}"
        Friend Const CODE_FILE_ATTRIBUTES_SHORT = "{fileattributesshort}"

    End Class

    Private Function InjectCodes(customClass As Boolean, className As String, item As Item) As (Boolean, String)
        ' Without a custom name the category falls back to the first character, so "Zebra.png"
        ' with CustomUppercase off goes to "Z".
        If Not customClass Then
            Return (False, CStr(item.OldFile.FileName(0)))
        Else
            Dim newName As String
            ' A template without a brace skips all replacements and is used as written, for
            ' example "#" or "Punctuation".
            If className.Contains("{") Then
                ' For example, the template "{1}_files" with "Report.pdf" gives "R_files".
                newName = className.Replace(Codes.CODE_FIRST_CHARACTER, CStr(item.OldFile.FileName(0)))
                newName = newName.Replace(Codes.CODE_ENTIRE_STRING, item.OldFile.FileName)
                newName = newName.Replace(Codes.CODE_FILE_NAME_NO_EXTENSION, item.OldFile.Name)
                newName = newName.Replace(Codes.CODE_FILE_EXTENSION, item.OldFile.ExtensionNoDot)
                ' {filesize} is replaced before {filesizekb} without harm, because "{filesizekb}"
                ' does not contain the text "{filesize}": "kb" follows instead of a brace. The two
                ' attribute codes work the same way.
                newName = newName.Replace(Codes.CODE_FILE_SIZE, item.OldFile.FileSize.ToString)
                newName = newName.Replace(Codes.CODE_FILE_SIZE_KB, item.OldFile.FileSize.ToFormattedFilesizeKBMax.Replace("", {" ", ",", "KB"}))
                newName = newName.Replace(Codes.CODE_FILE_ATTRIBUTES, item.OldFile.Attributes.ToAbbreviatedString("-"))
                newName = newName.Replace(Codes.CODE_FILE_ATTRIBUTES_SHORT, item.OldFile.Attributes.ToAbbreviatedString(""))
                ' {filedrive} is only replaced when Drive has text; otherwise the placeholder
                ' stays in the name as written.
                If item.OldFile.Drive.IsNotEmpty() Then
                    newName = newName.Replace(Codes.CODE_FILE_DRIVE_LETTER, item.OldFile.Drive.Substring(0, 1))
                End If
            Else
                newName = className
            End If
            ' Item1 is always False here, since skipping is decided only by the ignore flags in
            ' Process.
            Return (False, newName)
        End If
    End Function

#End Region

End Class
