' Describes one file as it moves through a plugin run. It holds the source file as found
' (OldFile), an optional SourceItem, and a NewFileData that carries the destination name, folder
' and on-disk facts. NewFileData cleans Path and FileName in their setters, and each setter then
' calls UpdatePaths. Only when a Profile is attached does UpdatePaths rebuild the three derived
' path strings, after which GetDestinationInfo refreshes Exists, size and times from the
' destination file. Status, DeletionMode and IsProcessed are plain state for callers to set.
Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Xml.Serialization
Imports FW.ExtensionMethods
Imports Newtonsoft.Json


<XmlType("FS.Plugins.Item")>
<JsonObject(MemberSerialization.OptIn)>
<DebuggerDisplay("{OldFile.PathAndFilename}")>
Public Class Item

#Region " Constructors "

	''' <summary>
	''' Profile-bound item: NewFileData receives the profile, so its paths resolve under the
	''' profile's destination. Its Path starts empty, so the destination folder is the profile root
	''' until Path is assigned.
	''' </summary>
	Public Sub New(ByVal profile As Profile, ByVal sourceItem As SourceItem, ByVal fileItem As FW.IO.Directory.FileItems.FileItem)

		_SourceItem = sourceItem
		_NewFile = New NewFileData(profile, fileItem)
		_OldFile = fileItem
	End Sub

	''' <summary>
	''' Creates an instance of the Item class.
	''' </summary>
	Public Sub New(ByVal fileItem As FW.IO.Directory.FileItems.FileItem)

		' Without a profile, NewFileData copies the source folder into Path, but UpdatePaths does
		' nothing, so DestinationPath and DestinationPathAndFileName stay empty.
		_NewFile = New NewFileData(fileItem)
		_OldFile = fileItem
	End Sub


	''' <summary>
	''' Only when isMocked is True is OldFile filled with a mock; NewFile and SourceItem stay
	''' Nothing either way, so code handling a mock item must not rely on them.
	''' </summary>
	Public Sub New(ByVal isMocked As Boolean)

		_IsMocked = isMocked

		If _IsMocked Then
			_OldFile = FW.IO.Directory.FileItems.FileItem.CreateMock(Nothing)
		End If

	End Sub


#End Region


#Region " Lower-level Properties "


	Public ReadOnly Property IsMocked As Boolean


	Public ReadOnly Property SourceItem As SourceItem

	''' <summary>
	''' Neither the XML nor the JSON serialiser writes this property or NewFile.
	''' </summary>
	<XmlIgnore>
	<JsonIgnore>
	Public ReadOnly Property OldFile As FW.IO.Directory.FileItems.FileItem


	<XmlIgnore>
	<JsonIgnore>
	<Category("")>
	<Description("")>
	<Browsable(True)>
	Public ReadOnly Property NewFile As NewFileData

	#End Region


#Region " Upper-level Properties "

	''' <summary>
	''' If True, then the file has already processed with a Method; if False, the file has not yet been processed with a Method.
	''' </summary>
	<Category("Behavior")>
	<Description("Determines if the Item has been processed by a Method.")>
	<Browsable(True)>
	<DefaultValue(False)>
	Public Property IsProcessed As Boolean

	<Category("Behavior")>
	<Description("")>
	<Browsable(True)>
	<DefaultValue(GetType(DirectoryCreation), "NotApplicable")>
	Public Property CreatedDirectory As DirectoryCreation = DirectoryCreation.NotApplicable

	<Category("Behavior")>
	<Description("Determines if the item should be deleted (and how), overriding the CopyMode if it isn't set to Delete. If this is set to anything other than None, OldFile WILL BE DELETED FROM DISK.")>
	<Browsable(True)>
	<DefaultValue(GetType(Item.DeletionFlags), "None")>
	Public Property DeletionMode As Item.DeletionFlags = Item.DeletionFlags.None

	<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<XmlType("FS.Plugins.Item.DeletionFlags")>
	Public Enum DeletionFlags
		None
		DeleteToRecycleBin
		Delete
	End Enum


	<Category("Behavior")>
	<Description("")>
	<Browsable(True)>
	<DefaultValue(GetType(FS.Plugins.Enumerations.Results), "OK")>
	Public Property Status As FS.Plugins.Enumerations.Results = Enumerations.Results.OK

	Public Property StatusMessage As String

#End Region


	''' <summary>
	''' Falls back to the type name when no OldFile is held, as in an Item built with isMocked
	''' False.
	''' </summary>
	Public Overrides Function ToString() As String
		If Not ObjectExtensions.IsNotNothing(_OldFile) Then Return MyBase.ToString
		Return _OldFile.FileName
	End Function


#Region " New File Class "

	<EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
	<JsonObject(MemberSerialization.OptIn)>
	<XmlType("FS.Plugins.Item.NewFileData")>
	Public Class NewFileData


#Region " Constructors "

		''' <summary>
		''' _Profile must be assigned before FileName, because the FileName setter calls
		''' UpdatePaths, which builds destination paths only when a profile is present. Only the
		''' name part of the source file name is kept, and Path is left empty.
		''' </summary>
		Public Sub New(ByVal profile As Profile, ByVal file As FW.IO.Directory.FileItems.FileItem)

			_Profile = profile
			Me.FileName = System.IO.Path.GetFileName(file.FileName)
		End Sub


		''' <summary>
		''' Profile stays Nothing here, so Path goes through the cleaner that takes no
		''' substitutions, and no destination paths are computed.
		''' </summary>
		Public Sub New(ByVal file As FW.IO.Directory.FileItems.FileItem)

			Me.Path = file.Path
			Me.FileName = System.IO.Path.GetFileName(file.FileName)
		End Sub


#End Region

		Public ReadOnly Property Profile As Profile


		''' <summary>
		''' If no Profile specified, this will be a straight file-system filename.
		''' </summary>
		<Category("Behavior")>
		<DefaultValue("")>
		<Description("The new path to use for the file - should NOT include the leading destination path, filename, or extension; ONLY the actual folder path that should be WITHIN the destination.")>
		<Browsable(True)>
		Public Property Path As String

			Get
				Return _path
			End Get

			Set(ByVal value As String)
				' Example: "/Music//Albums./x" has its leading slash trimmed to
				' "Music//Albums./x", the doubled slash collapses to give "Music/Albums./x", and
				' the "./" step gives "Music/Albums/x" before invalid characters are handled.
				_path = value
				' Leading separators are trimmed so that Path.Combine in UpdatePaths treats the
				' value as relative to the destination root rather than as rooted.
				_path = _path.TrimStart(New Char() {"\"c, "/"c})
				_path = _path.Replace("\\", "\")
				_path = _path.Replace("//", "/")
				' A single dot at the end of a folder segment, with up to two spaces after it, is
				' removed, for backslash and slash separators alike.
				_path = _path.Replace(".  \", "\")
				_path = _path.Replace(". \", "\")
				_path = _path.Replace(".\", "\")
				_path = _path.Replace(".  /", "/")
				_path = _path.Replace(". /", "/")
				_path = _path.Replace("./", "/")

				' With a profile, its InvalidPathFilenameSubstitutions list drives how invalid
				' characters are replaced; without one, the plain overload is used.
				If _Profile IsNot Nothing Then
					_path = Utility.String.RemoveInvalidOsCharacters(_Profile.InvalidPathFilenameSubstitutions, _path, False)
				Else
					_path = Utility.String.RemoveInvalidOsCharacters(_path, False)
				End If

				' Recomputes the derived destination paths; this has no effect while Profile is
				' Nothing.
				UpdatePaths()
			End Set
		End Property
		Private _path As String = ""


		''' <summary>
		''' The new Filename to use for the file - should NOT include the leading destination path; ONLY the actual file name and extension. If the value is found to contain a path, then the path data is also extracted and used for the path.
		''' </summary>
		<Category("Behavior")>
		<DefaultValue("")>
		<Description("The file name of the processed file.")>
		<Browsable(True)>
		Public Property FileName As String

			Get
				Return _fileName
			End Get

			Set(ByVal value As String)
				' The name is made file-system legal on every assignment, then the derived paths
				' are recomputed.
				_fileName = value.MakeFilesystemLegal(False)
				UpdatePaths()
			End Set
		End Property
		Private _fileName As String = ""


		''' <summary>
		''' Size, in bytes.
		''' </summary>
		''' <value>
		''' Default: 0. 
		''' </value>
		<Category("Behavior")>
		<Description("The file size, in bytes, of the file on-disk if it already exists. Default: 0")>
		<Browsable(True)>
		<DefaultValue(0)>
		Public Property FileSize As Long


		<Category("Behavior")>
		<DefaultValue(GetType(IO.FileAttributes), Nothing)>
		<Description("The FileAttributes of the file on-disk.")>
		<Browsable(True)>
		Public Property Attributes As IO.FileAttributes


		''' <summary>
		''' The path and filename of the item; does not include the leading destination directory - use DestinationPathAndFileName, instead.
		''' </summary>
		<Category("Behavior")>
		<DefaultValue("")>
		<Description("The path and filename of the item; does not include the leading destination directory - use DestinationPathAndFileName, instead.")>
		<Browsable(True)>
		Public ReadOnly Property PathAndFileName As String


		''' <summary>
		''' The full destination path + Path.
		''' </summary>
		Public ReadOnly Property DestinationPath As String = ""


		<Category("")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue("")>
		Public ReadOnly Property DestinationPathAndFileName As String = ""

		<Category("Behavior")>
		<Description("Determines whether the file already exists on disk.")>
		<Browsable(True)>
		<DefaultValue(False)>
		Public Property Exists As Boolean

        <Category("Behavior")>
		<Description("The Date for when the file was created.")>
		<Browsable(True)>
		<DefaultValue(GetType(Date), Nothing)>
		Public Overloads Property CreationTime As DateTime

		<Category("Behavior")>
		<Description("The Date the file was last written to.")>
		<Browsable(True)>
		<DefaultValue(GetType(Date), Nothing)>
		Public Property LastWriteTime As DateTime

		<Category("Behavior")>
		<Description("The last accessed Date of the file. Note that this property isn't always set or even valid as having it enabled at an OS-level can impact performance in a negative way.")>
		<Browsable(True)>
		<DefaultValue(GetType(Date), Nothing)>
		Public Property LastAccessTime As DateTime

        <Category("Behavior")>
		<Description("The Date the file was last modified.")>
		<Browsable(True)>
		<DefaultValue(GetType(Date), Nothing)>
		Public Property LastModifiedTime As DateTime


		<Category("Behavior")>
        <Description("Sets whether the new file will have its CreationTime property set to this value. Leave empty to leave the original CreationTime as-is.")>
		<Browsable(True)>
		Public Overloads Property SetCreationTime As Date?


		<Category("Behavior")>
		<Description("Sets whether the new file will have its LastAccessTime property set to this value. Leave empty to leave the original LastAccessTime as-is.")>
		<Browsable(True)>
		Public Overloads Property SetLastAccessedTime As Date?


		<Category("Behavior")>
		<Description("Sets whether the new file will have its LastModifiedTime property set to this value. Leave empty to leave the original LastModifiedTime as-is.")>
		<Browsable(True)>
		Public Overloads Property SetLastWriteTime As Date?

		Public Overrides Function ToString() As String
			If Not _DestinationPathAndFileName.IsNotEmpty Then Return MyBase.ToString
			Return _DestinationPathAndFileName
		End Function

		''' <summary>
		''' Builds the derived paths from _path and _fileName, using destinationPath as the root
		''' when it is given and Profile.DestinationEncoded otherwise. Example: root "D:\Out", Path
		''' "Music" and FileName "a.mp3" give DestinationPath "D:\Out\Music", PathAndFileName
		''' "Music\a.mp3" and DestinationPathAndFileName "D:\Out\Music\a.mp3". An empty Path makes
		''' DestinationPath the root itself.
		''' </summary>
		Public Sub UpdatePaths(Optional ByVal destinationPath As String = Nothing)


			If Me.Profile IsNot Nothing Then

				Dim destinationRoot As String = If(destinationPath.IsEmpty(True), _Profile.DestinationEncoded, destinationPath)
				_DestinationPath = System.IO.Path.Combine(destinationRoot, _path)
				_PathAndFileName = System.IO.Path.Combine(_path, _fileName)
				_DestinationPathAndFileName = System.IO.Path.Combine(_DestinationPath, _fileName)
				' Every path change re-queries the disk, so each setter call on Path or FileName
				' costs a file-system check.
				GetDestinationInfo()
			End If
		End Sub

		''' <summary>
		''' Refreshes Exists, FileSize and the time stamps from the file at
		''' DestinationPathAndFileName; being public, it can be called again to pick up changes on
		''' disk.
		''' </summary>
		Public Sub GetDestinationInfo()


			' Only the first element of the tuple from ExistsOnDisk is used.
			_Exists = _DestinationPathAndFileName.ExistsOnDisk().Item1

			If _Exists Then
				' Any error while reading file info is swallowed, leaving the earlier size and
				' times in place while Exists stays True.
				Try
					Dim fileInfo As New System.IO.FileInfo(_DestinationPathAndFileName)
					_FileSize = fileInfo.Length
					_LastWriteTime = fileInfo.LastWriteTime
					_LastAccessTime = fileInfo.LastAccessTime
					' LastModifiedTime mirrors LastWriteTime; CreationTime is not read here.
					_LastModifiedTime = fileInfo.LastWriteTime
				Catch ex As Exception
				End Try

			Else
				' A missing destination resets size to zero and the times to Nothing, which is
				' DateTime's default value.
				_FileSize = 0
				_LastWriteTime = Nothing
				_LastAccessTime = Nothing
				_LastModifiedTime = Nothing
			End If

		End Sub

	End Class

#End Region


	<XmlType("FS.Plugins.Item.UnitTesting")>
	Friend Class UnitTesting

		''' <summary>
		''' Returns an Item built with isMocked True, so only OldFile is populated.
		''' </summary>
		Friend Shared Function CreateMockItem() As Item
			Return New Item(True)
		End Function

	End Class

End Class
