' Turns a SecureString into an ordinary string through a temporary unmanaged copy, and tests for
' emptiness with Nothing counted as empty.
Imports System.Runtime.CompilerServices
Imports System.Runtime.InteropServices
Imports System.Security

Namespace ExtensionMethods
<System.ComponentModel.EditorBrowsable(System.ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("VellaZa.Framework.ExtensionMethods.SecureStringExtensions")>
Public Module SecureStringExtensions

    <Extension()>
    Public Function ToUnsecureString(ByVal secureString As SecureString) As String
        If secureString Is Nothing Then
            Return Nothing
        End If
        ' A zero-length value returns String.Empty without copying anything to unmanaged memory.
        If (secureString.Length = 0) Then
            Return String.Empty
        End If

        Dim rtnVal As IntPtr = IntPtr.Zero
        Try
            rtnVal = Marshal.SecureStringToGlobalAllocUnicode(secureString)
            Return Marshal.PtrToStringUni(rtnVal)
        Finally
            ' Runs even when reading the copy throws, so the unmanaged buffer is zeroed and freed
            ' on every path that reached the allocation.
            Marshal.ZeroFreeGlobalAllocUnicode(rtnVal)
        End Try
    End Function

    <Extension()>
    Public Function IsEmpty(ByVal value As System.Security.SecureString) As Boolean
        Return (value Is Nothing OrElse value.Length = 0)
    End Function

    <Extension()>
    Public Function IsNotEmpty(ByVal value As System.Security.SecureString) As Boolean
        Return ((value IsNot Nothing) AndAlso Not value.Length = 0)
    End Function

End Module
End Namespace
