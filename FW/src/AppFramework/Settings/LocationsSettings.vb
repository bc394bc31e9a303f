' Holds an application's location settings: web, path and file sub-settings, a list of files and
' directories queued for clean-up, and operations that act on those locations. Every member
' reaches back into the App passed to the constructor for its name, logging, current paths and
' portable state. GetTempFile feeds the clean-up list through AddCleanUpEntry. The lock and
' portable marker files sit in the application directory. The two copy methods move the settings
' folder between app-data and the application folder, set or clear the portable marker, and then
' call the parent's SetupPaths(True).
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace AppFramework.Settings

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <JsonObject(MemberSerialization.OptIn)>
  <XmlType("VellaZa.Framework.AppFramework.Settings.LocationsSettings")>
  Partial Public Class LocationsSettings
    ' ReSharper disable InconsistentNaming
    <XmlIgnore()> Friend _parent As App
    ' ReSharper enable InconsistentNaming

    Public Sub New(app As App)
      ' _parent is assigned first because the three sub-settings objects are built with the same
      ' App reference.
      _parent = app
      _Web = New LocationsWebSettings(_parent)
      _Path = New LocationsPathSettings(_parent)
      _File = New LocationsFileSettings(_parent)
      ' The clean-up list starts empty, and GetTempFile and AddCleanUpEntry append to it.
      _CleanUps = New Collection(Of CleanUpEntry)
    End Sub

    <XmlIgnore()> Protected Friend ReadOnly Property Parent() As App
      Get
        Return _parent
      End Get
    End Property

  End Class

  Partial Public Class LocationsSettings

    Private _Web As LocationsWebSettings
    <XmlIgnore()> Public ReadOnly Property Web() As LocationsWebSettings
      Get
        Return _Web
      End Get
    End Property

    Private _Path As LocationsPathSettings
    <XmlIgnore()> Public ReadOnly Property Path() As LocationsPathSettings
      Get
        Return _Path
      End Get
    End Property

    Private _File As LocationsFileSettings
    <XmlIgnore()> Public ReadOnly Property File() As LocationsFileSettings
      Get
        Return _File
      End Get
    End Property

    Private _CleanUps As Collection(Of CleanUpEntry)
    <XmlIgnore()> Public ReadOnly Property CleanUps() As Collection(Of CleanUpEntry)
      Get
        Return _CleanUps
      End Get
    End Property

    ''' <summary>
    ''' False by default, so CreateLocationRegistryKeys does nothing until this is set.
    ''' </summary>
    Private _SaveLocationsInRegistry As Boolean
    <XmlIgnore()> <Browsable(True), DefaultValue(False)> <Category("")> <Description("")>
    Public Property SaveLocationsInRegistry() As Boolean
      Get
        Return _SaveLocationsInRegistry
      End Get
      Set(ByVal value As Boolean)
        _SaveLocationsInRegistry = value
      End Set
    End Property

    ''' <summary>
    ''' Returns False when the parent never saves, when SaveLocationsInRegistry is off, or on any
    ''' registry error. Otherwise it writes HKCU\SOFTWARE\&lt;Application.Name&gt;\AppFramework with
    ''' a Version value, and a Locations subkey under it holding App, AppData and IsPortable as
    ''' strings.
    ''' </summary>
    Public Function CreateLocationRegistryKeys(Optional forceUpdate As Boolean = False) As Boolean

      If _parent._neverSaveAnything Then Return False
      If _SaveLocationsInRegistry = False Then Return False
      _parent.AddLogEntryIfEnabled("Adding locational keys to registry.", Logging.LogLevel.Debug, Nothing)

      Dim reg As Microsoft.Win32.RegistryKey = Nothing
      ' Without forceUpdate, the existence of SOFTWARE\<name> alone counts as success and nothing
      ' is written. The values under it are not compared, so paths stored earlier stay until the
      ' method is called with forceUpdate.
      If forceUpdate = False Then
        Try
          reg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(String.Format("SOFTWARE\{0}", _parent._settings.Application.Name))
          If reg IsNot Nothing Then
            reg.Close()
            Return True
          End If
        Catch ex As Exception
          _parent.AddLogEntryIfEnabled("Error accessing registry.", Logging.LogLevel.Debug, Nothing)
          Return False
        End Try
      Else
        _parent.AddLogEntryIfEnabled("  Any existing keys will be updated.", Logging.LogLevel.Debug, Nothing)
      End If
      Try
        reg = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(String.Format("SOFTWARE\{0}", _parent._settings.Application.Name))
        _parent.AddLogEntryIfEnabled(String.Format("  Added SOFTWARE\{0}.", _parent._settings.Application.Name), Logging.LogLevel.Debug, Nothing)
        ' At each level the parent handle is kept only long enough to create the child and is then
        ' closed, so reg always refers to the one key still open.
        Dim parentKey As Microsoft.Win32.RegistryKey = reg
        reg = parentKey.CreateSubKey("AppFramework")
        parentKey.Close()
        ' GetExecutingAssembly returns the assembly holding this code, so the version written here
        ' belongs to that assembly, not to the host application.
        reg.SetValue("Version", System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString)
        _parent.AddLogEntryIfEnabled(String.Format("  Added {0}\AppFramework.", _parent._settings.Application.Name), Logging.LogLevel.Debug, Nothing)

        parentKey = reg
        reg = parentKey.CreateSubKey("Locations")
        parentKey.Close()
        _parent.AddLogEntryIfEnabled(String.Format("  Added {0}\AppFramework\Locations.", _parent._settings.Application.Name), Logging.LogLevel.Debug, Nothing)
        reg.SetValue("App", _parent._locations.Path.Application, Microsoft.Win32.RegistryValueKind.String)
        reg.SetValue("AppData", _parent._locations.Path.ApplicationData, Microsoft.Win32.RegistryValueKind.String)
        ' The Boolean is stored as its text form, for example "True" or "False".
        reg.SetValue("IsPortable", _parent._isPortable.ToString, Microsoft.Win32.RegistryValueKind.String)
        _parent.AddLogEntryIfEnabled(String.Format("  Added {0}\AppFramework\Locations.AppData.", _parent._settings.Application.Name), Logging.LogLevel.Debug, Nothing)

      Catch ex As Exception
        _parent.AddLogEntryIfEnabled(String.Format("Error accessing registry: {0}", ex.Message), Logging.LogLevel.Debug, Nothing)
        ' reg holds whichever key was opened most recently. Keys above it were closed before the
        ' failure point.
        If reg IsNot Nothing Then reg.Close()
        Return False
      End Try

      ' A failure while closing the last key is ignored, so a completed write still returns True.
      Try
        reg.Close()
      Catch ex As Exception

      End Try
      Return True
    End Function

    ''' <summary>
    ''' Paths are compared through ToUpperInvariant, so "C:\Temp\A.TMP" and "c:\temp\a.tmp" are one
    ''' entry. A match only replaces the type and keeps the path spelling stored first. A Nothing
    ''' path throws a NullReferenceException before the list is searched.
    ''' </summary>
    Public Sub AddCleanUpEntry(type As CleanUpEntry.CleanUpEntryType, path As String)
      Dim p As String = path.ToUpperInvariant
      For Each c As CleanUpEntry In _CleanUps
        If c.Path.ToUpperInvariant = p Then
          c._type = type
          Exit Sub
        End If
      Next
      _CleanUps.Add(New CleanUpEntry(path, type))
    End Sub

    Public Function GetTempFile(Optional fileName As String = Nothing, Optional fileExtension As String = "tmp", Optional removeOnExit As Boolean = True) As String
      Dim tmpFile As String
      If fileName.IsEmpty(True) Then
        Try
          tmpFile = System.IO.Path.GetTempFileName
        Catch ex As Exception
          Return Nothing
        End Try
      Else
        ' Only a bare file name is accepted; any forward or back slash raises an
        ' ArgumentException.
        If fileName.Contains("\") OrElse fileName.Contains("/") Then Throw New ArgumentException(String.Format("The {0} should only contain the filename component and NOT the path!", fileName), "fileName")
        tmpFile = System.IO.Path.Combine(System.IO.Path.GetTempPath, fileName)
      End If
      ' The existence check and deletion run before the extension change, so they act on the path
      ' ending in .tmp (or the given name), not on the path that is returned.
      If tmpFile.ExistsOnDisk().Item1 Then tmpFile.DeleteFromDisk(False)
      ' "tmp" is compared case-insensitively and keeps the name as is. Any other extension goes
      ' through ChangeExtension; for example "abc.tmp" with "log" becomes "abc.log".
      If fileExtension.ToUpperInvariant <> "TMP" Then tmpFile = System.IO.Path.ChangeExtension(tmpFile, fileExtension)
      If removeOnExit = True Then
        AddCleanUpEntry(CleanUpEntry.CleanUpEntryType.File, tmpFile)
      End If
      Return tmpFile
    End Function

    ''' <summary>
    ''' Outcome codes shared by the marker-file and copy methods. OK also covers the case where
    ''' there was nothing to do.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.LocationsSettings.FileResult")>
    Public Enum FileResult
      OK
      DestinationDoesNotExist
      DestinationNotwriteable
      CreateFileFailure
      RemoveFileFailure
      CopyFailure
      DeleteExistingAppDataFailure
      UnknownFailure
    End Enum

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.LocationsSettings.FileOption")>
    Public Enum FileOption
      Create
      Delete
    End Enum

    ''' <summary>
    ''' The application directory must be writable for both options, deletion included. Create
    ''' returns OK when the lock file already exists; otherwise it writes a short explanatory text
    ''' to the file. Delete returns OK when the file is absent.
    ''' </summary>
    Public Function ManageLockFile(options As FileOption) As FileResult
      If Not IO.Directory.IsWriteable(_Path.Application, String.Format("Check by {0} to see if this directory is writeable.", _parent.Settings.Application.NameReadable)).Item1 Then Return FileResult.DestinationNotwriteable

      Dim fileExists As Boolean = IO.File.Exists(_File._lock).Item1

      If options = FileOption.Create Then
        If fileExists Then Return FileResult.OK
        Return If(IO.File.ToFile(_File._lock, String.Format("The existence of this file signifies that {0} is currently running.", _parent.Settings.Application.NameReadable)).Item1, FileResult.OK, FileResult.CreateFileFailure)
      Else
        If Not fileExists Then Return FileResult.OK
        Return If(IO.File.Delete(_File._lock).Item1, FileResult.OK, FileResult.RemoveFileFailure)
      End If
    End Function

    ''' <summary>
    ''' Same flow as ManageLockFile, applied to the portable marker file.
    ''' </summary>
    Public Function ManagePortableFile(options As FileOption) As FileResult
      If Not IO.Directory.IsWriteable(_Path.Application, String.Format("Check by {0} to see if this directory is writeable.", _parent.Settings.Application.NameReadable)).Item1 Then Return FileResult.DestinationNotwriteable

      Dim portableExists As Boolean = IO.File.Exists(_File._portable).Item1

      If options = FileOption.Create Then
        If portableExists Then Return FileResult.OK
        Return If(IO.File.ToFile(_File.Portable, String.Format("The existence of this file signifies that {0} should run in portable mode.", _parent.Settings.Application.NameReadable)).Item1, FileResult.OK, FileResult.CreateFileFailure)
      Else
        If Not portableExists Then Return FileResult.OK
        Return If(IO.File.Delete(_File._portable).Item1, FileResult.OK, FileResult.RemoveFileFailure)
      End If
    End Function

    ''' <summary>
    ''' Checks that the application directory exists and is writable. It then optionally creates the
    ''' portable marker, copies the app-data folder into &lt;Application&gt;\Settings, optionally
    ''' removes the source, and calls SetupPaths(True) so the parent recomputes its paths.
    ''' </summary>
    Public Function CopyAppDataToApp(createPortableFileFlag As Boolean, Optional deleteOriginal As Boolean = True) As FileResult
      If _Path.Application.DirectoryExistsOnDisk.Item1 = False Then Return FileResult.DestinationDoesNotExist
      If _Path.Application.DirectoryIsWriteable(Me.Parent.Settings.Application.NameReadable).Item1 = False Then Return FileResult.DestinationNotwriteable

      If createPortableFileFlag Then
        ' Any non-OK result from the marker step is reported as CreateFileFailure, even
        ' DestinationNotwriteable. The marker is created before the copy, so it stays in place if
        ' the copy then fails.
        If ManagePortableFile(FileOption.Create) <> FileResult.OK Then Return FileResult.CreateFileFailure
      End If

      Dim dst As String = System.IO.Path.Combine(_Path._application, "Settings")
      If IO.Directory.Copy(_Path._applicationData, dst).Item1 = False Then Return FileResult.CopyFailure

      ' The result of the delete is not checked, so OK is returned even if the source folder
      ' remains.
      If deleteOriginal Then _Path._applicationData.DeleteDirectoryFromDisk(True, False)

      _parent.SetupPaths(True)

      Return FileResult.OK
    End Function

    ''' <summary>
    ''' The destination is the user's ApplicationData folder plus NameAppPath, or Name when
    ''' NameAppPath is empty, made filesystem-legal. Steps run in this order: writability check,
    ''' removal of the portable marker, clearing any existing destination, copying, then optional
    ''' removal of the source. A failure after the marker step leaves the marker already gone.
    ''' </summary>
    Public Function CopyAppToAppData(Optional deleteOriginal As Boolean = True) As FileResult
      Dim Path As String = If(_parent._settings.Application.NameAppPath.IsNotEmpty(), _parent._settings.Application.NameAppPath, _parent._settings.Application.Name)
      Dim safePath As String = Path.MakeFilesystemLegal(False)
      Dim dst As String = System.IO.Path.Combine(Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData), safePath)
      If Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData).DirectoryIsWriteable(_parent._settings.Application.Name).Item1 = False Then Return FileResult.DestinationNotwriteable
      If ManagePortableFile(FileOption.Delete) <> FileResult.OK Then Return FileResult.RemoveFileFailure
      If dst.DeleteDirectoryFromDisk(True, False).Item1 = False Then Return FileResult.DeleteExistingAppDataFailure
      If IO.Directory.Copy(_Path._applicationData, dst).Item1 = False Then Return FileResult.CopyFailure

      If deleteOriginal Then _Path._applicationData.DeleteDirectoryFromDisk(True, False)

      _parent.SetupPaths(True)
      Return FileResult.OK
    End Function

    ''' <summary>
    ''' A queued clean-up item made of a path and a type. The fields are Protected Friend so that
    ''' AddCleanUpEntry can change _type in place.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.LocationsSettings.CleanUpEntry")>
    Public Class CleanUpEntry
      ' ReSharper disable InconsistentNaming
      Protected Friend _path As String = ""
      Protected Friend _type As CleanUpEntryType = CleanUpEntryType.File
      ' ReSharper enable InconsistentNaming
      Public Sub New(path As String, type As CleanUpEntryType)
        _path = path
        _type = type
      End Sub

      <XmlIgnore()> <JsonIgnore()>
      Public ReadOnly Property Path() As String
        Get
          Return _path
        End Get
      End Property

      <XmlIgnore()> <JsonIgnore()> <DefaultValue(GetType(CleanUpEntryType), "File")>
      Public ReadOnly Property Type() As CleanUpEntryType
        Get
          Return _type
        End Get
      End Property

      Public Overrides Function ToString() As String
        ' For example "[File] C:\x.tmp". An empty path falls back to the default type name.
        If _path.IsNotEmpty() Then Return String.Format("[{0}] {1}", _type.ToString(), _path)
        Return MyBase.ToString()
      End Function

      <EditorBrowsable(EditorBrowsableState.Advanced)>
      <XmlType("VellaZa.Framework.AppFramework.Settings.LocationsSettings.CleanUpEntry.CleanUpEntryType")>
      Public Enum CleanUpEntryType
        File
        Directory
      End Enum
    End Class

  End Class

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <JsonObject(MemberSerialization.OptIn)>
  <XmlType("VellaZa.Framework.AppFramework.Settings.LocationsWebSettings")>
  Public Class LocationsWebSettings
    ' ReSharper disable InconsistentNaming
    <XmlIgnore()> Friend _parent As App
    ' ReSharper enable InconsistentNaming

    Public Sub New(app As App)
      _parent = app
    End Sub

    <XmlIgnore()> Protected Friend ReadOnly Property Parent() As App
      Get
        Return _parent
      End Get
    End Property

    ''' <summary>
    ''' Starts as an empty dictionary. The setter accepts any replacement, Nothing included.
    ''' </summary>
    Private _Custom As New Dictionary(Of String, Uri)
    <XmlIgnore()> <Browsable(True)> <Category("")> <Description("")>
    Public Property Custom As Dictionary(Of String, Uri)
      Get
        Return _Custom
      End Get
      Set(ByVal value As Dictionary(Of String, Uri))
        _Custom = value
      End Set
    End Property

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.LocationsWebSettings.IxveMex")>
    Public NotInheritable Class IxveMex
      Public Const AUTHOR As String = "https://author.example/"
      Public Const AUTHOR_TWITTER As String = "https://twitter.com/example_author"
      Public Const VELLAZA As String = "https://www.vendor.example/"
      Public Const DONATE As String = "https://author.example/donate"
      Public Const SOFTWARE As String = "https://software.author.example/"
      Public Const ACCOUNT As String = "https://account.author.example/"
      Public Const FEEDBACK As String = "https://account.author.example/services/app/feedback"
      Public Const FORUM As String = "https://forum.author.example/"
    End Class

  End Class
End Namespace
