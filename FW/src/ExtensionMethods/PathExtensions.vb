' Exposes path parsing as extension methods on String, so a path can be queried with member syntax
' such as fileName.GetExtension(). Four methods forward straight to System.IO.Path and the last
' forwards to FW.IO.Path.GetLastPath. None keeps state, so null or malformed input behaves exactly
' as it does in the called method.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.IO

Namespace ExtensionMethods

    Public Module PathExtensions

        <Runtime.CompilerServices.Extension()>
        Public Function GetFileName(ByVal value As String) As String
            Return Path.GetFileName(value)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetFileNameWithoutExtension(ByVal value As String) As String
            Return Path.GetFileNameWithoutExtension(value)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetExtension(ByVal value As String) As String
            Return Path.GetExtension(value)
        End Function

        <Runtime.CompilerServices.Extension()>
        Public Function GetDirectoryName(ByVal value As String) As String
            ' Path.GetDirectoryName returns Nothing for a root path such as "C:\", so callers
            ' should not assume the result is non-null.
            Return Path.GetDirectoryName(value)
        End Function

        ''' <summary>
        ''' Gets the last part of a path (see <see cref="IO.Path.GetLastPath"/>).
        ''' </summary>
        <Runtime.CompilerServices.Extension()>
        Public Function GetLastPath(ByVal value As String) As String
            Return FW.IO.Path.GetLastPath(value)
        End Function

    End Module

End Namespace
