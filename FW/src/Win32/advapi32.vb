' These methods enable privileges in the current process's access token. Both open the token with
' TOKEN_ADJUST_PRIVILEGES (&H20) and TOKEN_QUERY (&H8), look up the privilege's LUID, call
' AdjustTokenPrivileges, and close the token afterwards. SetP handles only SeShutdownPrivilege and
' passes a Luid2 structure by reference. SetPrivilege builds a TOKEN_PRIVILEGES in unmanaged
' memory and can also disable a privilege.
Imports System.Runtime.InteropServices
Imports FW.Win32.Structures

Namespace Win32
<Xml.Serialization.XmlType("VellaZa.Framework.Win32.AdvApi32")>
Public NotInheritable Class AdvApi32

    Public Shared Function SetP() As Boolean
        Dim p As IntPtr = Process.GetCurrentProcess.Handle

        Dim MyLuid As New Luid2()
        Dim hToken As IntPtr = Nothing

        ' A zero result means the token could not be opened. The method returns at once because
        ' there is no handle to close yet.
        If UnsafeNativeMethods.OpenProcessToken(p, &H20 Or &H8, hToken) = 0 Then Return False
        MyLuid.Count = 1
        MyLuid.Luid = 0L
        ' 2 is SE_PRIVILEGE_ENABLED. Luid starts at zero and is filled in by the lookup through
        ' its ByRef argument.
        MyLuid.Attr = 2

        ' AndAlso skips the adjustment if the lookup fails. AdjustTokenPrivileges reports success
        ' even when the privilege isn't held, and signals that case through the last Win32 error
        ' (ERROR_NOT_ALL_ASSIGNED). The final check therefore makes the result True only when the
        ' privilege was actually enabled.
        Dim ok As Boolean = UnsafeNativeMethods.LookupPrivilegeValue2(Nothing, "SeShutdownPrivilege", MyLuid.Luid) _
            AndAlso UnsafeNativeMethods.AdjustTokenPrivileges2(hToken, False, MyLuid, 0, IntPtr.Zero, IntPtr.Zero) _
            AndAlso Marshal.GetLastWin32Error = 0
        ' The token is closed whether or not the adjustment succeeded.
        UnsafeNativeMethods.CloseHandle(hToken)
        Return ok
    End Function

    ''' <summary>
    '''Sets a specific privilege.
    '''</summary>
    Public Shared Function SetPrivilege(ByVal privilege As String, ByVal enable As Boolean) As Boolean
        Dim result As Boolean
        Dim returnLength As Integer
        Dim token As IntPtr = IntPtr.Zero

        Dim newPrivileges As TOKEN_PRIVILEGES
        newPrivileges = New TOKEN_PRIVILEGES()

        ' The three integers mirror one LUID_AND_ATTRIBUTES entry. Index 0 holds the LUID low
        ' part, index 1 the high part, and index 2 the attributes, as filled in further down.
        newPrivileges.Privileges = New Integer(2) {}
        newPrivileges.PrivilegeCount = 1

        Dim previousPrivileges As TOKEN_PRIVILEGES
        previousPrivileges = New TOKEN_PRIVILEGES()

        previousPrivileges.Privileges = New Integer(2) {}
        Dim privilegieLUID As LUID
        privilegieLUID = New LUID()

        ' Set privilegies to be enabled/disabled.
        newPrivileges.Privileges(2) = If(enable, 2, 0)

        ' Get LUID from privileges string.
        If UnsafeNativeMethods.LookupPrivilegeValue(Nothing, privilege, privilegieLUID) Then

            Dim currentProcess As Process = Process.GetCurrentProcess

            ' result is still False at this point, so the method returns False.
            If currentProcess.Handle = IntPtr.Zero Then Return result

            ' Open process access token.
            If UnsafeNativeMethods.OpenProcessToken(currentProcess.Handle, &H20 Or &H8, token) Then

                ' Set number of privileges.
                newPrivileges.PrivilegeCount = 1
                ' 2 enables the privilege and 0 removes its enabled flag.
                newPrivileges.Privileges(2) = If(enable, 2, 0)
                newPrivileges.Privileges(1) = privilegieLUID.HighPart
                newPrivileges.Privileges(0) = privilegieLUID.LowPart

                Dim newPrivilegesLength As Integer = 256
                ' Needed because the native AdjustTokenPrivileges declaration takes NewState as a
                ' raw pointer, so the structure has to be copied into unmanaged memory first.
                Dim newPrivilegesPointer As IntPtr = Marshal.AllocHGlobal(newPrivilegesLength)
                Marshal.StructureToPtr(newPrivileges, newPrivilegesPointer, True)

                If UnsafeNativeMethods.AdjustTokenPrivileges(token, False, newPrivilegesPointer _
                    , newPrivilegesLength, IntPtr.Zero, returnLength) Then

                    ' This is the same all-assigned check as in SetP.
                    If Marshal.GetLastWin32Error = 0 Then
                        result = True
                    End If
                Else
                    ' On failure the error code is only written to the console, and result stays
                    ' False.
                    Console.WriteLine(Marshal.GetLastWin32Error)
                End If

                ' Trap previous token privileges.
                previousPrivileges = CType(Marshal.PtrToStructure(newPrivilegesPointer, GetType(TOKEN_PRIVILEGES)), TOKEN_PRIVILEGES)

                ' Free allocated memory.
                Marshal.FreeHGlobal(newPrivilegesPointer)

            End If

        End If

        'Close process access token.
        If token <> IntPtr.Zero Then
            ' The token is closed on every path that opened it, including when the adjustment
            ' failed.
            UnsafeNativeMethods.CloseHandle(token)
        End If

        Return result
    End Function

    <Xml.Serialization.XmlType(".VellaZa.Framework.Win32.AdvApi32UnsafeNativeMethods")>
    Public NotInheritable Class UnsafeNativeMethods

        Public Declare Ansi Function GetFileSecurity Lib "advapi32.dll" Alias "GetFileSecurityA" (ByVal lpFileName As String, ByVal RequestedInformation As Integer, ByRef pSecurityDescriptor As Byte, ByVal nLength As Integer, ByRef lpnLengthNeeded As Integer) As Integer

        Public Declare Ansi Function GetSecurityDescriptorOwner Lib "advapi32.dll" (ByRef ppSecurityDescriptor As Byte, ByRef ppOwner As Integer, ByRef lpbOwnerDefaulted As Integer) As Integer

        Public Declare Ansi Function LookupAccountSid Lib "advapi32.dll" Alias "LookupAccountSidA" (ByVal lpSystemName As String, ByVal Sid As Integer, ByVal name As String, ByRef cbName As Integer, ByVal ReferencedDomainName As String, ByRef cbReferencedDomainName As Integer, ByRef peUse As Integer) As Integer

        ''' <summary>
        ''' On success the looked-up LUID is written into lpLuid.
        ''' </summary>
        <DllImport("advapi32.dll", EntryPoint:="LookupPrivilegeValue", SetLastError:=True)>
        Public Shared Function LookupPrivilegeValue(lpSystemName As String, lpName As String, ByRef lpLuid As LUID) As Boolean
        End Function

        <DllImport("advapi32.dll", EntryPoint:="OpenProcessToken", SetLastError:=True)>
        <System.Security.SuppressUnmanagedCodeSecurity>
        Public Shared Function OpenProcessToken(ProcessHandle As IntPtr, DesiredAccess As Integer, ByRef TokenHandle As IntPtr) As Integer
        End Function

        <DllImport("kernel32.dll", EntryPoint:="CloseHandle", SetLastError:=True)>
        Public Shared Function CloseHandle(hHandle As IntPtr) As Boolean
        End Function

        <DllImport("advapi32.dll", EntryPoint:="AdjustTokenPrivileges", SetLastError:=True)>
        <System.Security.SuppressUnmanagedCodeSecurity>
        Public Shared Function AdjustTokenPrivileges(TokenHandle As IntPtr, DisableAllPrivileges As Boolean, ByVal NewState As IntPtr, BufferLength As Integer, ByVal PreviousState As IntPtr, ByRef ReturnLength As Integer) As Integer
        End Function

        ''' <summary>
        ''' Returns the LUID as one 64-bit Long, matching the Luid field of Luid2.
        ''' </summary>
        Public Declare Ansi Function LookupPrivilegeValue2 Lib "advapi32.dll" Alias "LookupPrivilegeValueA" (ByVal host As String, ByVal name As String, ByRef pluid As Long) As Boolean

        ''' <summary>
        ''' prev and relen are passed as IntPtr.Zero by SetP, so the previous privilege state is not
        ''' returned.
        ''' </summary>
        Public Declare Ansi Function AdjustTokenPrivileges2 Lib "advapi32.dll" Alias "AdjustTokenPrivileges" (ByVal htok As IntPtr, ByVal disall As Boolean, ByRef newst As Luid2, ByVal len As Integer, ByVal prev As IntPtr, ByVal relen As IntPtr) As Boolean

    End Class

End Class

End Namespace
