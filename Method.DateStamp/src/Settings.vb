''' <summary>
''' Holds the options that Plugin reads. Mode chooses between building a path from a name mask and
''' sorting files by comparing a timestamp with a target date, and each mode uses only its own group
''' of properties. The ComponentModel attributes describe the properties for a property-grid style
''' editor. The DefaultValue attributes repeat the initializer values, so the two must be changed
''' together.
''' </summary>
Public Class Settings
	<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
	Public Enum Modes
		CreateFoldersBasedOnNameMask
		FilesOlderThanTargetDate
		FilesNewerThanTargetDate
	End Enum

	<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
	Public Enum DateFields
		Created
		Written
		Accessed
	End Enum

	<ComponentModel.Category("Behavior"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
	<ComponentModel.DefaultValue(GetType(Settings.Modes), "CreateFoldersBasedOnNameMask")>
	Public Property Mode As Modes = Modes.CreateFoldersBasedOnNameMask

	''' <summary>
	''' The default mask produces year-month-day from the creation time through Plugin.InjectCodes.
	''' </summary>
	<ComponentModel.Category("Behavior"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
	<ComponentModel.DefaultValue("%CREATED_YEAR%-%CREATED_MONTH%-%CREATED_DAY%")>
	Public Property NameMask_NameMask As String = "%CREATED_YEAR%-%CREATED_MONTH%-%CREATED_DAY%"

	''' <summary>
	''' When True, InjectCodes pads month, day, hour, minute and second to two digits.
	''' </summary>
	<ComponentModel.Category("Behavior"), ComponentModel.Description(""), ComponentModel.Browsable(True)>
	<ComponentModel.DefaultValue(True)>
	Public Property NameMask_UseLeadingZeroes As Boolean = True

	<ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True)>
	<ComponentModel.DefaultValue(GetType(Settings.DateFields), "Created")>
	Public Property Older_DateField As DateFields = DateFields.Created

	''' <summary>
	''' Has no initializer, so it starts at the default Date of year 1, which Validate rejects until
	''' a real target is set.
	''' </summary>
	<ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True)>
	Public Property Older_DateTarget As Date

	''' <summary>
	''' Empty by default, so Older mode fails validation until a folder is named.
	''' </summary>
	<ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True)> <ComponentModel.DefaultValue("")>
	Public Property Older_Folder As String = ""

	<ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True)>
	<ComponentModel.DefaultValue(GetType(Settings.DateFields), "Created")>
	Public Property Newer_DateField As DateFields = DateFields.Created

	''' <summary>
	''' Starts at the default Date just like Older_DateTarget, so Newer mode is rejected until a
	''' target is set.
	''' </summary>
	<ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True)>
	Public Property Newer_DateTarget As Date

	<ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True)> <ComponentModel.DefaultValue("")>
	Public Property Newer_Folder As String = ""

	''' <summary>
	''' When True, files whose chosen stamp has year 1 are left untouched instead of going to
	''' CatchAllDirectory.
	''' </summary>
	<ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True)> <ComponentModel.DefaultValue(False)>
	Public Property IgnoreProblemItems As Boolean

	''' <summary>
	''' Receives the files whose chosen timestamp has year 1, in both date modes, unless
	''' IgnoreProblemItems is set.
	''' </summary>
	<ComponentModel.Category(""), ComponentModel.Description(""), ComponentModel.Browsable(True)> <ComponentModel.DefaultValue("_nodatestamps")>
	Public Property CatchAllDirectory As String = "_nodatestamps"

End Class
