Option Strict On
Option Explicit On

Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Runtime.CompilerServices

Namespace ExtensionMethods

''' <summary>
''' Every overload here treats Nothing as empty, so callers need no separate null check.
''' </summary>
Public Module ArrayExtensions
    
    ''' <summary>
    '''     Check for empty IList
    ''' </summary>
    <Extension()> _
    Public Function IsEmpty(ByVal aList As IList) As Boolean
        Return ((aList Is Nothing) OrElse (aList.Count = 0))
    End Function
    
    ''' <summary>
    '''     Check for non empty IList
    ''' </summary>
    <Extension()> _
    Public Function IsNotEmpty(ByVal aList As IList) As Boolean
        Return ((aList IsNot Nothing) AndAlso (aList.Count <> 0))
    End Function
    
    ''' <summary>
    '''     Check for empty Array
    ''' </summary>
    <Extension()> _
    Public Function IsEmpty(ByVal aArray As Array) As Boolean
        Return ((aArray Is Nothing) OrElse (aArray.Length = 0))
    End Function
    
    ''' <summary>
    '''     Check for non empty Array
    ''' </summary>
    <Extension()> _
    Public Function IsNotEmpty(ByVal aArray As Array) As Boolean
        Return ((aArray IsNot Nothing) AndAlso (aArray.Length <> 0))
    End Function
    
    ''' <summary>
    ''' IList and Array both implement ICollection; for other collections this overload applies, and
    ''' a type that matches several takes the most specific one.
    ''' </summary>
    <Extension()> _
    Public Function IsEmpty(ByVal aList As ICollection) As Boolean
        Return ((aList Is Nothing) OrElse (aList.Count = 0))
    End Function
    
    <Extension()> _
    Public Function IsNotEmpty(ByVal aList As ICollection) As Boolean
        Return Not IsEmpty(aList)
    End Function
End Module

End Namespace
