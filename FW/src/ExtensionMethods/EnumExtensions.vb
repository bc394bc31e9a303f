Imports FW.AppFramework
Imports FW.IO

Imports System.ComponentModel
Imports System.Runtime.CompilerServices
Imports System.Xml.Serialization

Namespace ExtensionMethods

  ''' <summary>
  ''' The <see cref="EnumExtensions"/> module contains extension methods for the <see cref="Enum"/> class.
  ''' </summary>
  ''' <remarks></remarks>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.ExtensionMethods.EnumExtensions")>
  Public Module EnumExtensions

#Region " FlagValue Class "

    ''' <summary>
    ''' FlagValue holds a flag widened to Long or ULong according to the target enum's underlying
    ''' type. Exactly one of Signed or Unsigned is set, so one bitwise path serves every enum size.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.ExtensionMethods.EnumExtensions.FlagValue")>
    Private Class FlagValue

#Region " Attributes "

      Private _uint64 As Type = GetType(UInt64)
      Private _uint32 As Type = GetType(UInt32)

#End Region

#Region " Properties "

      Public Signed As Long?

      Public Unsigned As ULong?

#End Region

#Region " Constructor "

      Public Sub New(value As Object, type As Type)
        ' type is the enum being changed, not the type of value. The exception names the value
        ' parameter.
        If Not type.IsEnum Then Throw New ArgumentException("Value provided is not an enumerated type.", NameOf(value))

        Dim underlyingType As Type = [Enum].GetUnderlyingType(type)

        ' UInt32 and UInt64 enums take the unsigned path, so UInt64 values above Long.MaxValue
        ' convert without overflow. All other underlying types fit in Int64.
        If underlyingType.Equals(Me._uint32) OrElse underlyingType.Equals(Me._uint64) Then
          Me.Unsigned = Convert.ToUInt64(value)
        Else
          Me.Signed = Convert.ToInt64(value)
        End If
      End Sub

#End Region

    End Class

#End Region

#Region " Methods "

    ''' <summary>
    ''' (<see cref="Extension()"/>) Gets all names and their values of a custom type.
    ''' </summary>
    ''' <param name="value">The source enumerator type.</param>
    ''' <returns>A <see cref="Dictionary(Of String, T)"/> object with all enum names and values.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function GetNamesAndValues(Of T)(value As [Enum]) As Dictionary(Of String, T)
      Dim ret As New Dictionary(Of String, T)
      ' GetValues can list the same value under several aliases. ToString yields only one name for
      ' them, so repeated keys are skipped. T must match the enum type, or the For Each cast
      ' fails.
      Dim arr As Array = [Enum].GetValues(value.GetType)
      For Each name As T In arr
        If ret.ContainsKey(name.ToString) Then Continue For
        ret.Add(name.ToString, name)
      Next

      Return ret
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Adds an <see cref="Enum"/> to the existing flag.
    ''' </summary>
    ''' <param name="aEnum">The existing <see cref="FlagsAttribute" /> Enum value.</param>
    ''' <param name="append">The <see cref="FlagsAttribute" /> Enum value to add to the existing flag.</param>
    ''' <returns>The enum result of the existing value plus the addition of the new flag value.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function AddFlag(Of T)(aEnum As [Enum], append As T) As T
      Dim type As Type = aEnum.GetType()
      Dim value As Object = aEnum

      ' The flag is read using aEnum's underlying type and OR-ed in. For example, Read = 1 with
      ' Write = 2 gives 3.
      Dim flag As New FlagValue([append], type)
      If flag.Signed.HasValue Then
        value = Convert.ToInt64(aEnum) Or flag.Signed.Value
      ElseIf flag.Unsigned.HasValue Then
        value = Convert.ToUInt64(aEnum) Or flag.Unsigned.Value
      End If

      ' Enum.Parse accepts the numeric string even when no member has that exact value. The result
      ' is cast to T, so T must be aEnum's enum type.
      Return DirectCast([Enum].Parse(type, value.ToString), T)
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Removes an Enum from an existing flag.
    ''' </summary>
    ''' <param name="value">The existing <see cref="FlagsAttribute" /> enum value.</param>
    ''' <param name="remove">The <see cref="FlagsAttribute" /> enum value to remove from the existing flag.</param>
    ''' <returns>The enum result of the existing value minus the item to remove.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function RemoveFlag(Of T)(value As [Enum], remove As T) As T
      Dim type As Type = value.GetType()
      Dim iValue As Object = value

      Dim flag As New FlagValue(remove, type)
      If flag.Signed.HasValue Then
        ' And Not clears only the given bits. For example, 3 And Not 2 gives 1.
        iValue = Convert.ToInt64(value) And Not flag.Signed.Value
      ElseIf flag.Unsigned.HasValue Then
        iValue = Convert.ToUInt64(value) And Not flag.Unsigned.Value
      End If

      Return DirectCast([Enum].Parse(type, iValue.ToString), T)
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Checks whether an Enum has a specific <see cref="FlagsAttribute" />.
    ''' </summary>
    ''' <param name="aEnum">The existing <see cref="FlagsAttribute" /> enum value.</param>
    ''' <param name="check">The <see cref="FlagsAttribute" /> enum value to check.</param>
    ''' <returns><c>True</c> if it contains the flag, <c>False</c> otherwise.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function HasFlag(Of T)(aEnum As [Enum], check As T) As Boolean
      Dim type As Type = aEnum.GetType()

      Dim flag As New FlagValue(check, type)
      If flag.Signed.HasValue Then
        ' Every bit of check must be set. A check value of 0 always returns True.
        Return ((Convert.ToInt64(aEnum) And flag.Signed.Value) = flag.Signed.Value)
      ElseIf flag.Unsigned.HasValue Then
        Return ((Convert.ToUInt64(aEnum) And flag.Unsigned.Value) = flag.Unsigned.Value)
      Else
        Return False
      End If
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Checks whether an Enum does not have a specific <see cref="FlagsAttribute" />.
    ''' </summary>
    ''' <param name="aEnum">The existing <see cref="FlagsAttribute" /> enum value.</param>
    ''' <param name="flag">The <see cref="FlagsAttribute" /> enum value to check.</param>
    ''' <returns><c>True</c> if the flag is missing, <c>False</c> otherwise.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function MissingFlag(Of T)(aEnum As [Enum], flag As T) As Boolean
      Return Not HasFlag(Of T)(aEnum, flag)
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Determines whether the application should exit, 
    ''' based upon the specified <paramref name="value"/>.
    ''' </summary>
    ''' <param name="value">The <see cref="App.AppState"/> value.</param>
    ''' <returns><c>True</c> if the application should exit, <c>False</c> otherwise.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function ShouldExit(value As App.AppState) As Boolean
      ' Any one of these bits means exit, even when it is combined with other states.
      If (value And App.AppState.AlreadyRunning) = App.AppState.AlreadyRunning Then Return True
      If (value And App.AppState.InvalidExecutable) = App.AppState.InvalidExecutable Then Return True
      If (value And App.AppState.Expired) = App.AppState.Expired Then Return True

      Return False
    End Function

#End Region

  End Module

  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.ExtensionMethods.EnumExtensions.FileItemsExtensions")>
  Public Module FileItemsExtensions

#Region " Methods "

    ''' <summary>
    ''' (<see cref="Extension()"/>) Checks whether this <see cref="IO.Directory.FileItems"/> collection is empty.
    ''' </summary>
    ''' <param name="fileItems">The <see cref="IO.Directory.FileItems"/> collection to check.</param>
    ''' <returns>True if <paramref name="fileItems"/> is empty, False otherwise.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function IsEmpty(fileItems As Directory.FileItems) As Boolean
      ' A Nothing collection or a Nothing Items list counts as empty, so this can be called on a
      ' Nothing receiver.
      Return fileItems Is Nothing OrElse fileItems.Items Is Nothing OrElse fileItems.Items.Count = 0
    End Function

    ''' <summary>
    ''' (<see cref="Extension()"/>) Checks whether this <see cref="IO.Directory.FileItems"/> collection is not empty.
    ''' </summary>
    ''' <param name="fileItems">The <see cref="IO.Directory.FileItems"/> collection to check.</param>
    ''' <returns>True if <paramref name="fileItems"/> is not empty, False otherwise.</returns>
    ''' <remarks></remarks>
    <Extension>
    Public Function IsNotEmpty(fileItems As Directory.FileItems) As Boolean
      ' This is the exact complement of IsEmpty.
      Return fileItems IsNot Nothing AndAlso fileItems.Items IsNot Nothing AndAlso fileItems.Items.Count > 0
    End Function

#End Region

  End Module

  ''' <summary>
  ''' Extensions for <see cref="System.IO.FileAttributes"/>.
  ''' </summary>
  Public Module FileAttributesExtensions

    ''' <summary>
    ''' The read-only, hidden, system and archive attributes as "RHSA", each one not set written as
    ''' <paramref name="placeholder"/> (ReadOnly Or Archive with "-" gives "R--A").
    ''' </summary>
    <Extension>
    Public Function ToAbbreviatedString(attributes As System.IO.FileAttributes, Optional placeholder As String = "-") As String
      Return IO.File.GetFileAttributesAsAbbreviatedString(attributes, IO.File.FileAttributesOption.DefaultAttributes, placeholder)
    End Function

  End Module
End Namespace
