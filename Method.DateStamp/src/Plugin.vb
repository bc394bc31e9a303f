' Sorts each file handed over by the host into a target directory chosen from one of its
' timestamps. The host supplies settings through Initialize, checks them with Validate, calls
' Starting, and then calls Process for each item. Process reads Settings.Mode and either builds a
' path from the name mask through InjectCodes or compares a timestamp picked by GetDateField
' against a target date. A path is assigned only when the item matches, and IsProcessed marks the
' items that received a new path. The Information property rebuilds its extended name from the
' current settings on every read.
Imports FW.ExtensionMethods

''' <summary>
''' The identifier, name and version here match the values given to Information in the constructor,
''' so change them together to keep both descriptions of the plugin in agreement.
''' </summary>
<FW.AppFramework.Plugins.PluginAttribute(
FW.AppFramework.Plugins.PluginType.Standard,
FW.AppFramework.Plugins.PluginEditor.CustomEditor,
"69CD7CFE-BD62-4FD9-A905-3934AB0BD01F",
"DateStamp",
"1.9.0.0",
"Sort files into directories based on their date stamp.",
"",
"Metadata",
GetType(Settings),
"Sample Author",
"https://vendor.example/",
True,
True,
False
)>
Public Class Plugin
	Implements FS.Plugins.Interfaces.IPlugin

#Region " Plugin "

#Region " Config "

	Friend Property Host As FW.AppFramework.Plugins.PluginHost

	''' <summary>
	''' Shared across all instances, so every instance sees the profile stored by the most recent
	''' Starting call.
	''' </summary>
	Friend Shared Property Profile As FS.Plugins.Profile

	Friend Shared Scripts As List(Of FW.IO.Directory.FileItems.FileItem)

	Friend Property _information As FS.Plugins.Information
	Friend Property _capabilities As FS.Plugins.Capabilities

	''' <summary>
	''' Starts as a default Settings instance so that Information, Validate and the editor work
	''' before Initialize runs; Initialize then replaces it with the host's object.
	''' </summary>
	Public Property _settings As New Settings

	''' <summary>
	''' Created on first use by the SettingsEditor property and kept for reuse.
	''' </summary>
	Friend Property _settingsEditor As Forms.Editors.SettingsEditor

#End Region

	''' <summary>
	''' Fills in only the descriptive metadata and an empty capability set; the settings arrive
	''' later through Initialize.
	''' </summary>
	Public Sub New()
		Me._information = New FS.Plugins.Information(
"DateStamp",
New Version(1, 9, 0, 0),
"69CD7CFE-BD62-4FD9-A905-3934AB0BD01F",
FS.Plugins.PluginType.Method,
"Metadata",
"Sample Author"
) With {
.Summary = "Sort files into directories based on their date stamp.",
.AuthorEmail = "author@vendor.example",
.Website = "https://author.example/",
.Documentation = "https://vendor.example/documentation/method/datestamp",
.Logo16 = My.Resources.date_time
}
		Me._capabilities = New FS.Plugins.Capabilities
	End Sub

	''' <summary>
	''' Appends a mode summary to the base name on every read, so Newer mode with folder 'recent'
	''' gives "DateStamp (Files Newer than &lt;target&gt; go into 'recent')". The result is also
	''' written into the shared information object's NameExtended.
	''' </summary>
	Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
		Get
			Dim xName As String = Me._information.Name
			' A mode not listed here leaves the base name unchanged.
			Select Case Me._settings.Mode
				Case DateStamp.Settings.Modes.CreateFoldersBasedOnNameMask
					' An empty mask shows '- none -' rather than empty parentheses.
					xName += String.Format(" (Name Mask: {0})", If(Me._settings.NameMask_NameMask.IsNotEmpty, Me._settings.NameMask_NameMask, "- none -"))
				Case DateStamp.Settings.Modes.FilesNewerThanTargetDate
					xName += String.Format(" (Files Newer than {0}{1})", Me._settings.Newer_DateTarget.ToString, If(Me._settings.Newer_Folder.IsNotEmpty, " go into '" + Me._settings.Newer_Folder + "'", ""))
				Case DateStamp.Settings.Modes.FilesOlderThanTargetDate
					xName += String.Format(" (Files Older than {0}{1})", Me._settings.Older_DateTarget.ToString, If(Me._settings.Older_Folder.IsNotEmpty, " go into '" + Me._settings.Older_Folder + "'", ""))
			End Select
			Me._information.NameExtended = xName
			Return Me._information
		End Get
	End Property

	Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
		Get
			Return Me._capabilities
		End Get
	End Property

	Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
		Get
			Return Me._settings
		End Get
	End Property

	Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
		Get
			' Built once on first access with a reference to this plugin; later reads return the
			' same editor.
			If Me._settingsEditor Is Nothing Then Me._settingsEditor = New Forms.Editors.SettingsEditor(Me)
			Return Me._settingsEditor
		End Get
	End Property

	Public Function Initialize(app As FW.AppFramework.App, host As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FW.AppFramework.Plugins.IPlugin.Initialize
		Me.Host = host
		' DirectCast does no conversion, so an object of any type other than Settings throws
		' InvalidCastException.
		Me._settings = DirectCast(settings, DateStamp.Settings)
		Return FW.AppFramework.Plugins.PluginInitializationResult.OK
	End Function

	''' <summary>
	''' Returns the first failing check for the active mode. Only the fields that mode uses are
	''' examined, so an empty Older_Folder passes while the mode is Newer.
	''' </summary>
	Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate
		Select Case Me._settings.Mode
			Case DateStamp.Settings.Modes.CreateFoldersBasedOnNameMask
				If Me._settings.NameMask_NameMask.IsEmpty(True) Then Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "Mode is set to Name Mask but the Name Mask is empty.")
			Case DateStamp.Settings.Modes.FilesNewerThanTargetDate
				' Comparing a Date with Nothing compares it with the default Date of year 1, so an
				' unset target is rejected here.
				If Me._settings.Newer_DateTarget = Nothing Then Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "Invalid date set for Newer Target Date.")
				If Me._settings.Newer_Folder.IsEmpty(True) Then Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "Folder name is empty.")
			Case DateStamp.Settings.Modes.FilesOlderThanTargetDate
				If Me._settings.Older_DateTarget = Nothing Then Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "Invalid date set for Older Target Date.")
				If Me._settings.Older_Folder.IsEmpty(True) Then Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "Folder name is empty.")
			' Catches mode values outside the enum, such as a number with no named member.
			Case Else
				Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, String.Format("Unknown Mode: {0}", Me._settings.Mode))
		End Select
		Return FS.Plugins.ValidateResult.OK
	End Function

	''' <summary>
	''' Stores the profile in the shared property; no other state is prepared before Process runs.
	''' </summary>
	Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting
		Plugin.Profile = profile
	End Sub

	''' <summary>
	''' Only matching items get a new path. Each early Exit Sub leaves IsProcessed untouched, so
	''' this plugin does not change that item.
	''' </summary>
	Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process
		Select Case Me._settings.Mode
			Case DateStamp.Settings.Modes.CreateFoldersBasedOnNameMask
				' Checks the mask again so that an empty mask leaves the item alone instead of
				' producing an empty path.
				If Not Me._settings.NameMask_NameMask.IsEmpty(True) Then
					item.NewFile.Path = Plugin.InjectCodes(item, Me._settings.NameMask_NameMask, Me._settings)
				Else
					Exit Sub
				End If
			Case DateStamp.Settings.Modes.FilesNewerThanTargetDate
				Dim xItemDate As Date = Plugin.GetDateField(item, Me._settings.Newer_DateField)
				' A year of 1 is the default Date value and is treated as a file without a usable
				' stamp: the item is skipped when IgnoreProblemItems is set and otherwise goes to
				' CatchAllDirectory. This check has to come before the comparison, because such a
				' date is never >= a valid target and would otherwise be skipped silently.
				If xItemDate.Year = 1 Then
					If Me._settings.IgnoreProblemItems Then Exit Sub
					item.NewFile.Path = Me._settings.CatchAllDirectory
					item.IsProcessed = True
					Exit Sub
				End If
				' The bound is inclusive: a file stamped exactly at the target goes to
				' Newer_Folder, just as it goes to Older_Folder in the other mode.
				If xItemDate >= Me._settings.Newer_DateTarget Then
					item.NewFile.Path = Me._settings.Newer_Folder
				Else
					Exit Sub
				End If
			Case DateStamp.Settings.Modes.FilesOlderThanTargetDate
				Dim xItemDate As Date = Plugin.GetDateField(item, Me._settings.Older_DateField)
				' The year-1 check sits inside this branch because a default date is always
				' earlier than or equal to any valid target, so this is the only branch it can
				' reach.
				If xItemDate <= Me._settings.Older_DateTarget Then
					If xItemDate.Year = 1 Then
						If Me._settings.IgnoreProblemItems Then Exit Sub
						item.NewFile.Path = Me._settings.CatchAllDirectory
						item.IsProcessed = True
						Exit Sub
					End If
					item.NewFile.Path = Me._settings.Older_Folder
				Else
					Exit Sub
				End If
		End Select
		' Reached only by items that matched in the mask, newer or older branches.
		item.IsProcessed = True
	End Sub

	''' <summary>
	''' No work is done at the end of a run, and the profile from Starting stays in the shared
	''' property.
	''' </summary>
	Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing

	End Sub

	Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished

	End Sub

	Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose
		' Do not do anything at this time
	End Sub

	''' <summary>
	''' Private, so it is reachable only through the framework interface; it returns Unimplemented
	''' whatever data it is given.
	''' </summary>
	Private Function Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
		' Do nothing at this time.
		Return FW.AppFramework.Plugins.PerformResult.Unimplemented
	End Function

	Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown

	End Sub

#End Region

	''' <summary>
	''' Maps the chosen DateFields member to the matching timestamp of the original file.
	''' </summary>
	Private Shared Function GetDateField(item As FS.Plugins.Item, ByVal [field] As DateStamp.Settings.DateFields) As Date
		Select Case [field]
			Case DateStamp.Settings.DateFields.Written
				Return item.OldFile.LastWriteTime
			Case DateStamp.Settings.DateFields.Accessed
				Return item.OldFile.LastAccessTime
			Case Else ' Although 0, default to created
				Return item.OldFile.CreationTime
		End Select
	End Function

	''' <summary>
	''' Replaces each %SOURCE_PART% token in format with that part of the file timestamp, where
	''' SOURCE is CREATED, WRITTEN or ACCESSED. Every token ends with '%', so %CREATED_MONTH% cannot
	''' match inside %CREATED_MONTH_MMM%, and the replacement order does not matter. With leading
	''' zeros on, month 3 and day 5 under the default mask give year-03-05. Unknown tokens are left
	''' as written.
	''' </summary>
	Friend Shared Function InjectCodes(item As FS.Plugins.Item, format As String, settings As DateStamp.Settings) As String
		Dim xResult As String = format
		' An empty format string gives the general form, so month 3 renders as "3", while "00"
		' gives "03". Only month, day and the time parts are padded; year and day-of-year never are.
		Dim xLeadingZerosString As String = If(settings.NameMask_UseLeadingZeroes, "00", "")
		' Each source block runs only when its prefix appears, so timestamps for unused sources
		' are never read.
		If format.Contains("%CREATED_") Then
			xResult = xResult.Replace("%CREATED_YEAR%", item.OldFile.CreationTime.Year.ToString)
			xResult = xResult.Replace("%CREATED_MONTH%", item.OldFile.CreationTime.Month.ToString(xLeadingZerosString))
			' MMM and MMMM give the abbreviated and full month names of the current culture.
			xResult = xResult.Replace("%CREATED_MONTH_MMM%", item.OldFile.CreationTime.ToString("MMM"))
			xResult = xResult.Replace("%CREATED_MONTH_MMMM%", item.OldFile.CreationTime.ToString("MMMM"))
			xResult = xResult.Replace("%CREATED_DAY%", item.OldFile.CreationTime.Day.ToString(xLeadingZerosString))
			' DayOfWeek.ToString gives the enum member name, such as Monday, whatever the culture.
			xResult = xResult.Replace("%CREATED_DAY_NAME%", item.OldFile.CreationTime.DayOfWeek.ToString)
			' The day of the year runs from 1 to 366.
			xResult = xResult.Replace("%CREATED_DAY_NUM%", item.OldFile.CreationTime.DayOfYear.ToString)
			' Hour uses the 24-hour form, from 0 to 23.
			xResult = xResult.Replace("%CREATED_HOUR%", item.OldFile.CreationTime.Hour.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%CREATED_MINUTE%", item.OldFile.CreationTime.Minute.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%CREATED_SECOND%", item.OldFile.CreationTime.Second.ToString(xLeadingZerosString))
		End If
		If format.Contains("%WRITTEN_") Then
			xResult = xResult.Replace("%WRITTEN_YEAR%", item.OldFile.LastWriteTime.Year.ToString)
			xResult = xResult.Replace("%WRITTEN_MONTH%", item.OldFile.LastWriteTime.Month.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%WRITTEN_MONTH_MMM%", item.OldFile.LastWriteTime.ToString("MMM"))
			xResult = xResult.Replace("%WRITTEN_MONTH_MMMM%", item.OldFile.LastWriteTime.ToString("MMMM"))
			xResult = xResult.Replace("%WRITTEN_DAY%", item.OldFile.LastWriteTime.Day.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%WRITTEN_DAY_NAME%", item.OldFile.LastWriteTime.DayOfWeek.ToString)
			xResult = xResult.Replace("%WRITTEN_DAY_NUM%", item.OldFile.LastWriteTime.DayOfYear.ToString)
			xResult = xResult.Replace("%WRITTEN_HOUR%", item.OldFile.LastWriteTime.Hour.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%WRITTEN_MINUTE%", item.OldFile.LastWriteTime.Minute.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%WRITTEN_SECOND%", item.OldFile.LastWriteTime.Second.ToString(xLeadingZerosString))
		End If
		If format.Contains("%ACCESSED_") Then
			xResult = xResult.Replace("%ACCESSED_YEAR%", item.OldFile.LastAccessTime.Year.ToString)
			xResult = xResult.Replace("%ACCESSED_MONTH%", item.OldFile.LastAccessTime.Month.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%ACCESSED_MONTH_MMM%", item.OldFile.LastAccessTime.ToString("MMM"))
			xResult = xResult.Replace("%ACCESSED_MONTH_MMMM%", item.OldFile.LastAccessTime.ToString("MMMM"))
			xResult = xResult.Replace("%ACCESSED_DAY%", item.OldFile.LastAccessTime.Day.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%ACCESSED_DAY_NAME%", item.OldFile.LastAccessTime.DayOfWeek.ToString)
			xResult = xResult.Replace("%ACCESSED_DAY_NUM%", item.OldFile.LastAccessTime.DayOfYear.ToString)
			xResult = xResult.Replace("%ACCESSED_HOUR%", item.OldFile.LastAccessTime.Hour.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%ACCESSED_MINUTE%", item.OldFile.LastAccessTime.Minute.ToString(xLeadingZerosString))
			xResult = xResult.Replace("%ACCESSED_SECOND%", item.OldFile.LastAccessTime.Second.ToString(xLeadingZerosString))
		End If
		Return xResult
	End Function

End Class
