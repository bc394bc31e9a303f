' Holds the plugin's configuration: an enabled flag and an override directory name for each of ten
' file attributes, plus a switch for files with no attributes. Plugin validates that every enabled
' flag has a name, lists the enabled flags in its extended name, and in Process uses an override
' only when a file's attributes equal that one flag.
Imports System.ComponentModel

Public Class Settings

	''' <summary>
	''' Each override name starts as an empty string, matching the DefaultValue("") attributes
	''' below.
	''' </summary>
	Public Sub New()
		Archive = ""
		Compressed = ""
		Encrypted = ""
		Hidden = ""
		NotIndexed = ""
		Offline = ""
		[ReadOnly] = ""
		System = ""
		Temporary = ""
		Normal = ""
	End Sub

	''' <summary>
	''' When True, Process leaves files whose attributes are Normal or zero unprocessed; when False
	''' they are marked processed with their path unchanged, unless the Normal override applies
	''' first.
	''' </summary>
	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property IgnoreAttributelessItems As Boolean

	''' <summary>
	''' Validate returns an error for a True flag whose matching name below is empty.
	''' </summary>
	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property ArchiveEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property CompressedEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property EncryptedEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property HiddenEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property NotIndexedEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property OfflineEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property ReadOnlyEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property SystemEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property TemporaryEnabled As Boolean

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property NormalEnabled As Boolean

	''' <summary>
	''' Files with several attributes, for example Archive and ReadOnly, match no override and go to
	''' a folder named from the attributes' combined text instead.
	''' </summary>
	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Archive As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Compressed As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Encrypted As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Hidden As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property NotIndexed As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Offline As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property [ReadOnly] As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property System As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Temporary As String

	<Category("")>
	<DescriptionAttribute("")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Normal As String

End Class
