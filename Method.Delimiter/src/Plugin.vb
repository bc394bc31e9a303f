' Sorts items by deriving a new directory path from each file name, cut at a delimiter that is
' either plain text or a regular expression. Initialize stores the settings, Validate checks them,
' Starting compiles any regex delimiter into the shared settings object, and Process then routes
' each file name through ProcessDelimiter to the plain or the regex cut. Starting must run before
' Process in regex mode, because the regex branch reads the cached regex and never builds it. A
' successful cut replaces the item's new path and marks it processed, while a failed one leaves
' the item untouched.
Imports System.ComponentModel
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports FS.Plugins
Imports FW.ExtensionMethods
Imports FSPI = FS.Plugins.Interfaces

<FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, FW.AppFramework.Plugins.PluginEditor.CustomEditor,
 "FC484AA6-F258-44D0-85E9-F58999325E34", "Delimiter", "1.1.0.0",
 "Sort items into directories based on a delimiter.", "", "General", GetType(Settings), "Alex Morgan", "http://sorter.example/")>
<Xml.Serialization.XmlType("Method.Delimiter.Plugin")>
Public Class Plugin
	Implements FSPI.IPlugin

	Friend Property Host As FW.AppFramework.Plugins.PluginHost
	Friend Property Profile As Profile

	''' <summary>
	''' Static plugin metadata; only NameExtended changes, and the Information getter recomputes it.
	''' </summary>
	Friend Property _information As New Information("Delimiter", New Version(1, 1, 0, 0), "FC484AA6-F258-44D0-85E9-F58999325E34", PluginType.Method, "General", "Alex Morgan") With {
		.Summary = "Sort items into directories based on a delimiter.",
		.Author = "Alex Morgan",
		.AuthorEmail = "plugin-author@mail.example",
		.Website = "https://author.example/",
		.Documentation = "http://sorter.example/documentation/method/delimiter",
		.Logo16 = My.Resources.navigate_end_faded_arrow
	}
	Friend Property _capabilities As New Capabilities
	Friend Property _settings As New Settings
	Friend Property _settingsEditor As Forms.Editors.SettingsEditor

	<Browsable(False)>
	<Description("The parent App that FileSieve and the plugin are running under.")>
	Friend ReadOnly Property App As FW.AppFramework.App

	Public ReadOnly Property Information As Information Implements FSPI.IPlugin.Information
		Get
			' Rebuilt on every read so the display name follows the current settings, e.g.
			' MatchType From, StartAfterMatch on and delimiter "_" gives "Delimiter: [From]
			' [StartAfterMatch] _"; an empty delimiter shows "-".
			_information.NameExtended = $"Delimiter: [{_settings.MatchType.ToString()}]{If(_settings.StartAfterMatch, " [StartAfterMatch]", "")} {If(_settings.Delimiter.IsNotEmpty(), _settings.Delimiter, "-")}"
			Return _information
		End Get
	End Property


	Public ReadOnly Property Capabilities As Capabilities Implements FSPI.IPlugin.Capabilities
		Get
			Return _capabilities
		End Get
	End Property

	Public ReadOnly Property Settings As Object Implements FSPI.IPlugin.Settings
		Get
			Return _settings
		End Get
	End Property

	Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FSPI.IPlugin.SettingsEditor
		Get
			' Created on first access and cached, so every caller shares one editor bound to this
			' plugin.
			If _settingsEditor Is Nothing Then _settingsEditor = New Forms.Editors.SettingsEditor(Me)
			Return _settingsEditor
		End Get
	End Property

	Public Function Initialize(app As FW.AppFramework.App, host As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FW.AppFramework.Plugins.IPlugin.Initialize
		Me.Host = host
		_App = app
		' The settings object passed by the host replaces the default Settings instance, so every
		' later call reads the host's values.
		_settings = settings
		Return FW.AppFramework.Plugins.PluginInitializationResult.OK
	End Function

	Public Function Validate(profile As Profile) As ValidateResult Implements FSPI.IPlugin.Validate
		' An empty delimiter is rejected before any regex is tried.
		If _settings.Delimiter.IsEmpty(True) Then
			Return New ValidateResult(ValidateResult.ValidateStatuses.Error, "The delimiter is empty.")
		Else
			If _settings.DelimiterIsRegex Then
				' CreateRegex both checks the pattern and caches the compiled regex, and its
				' message is shown when compiling fails.
				Dim regexResult = _settings.CreateRegex()
				If Not regexResult.Item1 Then
					Return New ValidateResult(ValidateResult.ValidateStatuses.Error, $"Delimiter regular expression is invalid: {regexResult.Item2}")
				End If
			End If
			Return ValidateResult.OK
		End If
	End Function

	Public Sub Starting(profile As Profile) Implements FSPI.IPlugin.Starting
		Me.Profile = profile

		' Compiles the regex once per run so Process can reuse it for each item; the returned
		' status is not read here.
		If _settings.DelimiterIsRegex Then
			_settings.CreateRegex()
		End If
	End Sub

	Public Sub Process(sourceItem As SourceItem, item As Item) Implements FSPI.IPlugin.Process
		' The file name, not the full path, is what gets cut.
		Dim delimiterResult = ProcessDelimiter(item.NewFile.FileName, _settings)
		' On failure the item keeps its path and stays unprocessed.
		If delimiterResult.Item1 Then
			item.NewFile.Path = delimiterResult.Item2
			item.IsProcessed = True
		End If
	End Sub

	Public Sub Finishing(profile As Profile) Implements FSPI.IPlugin.Finishing
	End Sub

	Public Sub Finished(profile As Profile) Implements FSPI.IPlugin.Finished
	End Sub

	''' <summary>
	''' Picks the plain or regex cut from DelimiterIsRegex; both return a success flag plus the new
	''' path text.
	''' </summary>
	Friend Shared Function ProcessDelimiter(text As String, settings As Settings) As (Boolean, String)
		If Not settings.DelimiterIsRegex Then
			Return ProcessDelimiter_Standard(text, settings)
		Else
			Return ProcessDelimiter_RegEx(text, settings)
		End If
	End Function

	Public Shared Function ProcessDelimiter_Standard(text As String, settings As Settings) As (Boolean, String)
		' Only the first occurrence counts, compared case-insensitively under the current culture.
		Dim delimiterIndex As Integer = text.IndexOf(settings.Delimiter, StringComparison.CurrentCultureIgnoreCase)
		' No match returns the text unchanged with a false flag.
		If delimiterIndex < 0 Then Return (False, text)

		Dim delimiterText As String = ""
		' For "abc-def.txt" with "-" (index 3): To gives "abc", or "abc-" with StartAfterMatch
		' (index 4); From gives "-def.txt", or "def.txt" with StartAfterMatch. So StartAfterMatch
		' keeps the delimiter in To mode and drops it in From mode.
		Select Case settings.MatchType
			Case Settings.MatchTypeFlag.To
				If settings.StartAfterMatch Then delimiterIndex = delimiterIndex + settings.Delimiter.Length
				delimiterText = text.Substring(0, delimiterIndex)
			Case Settings.MatchTypeFlag.From
				If settings.StartAfterMatch Then delimiterIndex = delimiterIndex + settings.Delimiter.Length
				delimiterText = text.Substring(delimiterIndex)
		End Select
		Return (True, delimiterText)
	End Function

	Public Shared Function ProcessDelimiter_RegEx(text As String, settings As Settings) As (Boolean, String)
		' A regex that Starting never built gives a false flag with a message, which Process
		' ignores.
		If settings.DelimiterRegex Is Nothing Then
			Return (False, "RegEx object doesn't appear to be instantiated.")
		Else
			' Only the first match is used, and its whole matched text becomes the path, not a
			' capture group.
			Dim delimiterMatch As Match = settings.DelimiterRegex.Match(text)
			If delimiterMatch.Success Then
				Return (True, delimiterMatch.Value)
			Else
				Return (False, "")
			End If
		End If
	End Function

	Public Sub Dispose() Implements FSPI.IPlugin.Dispose
	End Sub

	Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
		' This plugin does nothing when invoked through the generic perform entry point.
		Return FW.AppFramework.Plugins.PerformResult.Unimplemented
	End Function

	Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FSPI.IPlugin.ShuttingDown
	End Sub

End Class
