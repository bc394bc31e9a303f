Option Strict On
Option Explicit On

Imports System
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports FS.Plugins.ExtensionMethods

Namespace ExtensionMethods

Public Module StringExtensions
    
    <Extension()> _
    Public Function IsEmpty(ByVal aString As String, ByVal trim As Boolean) As Boolean
        If (aString Is Nothing) Then
            Return True
        ElseIf trim Then
            ' Only when trim is True does text of nothing but whitespace, such as "  ", count as
            ' empty.
            Return (aString.Trim.Length = 0)
        End If
        
        Return (aString.Length = 0)
    End Function
    
    <Extension()> _
    Public Function IsEmpty(ByVal aString As String) As Boolean
        Return ((aString Is Nothing) OrElse (aString.Length = 0))
    End Function
    
    <Extension()> _
    Public Function IsNotEmpty(ByVal aString As String, ByVal trim As Boolean) As Boolean
        Return Not IsEmpty(aString, trim)
    End Function
    
    <Extension()> _
    Public Function IsNotEmpty(ByVal aString As String) As Boolean
        Return Not IsEmpty(aString)
    End Function
    
    ''' <summary>
    ''' Text shorter than or equal to length comes back unchanged. Otherwise Left("abcdef", 3) gives
    ''' "abc...", so the result can be three characters longer than length.
    ''' </summary>
    <Extension()> _
    Public Function Left(ByVal aString As String, ByVal length As Integer, ByVal includeElipsis As Boolean) As String
        If (aString.Length <= length) Then
            Return aString
        End If
        
        Return (aString.Substring(0, length) & (If(includeElipsis, "...", "")))
    End Function
    
    <Extension()> _
    Public Function Left(ByVal aString As String, ByVal length As Integer) As String
        Return Left(aString, length, True)
    End Function
    
    <Extension()> _
    Public Function StartsWith(ByVal aString As String, ByVal value As String(), ByVal ignoreCase As Boolean) As Boolean
        If ArrayExtensions.IsEmpty(value) Then
            Throw New ArgumentException("value cannot be null (Nothing in Visual Basic) or empty.", "value")
        End If
        
        ' An empty prefix in the array matches any text.
        For Each v As String In value
            If aString.StartsWith(v, ignoreCase, CultureInfo.InvariantCulture) Then
                Return True
            End If
        Next
        
        Return False
    End Function
    
    <Extension()> _
    Public Function StartsWith(ByVal aString As String, ByVal value As String()) As Boolean
        ' This overload compares without regard to case.
        Return StartsWith(aString, value, True)
    End Function
    
    <Extension()> _
    Public Function GetStringOrEmpty(ByVal aString As String) As String
        If (aString Is Nothing) Then
            Return ""
        Else
            Return aString
        End If
    End Function
    
    <Extension()> _
    Public Function Repeat(ByVal aString As String, ByVal repetitions As Integer) As String
        If (aString Is Nothing) Then
            Return Nothing
        End If
        
        If (aString.Length = 0) Then
            Return ""
        End If
        
        ' A zero or negative count still gives one copy, not an empty string. Repeat("ab", 3)
        ' gives "ababab".
        If (repetitions <= 0) Then
            repetitions = 1
        End If
        
        Dim result As String = ""
        
        For i As Integer = 1 To repetitions
            result &= aString
        Next
        
        Return result
    End Function
    
    <Extension()> _
    Public Function ToUri(ByVal aString As String) As Uri
        ' Nothing or relative text such as "folder/file" makes the Uri constructor throw.
        Return New Uri(aString)
    End Function
    
    <Extension()> _
    Public Function RemoveLeft(ByVal text As String, ByVal count As Integer) As String
        If ((text Is Nothing) OrElse (text.Length = 0)) Then
            Throw New ArgumentNullException("text", "Parameter cannot be null (Nothing in Visual Basic) or empty.")
        End If
        
        ' A count larger than the text gives Nothing, while a count equal to the length gives "".
        If (count > text.Length) Then
            Return Nothing
        End If
        
        Return text.Substring(count)
    End Function
    
    <Extension()> _
    Public Function RemoveRight(ByVal text As String, ByVal count As Integer) As String
        If ((text Is Nothing) OrElse (text.Length = 0)) Then
            Throw New ArgumentNullException("text", "Parameter cannot be null (Nothing in Visual Basic) or empty.")
        End If
        
        ' count must lie between 0 and the text length, or Substring throws.
        ' RemoveRight("file.txt", 4) gives "file".
        Dim result As String = text.Substring(0, (text.Length - count))
        Return result
    End Function
End Module

End Namespace
