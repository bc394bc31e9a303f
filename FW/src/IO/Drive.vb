' Queries Windows drives through native Kernel32 calls and wraps the results in small result
' classes. GetDetails opens the volume, sends an ATA pass-through request and uses DumpString to
' decode byte-swapped text fields from the reply into DriveDetails. GetFreeDiskSpace and
' GetDiskInformation wrap the free-space APIs into FreeDiskSpace and DiskInformation, and
' HasEnoughSpaceForFile builds on GetFreeDiskSpace. The nested SsdCheck class builds its own
' device-control codes with CTL_CODE to tell rotating from non-rotating devices. All methods are
' Shared and keep no state between calls; those that open device handles release them within the
' same call.
#Disable Warning IDE1006 ' Naming Styles

Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Xml.Serialization
Imports FW.ExtensionMethods
Imports FW.Win32
Imports Microsoft.Win32.SafeHandles

Namespace IO


    ''' <summary>
    ''' A helper class dealing with common and less common <see cref="Drive">drive</see> related tasks.
    ''' </summary>
    ''' <remarks>Many of these methods are specific to Windows</remarks>
    <XmlType("VellaZa.Framework.IO.Drive")> Public NotInheritable Class Drive


        ''' <summary>
        ''' Retrieves properties of the given <paramref name="driveLetter"/>.
        ''' </summary>
        ''' <param name="driveLetter">A drive to get properties of.</param>
        ''' <returns><see cref="DriveDetails">Properties</see> of the drive.</returns>
        ''' <remarks></remarks>
        Public Shared Function [GetDetails](driveLetter As String) As DriveDetails

            'https://msdn.microsoft.com/en-us/windows/hardware/gg463499.aspx
            'http://www.any-drive.com/windows-information/useful-windows-informations/retrieving-disk-properties-c-users-and-windows-api-09066/


            If driveLetter.IsEmpty(True) Then
                ' An empty or whitespace-only letter is rejected before any native call, so
                ' CreateFile never receives a path like "\\.\:".
                Throw New ArgumentNullException(NameOf(driveLetter), $"{NameOf(driveLetter)} needs to contain the letter of the drive to query.")
            End If

            ' Normalises to a bare letter so the device path can be built uniformly: "C:\" and
            ' "C:" both become "C", and "C" passes through unchanged.
            If driveLetter.EndsWith(":\", StringComparison.OrdinalIgnoreCase) OrElse driveLetter.EndsWith(":", StringComparison.OrdinalIgnoreCase) Then driveLetter = driveLetter.Substring(0, 1)
            ' After the trimming above, a single letter holds no "::"; this only changes longer
            ' inputs that reach here untrimmed.
            driveLetter = driveLetter.Replace("::", ":")

            ' Returned even on failure, so callers must check ErrorCode and the empty string
            ' fields rather than expect an exception.
            Dim details As New DriveDetails
            Dim intBytesReturned As Integer

            ' Opens the volume itself through the "\\.\C:" device namespace, asking for read and
            ' write access; the Using block closes the handle on every return path, including the
            ' early return after a failed DeviceIoControl.
            Using driveH As SafeFileHandle = Kernel32.UnsafeNativeMethods.CreateFile($"\\.\{driveLetter}:", Kernel32.GENERIC_WRITE Or Kernel32.GENERIC_READ, FileShare.Write Or FileShare.Read, IntPtr.Zero, FileMode.Open, 0, IntPtr.Zero)
                If driveH.IsInvalid Then
                    ' Only the open failure records an error code; a failed DeviceIoControl below
                    ' returns details with ErrorCode still zero.
                    details._errorCode = Marshal.GetLastWin32Error
                Else
                    ' The header tells the driver its own size, that data flows from the device,
                    ' that 512 bytes are expected and how long to wait before giving up.
                    Dim bufferIn As New Kernel32.ATA_PASS_THROUGH_EX()
                    bufferIn.Length = Marshal.SizeOf(bufferIn)
                    bufferIn.AtaFlags = Kernel32.ATA_FLAGS_DATA_IN
                    bufferIn.DataTransferLength = 512
                    bufferIn.TimeOutValue = 10
                    ' The driver finds the reply buffer by this offset from the start of the
                    ' combined structure, so it must match where the Data field sits in
                    ' ATA_PASS_THROUGH_EX_WITH_BUFFERS.
                    bufferIn.DataBufferOffset = Marshal.OffsetOf(GetType(Kernel32.ATA_PASS_THROUGH_EX_WITH_BUFFERS), "Data")
                    ' The task file is eight bytes; only slot 6, the command byte, is set and the
                    ' other registers stay zero.
                    bufferIn.CurrentTaskFile = New Byte(7) {}
                    bufferIn.CurrentTaskFile(6) = &HEC

                    Dim ab As New Kernel32.ATA_PASS_THROUGH_EX_WITH_BUFFERS()
                    ' The header is copied into the combined structure, which is passed as both
                    ' input and output so the reply lands in ab.Data.
                    ab.Apt = bufferIn
                    Dim intSize As Integer = Marshal.SizeOf(GetType(Kernel32.ATA_PASS_THROUGH_EX_WITH_BUFFERS))

                    ' Input and output sizes are both the full combined structure size, so the
                    ' driver can write the 512-byte reply in place.
                    If Not Kernel32.UnsafeNativeMethods.DeviceIoControl(driveH, Kernel32.IOCTL_ATA_PASS_THROUGH, ab, intSize, ab, intSize, intBytesReturned, IntPtr.Zero) Then
                        Return details
                    End If

                    'Get Firmware
                    details._firmware = DumpString(ab.Data, 46, 8)

                    'Get Serial
                    details._serial = DumpString(ab.Data, 20, 20)

                    'Get Model
                    details._model = DumpString(ab.Data, 54, 40)

                    ' Dumps the whole reply with the same byte-pair swap; for a 512-byte buffer
                    ' the length is 511, so the loop still stops with i + 1 = 511 inside the
                    ' array.
                    details.DataDump = DumpString(ab.Data, 0, ab.Data.Length - 1)
                End If
            End Using
            Return details
        End Function

        ''' <summary>
        ''' Reads length bytes from offset as 16-bit words, swapping each pair into reading order,
        ''' and drops every space. For example bytes "B","A","D","C" give "ABCD". Callers must keep
        ''' offset + length within the array, rounding an odd length up to the next even number; an
        ''' overrun throws IndexOutOfRangeException.
        ''' </summary>
        Private Shared Function DumpString(bytes() As Byte, offset As Integer, length As Integer) As String

            ' Nothing and empty arrays are both rejected here, so the loop below always has data
            ' to index.
            If bytes.IsEmpty Then
                Throw New ArgumentNullException(NameOf(bytes), $"{NameOf(bytes)} is null (Nothing in Visual Basic) or empty.")
            End If

            If offset < 0 Then
                Throw New ArgumentOutOfRangeException(NameOf(offset), $"{NameOf(offset)} must be an integer of 0 or higher.")
            End If

            ' Zero is rejected as well, because a zero-length read would always produce an empty
            ' string.
            If length <= 0 Then
                Throw New ArgumentOutOfRangeException(NameOf(length), $"{NameOf(length)} must be a positive integer of 1 or higher.")
            End If

            Dim sb As New StringBuilder
            ' Steps by two because each iteration consumes one word; with offset 46 and length 8
            ' it visits 46, 48, 50 and 52.
            For i As Integer = offset To offset + length - 1 Step 2
                ' The second byte of each pair is appended first, reversing the stored order of
                ' each word.
                sb.Append(Chr(bytes(i + 1)))
                sb.Append(Chr(bytes(i)))
            Next
            ' Removes spaces anywhere in the result, not only the trailing padding, so a model
            ' name with inner spaces comes back joined.
            Return sb.ToString.Replace(" ", "")
        End Function

        ''' <summary>
        ''' Determines whether the disk space on <paramref name="driveLetter"/> is adequate to store <paramref name="fileName"/>.
        ''' </summary>
        ''' <param name="driveLetter">The drive to inspect.</param>
        ''' <param name="fileName">A file to store</param>
        ''' <returns>True if the space is adequate, false otherwise</returns>
        ''' <remarks>Returns false if either the file size, or anything other can't be determined (access denied, drive insufficient ...)</remarks>
        Public Shared Function HasEnoughSpaceForFile(driveLetter As String, fileName As String) As Boolean
            ' Both arguments are checked up front, so GetFreeDiskSpace below never throws its own
            ' ArgumentNullException for this call.
            If driveLetter.IsEmpty(True) Then Throw New ArgumentNullException(NameOf(driveLetter), $"{NameOf(driveLetter)} is null (Nothing in Visual Basic) or empty.")
            If fileName.IsEmpty(True) Then Throw New ArgumentNullException(NameOf(fileName), $"{NameOf(fileName)} is null (Nothing in Visual Basic) or empty.")

            Dim fi As FileInfo
            Try
                ' The FileInfo constructor throws on malformed paths; those cases and a missing
                ' file are both reported as not enough space rather than as exceptions.
                fi = New FileInfo(fileName)
                If Not fi.Exists Then Return False

            Catch ex As Exception
                Return False
            End Try

            ' GetFreeDiskSpace accepts "N", "N:" or "N:\" and reports failure by returning Nothing
            ' in Item1 together with a message in Item2.
            Dim freeSpace = GetFreeDiskSpace(driveLetter)
            If freeSpace.Item1 Is Nothing _
            Then Return False

            ' Compares against the bytes free to the calling user, which can be less than the
            ' volume's total free bytes, and uses a strict comparison: a 100-byte file with
            ' exactly 100 free bytes returns False.
            Return fi.Length < freeSpace.Item1.UserSpaceFreeBytes
        End Function

        ''' <summary>
        ''' Retrieves more information on the drive than .NET does.
        ''' </summary>
        ''' <param name="driveLetter">A drive to inspect.</param>
        ''' <returns>Information on the <paramref name="driveLetter"/> wrapped in <see cref="DiskInformation"></see></returns>
        ''' <remarks></remarks>
        Public Shared Function [GetDiskInformation](driveLetter As Char) As DiskInformation


            ' These stay zero when the native call fails, so the resulting DiskInformation then
            ' reports zero geometry and a SpaceTotal of zero.
            Dim sectorsPerCluster As UInt32
            Dim bytesPerSector As UInt32
            Dim numberOfFreeClusters As UInt32
            Dim totalNumberOfClusters As UInt32

            ' The Char is turned into a root path such as "C:\", the form this API takes for a
            ' drive.
            Dim isValid As Boolean = Kernel32.UnsafeNativeMethods.GetDiskFreeSpace($"{driveLetter}:\", sectorsPerCluster,
                                                                                   bytesPerSector, numberOfFreeClusters, totalNumberOfClusters)
            Dim errorCode As Integer
            ' The last Win32 error is read straight after the failed call, before any other native
            ' call can overwrite it; on success errorCode stays zero.
            If Not isValid Then errorCode = Marshal.GetLastWin32Error()

            ' Hands the raw counts to DiskInformation, whose constructor also derives SpaceTotal
            ' from them.
            Return New DiskInformation(driveLetter, isValid, sectorsPerCluster, bytesPerSector, numberOfFreeClusters, totalNumberOfClusters, errorCode)

        End Function

        ''' <summary>
        ''' Retrieves free disk space for the given drive
        ''' </summary>
        ''' <param name="drive">The drive letter to query. (e.g. N:)</param>
        ''' <returns><see cref="FreeDiskSpace"/> of the requested drive,
        ''' and an optional error message encapsulated in a <see cref="T:System.ValueTuple`2">ValueTuple</see></returns>
        ''' <remarks>On errors thrown by <see cref="System.Runtime.InteropServices.SEHException">System.Runtime.InteropServices.SEHException</see> see MSDN for error details.</remarks>
        Public Shared Function [GetFreeDiskSpace](drive As String) As (FreeDiskSpace, String)

            ' Whitespace-only input counts as empty here, so "  " raises ArgumentNullException
            ' instead of being queried.
            If drive.IsEmpty(True) Then Throw New ArgumentNullException(NameOf(drive), $"{NameOf(drive)} is null (Nothing in Visual Basic) or empty.")

            Dim fdspace As New FreeDiskSpace()
            Dim UserSpaceFreeBytes As Long
            Dim TotalUserSpaceBytes As Long
            Dim TotalFreeSpaceBytes As Long

            ' Builds a root path: "N:" gets "\" appended, then the next check leaves "N:\" alone,
            ' and a bare "N" becomes "N:\". Any other string is passed on as it stands, with ":\"
            ' appended.
            If drive.EndsWith(":", StringComparison.OrdinalIgnoreCase) Then drive &= "\"
            If Not drive.EndsWith(":\", StringComparison.OrdinalIgnoreCase) _
            Then drive &= ":\"

            ' Native failures are not thrown to the caller; both a False return and any exception
            ' become (Nothing, message).
            Try
                If Kernel32.UnsafeNativeMethods.GetDiskFreeSpaceEx(drive, UserSpaceFreeBytes, TotalUserSpaceBytes, TotalFreeSpaceBytes) Then
                    ' DriveLetter holds the normalised root path, such as "N:\", not the caller's
                    ' original text.
                    fdspace.DriveLetter = drive
                    fdspace.UserSpaceFreeBytes = UserSpaceFreeBytes
                    fdspace.TotalUserSpaceBytes = TotalUserSpaceBytes
                    fdspace.TotalFreeSpaceBytes = TotalFreeSpaceBytes

                    ' Each unit uses integer division by 1024, so values round down; for example
                    ' 1,610,612,736 bytes gives 1,572,864 KB, 1536 MB, 1 GB and 0 TB.
                    fdspace.UserSpaceFreeKB = (UserSpaceFreeBytes \ 1024)
                    fdspace.TotalUserSpaceKB = (TotalUserSpaceBytes \ 1024)
                    fdspace.TotalFreeSpaceKB = (TotalFreeSpaceBytes \ 1024)

                    fdspace.UserSpaceFreeMB = (UserSpaceFreeBytes \ 1024 \ 1024)
                    fdspace.TotalUserSpaceMB = (TotalUserSpaceBytes \ 1024 \ 1024)
                    fdspace.TotalFreeSpaceMB = (TotalFreeSpaceBytes \ 1024 \ 1024)

                    fdspace.UserSpaceFreeGB = (UserSpaceFreeBytes \ 1024 \ 1024 \ 1024)
                    fdspace.TotalUserSpaceGB = (TotalUserSpaceBytes \ 1024 \ 1024 \ 1024)
                    fdspace.TotalFreeSpaceGB = (TotalFreeSpaceBytes \ 1024 \ 1024 \ 1024)

                    fdspace.UserSpaceFreeTB = (UserSpaceFreeBytes \ 1024 \ 1024 \ 1024 \ 1024)
                    fdspace.TotalUserSpaceTB = (TotalUserSpaceBytes \ 1024 \ 1024 \ 1024 \ 1024)
                    fdspace.TotalFreeSpaceTB = (TotalFreeSpaceBytes \ 1024 \ 1024 \ 1024 \ 1024)

                    ' Success is signalled by a Nothing message in the second tuple slot.
                    Return (fdspace, Nothing)

                Else
                    ' The API's Win32 error code is not captured; callers only get this fixed
                    ' text.
                    Return (Nothing, "Couldn't get drive details")
                End If

            Catch ex As Exception
                Return (Nothing, ex.Message)
            End Try

        End Function

        ''' <summary>
        ''' Indicates whether a drive is a solid-state device.
        ''' </summary>
        ''' <remarks></remarks>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.IO.Drive.SsdCheck")>
        Public NotInheritable Class SsdCheck
            ''' <summary>
            ''' Device types, methods and access flags combined by CTL_CODE into I/O control codes,
            ''' plus the property and query identifiers sent in a storage property query.
            ''' </summary>
            Private Const FILE_DEVICE_MASS_STORAGE As UInteger = &H2DUI
            Private Const IOCTL_STORAGE_BASE As UInteger = FILE_DEVICE_MASS_STORAGE
            Private Const FILE_DEVICE_CONTROLLER As UInteger = &H4UI
            Private Const IOCTL_SCSI_BASE As UInteger = FILE_DEVICE_CONTROLLER
            Private Const METHOD_BUFFERED As UInteger = &H0UI
            Private Const FILE_ANY_ACCESS As UInteger = &H0UI
            Private Const FILE_READ_ACCESS As UInteger = &H1UI
            Private Const FILE_WRITE_ACCESS As UInteger = &H2UI
            Private Const StorageDeviceSeekPenaltyProperty As UInteger = 7
            Private Const PropertyStandardQuery As UInteger = 0

            ''' <summary>
            ''' Packs the four fields into one control code: device type in bits 16 and up, access
            ''' in bits 14 and 15, function in bits 2 to 13 and method in bits 0 and 1. For example
            ''' CTL_CODE(&amp;H2D, &amp;H500, 0, 0) gives &amp;H2D0000 Or &amp;H1400 = &amp;H2D1400.
            ''' </summary>
            Private Shared Function CTL_CODE(ByVal DeviceType As UInteger, ByVal [Function] As UInteger, ByVal Method As UInteger,
            ByVal Access As UInteger) As UInteger
                Return ((DeviceType << 16) Or (Access << 14) Or ([Function] << 2) Or Method)
            End Function

            ''' <summary>
            ''' Returns True when the device reports no seek penalty and throws
            ''' InvalidOperationException when the volume can't be opened or queried.
            ''' </summary>
            Public Shared Function [IsSSD](drive As String) As Boolean

                If drive Is Nothing OrElse drive.IsEmpty(True) Then
                    Throw New ArgumentNullException(NameOf(drive), $"{NameOf(drive)} is null (Nothing in Visual Basic) or empty.")
                End If

                ' Keeps only the first two characters, so "C:\" and "C:" both give "C:"; a single
                ' character such as "C" is kept as it is.
                If drive.Length > 2 Then drive = drive.Substring(0, 2)
                drive = $"\\.\{drive}"

                Dim VolumeHandle As SafeFileHandle = Nothing
                Try
                    ' Opens with an access mask of zero, which is enough for a property query and
                    ' needs no read or write rights; exceptions are swallowed so the Nothing check
                    ' below reports the failure instead.
                    VolumeHandle = Kernel32.UnsafeNativeMethods.CreateFileW(drive, 0, FileShare.ReadWrite, IntPtr.Zero,
                    FileMode.Open, Structures.File.FILE_ATTRIBUTE_NORMAL, IntPtr.Zero)
                Catch ex As Exception
                End Try

                If (VolumeHandle Is Nothing OrElse VolumeHandle.IsInvalid) Then

                    ' The last Win32 error is turned into system message text for the exception.
                    Dim ErrorMessage As String = GetErrorMessage(Marshal.GetLastWin32Error())
                    Throw New InvalidOperationException($"CreateFile failed: {ErrorMessage}")
                End If

                ' With the storage base &H2D, function &H500 and no access bits, this gives
                ' &H2D1400.
                Dim IOCTL_STORAGE_QUERY_PROPERTY As UInteger = CTL_CODE(IOCTL_STORAGE_BASE, &H500, METHOD_BUFFERED, FILE_ANY_ACCESS)
                ' Asks for the seek-penalty property with a standard query, which fills a
                ' DEVICE_SEEK_PENALTY_DESCRIPTOR.
                Dim st_spq As New Structures.STORAGE_PROPERTY_QUERY With {.PropertyId = StorageDeviceSeekPenaltyProperty, .QueryType = PropertyStandardQuery}
                Dim dsp As New Structures.DEVICE_SEEK_PENALTY_DESCRIPTOR()
                Dim BytesReturned As UInteger
                Dim success As Boolean = Kernel32.UnsafeNativeMethods.Device.DeviceIoControl(VolumeHandle,
                                                                                     IOCTL_STORAGE_QUERY_PROPERTY,
                                                                                     st_spq, CUInt(Marshal.SizeOf(st_spq)),
                                                                                     dsp, CUInt(Marshal.SizeOf(dsp)),
                                                                                     BytesReturned, IntPtr.Zero)
                ' The handle is closed before success is checked, so the failing path below does
                ' not leave it open; the error code is read after Close, so it reflects whatever
                ' Close left behind.
                VolumeHandle.Close()

                If (Not success) Then
                    Dim ErrorMessage As String = GetErrorMessage(Marshal.GetLastWin32Error())
                    Throw New InvalidOperationException($"DeviceIoControl failed: {ErrorMessage}")
                End If

                ' A device that reports no seek penalty is treated as solid-state.
                Return Not dsp.IncursSeekPenalty
            End Function

            'http://stackoverflow.com/a/14134102
            Public Shared Sub HasNominalMediaRotationRate(sDrive As String)


                ' sDrive is passed unchanged, so it must already be a path CreateFileW can open,
                ' such as "\\.\C:"; failures are only written to the console and the method
                ' returns without a result.
                Dim hDrive As SafeFileHandle = Kernel32.UnsafeNativeMethods.CreateFileW(sDrive, Kernel32.GENERIC_READ Or Kernel32.GENERIC_WRITE, Kernel32.FILE_SHARE_READ Or Kernel32.FILE_SHARE_WRITE, IntPtr.Zero, Kernel32.OPEN_EXISTING, Structures.File.FILE_ATTRIBUTE_NORMAL, IntPtr.Zero)
                If hDrive Is Nothing OrElse hDrive.IsInvalid Then
                    Dim ErrorMessage As String = GetErrorMessage(Marshal.GetLastWin32Error())
                    Console.WriteLine("CreateFile failed. {0}{1}", ErrorMessage, vbCrLf)
                    Return
                End If

                ' With the controller base 4, function &H40B and read plus write access this gives
                ' (4 << 16) Or (3 << 14) Or (&H40B << 2) = &H4D02C.
                Dim IOCTL_ATA_PASS_THROUGH As UInteger = CTL_CODE(IOCTL_SCSI_BASE, &H40B, METHOD_BUFFERED, FILE_READ_ACCESS Or FILE_WRITE_ACCESS)
                Dim igq As New Structures.ATAIdentifyDeviceQuery
                ' Allocates 256 words (indices 0 to &HFF), which the next lines describe to the
                ' driver as a 512-byte reply.
                igq.data = New UShort(&HFF) {}
                igq.header.Length = CType(Marshal.SizeOf(igq.header), UShort)
                igq.header.AtaFlags = Kernel32.ATA_FLAGS_DATA_IN
                igq.header.DataTransferLength = CType(igq.data.Length * 2, UInteger) ' Size of "data" buffer, must be non-zero
                igq.header.TimeOutValue = 3
                ' The driver writes the reply at this offset from the start of the structure, so
                ' it must match the position of the data field.
                igq.header.DataBufferOffset = Marshal.OffsetOf(GetType(Structures.ATAIdentifyDeviceQuery), "data")
                igq.header.PreviousTaskFile = New Byte(7) {}
                igq.header.CurrentTaskFile = New Byte(7) {}
                ' Only the command byte in slot 6 is set; the previous task file is sent as all
                ' zeros.
                igq.header.CurrentTaskFile(6) = &HEC

                Dim BytesReturned As UInteger

                ' The same structure is passed as input and output so the reply is written into
                ' igq.data.
                Dim success As Boolean = Kernel32.UnsafeNativeMethods.Device.DeviceIoControl(hDrive, IOCTL_ATA_PASS_THROUGH, igq, CType(Marshal.SizeOf(igq), UInteger), igq, CType(Marshal.SizeOf(igq), UInteger), BytesReturned, IntPtr.Zero)

                hDrive.Close()

                If Not success Then
                    Dim ErrorMessage As String = GetErrorMessage(Marshal.GetLastWin32Error())
                    Console.WriteLine("DeviceIoControl failed. {0}{1}", ErrorMessage, vbCrLf)
                    Return
                End If

                ' Word 217 of the reply is compared with 1: a value of 1 is printed as
                ' non-rotating, and any other value as rotating.
                If (igq.data(217) = 1) Then
                    Console.WriteLine("This drive is a NON-ROTATING device.{0}", vbCrLf)
                Else
                    Console.WriteLine("This drive is ROTATING device.{0}", vbCrLf)
                End If
            End Sub

            ''' <summary>
            ''' Turns a Win32 error code into system message text, using language 0 so the system
            ''' picks the language.
            ''' </summary>
            Private Shared Function GetErrorMessage(ByVal code As Integer) As String

                ' FormatMessage is told the buffer's capacity of 255, so longer messages come back
                ' cut short.
                Dim msgBuf As New StringBuilder(255)
                Kernel32.UnsafeNativeMethods.FormatMessage(Kernel32.FORMAT_MESSAGE_FROM_SYSTEM, IntPtr.Zero, code, 0, msgBuf, msgBuf.Capacity, IntPtr.Zero)
                Return msgBuf.ToString()
            End Function

        End Class

        ''' <summary>
        ''' Holds the three byte counts from GetFreeDiskSpace together with copies rounded down to
        ''' KB, MB, GB and TB, all filled in one pass by that method.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.IO.Drive.FreeDiskSpace")>
        Public Class FreeDiskSpace

            ''' <summary>
            ''' Holds the normalised root path, for example "N:\", when filled by GetFreeDiskSpace.
            ''' </summary>
            Public Property DriveLetter As String

            ''' <summary>
            ''' Bytes free to the calling user; HasEnoughSpaceForFile compares file sizes against
            ''' this value.
            ''' </summary>
            Public Property UserSpaceFreeBytes As Long
            Public Property TotalUserSpaceBytes As Long
            Public Property TotalFreeSpaceBytes As Long

            Public Property UserSpaceFreeKB As Long
            Public Property TotalUserSpaceKB As Long
            Public Property TotalFreeSpaceKB As Long

            Public Property UserSpaceFreeMB As Long
            Public Property TotalUserSpaceMB As Long
            Public Property TotalFreeSpaceMB As Long

            Public Property UserSpaceFreeGB As Long
            Public Property TotalUserSpaceGB As Long
            Public Property TotalFreeSpaceGB As Long

            Public Property UserSpaceFreeTB As Long
            Public Property TotalUserSpaceTB As Long
            Public Property TotalFreeSpaceTB As Long

            ''' <summary>
            ''' Shows the drive with its total free space in whole GB, for example "N:\ (1 GB)";
            ''' without a drive letter it falls back to the type name.
            ''' </summary>
            Public Overrides Function ToString() As String
                If DriveLetter IsNot Nothing AndAlso DriveLetter.Length > 0 Then
                    Return $"{DriveLetter} ({TotalFreeSpaceGB} GB)"
                Else
                    Return MyBase.ToString()
                End If
            End Function

        End Class ' FreeDiskSpace

        ''' <summary>
        ''' Drive details.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.IO.Drive.DriveDetails")>
        Public Class DriveDetails

            ''' <summary>
            ''' Protected Friend so GetDetails can fill these fields while callers only see the
            ''' read-only properties; they start as empty strings, so a failed query yields ""
            ''' rather than Nothing.
            ''' </summary>
            Protected Friend _serial As String = ""    'Drive Serial
            Protected Friend _firmware As String = ""  'Drive Firmware
            Protected Friend _model As String = "" 'Drive Model

            ''' <summary>
            ''' The read-only text properties are kept out of XML, which leaves DataDump as the only
            ''' read/write public member in serialized output.
            ''' </summary>
            <XmlIgnore>
            Public ReadOnly Property Serial() As String
                Get
                    Return _serial
                End Get
            End Property

            <XmlIgnore>
            Public ReadOnly Property Firmware() As String
                Get
                    Return _firmware
                End Get
            End Property

            <XmlIgnore>
            Public ReadOnly Property Model() As String
                Get
                    Return _model
                End Get
            End Property

            ''' <summary>
            ''' Full swapped dump of the reply buffer; stays "" when the device could not be opened
            ''' or queried.
            ''' </summary>
            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue("")>
            Public Property DataDump As String = ""
            <XmlIgnore>
            Public ReadOnly Property ErrorCode As Integer
                Get
                    Return _errorCode
                End Get
            End Property

            ''' <summary>
            ''' Holds the Win32 error from opening the device; it stays zero when the open succeeds,
            ''' even if the later query fails.
            ''' </summary>
            Protected Friend _errorCode As Integer   'Kernel32 Windows IoCtrl error code

        End Class

        ''' <summary>
        ''' Immutable snapshot of the drive geometry reported by GetDiskFreeSpace; every value is
        ''' set once in the constructor and only exposed through read-only properties.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)>
        <XmlType("VellaZa.Framework.IO.Drive.DiskInformation")>
        Public Class DiskInformation

            ''' <summary>
            ''' Stores the raw values and derives SpaceTotal from them; when isValid is False the
            ''' counts are zero and SpaceTotal becomes zero too.
            ''' </summary>
            Public Sub New(driveLetter As Char, isValid As Boolean, sectorsPerCluster As UInt32,
                           bytesPerSector As UInt32, numberOfFreeClusters As UInt32,
                           totalNumberOfClusters As UInt32, errorCode As Integer)

                Me._DriveLetter = driveLetter

                Me._IsValid = isValid

                Me._SectorsPerCluster = sectorsPerCluster
                Me._BytesPerSector = bytesPerSector
                Me._NumberOfFreeClusters = numberOfFreeClusters
                Me._TotalNumberOfClusters = totalNumberOfClusters

                ' Converting the first operand to ULong makes the whole product 64-bit; for
                ' example 8 sectors times 512 bytes times 2,000,000 clusters is 8,192,000,000,
                ' more than UInt32 can hold.
                Me._SpaceTotal = CULng(Me.SectorsPerCluster) * Me.BytesPerSector * Me.TotalNumberOfClusters

                Me._ErrorCode = errorCode

            End Sub

            ''' <summary>
            ''' Leaves every field at its default: a null character, zero counts, False and error
            ''' code zero; XmlSerializer needs a parameterless constructor.
            ''' </summary>
            Sub New()
            End Sub

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <XmlIgnore>
            Public ReadOnly Property DriveLetter() As Char
                Get
                    Return Me._DriveLetter
                End Get
            End Property
            ''' <summary>
            ''' Backing field set only by the constructor; the same holds for the other backing
            ''' fields of this class.
            ''' </summary>
            Dim _DriveLetter As Char

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(0)>
            <XmlIgnore>
            Public ReadOnly Property SectorsPerCluster() As UInt32
                Get
                    Return Me._SectorsPerCluster
                End Get
            End Property
            Dim _SectorsPerCluster As UInt32

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(0)>
            <XmlIgnore>
            Public ReadOnly Property BytesPerSector() As UInt32
                Get
                    Return Me._BytesPerSector
                End Get
            End Property
            Dim _BytesPerSector As UInt32

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(0)>
            <XmlIgnore>
            Public ReadOnly Property NumberOfFreeClusters() As UInt32
                Get
                    Return Me._NumberOfFreeClusters
                End Get
            End Property
            Dim _NumberOfFreeClusters As UInt32

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(0)>
            <XmlIgnore>
            Public ReadOnly Property TotalNumberOfClusters() As UInt32
                Get
                    Return Me._TotalNumberOfClusters
                End Get
            End Property
            Dim _TotalNumberOfClusters As UInt32

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(0.0F)>
            <XmlIgnore>
            Public ReadOnly Property SpaceTotal() As UInt64
                Get
                    Return Me._SpaceTotal
                End Get
            End Property
            ''' <summary>
            ''' Total capacity in bytes, derived as sectors per cluster times bytes per sector times
            ''' total clusters; free space is not included.
            ''' </summary>
            Dim _SpaceTotal As UInt64

            ''' <summary> 
            ''' Checks if the drive is valid. 
            ''' </summary> 
            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(False)>
            <XmlIgnore>
            Public ReadOnly Property IsValid() As Boolean
                Get
                    ' Reflects the native call's return value: True means the counts are filled
                    ' and ErrorCode is zero.
                    Return Me._IsValid
                End Get
            End Property
            ''' <summary> 
            ''' Checks if the drive is valid. 
            ''' </summary> 
            Dim _IsValid As Boolean

            <Category("")>
            <Description("")>
            <Browsable(True)>
            <DefaultValue(0)>
            <XmlIgnore>
            Public ReadOnly Property ErrorCode() As Integer
                Get
                    ' Zero whenever IsValid is True; otherwise it holds the last Win32 error
                    ' captured right after the failed call.
                    Return Me._ErrorCode
                End Get
            End Property
            ''' <summary>
            ''' An error code returned from the GetDiskFreeSpace method.
            ''' </summary>
            Dim _ErrorCode As Integer

        End Class ' DiskInformation

    End Class

End Namespace
