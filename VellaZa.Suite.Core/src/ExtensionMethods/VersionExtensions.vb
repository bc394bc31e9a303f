' Compares Version objects with explicit handling of a Nothing receiver, and tests whether a
' version is all zeros.
Option Explicit On
Option Infer Off
Option Strict On

Imports System.Runtime.CompilerServices
Imports System.Security
Imports System.Windows.Forms

Namespace ExtensionMethods

    Public Module VersionExtensions

        <Extension()>
        Public Function IsGreaterThan(ByVal version As Version, ByVal value As Version) As Boolean

            ' A Nothing receiver is treated as older than anything. It is never greater here and
            ' always lesser in IsLesserThan, even against Nothing.
            If version Is Nothing Then
                Return False
            End If

            Return version > value

        End Function

        <Extension()>
        Public Function IsLesserThan(ByVal version As Version, ByVal value As Version) As Boolean

            If version Is Nothing Then
                Return True
            End If

            Return version < value

        End Function

        <Extension()>
        Public Function IsEmpty(ByVal version As Version) As Boolean

            If version Is Nothing Then
                Return True
            End If

            ' Unset Build and Revision are -1, not 0. So New Version(0, 0) is not empty, while New
            ' Version(0, 0, 0, 0) is.
            Return version.Major = 0 AndAlso
                   version.Minor = 0 AndAlso
                   version.Build = 0 AndAlso
                   version.Revision = 0

        End Function

    End Module

End Namespace
