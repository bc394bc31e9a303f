''' <summary>
''' Implements a host plugin that builds a new path for each item from a slice of its file name,
''' using the options held in a Settings object. The host passes the settings in through Initialize,
''' checks them with Validate, passes the profile in Starting, and then calls Process once per item.
''' Process hands the work to the shared ProcessSubstring. That method picks the part of the name to
''' work on, converts the one-based start to zero-based, optionally strips spaces and cuts the
''' slice. The Information name and the settings editor both read the same _settings instance.
''' </summary>
<FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard, FW.AppFramework.Plugins.PluginEditor.CustomEditor, "A51283EE-B94C-4EB3-B297-0B2D9E404E15", "Substring", "1.5.0.0", "Sort items into directories based on a portion of their filename.", "", "General", GetType(Settings), "Example Author", "https://product.example/", True, True, False)>
Public Class Plugin
	Implements FS.Plugins.Interfaces.IPlugin

	Friend Property Host As FW.AppFramework.Plugins.PluginHost
	Friend Property Profile As FS.Plugins.Profile

	''' <summary>
	''' Metadata reported through Information; its NameExtended is overwritten on each read of that
	''' property.
	''' </summary>
	Friend Property _information As New FS.Plugins.Information("Substring", New Version(1, 5, 0, 0), "A51283EE-B94C-4EB3-B297-0B2D9E404E15", FS.Plugins.PluginType.Method, "General", "Example Author") With {
		.Summary = "Sort items into directories based on a portion of their filename.",
		.Author = "Example Author",
		.AuthorEmail = "author@mail.example",
		.Website = "https://author.example/",
		.Documentation = "https://product.example/documentation/method/substring",
		.Logo16 = My.Resources.font16
}
	Friend Property _capabilities As New FS.Plugins.Capabilities
	Friend Property _settings As New Settings
	Friend Property _settingsEditor As Method.Substring.Forms.Editors.SettingsEditor

	Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
		Get
			' Rebuilt on every read so the displayed name follows the current settings. A Length
			' of 0 is shown as All because ProcessSubstring then takes everything from the start
			' position onward.
			_information.NameExtended = $"{_information.Name} (Mode: {_settings.CaptureMode.ToString}, Start: {_settings.StartIndex.ToString}, Length: {If(_settings.Length = 0, " All", _settings.Length.ToString)}, Fallback: {_settings.Fallback.ToString})"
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
			' The editor is built on the first request and bound to this plugin; later requests
			' return the same instance.
			If _settingsEditor Is Nothing Then
				_settingsEditor = New Method.Substring.Forms.Editors.SettingsEditor(Me)
			End If
			Return _settingsEditor
		End Get
	End Property

	Public Function Initialize(app As FW.AppFramework.App, host As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize
		Me.Host = host
		' Replaces the default Settings created at field initialization with the object the host
		' passes in; all later calls read this instance.
		_settings = CType(settings, Settings)
		Return FW.AppFramework.Plugins.PluginInitializationResult.OK
	End Function

	Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
		' Checks run in order and only the first failure is reported. The enum checks catch stored
		' values that match no named member.
		If [Enum].IsDefined(GetType(Settings.CaptureModes), _settings.CaptureMode) = False Then
			Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, $"Unknown capture mode specified: {_settings.CaptureMode}")
		ElseIf [Enum].IsDefined(GetType(Settings.Fallbacks), _settings.Fallback) = False Then
			Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, $"Unknown fallback mode specified: {_settings.Fallback}")
		ElseIf _settings.StartIndex <= 0 Then
			Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, $"The substring start position is zero (0) or a negative number. Only one (1) or higher is supported.")
		ElseIf _settings.Length < 0 Then
			Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, $"The substring length is a negative number. Only zero (0) or higher is supported.")
		End If

		Return FS.Plugins.ValidateResult.OK
	End Function

	Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
		Me.Profile = profile
	End Sub

	Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process
		' Under the Null fallback ProcessSubstring returns Nothing, and the item is left unprocessed.
		Dim newPath As String = ProcessSubstring(item.NewFile.FileName, _settings)
		' Nothing comes back only when the start lies beyond the text and the Null fallback is
		' set; the item then keeps its path and is not marked processed.
		If newPath Is Nothing Then Return
		item.NewFile.Path = newPath
		item.IsProcessed = True
	End Sub

	Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing

	End Sub

	Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished

	End Sub

	''' <summary>
	''' Example: "My Photo.jpg" with mode FileName, StartIndex 1, Length 3 and IgnoreSpaces gives
	''' "My Photo", then "MyPhoto", then start 0 and the result "MyP".
	''' </summary>
	Friend Shared Function ProcessSubstring(ByVal text As String, ByVal settings As Settings) As String
		Dim textBackup As String = text
		Dim start As Integer = settings.StartIndex
		Dim length As Integer = settings.Length

		' PathAndFileNameExtension has no case here, so under that mode the whole input text is
		' used unchanged.
		Select Case settings.CaptureMode
			Case Settings.CaptureModes.PathAndFileName
				text = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(textBackup), System.IO.Path.GetFileNameWithoutExtension(textBackup))

			Case Settings.CaptureModes.Path
				text = System.IO.Path.GetDirectoryName(textBackup)

			Case Settings.CaptureModes.FileNameAndExtension
				text = System.IO.Path.GetFileName(textBackup)

			Case Settings.CaptureModes.FileName
				text = System.IO.Path.GetFileNameWithoutExtension(textBackup)

			Case Settings.CaptureModes.Extension
				' GetExtension keeps the leading dot, so position 1 in this mode is the dot.
				text = System.IO.Path.GetExtension(textBackup)

		End Select

		'Due to the lower bound of a 1-based index being larger than the zero-based range available, and due to users naturally expecting to be working in a one-based index style world, the index is decreased by one...
		start -= 1

		' Spaces are removed before the bounds check, so positions count characters of the text
		' without spaces.
		If settings.IgnoreSpaces Then text = text.Replace(" ", "")

		' A start past the last character leaves nothing to slice. With "MyPhoto" (7 characters)
		' and StartIndex 9, start becomes 8, which is more than 6. The Whole fallback then returns
		' "MyPhoto" and Null returns Nothing.
		If start > text.Length - 1 Then
			If settings.Fallback = Settings.Fallbacks.Whole Then Return text
			Return Nothing
		End If

		' Clamps an over-long length to the characters left. StartIndex 2 and Length 10 on
		' "MyPhoto" give start 1 and length 6, which yields "yPhoto" instead of an out-of-range
		' error.
		If length > text.Length - start Then length = text.Length - start

		Dim result As String = text

		If length > 0 Then
			If settings.IgnoreSpaces Then

				'Boundary adjustment in case of truncated text
				result = result.Replace(" ", "")
				If length > result.Length - start Then length = result.Length - start
			End If
			result = result.Substring(start, length)
		Else
			' A Length of 0 reaches here and takes everything from start to the end.
			result = result.Substring(start)
		End If

		Return result
	End Function


	Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose

	End Sub

	Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
		Return FW.AppFramework.Plugins.PerformResult.Unimplemented
	End Function


	Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown

	End Sub

End Class
