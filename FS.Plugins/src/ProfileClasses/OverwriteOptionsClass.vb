#Region " Imports "

#End Region

Namespace ProfileClasses

	''' <summary>
	''' ComparisonFields is a Flags enum. Members are distinct powers of two so they combine, for
	''' example FileName Or FileSize = 3. A new member must use the next free bit, 32, and None = 0
	''' means no field is selected.
	''' </summary>
	<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<System.Xml.Serialization.XmlType("FS.Plugins.ProfileClasses.OverwriteOptionsClass")>
	Public Class OverwriteOptionsClass

#Region "Constructors"

		''' <summary>
		''' Parameterless, as the serializers require. All settings come from the property
		''' initializers.
		''' </summary>
		Public Sub New()
			MyBase.New
		End Sub

#End Region

#Region "Enumerations"

		''' <summary> flags </summary>
		<Flags>
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
		<System.Xml.Serialization.XmlType("FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonFields")>
		Public Enum ComparisonFields

			''' <summary> No field has been selected.
			''' </summary>
			None = 0

			''' <summary> Include the file name in the comparison.
			''' </summary>
			FileName = 1

			''' <summary> Include the length in bytes of the file in the comparison.
			''' </summary>
			FileSize = 2

			''' <summary> Include the date and time the file was created in the comparison.
			''' </summary>
			DateCreated = 4

			''' <summary> Include the date and time the file was last written to in the comparison.
			''' </summary>
			DateModified = 8

			''' <summary> Include the date and time the file was last accessed in the comparison.
			''' </summary>
			DateAccessed = 16

		End Enum

		''' <summary>
		''' Content takes the implicit value 1, so inserting a member before it would change stored
		''' numbers.
		''' </summary>
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
		<System.Xml.Serialization.XmlType("FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonMethods")>
		Public Enum ComparisonMethods

			''' <summary> Compare files using their metadata properties.
			''' </summary>
			Metadata = 0

			''' <summary> Compare files using their contents.
			''' </summary>
			Content

		End Enum

		''' <summary>
		''' Members are numbered implicitly from 0 (Crc32) to 5 (Sha512). Reordering them changes
		''' the meaning of stored numeric values.
		''' </summary>
		<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
		<System.Xml.Serialization.XmlType("FS.Plugins.ProfileClasses.OverwriteOptionsClass.ComparisonHashes")>
		Public Enum ComparisonHashes
			Crc32
			Md5
			Sha1
			Sha256
			Sha384
			Sha512
		End Enum

#End Region

#Region "Properties"

		''' <summary> Gets or sets the method application will use to compare existing files when processing.
		''' </summary>
		<System.ComponentModel.Category("Behavior")>
		<System.ComponentModel.Description("")>
		<System.ComponentModel.Browsable(True)>
		<System.ComponentModel.DefaultValue(GetType(ComparisonMethods), "Metadata")>
		Public Property ComparisonMethod() As ComparisonMethods = ComparisonMethods.Metadata

		''' <summary> Gets or sets the file fields that will be used to compare files when 'Overwrite comparison method' is set to 'File Fields'.
		''' </summary>
		<System.ComponentModel.Category("Behavior")>
		<System.ComponentModel.Description("")>
		<System.ComponentModel.Browsable(True)>
		<System.ComponentModel.DefaultValue(GetType(ComparisonFields), "FileName")>
		Public Property ComparisonMetadataFields() As ComparisonFields = ComparisonFields.FileName

		''' <summary> Gets or sets the hash algorithm that will be used to compare files if 'Overwrite comparison method' is set to 'File Hash'.
		''' </summary>
		<System.ComponentModel.Category("Behavior")>
		<System.ComponentModel.Description("")>
		<System.ComponentModel.Browsable(True)>
		<System.ComponentModel.DefaultValue(GetType(ComparisonHashes), "Sha1")>
		Public Property ComparisonContentHashAlgorithm() As ComparisonHashes = ComparisonHashes.Sha1

#End Region

	End Class

End Namespace
