' Describes an update package: its name, version, description, the app version range it targets
' and its list of File entries, all stored as JSON. Nested Constants group the database file name,
' the exported-file extension and the placeholder codes for application, Windows and file
' locations. Load reads a Database back with the shared serializer. Save writes it in compact
' form. In redistributable mode, Save temporarily blanks every entry's FileName so those names are
' left out of the written file, then restores them afterwards.
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Xml.Serialization
Imports VellaZa.Suite.Core.AppFramework.Updates
Imports VellaZa.Suite.FileSystem
Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty

Namespace AppFramework.Updates

	<Serializable()> _
	<XmlType("AppFramework.Updates.Database")> _
	Public Class Database

#Region "Constants"

		''' <summary>
		''' Holds only constants and has no instance members.
		''' </summary>
		Public Class Constants

#Region "Filenames"

			Public Class Filenames

				''' <summary>
				''' Fixed name of the database file. DATABASE_EXPORTED_EXTENSION is given without a
				''' leading dot.
				''' </summary>
				Public Const DATABASE_FILENAME As String = "!AFDB.JSO"
				Public Const DATABASE_EXPORTED_EXTENSION As String = "afu"

			End Class

#End Region

#Region "Codes"

			Public Class Codes

				<XmlType("AppFramework.Updates.Constants.Codes.Path")> _
				Public Class Path

					''' <summary>
					''' The bare prefix "%PATH_" begins every full code in this class, so it can
					''' test whether a string holds any path code. The full codes are wrapped in
					''' percent signs on both sides.
					''' </summary>
					Public Const PATH As String = "%PATH_"
					Public Const PATH_APP As String = "%PATH_APP%"
					Public Const PATH_APPDATA As String = "%PATH_APPDATA%"
					Public Const PATH_UPDATES As String = "%PATH_UPDATES%"
					Public Const PATH_PLUGINS As String = "%PATH_PLUGINS%"
					Public Const PATH_THEMES As String = "%PATH_THEMES%"
					Public Const PATH_TOOLS As String = "%PATH_TOOLS%"
					Public Const PATH_PGO As String = "%PATH_PGO%"

				End Class

				<XmlType("AppFramework.Updates.Constants.Codes.File")> _
				Public Class File

					''' <summary>
					''' "%FILE_" is likewise the common prefix of every file code below.
					''' </summary>
					Public Const FILE As String = "%FILE_"
					Public Const FILE_APP As String = "%FILE_APP%"
					Public Const FILE_ARCHIVER As String = "%FILE_ARCHIVER%"
					Public Const FILE_LOG As String = "%FILE_LOG%"
					Public Const FILE_PLUGINS As String = "%FILE_PLUGINS%"
					Public Const FILE_SETTINGS As String = "%FILE_SETTINGS%"
					Public Const FILE_SYSTEM As String = "%FILE_SYSTEM%"

				End Class

				<XmlType("AppFramework.Updates.Constants.Codes.Windows")> _
				Public Class Windows

					''' <summary>
					''' "%WIN_" is the common prefix of every Windows location code below.
					''' </summary>
					Public Const WIN As String = "%WIN_"
					Public Const WIN_APPDATA As String = "%WIN_APPDATA%"
					Public Const WIN_DESKTOP As String = "%WIN_DESKTOP%"
					Public Const WIN_MYDOCS As String = "%WIN_MYDOCS%"
					Public Const WIN_MYVIDEOS As String = "%WIN_MYVIDEOS%"
					Public Const WIN_PROGRAMFILES As String = "%WIN_PROGRAMFILES%"
					Public Const WIN_STARTMENU As String = "%WIN_STARTMENU%"
					Public Const WIN_SYSTEM As String = "%WIN_SYSTEM%"
					Public Const WIN_STARTUP As String = "%WIN_STARTUP%"
					Public Const WIN_USERPROFILE As String = "%WIN_USERPROFILE%"
					Public Const WIN_WINDOWS As String = "%WIN_WINDOWS%"

				End Class

			End Class

#End Region

		End Class

#End Region


		''' <summary>
		''' Starts with an empty file list so Files is not Nothing on a new instance.
		''' </summary>
		Public Sub New()
			_files = New Collections.ObjectModel.Collection(Of File)
		End Sub

#Region "Fields"

		Private _name As String = ""
		<Category("")> _
		<DefaultValue("")> _
		<Description("")> _
		<Browsable(True)> _
	Public Property Name As String
			Get
				Return _name
			End Get
			Set(ByVal value As String)
				_name = value
			End Set
		End Property

		Private _version As New Version(1, 0, 0, 0)
		<Category("")> _
		<DefaultValue("1,0,0,0")> _
		<Description("")> _
		<Browsable(True)> _
	Public Property Version As Version
			Get
				Return _version
			End Get
			Set(ByVal value As Version)
				_version = value
			End Set
		End Property

		Private _description As String = ""
		<Category("")> _
		<DefaultValue("")> _
		<Description("")> _
		<Browsable(True)> _
	Public Property Description As String
			Get
				Return _description
			End Get
			Set(ByVal value As String)
				_description = value
			End Set
		End Property

#Region "MinimumAppLevel"

		''' <summary>
		''' There is no initializer here, so this stays Nothing until set, as does
		''' AppMaximumVersion.
		''' </summary>
		Private _appMinimumVersion As Version
		<Category("")> _
		<DefaultValue(GetType(Version), "0,0,0,0")> _
		<Description("")> _
		<Browsable(True)> _
		Public Property AppMinimumVersion As Version
			Get
				Return _appMinimumVersion
			End Get
			Set(ByVal value As Version)
				_appMinimumVersion = value
			End Set
		End Property

#End Region

#Region "MaximumAppLevel"

		Private _appMaximumVersion As Version
		<Category("")> _
		<Description("")> _
		<Browsable(True)> _
		<DefaultValue(GetType(Version), "0,0,0,0")>
		Public Property AppMaximumVersion As Version
			Get
				Return _appMaximumVersion
			End Get
			Set(ByVal value As Version)
				_appMaximumVersion = value
			End Set
		End Property

#End Region

		Private _files As Collections.ObjectModel.Collection(Of File)
		<Category("")> _
		<DefaultValue(GetType(Collections.ObjectModel.Collection(Of File)), Nothing)> _
		<Description("")> _
		<Browsable(True)> _
	Public Property Files As Collections.ObjectModel.Collection(Of File)
			Get
				Return _files
			End Get
			Set(ByVal value As Collections.ObjectModel.Collection(Of File))
				_files = value
			End Set
		End Property

#End Region

		''' <summary>
		''' Returns whatever LoadJson produces for the file, using the None serializer options.
		''' </summary>
		Public Overloads Shared Function Load(ByVal fileName As String) As Database
			Return Global.VellaZa.Suite.FileSystem.IO.File.Serializer.LoadJson(Of Database)(fileName, Global.VellaZa.Suite.FileSystem.IO.File.Serializer.SerializerOptions.None)
		End Function

		Public Function Save(ByVal fileName As String, Optional ByVal redistributable As Boolean = False) As Boolean
			' Original file names are held under each entry's GetHashCode so they can be put back
			' after saving.
			Dim tmpFilelist As New Dictionary(Of Integer, String)
			If redistributable Then
				For Each dbUpdateFile In Me.Files
					tmpFilelist.Add(dbUpdateFile.GetHashCode, dbUpdateFile.FileName)
					' Blanking before SaveJson leaves the names out of the written copy only, not
					' out of the objects in memory.
					dbUpdateFile.FileName = ""
				Next
			End If
			' Uses Compact options, unlike Theme.Save, which uses None.
			Dim err = Global.VellaZa.Suite.FileSystem.IO.File.Serializer.SaveJson(Me, fileName, Global.VellaZa.Suite.FileSystem.IO.File.Serializer.SerializerOptions.Compact)
			If redistributable Then
				For Each dbUpdateFile In Me.Files
					' Restores each entry's name from the saved map. This runs whether or not
					' SaveJson reported an error.
					dbUpdateFile.FileName = tmpFilelist(dbUpdateFile.GetHashCode)
				Next
			End If
			' True when SaveJson returned an empty error text.
			Return err.IsEmpty
		End Function

	End Class

End Namespace
