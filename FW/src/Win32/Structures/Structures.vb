Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports FW.Win32.Constants

Namespace Win32.Structures
#Region "Geometry"

''' <summary>
''' A native rectangle by its edges: right and bottom are coordinates, not width and height.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure RECT
    Public left As Integer
    Public top As Integer
    Public right As Integer
    Public bottom As Integer
End Structure

''' <summary>
''' A native point; X comes before Y in memory.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure POINT
    Public X As Integer
    Public Y As Integer
End Structure

''' <summary>
''' A native size: cx is the width, cy the height.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure SIZE
    Public cx As Integer
    Public cy As Integer
End Structure

''' <summary>
''' A 16.16 fixed-point number: value is the integral part, fract the fraction in 65536ths.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure FIXED
    Public fract As Short
    Public value As Short
End Structure

#End Region
#Region "Shell"

''' <summary>
''' Information about an application bar (SHAppBarMessage). cbSize must hold Marshal.SizeOf of
''' this structure.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure APPBARDATA
    Public cbSize As Integer
    Public hWnd As IntPtr
    Public uCallbackMessage As Integer
    Public uEdge As Integer
    Public rc As RECT
    Public lParam As IntPtr
End Structure

''' <summary>
''' The arguments of ShellExecuteEx. cbSize must hold Marshal.SizeOf of this structure, and
''' fMask decides which of the optional fields are read.
''' </summary>
<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> Public Structure SHELLEXECUTEINFO
    Public cbSize As Integer
    Public fMask As Integer
    Public hwnd As IntPtr
    <MarshalAs(UnmanagedType.LPTStr)> Public lpVerb As String
    <MarshalAs(UnmanagedType.LPTStr)> Public lpFile As String
    <MarshalAs(UnmanagedType.LPTStr)> Public lpParameters As String
    <MarshalAs(UnmanagedType.LPTStr)> Public lpDirectory As String
    Public nShow As Integer
    Public hInstApp As IntPtr
    Public lpIDList As IntPtr
    <MarshalAs(UnmanagedType.LPTStr)> Public lpClass As String
    Public hkeyClass As IntPtr
    Public dwHotKey As Integer
    Public hIcon As IntPtr
    Public hProcess As IntPtr
End Structure

''' <summary>
''' A file found by FindFirstFileW, or the target data of a shell link (IShellLinkW.GetPath).
''' </summary>
<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> Public Structure WIN32_FIND_DATAW
    Public dwFileAttributes As Integer
    Public ftCreationTime As System.Runtime.InteropServices.ComTypes.FILETIME
    Public ftLastAccessTime As System.Runtime.InteropServices.ComTypes.FILETIME
    Public ftLastWriteTime As System.Runtime.InteropServices.ComTypes.FILETIME
    Public nFileSizeHigh As Integer
    Public nFileSizeLow As Integer
    Public dwReserved0 As Integer
    Public dwReserved1 As Integer
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public cFileName As String
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=14)> Public cAlternateFileName As String
End Structure

#End Region
#Region "Devices"

''' <summary>
''' The answer to a StorageDeviceSeekPenaltyProperty query: IncursSeekPenalty is False for a
''' device without moving parts.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure DEVICE_SEEK_PENALTY_DESCRIPTOR
    Public Version As UInteger
    Public Size As UInteger
    <MarshalAs(UnmanagedType.U1)> Public IncursSeekPenalty As Boolean
End Structure

''' <summary>
''' An ATA pass-through header followed by its data buffer of 256 words, passed as both input
''' and output of IOCTL_ATA_PASS_THROUGH; header.DataBufferOffset is the offset of data.
''' </summary>
<StructLayout(LayoutKind.Sequential)> Public Structure ATAIdentifyDeviceQuery
    Public header As Kernel32.ATA_PASS_THROUGH_EX
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=256)> Public data As UShort()
End Structure

#End Region
#Region "Magnification"

''' <summary>
''' A 3x3 single-precision matrix with fields named by row and column.
''' </summary>
<XmlType("VellaZa.Framework.Forms.Controls.Magnifier.Transformation")>
Public Structure Transformation

    Public m00 As Single
    Public m10 As Single
    Public m20 As Single
    Public m01 As Single
    Public m11 As Single
    Public m21 As Single
    Public m02 As Single
    Public m12 As Single
    Public m22 As Single

    ''' <summary>
    ''' Builds a uniform scale; factor 2 gives a diagonal of (2, 2, 1), and all other fields
    ''' stay 0.
    ''' </summary>
    Public Sub New(ByVal magnificatorFactor As Single)
        m00 = magnificatorFactor
        m11 = magnificatorFactor
        m22 = 1
    End Sub

End Structure

#End Region
End Namespace
