' Keeps a shared, in-memory list of simulation entries, one per Item passed to AddEntry, plus a
' second list holding the entries that match a text filter. Initialize must run before AddEntry or
' any filter property is used, because both lists start out as Nothing. Setting Filter or
' FilterField rebuilds FilteredList from List. GetAppropriateList gives callers the full list
' while the filter is empty and the filtered list otherwise.
Imports System.Drawing
Imports FW.AppFramework
Imports FW.AppFramework.Logging
Imports FW.ExtensionMethods
Imports FS.Plugins
Imports FS.Plugins.Enumerations
Imports FS.Plugins.Interfaces
Imports FS.Plugins.Scripting
Imports FS.Plugins.Forms
Imports FS.Plugins.Events
Imports FS.Plugins.Services
Imports FS.Plugins.Services.Messenger
Imports System.Xml.Serialization

Namespace Core

	<XmlType("FS.Main.Core.Simulation")> Friend Class Simulation

#Region "Properties"

		Friend Shared Property List As List(Of SimulationEntry)
		Friend Shared Property FilteredList As List(Of SimulationEntry)

		Private Shared _filter As String = ""
		Friend Shared Property Filter As String
			Get
				Return _filter
			End Get
			Set(value As String)
				_filter = value
				FilteredList.Clear()
				' When IsEmpty(True) reports the new filter as empty, FilteredList stays cleared
				' and no matching is done.
				If Not _filter.IsEmpty(True) Then FilterList(_filter)
			End Set
		End Property

		Private Shared _filterField As FilterFields = FilterFields.OldPathAndFilename
		Friend Shared Property FilterField As FilterFields
			Get
				Return _filterField
			End Get
			Set(value As FilterFields)
				_filterField = value
				If _filter.IsNotEmpty Then FilterList(_filter)
			End Set
		End Property

#End Region

#Region "Subs"

		Friend Shared Sub Initialize()
			If List Is Nothing Then List = New List(Of SimulationEntry) Else List.Clear()
			If FilteredList Is Nothing Then FilteredList = New List(Of SimulationEntry) Else FilteredList.Clear()
		End Sub

		Friend Shared Sub AddEntry(item As Item)
			List.Add(New SimulationEntry(item))
		End Sub

		''' <summary>
		''' Keeps the entries whose FilterField holds the filter as a substring, ignoring case.
		''' </summary>
		Private Shared Sub FilterList(filter As String)
			FilteredList.Clear()
			For Each entry As SimulationEntry In List
				' Only NewPathAndFilename selects the new file's path; any other FilterField value
				' uses the old path. Example: filter "doc" matches "C:\Docs\a.txt" because case is
				' ignored.
				Dim text As String = If(_filterField = FilterFields.NewPathAndFilename, entry.Item.NewFile.PathAndFileName, entry.Item.OldFile.PathAndFilename)
				If text IsNot Nothing AndAlso text.IndexOf(filter, StringComparison.CurrentCultureIgnoreCase) >= 0 Then FilteredList.Add(entry)
			Next
		End Sub

		Friend Shared Function GetAppropriateList() As List(Of SimulationEntry)
			Return If(Filter.Length = 0, List, FilteredList)
		End Function

		Friend Shared Sub ClearFilter()
			Filter = ""
			FilteredList.Clear()
		End Sub

#End Region

	End Class

End Namespace
