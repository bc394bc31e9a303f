' Keeps a most-recently-used list of colours, newest first, capped at ItemCountLimit entries.
' AddColor looks a colour up with GetColor, moves or inserts it at index 0 and then calls
' TrimExcessItems, so any entries beyond the cap sit at the tail of the list. Lowering
' ItemCountLimit trims at once through the same method. Each entry is a MruColor holding the
' colour, when it was last used and where it came from, and Items is written out only when it
' holds entries.
Option Explicit On
Option Strict On
Option Infer On

Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.ExtensionMethods


Namespace AppFramework.Settings


<EditorBrowsable(EditorBrowsableState.Advanced)>
<XmlType("VellaZa.Framework.AppFramework.Settings.MostRecentlyUsedColorsSettings")>
Public Class MostRecentlyUsedColorsSettings

    Private _itemCountLimit As Int32 = 30


    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeColors() As Boolean
        Return Items.IsNotEmpty()
    End Function


    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <Browsable(False)>
    Public Function ShouldSerializeItems() As Boolean
        ' Items goes through the same check as ShouldSerializeColors, so an empty list is left out
        ' of the output.
        Return ShouldSerializeColors()
    End Function


    Public Sub New()
        Items = New List(Of MruColor)
    End Sub


    <Category("Behavior")>
    <Description("The most recently used colours.")>
    <Browsable(True)>
    Public Property Items As List(Of MruColor)


    <Category("Behavior")>
    <Description("The total number of colours to remember. Default: 30")>
    <Browsable(True)>
    <DefaultValue(30)>
    Public Property ItemCountLimit As Int32
        Get
            Return _itemCountLimit
        End Get
        Set(value As Int32)
            _itemCountLimit = value
            ' Trimming here means that lowering the limit discards entries straight away, not on
            ' the next AddColor.
            TrimExcessItems()
        End Set
    End Property


    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.MostRecentlyUsedColorsSettings.Source")>
    Public Enum Source
        Unknown
        ColorPickerPopup
    End Enum


    Public Function AddColor(color As Color, Optional source As Source = MostRecentlyUsedColorsSettings.Source.ColorPickerPopup) As MruColor
        ' An existing entry is reused: its UseDate is refreshed and it moves to the front, and the
        ' source argument is ignored. Example with limit 3 and items [A, B, C]: adding B gives [B,
        ' A, C]; adding D gives [D, B, A, C] before trimming.
        Dim entry As MruColor = GetColor(color)
        If entry IsNot Nothing Then
            entry.UseDate = DateTime.Now
            Items.Remove(entry)
        Else
            entry = New MruColor(color, source)
        End If
        Items.Insert(0, entry)
        TrimExcessItems()
        Return entry
    End Function


    Public Function RemoveColor(color As Color) As Boolean
        Dim entry As MruColor = GetColor(color)
        If entry IsNot Nothing Then Items.Remove(entry)
        Return entry IsNot Nothing
    End Function


    Public Function ClearColors() As Int32
        ' The count is taken before clearing so the caller learns how many entries were dropped.
        Dim count As Int32 = Items.Count
        Items.Clear()
        Return count
    End Function


    Public Function GetColor(color As Color) As MruColor
        ' Linear search with Color.Equals that returns the first match, or Nothing when no entry
        ' matches.
        For i = 0 To Items.Count - 1
            If Items(i).Color.Equals(color) Then Return Items(i)
        Next i
        Return Nothing
    End Function


    Public Function TrimExcessItems() As Int32
        If Items.Count <= ItemCountLimit Then Return 0
        Return Items.KeepFirst(ItemCountLimit)
    End Function


    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Settings.MostRecentlyUsedColorsSettings.MruColor")>
    Public Class MruColor

        Public Sub New(color As Color, source As Source)
            Me.Color = color
            Me.Source = source
        End Sub

        Public Sub New(color As Color)
            Me.Color = color
        End Sub

        Public Sub New()
        End Sub


        <Category("Behavior")>
        <Description("The date of when the entry was added or last updated.")>
        <Browsable(True)>
        Public Property UseDate As DateTime = DateTime.Now

        <Category("Behavior")>
        <Description("The color for the most recently used entry.")>
        <Browsable(True)>
        <DefaultValue(GetType(Color), "")>
        Public Property Color As Color

        <Category("Behavior")>
        <Description("The source of the colour entry.")>
        <Browsable(True)>
        <DefaultValue(GetType(Source), "Unknown")>
        Public Property Source As Source = MostRecentlyUsedColorsSettings.Source.Unknown

    End Class

End Class

End Namespace
