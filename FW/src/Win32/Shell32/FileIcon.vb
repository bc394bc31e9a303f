Imports System.ComponentModel
Imports System.Runtime.InteropServices

Namespace Win32.Shell32

    ''' <summary>
    ''' The icon the shell shows for a file, read with SHGetFileInfo. ShellIcon is Nothing when
    ''' the shell gives none.
    ''' </summary>
    Public Class FileIcon
        Implements IDisposable

        ''' <summary>
        ''' The uFlags of SHGetFileInfo. SHGFI_ICON asks for the icon; SHGFI_SMALLICON and
        ''' SHGFI_OPENICON choose which one.
        ''' </summary>
        <Flags(), EditorBrowsable(EditorBrowsableState.Advanced)>
        Public Enum SHGetFileInfoConstants As Integer
            SHGFI_LARGEICON = &H0
            SHGFI_SMALLICON = &H1
            SHGFI_OPENICON = &H2
            SHGFI_SHELLICONSIZE = &H4
            SHGFI_USEFILEATTRIBUTES = &H10
            SHGFI_ADDOVERLAYS = &H20
            SHGFI_LINKOVERLAY = &H8000
            SHGFI_SELECTED = &H10000
            SHGFI_ICON = &H100
        End Enum

        Private _shellIcon As Icon

        ''' <summary>
        ''' Reads the icon of fileName at once; the native icon handle is copied and freed here.
        ''' </summary>
        Public Sub New(ByVal fileName As String, ByVal flags As SHGetFileInfoConstants)
            Dim shfi As New SHFILEINFO
            Dim result As IntPtr = UnsafeNativeMethods.SHGetFileInfo(fileName, 0, shfi, Marshal.SizeOf(shfi), flags)
            If result <> IntPtr.Zero AndAlso shfi.hIcon <> IntPtr.Zero Then
                _shellIcon = CType(Icon.FromHandle(shfi.hIcon).Clone(), Icon)
                UnsafeNativeMethods.DestroyIcon(shfi.hIcon)
            End If
        End Sub

        ''' <summary>
        ''' The icon read, or Nothing.
        ''' </summary>
        Public ReadOnly Property ShellIcon As Icon
            Get
                Return _shellIcon
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
            If _shellIcon IsNot Nothing Then
                _shellIcon.Dispose()
                _shellIcon = Nothing
            End If
        End Sub

        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
        Private Structure SHFILEINFO
            Public hIcon As IntPtr
            Public iIcon As Integer
            Public dwAttributes As Integer
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
            <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String
        End Structure

        Private NotInheritable Class UnsafeNativeMethods

            <DllImport("shell32.dll", CharSet:=CharSet.Unicode)>
            Public Shared Function SHGetFileInfo(ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbFileInfo As Integer, ByVal uFlags As SHGetFileInfoConstants) As IntPtr
            End Function

            <DllImport("user32.dll", SetLastError:=True)>
            Public Shared Function DestroyIcon(ByVal hIcon As IntPtr) As Boolean
            End Function

        End Class

    End Class

End Namespace
