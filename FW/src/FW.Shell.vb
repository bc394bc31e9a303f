Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.Win32.Constants
Imports FW.Win32.Structures
Imports Microsoft.Win32
Imports System.Security.AccessControl
Imports System.Runtime.InteropServices

''' <summary>
''' Shell
''' </summary>
<XmlType("VellaZa.Framework.Shell")>
Public NotInheritable Class Shell

#Region " Public Enumerations "

  ''' <summary>
  ''' Provides access to verb codes which can be passed to ShellExecuteEx
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Shell.Verb")>
  Public Enum Verb
    [Copy]
    [Cut]
    [Default]
    [Edit]
    [Explore]
    [Find]
    [Paste]
    [PasteLink]
    [Open]
    [OpenAs]
    [OpenNew]
    [Print]
    [PrintTo]
    [Properties]
  End Enum

  ''' <summary>
  ''' Provides choices as to which file class to target
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Shell.ExplorerClass")>
  Public Enum ExplorerClass
    ''' <summary>
    ''' AllFiles writes under the HKEY_CLASSES_ROOT "*" key, which applies to every file type.
    ''' AllDirectories writes under "Directory".
    ''' </summary>
    [AllFiles]
    AllDirectories
  End Enum

  <Flags>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Shell.ExplorerShellOptions")>
  Public Enum ExplorerShellOptions
    None = 0
    FolderBackground = 1
    Folder = 2
    ShiftKeyRequired = 4
    ''' <summary>
    ''' Equals FolderBackground Or Folder (1 Or 2). ShiftKeyRequired can be combined with either
    ''' one; for example, Folder Or ShiftKeyRequired is 6.
    ''' </summary>
    FolderAndFolderBackground = 3
  End Enum

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Shell.IntegrationType")>
  Public Enum IntegrationType
    NotIntegrated
    Integrated
    IntegratedWithExtended
    [Error]
  End Enum

#End Region

#Region " Public Classes "

  ''' <summary>
  ''' Recycle Bin Information
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.Shell.RecycleBinInfo")>
  Public Class RecycleBinInfo

#Region " Private Declarations "

    ''' <summary>
    ''' After the error-message constructor, Items and FileSize stay 0. After the counting
    ''' constructor, ErrorMessage stays "".
    ''' </summary>
    Private _Items As Long
    Private _FileSize As Long
    Private _ErrorMessage As String = ""

#End Region

#Region " Constructor(s) "

    ''' <summary>
    ''' Creates a new instance of the <seealso cref="RecycleBinInfo"  /> object.
    ''' </summary>
    ''' <param name="items">The items within the Recycle Bin.</param>
    ''' <param name="fileSize">The size on disk of the Recycle Bin.</param>
    Public Sub New(
                    ByVal items As Long,
                    ByVal fileSize As Long)
      _Items = items
      _FileSize = fileSize
    End Sub

    ''' <summary>
    ''' Creates a new instance of the <seealso cref="RecycleBinInfo"  /> object.
    ''' </summary>
    ''' <param name="errorMessage">The error message, is any.</param>
    Public Sub New(
                    ByVal errorMessage As String)
      _ErrorMessage = errorMessage
    End Sub

    ''' <summary>
    ''' Creates a new instance of the <seealso cref="RecycleBinInfo"  /> object.
    ''' </summary>
    Public Sub New()
    End Sub

#End Region

#Region " Public Properties (Settings) "

    ''' <summary>
    ''' Gets the items within the Recycle Bin.
    ''' </summary>
    ''' <value>The items.</value>
    <XmlIgnore()>
    Public ReadOnly Property Items As Long
      Get
        Return _Items
      End Get
    End Property

    ''' <summary>
    ''' Gets the size on disk of items within the Recycle Bin.
    ''' </summary>
    ''' <value>The size of the file.</value>
    <XmlIgnore()>
    Public ReadOnly Property FileSize As Long
      Get
        Return _FileSize
      End Get
    End Property

    ''' <summary>
    ''' Error message (if any).
    ''' </summary>
    ''' <value>The error message.</value>
    <XmlIgnore()>
    Public ReadOnly Property ErrorMessage As String
      Get
        Return _ErrorMessage
      End Get
    End Property

#End Region

  End Class

#End Region

#Region " Public Methods "

  ''' <summary>
  ''' Displays the Windows "About ..." system dialog
  ''' </summary>
  ''' <param name="form">The owner of the dialog</param>
  ''' <param name="applicationName">The display name for the application</param>
  ''' <param name="otherText">(Optional) Additional text to display</param>
  ''' <param name="image">(Optional) An image to display in the about dialog, keep the size to at least about 100 x 100 or less</param>
  ''' <returns><c>True</c> if successful; otherwise, <c>False</c></returns>
  Public Shared Function ShowWindowsAbout(ByVal form As Form, ByVal applicationName As String, Optional ByVal otherText As String = Nothing, Optional ByVal image As Bitmap = Nothing) As Boolean
    ' ShellAbout returns nonzero on success. Without an image, IntPtr.Zero is passed and no icon
    ' is shown.
    Dim hIcon As IntPtr = If(image IsNot Nothing, image.GetHicon(), IntPtr.Zero)
    Try
      Return Win32.Shell32.Shell32.UnsafeNativeMethods.ShellAbout(form.Handle, applicationName, otherText, hIcon) <> 0
    Finally
      If (hIcon <> IntPtr.Zero) Then
        Win32.Shell32.General.UnsafeNativeMethods.DestroyIcon(hIcon)
      End If
    End Try
  End Function

  ''' <summary>
  ''' Wrapper for System.Diagnostics.Process.Start()
  ''' </summary>
  ''' <param name="fileName">The filename or Url of the file to launch.</param>
  ''' <param name="parameters">Parameters to pass to the called file or Url</param>
  ''' <param name="ignoreExistence">When set to True doesn't check is the file exists.</param>
  ''' <returns><c>True</c> <c>Nothing</c> if successful; otherwise, <c>False</c> <c>Error Message</c></returns>
  Public Shared Function Launch(ByVal fileName As String, ByVal parameters As String, Optional ByVal ignoreExistence As Boolean = False) As ValueTuple(Of Boolean, String)

    If (fileName.IsEmpty(True)) Then
      Throw New ArgumentNullException("fileName", String.Format("{0} is null (Nothing in Visual Basic) or is empty.", "fileName"))
    End If

    ' Setting ignoreExistence to True skips the disk check. This lets URLs and other non-file
    ' targets reach Process.Start.
    If (Not ignoreExistence AndAlso Not IO.File.Exists(fileName).Item1) Then
      Return (False, "File doesn't exist.")
    End If

    ' Launch the file
    Try
      Process.Start(fileName, parameters)
      Return (True, Nothing)
    Catch ex As Exception
      ' Launch failures come back as (False, message). Only an empty fileName throws.
      Return (False, ex.Message)
    End Try

  End Function

  ''' <summary>
  ''' Wrapper for System.Diagnostics.Process.Start()
  ''' </summary>
  ''' <param name="fileName">The filename or Url of the file to launch.</param>
  ''' <returns><c>True</c> <c>Nothing</c> if successful; otherwise, <c>False</c> <c>Error Message</c></returns>
  ''' <param name="ignoreExistence">When set to True doesn't check is the file exists.</param>
  Public Shared Function Launch(ByVal fileName As String, ByVal ignoreExistence As Boolean) As ValueTuple(Of Boolean, String)
    ' Passes Nothing as the parameters, so the target is started without arguments.
    Return Launch(fileName, Nothing, ignoreExistence)
  End Function

  ''' <summary>
  ''' Wrapper for System.Diagnostics.Process.Start()
  ''' </summary>
  ''' <param name="fileName">The filename or Url of the file to launch.</param>
  ''' <returns><c>True</c> <c>Nothing</c> if successful; otherwise, <c>False</c> <c>Error Message</c></returns>
  Public Shared Function Launch(ByVal fileName As String) As ValueTuple(Of Boolean, String)
    Return Launch(fileName, Nothing, False)
  End Function

  ''' <summary>
  ''' Launches the Web browser.
  ''' </summary>
  ''' <param name="url">The URL to launch.</param>
  ''' <returns><c>True</c> <c>Nothing</c> if successful; otherwise, <c>False</c> <c>Error Message</c></returns>
  Public Shared Function LaunchBrowser(ByVal url As String) As ValueTuple(Of Boolean, String)

    ' Make sure we know what we need to launch, and were given something meaningful
    If (url.IsEmpty(True)) Then
      Throw New ArgumentNullException("url", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "url"))
    End If

    ' Try to launch the selected website
    Try
      ' On .NET Framework, Process.Start(String) uses shell execution, so a URL opens in the
      ' default browser.
      Process.Start(url)
      Return (True, Nothing)
    Catch ex As Exception
      ' A message box is shown before returning, so this call blocks until the user closes it
      ' and needs a context where UI is allowed.
      MessageBox.Show(String.Format("There was an error launching the system's default web browser to display the following website.{0}{1}    Website: {2}{3}{4}    Error: {5}", vbNewLine, vbNewLine, url, vbNewLine, vbNewLine, ex.Message), "Launch Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
      Return (False, ex.Message)
    End Try

  End Function

  ''' <summary>
  ''' Resolves the path of the file the shortcut an .lnk file points to.
  ''' </summary>
  ''' <param name="lnkFileName">The full pathname to a shortcut.</param>
  ''' <returns>Returns the full pathname the shortcut references.</returns>
  Public Shared Function ResolveLnkToFile(ByVal lnkFileName As String) As ValueTuple(Of String, String)

    If (lnkFileName.IsEmpty(True)) Then
      Throw New ArgumentNullException("lnkFileName", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "lnkFileName"))
    End If

    Dim shellLink As New Win32.Shell32.Shell32.ShellLink

    Try
      ' The shortcut must be loaded through IPersistFile before GetPath can read its target. A
      ' missing or unreadable file is returned as (Nothing, message).
      CType(shellLink, Win32.Shell32.Shell32.IPersistFile).Load(lnkFileName, STGM.DIRECT)
    Catch ex As Exception
      Return (Nothing, ex.Message)
    End Try

    Dim wfd As New WIN32_FIND_DATAW
    ' GetPath writes at most target.Capacity characters, so a target longer than 255 characters
    ' is cut short.
    Dim target As New System.Text.StringBuilder(255)

    Try
      CType(shellLink, Win32.Shell32.Shell32.IShellLinkW).GetPath(target, target.Capacity, wfd, 0)
    Catch ex As Exception
      Return (Nothing, ex.Message)
    End Try

    Return (target.ToString(), Nothing)

  End Function

  ''' <summary>
  ''' GIves the current state of an Explorer Shell entry
  ''' </summary>
  ''' <param name="name">The name.</param>
  ''' <param name="fileClass">Which class of file to check.</param>
  ''' <param name="options">Which areas of the Shell should be checked.</param>
  ''' <returns>IntegrationType.</returns>
  Public Shared Function IsIntegratedWithExplorerShell(ByVal name As String, ByVal fileClass As ExplorerClass, Optional ByVal options As ExplorerShellOptions = ExplorerShellOptions.None) As IntegrationType

    If (name.IsEmpty(True)) Then
      Throw New ArgumentNullException("name", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "name"))
    End If

    Dim subKey As String

    ' The name selects a key under HKEY_CLASSES_ROOT. For example, "OpenWithApp" with AllFiles
    ' gives "*\shell\OpenWithApp".
    Select Case fileClass

      Case ExplorerClass.AllFiles
        subKey = String.Format("*\shell\{0}", name)

      Case ExplorerClass.AllDirectories
        subKey = String.Format("Directory\shell\{0}", name)

      Case Else
        Throw New ArgumentOutOfRangeException("fileClass", String.Format("{0} is not a valid value.", "fileClass"))

    End Select

    If (fileClass = ExplorerClass.AllDirectories AndAlso (options And ExplorerShellOptions.FolderBackground) = ExplorerShellOptions.FolderBackground) Then
      Dim backgroundSubKey As String = String.Format("Directory\Background\shell\{0}", name)
      If ((options And ExplorerShellOptions.Folder) <> ExplorerShellOptions.Folder) Then
        subKey = backgroundSubKey
      Else
        Using bgKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(backgroundSubKey, RegistryKeyPermissionCheck.ReadSubTree, RegistryRights.ExecuteKey)
          If (bgKey Is Nothing) Then
            Return IntegrationType.NotIntegrated
          End If
        End Using
      End If
    End If

    Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(subKey, RegistryKeyPermissionCheck.ReadSubTree, RegistryRights.ExecuteKey)

      ' If the key is absent the entry is not integrated. No exception is raised.
      If (key Is Nothing) Then
        Return IntegrationType.NotIntegrated
      End If

      Dim values As String() = key.GetValueNames

      If (values IsNot Nothing AndAlso values.Length > 0) Then
        For Each value As String In values
          ' Only the presence of an "Extended" value matters, matched in any letter case; its
          ' data is ignored. Explorer shows such entries only on Shift+right-click.
          If (value.ToUpperInvariant = "EXTENDED") Then
            Return IntegrationType.IntegratedWithExtended
          End If
        Next
      End If

      Return IntegrationType.Integrated

    End Using

  End Function

  ''' <summary>
  ''' Integrates with the Explorer Shell.
  ''' </summary>
  ''' <param name="name">The name.</param>
  ''' <param name="executable">The executable application.</param>
  ''' <param name="fileClass">Which class of file to integrate with.</param>
  ''' <param name="options">Which areas of the Shell should be integrated with.</param>
  ''' <param name="icon">An icon to use when integrating.</param>
  ''' <param name="keyValue">Command used to integrate the Shell.</param>
  ''' <returns><c>True</c> if successful</returns>
  Public Shared Function AddToExplorerShell( _
    ByVal name As String,
    ByVal executable As String,
    ByVal fileClass As ExplorerClass,
    Optional ByVal options As ExplorerShellOptions = ExplorerShellOptions.None,
    Optional ByVal icon As String = "",
    Optional ByVal keyValue As String = """{executable}"" ""{item}""") As Boolean

    If (name.IsEmpty(True)) Then
      Throw New ArgumentNullException("name", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "name"))
    End If

    If (executable.IsEmpty(True)) Then
      Throw New ArgumentNullException("executable", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "executable"))
    End If

    ' Any existing entry counts as done, whether Extended or not, and nothing is rewritten. To
    ' change the command or icon, call RemoveFromExplorerShell first.
    Dim currentIntegration As IntegrationType = IsIntegratedWithExplorerShell(name, fileClass, options)

    If (currentIntegration <> IntegrationType.NotIntegrated) Then
      Return True
    End If

    ' The default template becomes, for example, "C:\Tools\app.exe" "%1". Explorer replaces %1
    ' with the path of the clicked item.
    keyValue = keyValue.Replace("{executable}", executable)
    keyValue = keyValue.Replace("{item}", "%1")

    Dim subKey As String

    ' The Folder bit (2) is set in both 2 and 3. With options None (0) neither block runs,
    ' nothing is written, and the method still returns True.
    If (options = ExplorerShellOptions.FolderAndFolderBackground OrElse (options And ExplorerShellOptions.Folder) = ExplorerShellOptions.Folder) Then

      Select Case fileClass

        Case ExplorerClass.AllFiles
          subKey = "*\shell"

        Case ExplorerClass.AllDirectories
          subKey = "Directory\shell"

        Case Else
          Throw New ArgumentOutOfRangeException("fileClass", String.Format("{0} is not a valid value.", "fileClass"))

      End Select

      ' Registry permission failures on HKEY_CLASSES_ROOT propagate as exceptions. They are not
      ' turned into False.
      Using key As RegistryKey = Registry.ClassesRoot.CreateSubKey(subKey, RegistryKeyPermissionCheck.ReadWriteSubTree)

        Using sub_key As RegistryKey = key.CreateSubKey(name, RegistryKeyPermissionCheck.ReadWriteSubTree)

          ' A Nothing name sets the unnamed default value of "command", which holds the command
          ' line Explorer runs.
          Using commandKey As RegistryKey = sub_key.CreateSubKey("command", RegistryKeyPermissionCheck.ReadWriteSubTree)
            commandKey.SetValue(Nothing, keyValue, RegistryValueKind.String)
          End Using

          If ((options And ExplorerShellOptions.ShiftKeyRequired) = ExplorerShellOptions.ShiftKeyRequired) Then
            ' The value is empty on purpose. Its presence alone makes the entry appear only with
            ' Shift.
            sub_key.SetValue("Extended", "", RegistryValueKind.String)
          End If

          If (Not icon.IsEmpty(True)) Then
            ' The icon path is wrapped in double quotes, so C:\a b\app.ico is stored as "C:\a
            ' b\app.ico".
            sub_key.SetValue("Icon", String.Format("{0}{1}{2}", """"c, icon, """"c), RegistryValueKind.String)
          End If

        End Using

      End Using

    End If

    If (options = ExplorerShellOptions.FolderAndFolderBackground OrElse (options And ExplorerShellOptions.FolderBackground) = ExplorerShellOptions.FolderBackground) Then

      Select Case fileClass

        Case ExplorerClass.AllFiles
          ' All files have no background key, so the method returns here. With
          ' FolderAndFolderBackground, only the "*\shell" entry is written.
          Return True

        Case ExplorerClass.AllDirectories
          subKey = "Directory\Background\shell"

        Case Else
          Throw New ArgumentOutOfRangeException("fileClass", String.Format("{0} is not a valid value.", "fileClass"))

      End Select

      Using key As RegistryKey = Registry.ClassesRoot.CreateSubKey(subKey, RegistryKeyPermissionCheck.ReadWriteSubTree)

        ' True opens the new keys writable, the same as the ReadWriteSubTree calls above.
        Using sub_key As RegistryKey = key.CreateSubKey(name, True)

          Using commandKey As RegistryKey = sub_key.CreateSubKey("command", True)
            commandKey.SetValue(Nothing, keyValue, RegistryValueKind.String)
          End Using

          If ((options And ExplorerShellOptions.ShiftKeyRequired) = ExplorerShellOptions.ShiftKeyRequired) Then
            sub_key.SetValue("Extended", "", RegistryValueKind.String)
          End If

          If (Not icon.IsEmpty(True)) Then
            sub_key.SetValue("Icon", String.Format("{0}{1}{2}", """"c, icon, """"c), RegistryValueKind.String)
          End If

        End Using

      End Using

    End If

    Return True

  End Function

  ''' <summary>
  ''' Removes the Explorer Shell integration.
  ''' </summary>
  ''' <param name="name">The name.</param>
  ''' <param name="fileClass">Which class of file to un-integrate.</param>
  ''' <param name="options">Which areas of the Shell should be un-integrated with.</param>
  ''' <returns><c>True</c> if successful</returns>
  Public Shared Function RemoveFromExplorerShell( _
    ByVal name As String,
    ByVal fileClass As ExplorerClass,
    Optional ByVal options As ExplorerShellOptions = ExplorerShellOptions.None) As Boolean

    If (name.IsEmpty(True)) Then
      Throw New ArgumentNullException("name", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "name"))
    End If

    Dim subKey As String

    ' The same option bits and keys are used as in AddToExplorerShell, so passing the same
    ' arguments removes what was added.
    If (options = ExplorerShellOptions.FolderAndFolderBackground OrElse (options And ExplorerShellOptions.Folder) = ExplorerShellOptions.Folder) Then

      Select Case fileClass

        Case ExplorerClass.AllFiles
          subKey = "*\shell"

        Case ExplorerClass.AllDirectories
          subKey = "Directory\shell"

        Case Else
          Throw New ArgumentOutOfRangeException("fileClass", String.Format("{0} is not a valid value.", "fileClass"))

      End Select

      Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(subKey, RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.Delete)
        If (key IsNot Nothing) Then
          ' False means an entry that is already absent raises no error, so repeated removal is
          ' harmless.
          key.DeleteSubKeyTree(name, False)
        End If
      End Using

    End If

    If (options = ExplorerShellOptions.FolderAndFolderBackground OrElse (options And ExplorerShellOptions.FolderBackground) = ExplorerShellOptions.FolderBackground) Then

      Select Case fileClass

        Case ExplorerClass.AllFiles
          ' All files have no background key to remove.
          Return True

        Case ExplorerClass.AllDirectories
          subKey = "Directory\Background\shell"

        Case Else
          Throw New ArgumentOutOfRangeException("fileClass", String.Format("{0} is not a valid value.", "fileClass"))

      End Select

      Using key As RegistryKey = Registry.ClassesRoot.OpenSubKey(subKey, RegistryKeyPermissionCheck.ReadWriteSubTree, RegistryRights.Delete)
        If (key IsNot Nothing) Then
          key.DeleteSubKeyTree(name, False)
        End If
      End Using

    End If

    ' Returns True whenever the method completes. Failures surface only as exceptions.
    Return True

  End Function

  ''' <summary>
  ''' Queries the recycle bin for item count and size.
  ''' </summary>
  ''' <param name="rootPath">The root path of the drive to query, (Optional). Letter, colon and slash (i.e. "C:\"). All recycle bins are queried if Nothing.</param>
  ''' <returns>RecycleBinInformation.</returns>
  Public Shared Function QueryRecycleBin(Optional ByVal rootPath As String = Nothing) As RecycleBinInfo

    Dim rbqbi As New SHQUERYRBINFO
    ' cbSize must hold the structure's size before the call, because the API checks it against
    ' the layout it expects.
    rbqbi.cbSize = Marshal.SizeOf(rbqbi)

    ' A zero return means success. A Nothing rootPath queries all drives.
    If (Win32.Shell32.Shell32.UnsafeNativeMethods.SHQueryRecycleBin(rootPath, rbqbi) = 0) Then
      Return New RecycleBinInfo(rbqbi.i64NumItems, rbqbi.i64Size)
    Else
      ' ErrorMessage holds the numeric last-error value as text, not a readable message.
      Return New RecycleBinInfo(Marshal.GetLastWin32Error.ToString)
    End If

  End Function

  ''' <summary>
  ''' Empties the recycle bin.
  ''' </summary>
  ''' <param name="form">Optional parent form</param>
  ''' <param name="rootPath">Root path, or all drives if Nothing</param>
  ''' <param name="flags">The bit flags that control the recycle bin state</param>
  ''' <returns>
  '''   <c>True</c> if successful, <c>False</c> otherwise
  ''' </returns>
  Public Shared Function EmptyRecycleBin(Optional ByVal form As Form = Nothing, Optional ByVal rootPath As String = Nothing, Optional ByVal flags As SERB_FLAGS = SERB_FLAGS.NoConfirmation) As Boolean

    ' A disposed form's Handle can no longer serve as the owner window.
    If (form IsNot Nothing AndAlso form.IsDisposed) Then
      Throw New InvalidOperationException(String.Format("{0} is Disposed.", "form"))
    End If

    ' By default the bin is emptied without a confirmation prompt. A zero return means success.
    Return Win32.Shell32.Shell32.UnsafeNativeMethods.SHEmptyRecycleBin(If(form Is Nothing, IntPtr.Zero, form.Handle), rootPath, flags) = 0

  End Function

  ''' <summary>
  ''' Executes a verb on a file.
  ''' </summary>
  ''' <param name="form">A parent form.</param>
  ''' <param name="path">The path to the file.</param>
  ''' <param name="verb">The verb.</param>
  ''' <returns>
  '''   <c>True</c> if successful, <c>False</c> otherwise
  ''' </returns>
  Public Shared Function ExecuteVerb(ByVal form As Form, ByVal path As String, ByVal verb As String) As Boolean

    ' Unlike EmptyRecycleBin, this method requires an owner form.
    If (form Is Nothing OrElse form.IsDisposed) Then
      Throw New ArgumentNullException("form", String.Format("{0} is null (Nothing in Visual Basic) or disposed.", "form"))
    End If

    If (path.IsEmpty(True)) Then
      Throw New ArgumentNullException("path", String.Format("{0} is null (Nothing in Visual Basic) or empty.", "path"))
    End If

    Dim sei As New SHELLEXECUTEINFO
    With sei
      .cbSize = Marshal.SizeOf(sei)
      .lpFile = path
      .nShow = ShowWindowStyles.SW_SHOW
      .fMask = 12
      .lpVerb = verb
      If (form IsNot Nothing) Then
        .hwnd = form.Handle
      End If
    End With

    Try
      ' A nonzero return means success. Exceptions from the call are reported as False.
      Return Win32.Shell32.Shell32.UnsafeNativeMethods.ShellExecute(sei) <> 0
    Catch ex As Exception
      Return False
    End Try

  End Function

  ''' <summary>
  ''' Executes a verb on a file.
  ''' </summary>
  ''' <param name="form">A parent form.</param>
  ''' <param name="path">The path to the file.</param>
  ''' <param name="verb">The verb.</param>
  ''' <returns>
  '''   <c>True</c> if successful, <c>False</c> otherwise
  ''' </returns>
  Public Shared Function ExecuteVerb(ByVal form As Form, ByVal path As String, ByVal verb As Verb) As Boolean
    ' The enum name is upper-cased, so Verb.OpenAs becomes "OPENAS" and Verb.Properties becomes
    ' "PROPERTIES".
    Return ExecuteVerb(form, path, If(verb = Shell.Verb.Default, Nothing, verb.ToString.ToUpperInvariant()))
  End Function

#End Region

End Class
