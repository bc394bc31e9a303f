Imports FW.Win32
Imports FW.Win32.Constants
Imports FW.Win32.Structures

Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms

Imports Microsoft.Win32
Imports System.Drawing
Imports System.IO

Namespace Win32.Shell32
	Public Class General
		' General Shell32 functions
		Public Shared Function ShowWindowsAbout(ByVal form As Form, ByVal applicationName As String, _
		 Optional ByVal otherText As String = Nothing, Optional ByVal image As Bitmap = Nothing) As Boolean
			' form must not be Nothing, because its handle owns the About box. With no image, a
			' zero icon handle lets the shell use its own icon. The nonzero result on success maps
			' to True.
			Dim hIcon As IntPtr = If(image Is Nothing, IntPtr.Zero, image.GetHicon)
			Try
				Return CBool(General.UnsafeNativeMethods.ShellAbout(form.Handle, applicationName, otherText, hIcon))
			Finally
				If hIcon <> IntPtr.Zero Then General.UnsafeNativeMethods.DestroyIcon(hIcon)
			End Try
		End Function

		Friend Class UnsafeNativeMethods
			<System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="ShellAbout")> _
			Friend Shared Function ShellAbout(ByVal hWnd As IntPtr, ByVal szApp As String, _
			 ByVal szOtherStuff As String, ByVal hIcon As IntPtr) As Integer
			End Function

			<System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="DestroyIcon")> _
			Friend Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
			End Function
		End Class 'UnsafeNativeMethods
	End Class 'General

	<Xml.Serialization.XmlType("VellaZa.Framework.Win32.Shell32.Shell32")> _
	Public Class Shell32
		''Constants
		Private Const SEE_MASK_INVOKEIDLIST As Integer = &HC
		Private Const SEE_MASK_NOCLOSEPROCESS As Integer = &H40
		Private Const SEE_MASK_FLAG_NO_UI As Integer = &H400
		Private Const SW_SHOW As Integer = 5

		<Xml.Serialization.XmlType("Shell32.UnsafeNativeMethods")> _
		Public Class UnsafeNativeMethods
			''P/Invoke functions
			<System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="SHQueryUserNotificationState")> _
			Public Shared Function SHQueryUserNotificationState(ByRef pquns As QUERY_USER_NOTIFICATION_STATE) As Integer
			End Function

			<System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="ShellAbout")> _
			Public Shared Function ShellAbout(ByVal hWnd As IntPtr, ByVal szApp As String, _
				ByVal szOtherStuff As String, ByVal hIcon As IntPtr) As Integer
			End Function

			<System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="SHAppBarMessage", CallingConvention:=CallingConvention.StdCall)> _
			Public Shared Function SHAppBarMessage(ByVal dwMessage As ABMsg, ByRef pData As APPBARDATA) As UInteger
			End Function

			<System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="SHEmptyRecycleBin")> _
			Public Shared Function SHEmptyRecycleBin(ByVal hWnd As IntPtr, ByVal pszRootPath As String, _
			 ByVal dwFlags As SERB_FLAGS) As Integer
			End Function

			''' <summary>
			''' SetLastError lets the failure code be read with Marshal.GetLastWin32Error straight
			''' after the call.
			''' </summary>
			<System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="SHQueryRecycleBin", SetLastError:=True)> _
			Public Shared Function SHQueryRecycleBin(ByVal pszRootPath As String, _
			 ByRef pSHQueryRBInfo As SHQUERYRBINFO) As Integer
			End Function

			''' <summary>
			''' pszPath receives the folder path and needs a capacity of at least MAX_PATH (260)
			''' characters.
			''' </summary>
			<System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="SHGetFolderPath")> _
			Public Shared Function SHGetFolderPath(ByVal hwndOwner As IntPtr, ByVal nFolder As Integer, _
			 ByVal hToken As IntPtr, ByVal dwFlags As Integer, ByVal pszPath As System.Text.StringBuilder) As Integer
			End Function

			<System.Runtime.InteropServices.DllImport("shell32.dll", EntryPoint:="ShellExecuteEx")> _
			Public Shared Function ShellExecute(ByRef s As SHELLEXECUTEINFO) As Integer
			End Function

			''' <summary>
			''' Declare marshals strings as ANSI by default, which matches the A entry points named
			''' in the aliases.
			''' </summary>
			Public Declare Function ExtractIconEx Lib "shell32.dll" Alias "ExtractIconExA" (ByVal lpszFile As String, _
			   ByVal nIconIndex As Integer, ByVal phiconLarge() As IntPtr, ByVal phiconSmall() As IntPtr, ByVal nIcons As Integer) As Integer

			Public Declare Function FindExecutable Lib "shell32.dll" Alias "FindExecutableA" (ByVal lpFile As String, _
			   ByVal lpDirectory As String, ByVal lpResult As StringBuilder) As Integer

			<DllImport("SHELL32.dll", EntryPoint:="SHFileOperationA", CharSet:=CharSet.Unicode, CallingConvention:=CallingConvention.StdCall)> _
			Public Shared Function SHFileOperation(ByRef lpFileOp As SHFILEOPSTRUCT) _
				As Integer
			End Function

			<System.Runtime.InteropServices.DllImport("SHELL32.DLL")> _
			Public Shared Function SHGetPathFromIDListA(ByVal pidl As IntPtr, ByVal pszPath As System.Text.StringBuilder) As Integer
			End Function

			<System.Runtime.InteropServices.DllImport("SHELL32.dll")> _
			Public Shared Sub SHChangeNotify(ByVal wEventId As Integer, ByVal uFlags As Integer, ByVal dwItem1 As Integer, _
			   ByVal dwItem2 As Integer)
			End Sub

			<DllImport("SHELL32.dll", EntryPoint:="ShellExecuteEx")> _
			Public Shared Function ShellExecuteEx(ByVal SEI As SHELLEXECUTEINFO) As Integer
			End Function

			<DllImport("SHELL32.DLL")> _
			Public Shared Function ShellExecute(ByVal hwnd As IntPtr, _
						 ByVal lpOperation As String, ByVal lpFile As String, _
						 ByVal lpParameters As String, ByVal lpDirectory As String, _
						 ByVal nShowCmd As Integer) As Integer
			End Function

			<System.Runtime.InteropServices.DllImportAttribute("shell32.dll", CharSet:=CharSet.Ansi)> _
			Public Shared Function SHGetPathFromIDList(ByVal pidl As IntPtr, _
			 ByVal pszPath As System.Text.StringBuilder) As Integer
			End Function
		End Class

		''Enumerations
		<Xml.Serialization.XmlType("VellaZa.Framework.Win32.Shell32.Shell32.CachingMechanism")> _
		<EditorBrowsable(EditorBrowsableState.Advanced)> _
		Public Enum CachingMechanism
			''' <summary>
			''' Auto keys .exe files by full path, since each one may carry its own icon. Every
			''' other file is keyed by extension. FileExtension always uses the extension and Path
			''' always uses the full path.
			''' </summary>
			Auto
			FileExtension
			Path
		End Enum

		''Structures
		<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode, Pack:=1)> _
		Public Structure SHFILEOPSTRUCT
			Public hwnd As IntPtr
			<MarshalAs(UnmanagedType.U4)> _
			Public wFunc As Integer
			<MarshalAs(UnmanagedType.LPStr)> _
			Public pFrom As String
			<MarshalAs(UnmanagedType.LPStr)> _
			Public pTo As String
			''' <summary>
			''' Short matches the 16-bit native flags field.
			''' </summary>
			Public fFlags As Short
			<MarshalAs(UnmanagedType.Bool)> _
			Public fAnyOperationsAborted As Boolean
			Public hNameMappings As IntPtr
			<MarshalAs(UnmanagedType.LPStr)> _
			Public lpszProgressTitle As String
		End Structure

		''Public Methods
		Public Shared Sub ShowFileProperties(ByVal FileName As String, _
		 ByVal owner As IWin32Window)

			Dim sei As New SHELLEXECUTEINFO()
			' cbSize must equal the marshaled size of the structure or the shell rejects the call.
			sei.cbSize = Marshal.SizeOf(sei)
			' INVOKEIDLIST is what makes the shell-provided properties verb work. FLAG_NO_UI keeps
			' the shell from showing its own error dialogs.
			sei.fMask = SEE_MASK_NOCLOSEPROCESS Or SEE_MASK_INVOKEIDLIST Or SEE_MASK_FLAG_NO_UI
			With sei
				' A missing owner gives an unowned dialog.
				.hwnd = If(owner Is Nothing, IntPtr.Zero, owner.Handle)
				.lpVerb = "properties"
				.lpFile = FileName
				.lpParameters = ControlChars.NullChar
				.lpDirectory = ControlChars.NullChar
				.nShow = 0
				.hInstApp = 0
				.lpIDList = 0
			End With

			' Failures are not reported: the return value is ignored and exceptions are caught, so
			' the caller always returns normally.
			Try
				Shell32.UnsafeNativeMethods.ShellExecuteEx(sei)
			Catch e As Exception
			End Try
		End Sub

		Public Shared Sub ShellExecute(ByVal command As String, Optional ByVal params As String = "")
			' A Nothing verb runs the default verb for the file. There is no owner window, and the
			' return value is ignored.
			Shell32.UnsafeNativeMethods.ShellExecute(IntPtr.Zero, Nothing, command, params, Nothing, SW_SHOW)
		End Sub

		''' <summary>
		''' Open a mailto link to the default e-mail client on the user's machine
		''' </summary>
		''' <param name="email">e-mail address</param>
		Public Shared Sub MailTo(email As String)
			' strip spaces from e-mail
			email = email.Replace(" ", "")
			ShellExecute(String.Format("mailto:{0}", email))
		End Sub

		''' <summary>
		''' Open a mailto link to the default e-mail client on the user's machine
		''' </summary>
		''' <param name="email">e-mail address</param>
		''' <param name="subject">e-mail subject</param>
		Public Shared Sub MailTo(email As String, subject As String)
			''	 strip spaces from e-mail
			email = email.Replace(" ", "")
			' The subject is inserted as is, so an & or # in it ends the subject early.
			ShellExecute(String.Format("mailto:{0}?Subject={1}", email, subject))
		End Sub

		''' <summary>
		''' Open a mailto link to the default e-mail client on the user's machine
		''' </summary>
		''' <param name="email">e-mail address</param>
		''' <param name="subject">e-mail subject</param>
		''' <param name="body">e-mail body</param>
		Public Shared Sub MailTo(email As String, subject As String, body As String)
			''	 strip spaces from e-mail
			email = email.Replace(" ", "")
			' Only CRLF pairs in the body are encoded: "Hi" CRLF "Bye" becomes "Hi%0D%0ABye".
			' Other reserved characters pass through unencoded. body must not be Nothing.
			ShellExecute(String.Format("mailto:{0}?Subject={1}&Body={2}", email, subject, body.Replace(vbCrLf, "%0D%0A")))
		End Sub


		''' <summary>
		''' Maps a cache key to an index in ImageList, so each distinct icon is added once.
		''' </summary>
		Public Class SystemIconManager
			''' <summary>
			''' The table is case-insensitive, so ".TXT" and ".txt" share one entry.
			''' </summary>
			Private ReadOnly imageCacher As Hashtable = Collections.Specialized.CollectionsUtil.CreateCaseInsensitiveHashtable()
			Private _ImageList As ImageList
			Private syncObject As Object = New Object()

			Public Sub New(ByVal width As Integer, ByVal height As Integer)
				' 32-bit depth keeps the alpha channel of shell icons.
				_ImageList = New ImageList() With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New System.Drawing.Size(width, height), .TransparentColor = Color.Transparent}
			End Sub

			Public ReadOnly Property ImageList() As ImageList
				Get
					Return _ImageList
				End Get
			End Property

			Public Function GetIcon(ByVal path As String, ByVal flags As FileIcon.SHGetFileInfoConstants, Optional ByVal cachingMechanism As CachingMechanism = CachingMechanism.Auto) As Integer
				Dim ext As String = System.IO.Path.GetExtension(path)
				' Example: with Auto, "C:\a\b.txt" gives "00.txt" and "C:\a\app.exe" gives
				' "00C:\a\app.exe". A file with no extension gives just "00", so all such files
				' share one icon.
				Dim key As String = "00" + (If((cachingMechanism = CachingMechanism.Path OrElse (cachingMechanism = CachingMechanism.Auto AndAlso ext.ToLower() = ".exe")), path, ext))

				' A hit returns the stored index without calling the shell, so flags are ignored
				' here. A later call with other flags for the same key gets the first icon.
				If imageCacher.ContainsKey(key) Then
					Return CInt(imageCacher(key))
				End If

				Dim iconFile = New FileIcon(path, flags)

				If iconFile.ShellIcon IsNot Nothing Then
					_ImageList.Images.Add(iconFile.ShellIcon)
				Else
					' A failed lookup is not cached, so the next call asks the shell again. Index
					' 0 is also the first real icon.
					Return 0
				End If

				' Add appends, so the new image sits at Count - 1.
				Dim index As Integer = ImageList.Images.Count - 1
				iconFile.Dispose()
				imageCacher(key) = index
				Return index
			End Function

			Public Function GetSelectedIcon(ByVal path As String, Optional ByVal cachingMechanism As CachingMechanism = CachingMechanism.Auto) As Integer
				Dim ext As String = System.IO.Path.GetExtension(path)
				' Uses "11" keys, apart from the "00" keys of GetIcon, so the open-state icon is
				' cached separately from the normal icon.
				Dim key As String = "11" + (If((cachingMechanism = CachingMechanism.Path OrElse (cachingMechanism = CachingMechanism.Auto AndAlso ext.ToLower() = ".exe")), path, ext))

				If imageCacher.ContainsKey(key) Then
					Return CInt(imageCacher(key))
				End If

				' Asks for the small icon in its open state, such as an open folder.
				Dim iconFile As New FileIcon(path, (FileIcon.SHGetFileInfoConstants.SHGFI_ICON Or FileIcon.SHGetFileInfoConstants.SHGFI_SMALLICON Or FileIcon.SHGetFileInfoConstants.SHGFI_OPENICON))

				If iconFile.ShellIcon IsNot Nothing Then
					_ImageList.Images.Add(iconFile.ShellIcon)
				Else
					Return 0
				End If

				Dim index As Integer = ImageList.Images.Count - 1
				iconFile.Dispose()
				imageCacher(key) = index
				Return index
			End Function

			''' <summary>
			''' Both are cleared together so no cached index points past the end of the image list.
			''' </summary>
			Public Sub Clear()
				ImageList.Images.Clear()
				imageCacher.Clear()
			End Sub

			''' <summary>
			''' Only the key mapping is removed; the image stays in ImageList, so other indexes stay
			''' valid. The next request adds a fresh copy. The argument must match the path or
			''' extension used in the key, e.g. ".txt".
			''' </summary>
			Public Sub ClearIcon(ByVal pathOrExtension As String)
				If imageCacher.ContainsKey("00" + pathOrExtension) Then
					imageCacher.Remove("00" + pathOrExtension)
				End If

				If imageCacher.ContainsKey("11" + pathOrExtension) Then
					imageCacher.Remove("11" + pathOrExtension)
				End If
			End Sub
		End Class


		''' <summary>
		''' Native IPersistFile. Method order must match the native vtable order.
		''' </summary>
		<ComImport(), Guid("0000010B-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
		Friend Interface IPersistFile
			Inherits IPersist

			'	This interface now derive from IPersist interface

			' Inherited from IPersist; declared here so it takes the first vtable slot.
			<PreserveSig()> _
			Shadows Sub GetClassID(ByRef pClassID As Guid)

			' Returns an indicator of whether the object has changed since it was last saved to its current file.
			<PreserveSig()> _
			Shadows Function IsDirty() As Integer

			' Loads an object from the specified file.
			<PreserveSig()> _
			Shadows Function Load(<MarshalAs(UnmanagedType.LPWStr)> pszFileName As String, dwMode As STGM) As HRESULT

			' Saves a copy of the object to the specified file.
			<PreserveSig()> _
			Function Save(<MarshalAs(UnmanagedType.LPWStr)> pszFileName As String, _
			 <MarshalAs(UnmanagedType.Bool)> fRemember As Boolean) As HRESULT

			''		Notifies the object that it can write to its file.
			<PreserveSig()> _
			Shadows Function SaveCompleted(<MarshalAs(UnmanagedType.LPWStr)> pszFileName As String) As HRESULT

			' Returns the file name.
			<PreserveSig()> _
			Shadows Function GetCurFile(<MarshalAs(UnmanagedType.LPWStr)> ppszFileName As StringBuilder) As HRESULT

		End Interface

		''' <summary>
		''' Native IShellLinkW, using wide strings. Declaration order is the vtable order, so moving
		''' a method makes calls reach the wrong native method.
		''' </summary>
		<ComImport(), Guid("000214F9-0000-0000-C000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown), ComVisible(True)> _
		Friend Interface IShellLinkW
			' Retrieves the path and file name of a Shell link object
			<PreserveSig()> _
			Function GetPath(<MarshalAs(UnmanagedType.LPWStr)> pszFile As StringBuilder, cch As Integer, ByRef pfd As WIN32_FIND_DATAW, fFlags As Integer) As FW.Win32.Constants.HRESULT

			' Retrieves the list of item identifiers for a Shell link object
			<PreserveSig()> _
			Function GetIDList(ByRef ppidl As System.IntPtr) As FW.Win32.Constants.HRESULT

			' Sets the pointer to an item identifier list (PIDL) for a Shell link object.
			<PreserveSig()> _
			Function SetIDList(pidl As IntPtr) As FW.Win32.Constants.HRESULT

			' Retrieves the description string for a Shell link object
			<PreserveSig()> _
			Function GetDescription(<MarshalAs(UnmanagedType.LPWStr)> pszName As StringBuilder, ByVal cch As Integer) As FW.Win32.Constants.HRESULT

			' Sets the description for a Shell link object. The description can be any application-defined string
			<PreserveSig()> _
			Function SetDescription(<MarshalAs(UnmanagedType.LPWStr)> pszName As String) As FW.Win32.Constants.HRESULT

			' Retrieves the name of the working directory for a Shell link object
			<PreserveSig()> _
			Function GetWorkingDirectory(<MarshalAs(UnmanagedType.LPWStr)> pszDir As StringBuilder, cch As Integer) As FW.Win32.Constants.HRESULT

			' Sets the name of the working directory for a Shell link object
			<PreserveSig()> _
			Function SetWorkingDirectory(<MarshalAs(UnmanagedType.LPWStr)> pszDir As String) As FW.Win32.Constants.HRESULT

			' Retrieves the command-line arguments associated with a Shell link object
			<PreserveSig()> _
			Function GetArguments(<MarshalAs(UnmanagedType.LPWStr)> pszArgs As StringBuilder, cch As Integer) As FW.Win32.Constants.HRESULT

			' Sets the command-line arguments for a Shell link object
			<PreserveSig()> _
			Function SetArguments(<MarshalAs(UnmanagedType.LPWStr)> pszArgs As String) As FW.Win32.Constants.HRESULT

			' Retrieves the hot key for a Shell link object
			<PreserveSig()> _
			Function GetHotkey(ByRef pwHotkey As Short) As FW.Win32.Constants.HRESULT

			' Sets a hot key for a Shell link object
			<PreserveSig()> _
			Function SetHotkey(wHotkey As Short) As FW.Win32.Constants.HRESULT

			' Retrieves the show command for a Shell link object
			<PreserveSig()> _
			Function GetShowCmd(ByRef piShowCmd As Integer) As FW.Win32.Constants.HRESULT

			' Sets the show command for a Shell link object

			''		The Shell uses the show command as a hint to determine the type of window for
			''		a link to open when the link is activated. For a list of possible 
			''		show commands, see the ShowWindow function
			<PreserveSig()> _
			Function SetShowCmd(iShowCmd As Integer) As FW.Win32.Constants.HRESULT

			'		 Retrieves the location(path and index) of the icon for a Shell link object
			<PreserveSig()> _
			Function GetIconLocation(<MarshalAs(UnmanagedType.LPWStr)> pszIconPath As StringBuilder, cch As Integer, ByRef piIcon As Integer) As FW.Win32.Constants.HRESULT

			'		 Sets the location (path and index) of the icon for a Shell link object
			<PreserveSig()> _
			Function SetIconLocation(<MarshalAs(UnmanagedType.LPWStr)> pszIconPath As String, iIcon As Integer) As FW.Win32.Constants.HRESULT

			'		Sets the relative path to the Shell link object
			<PreserveSig()> _
			Function SetRelativePath(<MarshalAs(UnmanagedType.LPWStr)> pszPathRel As String, dwReserved As Integer) As FW.Win32.Constants.HRESULT

			''' <summary>
			''' hwnd owns any UI shown while the link target is searched for. fFlags takes SLR_
			''' flags.
			''' </summary>
			<PreserveSig()> _
			Function Resolve(hwnd As IntPtr, fFlags As Integer) As FW.Win32.Constants.HRESULT

			'		Sets the path and file name of a Shell link object
			<PreserveSig()> _
			Function SetPath(<MarshalAs(UnmanagedType.LPWStr)> pszFile As String) As FW.Win32.Constants.HRESULT

		End Interface

		''' <summary>
		''' The shell link object (CLSID_ShellLink); it is used through IShellLinkW and
		''' IPersistFile.
		''' </summary>
		<ComImport(), Guid("00021401-0000-0000-C000-000000000046"), ClassInterface(ClassInterfaceType.None)> _
		Friend Class ShellLink
		End Class

		''' <summary>
		''' Native IPersist, the base interface of IPersistFile.
		''' </summary>
		<ComImport(), Guid("0000010C-0000-0000-c000-000000000046"), InterfaceType(ComInterfaceType.InterfaceIsIUnknown)> _
		Friend Interface IPersist
			<PreserveSig()> _
			Sub GetClassID(ByRef pClassID As Guid)
		End Interface

	End Class 'Shell32
End Namespace
