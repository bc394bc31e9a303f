Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Win32.SafeHandles
Imports FW.Win32.Structures

Namespace Win32
''' <summary>
''' Groups kernel32 imports with the constants and ATA structures they take. Callers build a request
''' from these and pass it to the imports in the nested UnsafeNativeMethods class.
''' </summary>
Public Class Kernel32
    ''' <summary>
    ''' Returns milliseconds since system start; the 64-bit count does not wrap after 49.7 days.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetTickCount64")>
    Public Shared Function GetTickCount64() As ULong
    End Function

#Region "Constants"

    ''' <summary>
    ''' These are single-bit access rights for dwDesiredAccess, so Or combines them: &amp;H80000000
    ''' Or &amp;H40000000 gives &amp;HC0000000 for read and write.
    ''' </summary>
    Public Const GENERIC_READ As UInteger = &H80000000UI
    Public Const GENERIC_WRITE As UInteger = &H40000000UI
    ''' <summary>
    ''' FILE_SHARE_READ Or FILE_SHARE_WRITE gives 3, which lets other handles read and write the
    ''' device while this handle is open.
    ''' </summary>
    Public Const FILE_SHARE_READ As UInteger = &H1UI
    Public Const FILE_SHARE_WRITE As UInteger = &H2UI
    ''' <summary>
    ''' With OPEN_EXISTING as dwCreationDisposition, CreateFile fails instead of creating when the
    ''' path is missing. Its value 3 equals System.IO.FileMode.Open, so it also fits the CreateFile
    ''' overload that takes FileMode.
    ''' </summary>
    Public Const OPEN_EXISTING As UInteger = 3UI
    ''' <summary>
    ''' Makes FormatMessage look dwMessageId up in the system message table, turning a Win32 error
    ''' code into text.
    ''' </summary>
    Public Const FORMAT_MESSAGE_FROM_SYSTEM As UInteger = &H1000UI

    ''' <summary>
    ''' ATA_PASS_THROUGH_EX.AtaFlags: the device returns data to the caller.
    ''' </summary>
    Public Const ATA_FLAGS_DATA_IN As UShort = &H2US

    ''' <summary>
    ''' CTL_CODE(IOCTL_SCSI_BASE, &amp;H40B, METHOD_BUFFERED, FILE_READ_ACCESS Or FILE_WRITE_ACCESS).
    ''' </summary>
    Public Const IOCTL_ATA_PASS_THROUGH As UInteger = &H4D02CUI

#End Region

#Region "Structures"

    ''' <summary>
    ''' The header of an ATA pass-through request. Length is the size of this header alone;
    ''' DataBufferOffset is the offset of the data buffer from the start of the request.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure ATA_PASS_THROUGH_EX
        ''' <summary>
        ''' Length is set to the marshalled size of ATA_PASS_THROUGH_EX alone, not of the request
        ''' that wraps it.
        ''' </summary>
        Public Length As UShort
        Public AtaFlags As UShort
        Public PathId As Byte
        Public TargetId As Byte
        Public Lun As Byte
        Public ReservedAsUchar As Byte
        ''' <summary>
        ''' DataTransferLength is the byte count to move. With the single Data block below it can be
        ''' at most 512.
        ''' </summary>
        Public DataTransferLength As UInteger
        Public TimeOutValue As UInteger
        Public ReservedAsUlong As UInteger
        ''' <summary>
        ''' Because this field is an IntPtr, it is pointer-sized, so field offsets differ between
        ''' 32- and 64-bit processes. Offsets are therefore taken with Marshal.OffsetOf at run time
        ''' rather than fixed.
        ''' </summary>
        Public DataBufferOffset As IntPtr
        ''' <summary>
        ''' SizeConst puts 8 bytes inline in the structure, so arrays assigned to these fields
        ''' should have exactly 8 elements.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public PreviousTaskFile As Byte()
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=8)> Public CurrentTaskFile As Byte()
    End Structure

    ''' <summary>
    ''' An ATA pass-through header followed by one 512-byte data block.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> Public Structure ATA_PASS_THROUGH_EX_WITH_BUFFERS
        ''' <summary>
        ''' Apt comes first so the header sits at the start of the request, and DataBufferOffset can
        ''' be the offset of Data. Filler pads between the header and Data.
        ''' </summary>
        Public Apt As ATA_PASS_THROUGH_EX
        Public Filler As UInteger
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=512)> Public Data As Byte()
    End Structure

#End Region

    ''' <summary>
    ''' Hides the class from IntelliSense unless advanced members are shown.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public NotInheritable Class UnsafeNativeMethods

        ''' <summary>
        ''' Takes FileShare and FileMode. Only the values that match Win32 codes mean the same here,
        ''' such as FileShare.Read = 1 and FileMode.Open = 3. On failure, check IsInvalid and read
        ''' Marshal.GetLastWin32Error.
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
        Public Shared Function CreateFile(ByVal lpFileName As String, ByVal dwDesiredAccess As UInteger, ByVal dwShareMode As System.IO.FileShare, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As System.IO.FileMode, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As IntPtr) As SafeFileHandle
        End Function

        ''' <summary>
        ''' Every flag is a plain UInteger, so the constants above pass without casts.
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Public Shared Function CreateFileW(ByVal lpFileName As String, ByVal dwDesiredAccess As UInteger, ByVal dwShareMode As UInteger, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As UInteger, ByVal dwFlagsAndAttributes As UInteger, ByVal hTemplateFile As IntPtr) As SafeFileHandle
        End Function

        ''' <summary>
        ''' Both structures are passed ByRef, so they are marshalled in and back out. Passing one
        ''' structure as both buffers makes the returned data land in its Data field.
        ''' </summary>
        <DllImport("kernel32.dll", SetLastError:=True)>
        Public Shared Function DeviceIoControl(ByVal hDevice As SafeFileHandle, ByVal dwIoControlCode As UInteger, ByRef lpInBuffer As ATA_PASS_THROUGH_EX_WITH_BUFFERS, ByVal nInBufferSize As Integer, ByRef lpOutBuffer As ATA_PASS_THROUGH_EX_WITH_BUFFERS, ByVal nOutBufferSize As Integer, ByRef lpBytesReturned As Integer, ByVal lpOverlapped As IntPtr) As Boolean
        End Function

        ''' <summary>
        ''' Free bytes are SectorsPerCluster × BytesPerSector × FreeClusters, for example 8 × 512 ×
        ''' 1000 = 4,096,000. Multiply in ULong, since the UInteger product can overflow.
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
        Public Shared Function GetDiskFreeSpace(ByVal lpRootPathName As String, ByRef lpSectorsPerCluster As UInteger, ByRef lpBytesPerSector As UInteger, ByRef lpNumberOfFreeClusters As UInteger, ByRef lpTotalNumberOfClusters As UInteger) As Boolean
        End Function

        ''' <summary>
        ''' FreeBytesAvailable is what the calling user may use; TotalNumberOfFreeBytes is the free
        ''' space of the whole volume.
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
        Public Shared Function GetDiskFreeSpaceEx(ByVal lpDirectoryName As String, ByRef lpFreeBytesAvailable As Long, ByRef lpTotalNumberOfBytes As Long, ByRef lpTotalNumberOfFreeBytes As Long) As Boolean
        End Function

        ''' <summary>
        ''' Returns the count of characters written, or 0 on failure. The StringBuilder capacity
        ''' should be at least nSize.
        ''' </summary>
        <DllImport("kernel32.dll", CharSet:=CharSet.Unicode, SetLastError:=True)>
        Public Shared Function FormatMessage(ByVal dwFlags As UInteger, ByVal lpSource As IntPtr, ByVal dwMessageId As Integer, ByVal dwLanguageId As Integer, ByVal lpBuffer As StringBuilder, ByVal nSize As Integer, ByVal Arguments As IntPtr) As Integer
        End Function

        ''' <summary>
        ''' DeviceIoControl in the buffer forms of the storage queries.
        ''' </summary>
        Public NotInheritable Class Device

            ''' <summary>
            ''' Each overload binds one pair of structures to the same export, and the argument
            ''' types choose which overload is called.
            ''' </summary>
            <DllImport("kernel32.dll", SetLastError:=True)>
            Public Shared Function DeviceIoControl(ByVal hDevice As SafeFileHandle, ByVal dwIoControlCode As UInteger, ByRef lpInBuffer As STORAGE_PROPERTY_QUERY, ByVal nInBufferSize As UInteger, ByRef lpOutBuffer As DEVICE_SEEK_PENALTY_DESCRIPTOR, ByVal nOutBufferSize As UInteger, ByRef lpBytesReturned As UInteger, ByVal lpOverlapped As IntPtr) As Boolean
            End Function

            ''' <summary>
            ''' One ATAIdentifyDeviceQuery serves as both the input and the output buffer.
            ''' </summary>
            <DllImport("kernel32.dll", SetLastError:=True)>
            Public Shared Function DeviceIoControl(ByVal hDevice As SafeFileHandle, ByVal dwIoControlCode As UInteger, ByRef lpInBuffer As ATAIdentifyDeviceQuery, ByVal nInBufferSize As UInteger, ByRef lpOutBuffer As ATAIdentifyDeviceQuery, ByVal nOutBufferSize As UInteger, ByRef lpBytesReturned As UInteger, ByVal lpOverlapped As IntPtr) As Boolean
            End Function

        End Class

    End Class
End Class
End Namespace
