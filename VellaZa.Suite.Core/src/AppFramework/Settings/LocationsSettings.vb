' Groups the web, directory and file location settings for one App and acts on them. It can mirror
' key locations into the current user's registry and keeps a list of files and directories to
' clean up, matched without regard to case. It hands out temporary file names that join that list,
' and it creates or removes the lock and portable marker files. Its two copy methods move
' application data between the AppData folder and a Settings folder beside the application,
' switching the portable marker on the way. Both finish by calling the parent's SetupPaths(True).
' All three child settings objects share the App passed to the constructor.
Imports Newtonsoft.Json
Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports IO = VellaZa.Suite.FileSystem.IO

Namespace AppFramework.Settings
  ''' <summary>
  ''' Provides methods to manage the locations.
  ''' </summary>
  <JsonObject(MemberSerialization.OptIn), System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
  Public Class LocationsSettings
    <Xml.Serialization.XmlIgnore, JsonIgnore, Runtime.Serialization.IgnoreDataMember>
    Friend _parent As App
    ''' <summary>
    ''' The three child objects are created once in the constructor and exposed read-only, so
    ''' callers change their contents, never the objects themselves.
    ''' </summary>
    Private _web As LocationsWebSettings
    Private _path As LocationsPathSettings
    Private _file As LocationsFileSettings

    ''' <summary>
    ''' AddCleanUpEntry keeps each path at most once, ignoring case. CleanUps exposes this same
    ''' collection, so items added to it directly skip that check.
    ''' </summary>
    Private _cleanUps As ObjectModel.Collection(Of CleanUpEntry)
    ''' <summary>
    ''' Defaults to False, so CreateLocationRegistryKeys writes nothing until this is switched on.
    ''' </summary>
    Private _saveLocationsInRegistry As Boolean

    Public Sub New(app As App)
      _parent = app

      _web = New LocationsWebSettings(_parent)
      _path = New LocationsPathSettings(_parent)
      _file = New LocationsFileSettings(_parent)

      _cleanUps = New Collections.ObjectModel.Collection(Of CleanUpEntry)
    End Sub

    ''' <summary>
    ''' Instance of the parent object.
    ''' </summary>
    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember>
    Protected Friend ReadOnly Property Parent() As App
      Get
        Return _parent
      End Get
    End Property

    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property Web() As LocationsWebSettings
      Get
        Return _web
      End Get
    End Property

    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property Path() As LocationsPathSettings
      Get
        Return _path
      End Get
    End Property

    <Xml.Serialization.XmlIgnore(),
     JsonIgnore(),
     System.Runtime.Serialization.IgnoreDataMember()>
    Public ReadOnly Property File() As LocationsFileSettings
      Get
        Return _file
      End Get
    End Property

    Public ReadOnly Property CleanUps() As Collections.ObjectModel.Collection(Of CleanUpEntry)
      Get
        Return _cleanUps
      End Get
    End Property

    <System.ComponentModel.Category(""),
     System.ComponentModel.Description(""),
     System.ComponentModel.Browsable(True),
     System.ComponentModel.DefaultValue(False)>
    Public Property SaveLocationsInRegistry() As Boolean
      Get
        Return Me._saveLocationsInRegistry
      End Get
      Set(ByVal value As Boolean)
        Me._saveLocationsInRegistry = value
      End Set
    End Property

    ''' <summary>
    ''' Returns False when the parent forbids saving, when registry saving is off, or when any
    ''' registry call throws. It returns True when the application key already exists (without
    ''' forceUpdate) or when the keys were written. With forceUpdate the existence check is skipped
    ''' and the values are rewritten, because CreateSubKey opens a key that already exists.
    ''' </summary>
    Public Function CreateLocationRegistryKeys(Optional forceUpdate As Boolean = False) As Boolean
      If _parent._neverSaveAnything Then
        Return False
      End If

      If Not _saveLocationsInRegistry Then
        Return False
      End If

      _parent.AddLogEntryIfEnabled("Adding locational keys to registry.", Logging.Levels.Debug, Nothing)

      Dim key As Microsoft.Win32.RegistryKey

      ' Only HKCU\SOFTWARE\<Name> is checked. For Name "Foo" that is SOFTWARE\Foo, and if it
      ' exists, even without a Locations subkey, nothing is written.
      If Not forceUpdate Then
        Try
          key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(String.Format("SOFTWARE\{0}", _parent._settings.Application.Name))

          If key IsNot Nothing Then
            key.Close()
            Return True
          End If
        Catch ex As Exception
          _parent.AddLogEntryIfEnabled("Error accessing registry.", Logging.Levels.Debug, Nothing)

          Return False
        End Try
      Else
        _parent.AddLogEntryIfEnabled("  Any existing keys will be updated.", Logging.Levels.Debug, Nothing)
      End If

      Try
        ' With Name "Foo" the keys built are HKCU\SOFTWARE\Foo, then Foo\AppFramework holding
        ' Version, then Foo\AppFramework\Locations.
        Using appKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(String.Format("SOFTWARE\{0}", _parent._settings.Application.Name))
        _parent.AddLogEntryIfEnabled(String.Format("  Added SOFTWARE\{0}.", _parent._settings.Application.Name), Logging.Levels.Debug, Nothing)

        ' Each subkey is created under the one before it.
        Using frameworkKey As Microsoft.Win32.RegistryKey = appKey.CreateSubKey("AppFramework")
        ' Version is the executing assembly's version as dotted text.
        frameworkKey.SetValue("Version", System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString())
        _parent.AddLogEntryIfEnabled(String.Format("  Added {0}\AppFramework.", _parent._settings.Application.Name), Logging.Levels.Debug, Nothing)

        ' The Locations key has its own handle, so it can still be written after both Using blocks
        ' dispose its parent keys, and it is closed at the end.
        key = frameworkKey.CreateSubKey("Locations")
        End Using
        End Using
        _parent.AddLogEntryIfEnabled(String.Format("  Added {0}\AppFramework\Locations.", _parent._settings.Application.Name), Logging.Levels.Debug, Nothing)

        ' All three values are stored as strings, and IsPortable holds the ToString text of the
        ' parent's flag.
        key.SetValue("App", _parent._locations.Path.Application, Microsoft.Win32.RegistryValueKind.String)
        key.SetValue("AppData", _parent._locations.Path.ApplicationData, Microsoft.Win32.RegistryValueKind.String)
        key.SetValue("IsPortable", _parent._isPortable.ToString(), Microsoft.Win32.RegistryValueKind.String)
        _parent.AddLogEntryIfEnabled(String.Format("  Added {0}\AppFramework\Locations.AppData.", _parent._settings.Application.Name), Logging.Levels.Debug, Nothing)
      Catch ex As Exception
        _parent.AddLogEntryIfEnabled("Error accessing registry: " & ex.Message, Logging.Levels.Debug, Nothing)
        ' key is Nothing when the failure came before the Locations key was created, so it is
        ' closed only when set.
        If key IsNot Nothing Then key.Close()

        Return False
      End Try

      ' A failing Close is swallowed, so once the values are written the method reports success.
      Try
        key.Close()
      Catch ex As Exception

      End Try

      Return True
    End Function

    ''' <summary>
    ''' Paths are compared after ToUpperInvariant. Adding "C:\Temp\A.txt" and then "c:\temp\a.TXT"
    ''' as Directory leaves one entry with the first spelling and type Directory. path must not be
    ''' Nothing once the list has entries, because it is upper-cased for each comparison.
    ''' </summary>
    Public Sub AddCleanUpEntry(type As CleanUpEntry.CleanUpEntryTypes, path As String)
      ' if this path exists already, replace the type. replacing other types won't do anything, but this way this will replace a type if the app needs it to be different.
      For Each entry In _cleanUps
        If entry.Path.ToUpperInvariant() = path.ToUpperInvariant() Then
          entry._type = type
          Return
        End If
      Next entry

      _cleanUps.Add(New CleanUpEntry(path, type))
    End Sub

    ''' <summary>
    ''' GetTempFileName gives the full path of a new uniquely named .tmp file in the user's temp
    ''' folder. If it throws, Nothing is returned and nothing is registered.
    ''' </summary>
    Public Function GetTempFile(Optional fileExtension As String = "tmp") As String
      Dim tempFile As String

      Try
        tempFile = System.IO.Path.GetTempFileName()
      Catch ex As Exception
        Return Nothing
      End Try

      tempFile.DeleteFromDisk(False)
      ' The extension test ignores case, so "TMP" or "Tmp" keeps the generated name, while "xml"
      ' turns "tmpA1B2.tmp" into "tmpA1B2.xml".
      If fileExtension.ToUpperInvariant() <> "TMP" Then
        tempFile = System.IO.Path.ChangeExtension(tempFile, fileExtension)
      End If

      ' Registered as a File entry under the final name, so the recorded path matches the one
      ' returned.
      AddCleanUpEntry(CleanUpEntry.CleanUpEntryTypes.File, tempFile)

      Return tempFile
    End Function

    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
    Public Enum FileOptions As Integer
      Create
      Delete
    End Enum

    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
    Public Enum FileResults As Integer
      OK
      DestinationDoesNotExist
      DestinationNotWritable
      CreateFileFailure
      RemoveFileFailure
      CopyFailure
      DeleteExistingAppDataFailure
      UnknownFailure
    End Enum

    ''' <summary>
    ''' The application folder's writability is checked first, even for a delete. For Create, an
    ''' existing file returns OK; otherwise the result depends on whether IO.File.ToFile returns
    ''' True. For any other option, a missing file returns OK; otherwise the result depends on
    ''' whether IO.File.Delete returns True.
    ''' </summary>
    Public Function ManageLockFile(options As FileOptions) As FileResults
      If Not IO.Directory.IsWritable(_path.Application, "Check by " & Parent.Settings.Application.Name & " to see if this directory is writable.") Then
        Return FileResults.DestinationNotWritable
      End If

      Dim fileFlag As Boolean = IO.File.Exists(_file._lock)

      Select Case options
        Case VellaZa.Suite.Core.AppFramework.Settings.LocationsSettings.FileOptions.Create
          If fileFlag Then
            Return FileResults.OK
          End If

          Return If(IO.File.ToFile(_file._lock, "The existence of this file signifies that " & Parent.Settings.Application.Name & " is currently running."), FileResults.OK, FileResults.CreateFileFailure)

        Case Else
          If Not fileFlag Then
            Return FileResults.OK
          End If

          Return If(IO.File.Delete(_file._lock), FileResults.OK, FileResults.RemoveFileFailure)
      End Select
    End Function

    ''' <summary>
    ''' Follows the same pattern as ManageLockFile for the portable marker. CopyAppDataToApp calls
    ''' it with Create and CopyAppToAppData with Delete.
    ''' </summary>
    Public Function ManagePortableFile(options As FileOptions) As FileResults
      If Not IO.Directory.IsWritable(_path.Application, "Check by " & Parent.Settings.Application.Name & " to see if this directory is writable.") Then
        Return FileResults.DestinationNotWritable
      End If

      Dim fileFlag As Boolean = IO.File.Exists(_file._portable)

      Select Case options
        Case VellaZa.Suite.Core.AppFramework.Settings.LocationsSettings.FileOptions.Create
          If fileFlag Then
            Return FileResults.OK
          End If

          Return If(IO.File.ToFile(_file.Portable, "The existence of this file signifies that " & Parent.Settings.Application.Name & " should run in portable mode."), FileResults.OK, FileResults.CreateFileFailure)

        Case Else
          If Not fileFlag Then
            Return FileResults.OK
          End If

          Return If(IO.File.Delete(_file._portable), FileResults.OK, FileResults.RemoveFileFailure)
      End Select
    End Function

    ''' <summary>
    ''' The application folder must exist and be writable, then the portable marker is created if
    ''' asked. A marker failure returns CreateFileFailure before any copying, and a later
    ''' CopyFailure leaves the marker in place.
    ''' </summary>
    Public Function CopyAppDataToApp(createPortableFileFlag As Boolean, Optional deleteOriginal As Boolean = True) As FileResults
      If Not IO.Directory.Exists(_path.Application) Then Return FileResults.DestinationDoesNotExist
      If Not IO.Directory.IsWritable(_path.Application, Parent.Settings.Application.Name) Then Return FileResults.DestinationNotWritable

      If createPortableFileFlag AndAlso ManagePortableFile(FileOptions.Create) <> FileResults.OK Then
        Return FileResults.CreateFileFailure
      End If

      ' to support multi-writer process, we don't remove all of the application directory, we just update the Settings sub-directory
      Dim settingsDirectory As String = System.IO.Path.Combine(_path._application, "Settings")

      ' For Application "D:\Tool" the AppData contents are copied into "D:\Tool\Settings", and the
      ' source folder stays where it is.
      If Not IO.Directory.Copy(_path._applicationData, settingsDirectory, Nothing) Then
        Return FileResults.CopyFailure
      End If

      ' Reached only after a successful copy, so the parent's paths are set up again once the data
      ' has moved.
      _parent.SetupPaths(True)

      Return FileResults.OK
    End Function

    ''' <summary>
    ''' The folder name is NameAppPath when it is not empty, otherwise Name, passed through
    ''' MakeFilesystemLegal. With NameAppPath empty and Name "Foo", the target is Foo under the
    ''' roaming ApplicationData folder.
    ''' </summary>
    Public Function CopyAppToAppData(Optional deleteOriginal As Boolean = True) As FileResults
      Dim appDirectoryName As String = If(_parent._settings.Application.NameAppPath.IsNotEmpty(), _parent._settings.Application.NameAppPath, _parent._settings.Application.Name).MakeFilesystemLegal(False)
      Dim appDataLocation As String = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), appDirectoryName)

      ' Writability is checked on the ApplicationData root, because the target folder may not
      ' exist yet.
      If Not IO.Directory.IsWritable(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _parent._settings.Application.Name) Then
        Return FileResults.DestinationNotWritable
      End If

      ' The steps stop at the first failure: remove the portable marker, delete any existing
      ' target folder, copy the current data there, then delete the source. A failure after the
      ' first step returns with the marker already gone.
      If ManagePortableFile(FileOptions.Delete) <> FileResults.OK Then
        Return FileResults.RemoveFileFailure
      End If

      If Not IO.Directory.Delete(appDataLocation, True, False) Then
        Return FileResults.DeleteExistingAppDataFailure
      End If

      If Not IO.Directory.Copy(_path._applicationData, appDataLocation, Nothing) Then
        Return FileResults.CopyFailure
      End If

      IO.Directory.Delete(_path._applicationData, True, False)

      _parent.SetupPaths(True)
      Return FileResults.OK
    End Function

    <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
    Public Class CleanUpEntry
      <System.ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> _
      Public Enum CleanUpEntryTypes As Integer
        File
        Directory
      End Enum

      Protected Friend _path As String = ""
      Protected Friend _type As CleanUpEntryTypes = CleanUpEntryTypes.File

      Public Sub New(path As String, type As CleanUpEntryTypes)
        _path = path
        _type = type
      End Sub

      <System.ComponentModel.DefaultValue(GetType(CleanUpEntryTypes), "File"),
       JsonIgnore(),
       System.Runtime.Serialization.IgnoreDataMember,
       Xml.Serialization.XmlIgnore()>
      Public ReadOnly Property Path() As String
        Get
          Return _path
        End Get
      End Property

      <System.ComponentModel.DefaultValue(GetType(CleanUpEntryTypes), "File"),
       JsonIgnore(),
       System.Runtime.Serialization.IgnoreDataMember,
       Xml.Serialization.XmlIgnore()>
      Public ReadOnly Property Type() As CleanUpEntryTypes
        Get
          Return _type
        End Get
      End Property

      ''' <summary>
      ''' A File entry for "C:\x.tmp" prints as "[File] C:\x.tmp". An empty or Nothing path falls
      ''' back to Object.ToString, which gives the type name.
      ''' </summary>
      Public Overrides Function ToString() As String
        If _path IsNot Nothing AndAlso _path.Length > 0 Then
          Return String.Format("[{0}] {1}", _type.ToString(), _path)
        End If

        Return MyBase.ToString()
      End Function
    End Class

  End Class
End Namespace
