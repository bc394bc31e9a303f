Imports System.Runtime.InteropServices
Imports System.Drawing
Imports FW.Win32.Constants
Imports System
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace Win32.Structures
''' <summary>
''' Represents an API constant for a file on the user's hard drive.
''' </summary>
''' <remarks></remarks>
<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)> Public Enum File As UInteger
    ''' <summary>
    ''' Share for read
    ''' </summary>
    ''' <remarks></remarks>
    FILE_SHARE_READ = &H1
    ''' <summary>
    ''' Share for write
    ''' </summary>
    ''' <remarks></remarks>
    FILE_SHARE_WRITE = &H2
    ''' <summary>
    ''' File to be opened must exist
    ''' </summary>
    ''' <remarks></remarks>
    OPEN_EXISTING = &H3
    ''' <summary>
    ''' a file that does not have other attributes set
    ''' </summary>
    ''' <remarks></remarks>
    FILE_ATTRIBUTE_NORMAL = &H80
End Enum

''' <summary>
''' Represents an API constant for a file on the user's hard drive.
''' </summary>
''' <remarks></remarks>
Public Enum FileAccess As Integer
    ''' <summary>
    ''' The right to delete the object.
    ''' </summary>
    ''' <remarks></remarks>
    DELETE = &H10000
    ''' <summary>
    ''' The right to read the information in the object's security descriptor, not including the information in the SACL.
    ''' </summary>
    ''' <remarks></remarks>
    READ_CONTROL = &H20000
    ''' <summary>
    ''' The right to modify the DACL in the object's security descriptor.
    ''' </summary>
    ''' <remarks></remarks>
    WRITE_DAC = &H40000
    ''' <summary>
    ''' The right to change the owner in the object's security descriptor.
    ''' </summary>
    ''' <remarks></remarks>
    WRITE_OWNER = &H80000
    ''' <summary>
    ''' The right to use the object for synchronization.
    ''' </summary>
    ''' <remarks></remarks>
    SYNCHRONIZE = &H100000
    ''' <summary>
    ''' Combines DELETE, READ_CONTROL, WRITE_DAC, and WRITE_OWNER access.
    ''' </summary>
    ''' <remarks></remarks>
    STANDARD_RIGHTS_REQUIRED = &HF0000
    ''' <summary>
    ''' Currently defined to equal READ_CONTROL.
    ''' </summary>
    ''' <remarks></remarks>
    STANDARD_RIGHTS_READ = &H20000
    ''' <summary>
    ''' Currently defined to equal READ_CONTROL.
    ''' </summary>
    ''' <remarks></remarks>
    STANDARD_RIGHTS_WRITE = &H20000
    ''' <summary>
    ''' Currently defined to equal READ_CONTROL.
    ''' </summary>
    ''' <remarks></remarks>
    STANDARD_RIGHTS_EXECUTE = &H20000
    ''' <summary>
    ''' Combines DELETE, READ_CONTROL, WRITE_DAC, WRITE_OWNER, and SYNCHRONIZE access.
    ''' </summary>
    ''' <remarks></remarks>
    STANDARD_RIGHTS_ALL = &H1F0000
    ''' <summary>
    '''  Specific rights bits (64k)
    ''' </summary>
    ''' <remarks></remarks>
    SPECIFIC_RIGHTS_ALL = &HFFFF
    ''' <summary>
    ''' Access to the system ACL in the object's security descriptor.
    ''' </summary>
    ''' <remarks></remarks>
    ACCESS_SYSTEM_SECURITY = &H1000000
    ''' <summary>
    ''' The right to the maximum allowed permissions.
    ''' </summary>
    ''' <remarks></remarks>
    MAXIMUM_ALLOWED = &H2000000
End Enum

#Region "File Sharing"

''' <summary>
''' Represents an API constant for file share mode.
''' </summary>
''' <remarks></remarks>
Public Enum FileShare As UInteger
    ''' <summary>
    ''' Does not share (shares nothing)
    ''' </summary>
    ''' <remarks></remarks>
    FILE_SHARE_NONE = &H0
    ''' <summary>
    ''' Shares for read
    ''' </summary>
    ''' <remarks></remarks>
    FILE_SHARE_READ = &H1
    ''' <summary>
    ''' Shares for write
    ''' </summary>
    ''' <remarks></remarks>
    FILE_SHARE_WRITE = &H2
    ''' <summary>
    ''' Shares for delete
    ''' </summary>
    ''' <remarks></remarks>
    FILE_SHARE_DELETE = &H4
End Enum

''' <summary>
'''     Specifies how scroll bars can be programmatically configured and interacted with
''' </summary>
<EditorBrowsable(EditorBrowsableState.Advanced)> Public Enum ScrollInfoMask As UInteger
    ''' <summary>
    ''' Represents an API constant for scrollbar info.
    ''' </summary>
    ''' <remarks></remarks>
    SIF_RANGE = &H1
    ''' <summary>
    ''' Represents an API constant for scrollbar info.
    ''' </summary>
    ''' <remarks></remarks>
    SIF_PAGE = &H2
    ''' <summary>
    ''' Represents an API constant for scrollbar info.
    ''' </summary>
    ''' <remarks></remarks>
    SIF_POS = &H4
    ''' <summary>
    ''' Represents an API constant for scrollbar info.
    ''' </summary>
    ''' <remarks></remarks>
    SIF_TRACKPOS = &H10
    ''' <summary>
    ''' Represents an API constant for scrollbar info.
    ''' </summary>
    ''' <remarks></remarks>
    SIF_ALL = &H17
End Enum

''' <summary>
'''     A locally unique identifier together with its attributes.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure LUID_AND_ATTRIBUTES
    ''' <summary>
    ''' The locally unique identifier.
    ''' </summary>
    Dim Luid As LUID
    ''' <summary>
    ''' The attributes of the identifier.
    ''' </summary>
    Dim Attributes As Integer
End Structure

''' <summary>
''' Represents a API constant token privilege.
''' </summary>
''' <remarks></remarks>
<StructLayout(LayoutKind.Sequential)> Public Structure TOKEN_PRIVILEGES

    ''' <summary>
    ''' Represents an API constant for the number of privileges (retrieve first).
    ''' </summary>
    ''' <remarks></remarks>
    Dim PrivilegeCount As Integer

    ''' <summary>
    ''' Represents an API constant for enumerating (retrieve second).
    ''' </summary>
    ''' <remarks></remarks>
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=3)> Dim Privileges() As Integer
End Structure

''' <summary>
''' Represents an API constant privilege and its identifier.
''' </summary>
''' <remarks></remarks>
<StructLayout(LayoutKind.Sequential)> Public Structure LUID

    ''' <summary>
    ''' Represents an API constant for the low bits.
    ''' </summary>
    ''' <remarks></remarks>
    Dim LowPart As Integer

    ''' <summary>
    ''' Represents an API constant for the high bits.
    ''' </summary>
    ''' <remarks></remarks>
    Dim HighPart As Integer
End Structure


''' <summary>
''' The single inline byte follows the two identifiers. With the default packing the 9 bytes of
''' fields round up to a marshalled size of 12.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure STORAGE_PROPERTY_QUERY
    Public PropertyId As UInteger
    Public QueryType As UInteger
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=1)> Public AdditionalParameters As Byte()
End Structure

''' <summary>
''' Pack:=1 keeps i64Size right after cbSize at offset 4 with no padding, so Marshal.SizeOf gives 4
''' + 8 + 8 = 20 bytes. cbSize must be set to that value before the query call.
''' </summary>
<StructLayout(LayoutKind.Sequential, Pack:=1),
 XmlType("FW.Win32.Shell32.SHQUERYRBINFO")> Public Structure SHQUERYRBINFO
    Public cbSize As Integer
    Public i64Size As Long
    Public i64NumItems As Long
End Structure

''' <summary>
''' The field order hwnd, hwndInsertAfter, x, y, cx, cy, flags fixes the native offsets. cx and cy
''' are the width and height, not a second corner.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure WindowPos
    Public hwnd As IntPtr
    Public hwndInsertAfter As IntPtr
    Public x As Integer
    Public y As Integer
    Public cx As Integer
    Public cy As Integer
    Public flags As SetWindowPosFlags
End Structure

''' <summary>
''' Sequential layout makes field order the native offset order, so fields must not be reordered or
''' removed. cbSize must be set to Marshal.SizeOf before sending, and mask decides which of the
''' following fields are read or filled.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure LVGROUP
    Public cbSize As Integer
    Public mask As ListViewGroupMask
    ''' <summary>
    ''' Each LPWStr field is marshalled as a pointer to a native UTF-16 copy of the string. Its cch
    ''' field gives a length in characters, not bytes.
    ''' </summary>
    <MarshalAs(UnmanagedType.LPWStr)> Public pszHeader As String
    Public cchHeader As Integer
    <MarshalAs(UnmanagedType.LPWStr)> Public pszFooter As String
    Public cchFooter As Integer
    Public iGroupId As Integer
    Public stateMask As Integer
    Public state As ListViewGroupState
    Public uAlign As UInt32
    <MarshalAs(UnmanagedType.LPWStr)> Public pszSubtitle As String
    Public cchSubtitle As UInt32
    <MarshalAs(UnmanagedType.LPWStr)> Public pszTask As String
    Public cchTask As UInt32
    <MarshalAs(UnmanagedType.LPWStr)> Public pszDescriptionTop As String
    Public cchDescriptionTop As UInt32
    <MarshalAs(UnmanagedType.LPWStr)> Public pszDescriptionBottom As String
    Public cchDescriptionBottom As UInt32
    Public iTitleImage As Integer
    Public iExtendedImage As Integer
    Public iFirstItem As Integer
    Public cItems As IntPtr
    <MarshalAs(UnmanagedType.LPWStr)> Public pszSubsetTitle As String
    Public cchSubsetTitle As UInt32
End Structure

''' <summary>
''' length must hold Marshal.SizeOf of this structure before getting or setting the placement.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure WINDOWPLACEMENT
    Public length As Integer
    Public flags As Integer
    Public showCmd As ShowWindowStyles
    Public ptMinPosition As POINTS
    Public ptNormalPosition As POINTS
    Public rcNormalPosition As RECT
End Structure


''' <summary>
''' X comes before Y in memory.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure POINTS
    Public X As Integer
    Public Y As Integer
End Structure

<StructLayout(LayoutKind.Sequential)> Public Structure POINTFX
    Public X As FIXED
    Public Y As FIXED
End Structure

''' <summary>
''' cbSize must hold Marshal.SizeOf of this structure. fMask selects which of nMin, nMax, nPage,
''' nPos and nTrackPos are read or written, so the other fields are ignored by the call.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure SCROLLINFO
    Public cbSize As Integer
    Public fMask As ScrollBarInfoFlags
    Public nMin As Integer
    Public nMax As Integer
    Public nPage As Integer
    Public nPos As Integer
    ''' <summary>
    ''' Only filled when the position is queried with the track position flag set; it is not used
    ''' when setting.
    ''' </summary>
    Public nTrackPos As Integer
End Structure

''' <summary>
''' Members declared with Dim in a Structure are Public, so cbSize, uCount and dwTimeout are as
''' reachable as hwnd and dwFlags. cbSize must hold Marshal.SizeOf of this structure. A dwTimeout of
''' 0 flashes at the cursor blink rate.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure FLASHWINDOWEX
    Dim cbSize As Integer
    Public hwnd As IntPtr
    Public dwFlags As Integer
    Dim uCount As Integer
    Dim dwTimeout As Integer
End Structure

''' <summary>
''' Field order Left, Right, Top, Bottom is the order the native margins are read in. The XmlType
''' name only affects XML serialization, not the native layout.
''' </summary>
<StructLayout(LayoutKind.Sequential),
 XmlType("VellaZa.Framework.Win32.Structures.MARGINS")> Public Structure MARGINS
    Public Left, Right, Top, Bottom As Integer
End Structure

#End Region
#Region "Window Embedding"

''' <summary>
''' Holds one privilege entry: the entry count, the identifier as a single 64-bit value, and its
''' attribute flags.
''' </summary>
<StructLayout(LayoutKind.Sequential, Pack:=4)> Public Structure Luid2
    Public Count As Integer
    Public Luid As Long
    Public Attr As Integer
End Structure

''' <summary>
'''     The WindowCompositionAttributeData structure specifies window composition attribute data to query or set via the User32.dll exports SetWindowCompositionAttribute or GetWindowCompositionAttribute.
''' </summary>
<StructLayout(LayoutKind.Sequential),
     XmlType("VellaZa.Framework.Win32.Structures.WindowCompositionAttributeData")>
Public Structure WindowCompositionAttributeData

    ''' <summary>
    '''     Gets the window composition attribute.
    ''' </summary>
    Public Attribute As WindowCompositionAttributes

    ''' <summary>
    '''     Gets the data associated with the attribute.
    ''' </summary>
    Public Data As IntPtr

    ''' <summary>
    '''     Gets the size of the data.
    ''' </summary>
    Public SizeOfData As Integer

End Structure


#End Region


End Namespace
