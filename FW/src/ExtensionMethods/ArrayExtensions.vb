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
    
    ''' <summary>
    '''     Picks an item of the list at random, as a T (Nothing for an empty list)
    ''' </summary>
    <Extension()> _
    Public Function GetRandomElement(Of T)(ByVal aList As IList) As T
        If aList Is Nothing OrElse aList.Count = 0 Then Return Nothing
        Return DirectCast(aList(Utility.Randomisation.Random.Next(0, aList.Count)), T)
    End Function
    
    ''' <summary>
    '''     Keeps the first count items of the list and removes the rest
    ''' </summary>
    ''' <returns>The number of items removed</returns>
    <Extension()> _
    Public Function KeepFirst(Of T)(ByVal aList As List(Of T), ByVal count As Integer) As Integer
        If aList Is Nothing OrElse aList.Count <= count Then Return 0
        If count < 0 Then count = 0
        Dim removed As Integer = aList.Count - count
        aList.RemoveRange(count, removed)
        Return removed
    End Function
    
    ''' <summary>
    '''     Sets every element of the array to its default value (zero for bytes)
    ''' </summary>
    <Extension()> _
    Public Sub Clear(ByVal aArray As Array)
        If aArray Is Nothing Then Return
        Array.Clear(aArray, 0, aArray.Length)
    End Sub
End Module

End Namespace
