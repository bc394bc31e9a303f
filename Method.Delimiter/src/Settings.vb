Imports System.ComponentModel
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports FW.ExtensionMethods

<Xml.Serialization.XmlType("Method.Delimiter.Settings")>
Public Class Settings

	''' <summary>
	''' This is the pattern DelimiterRegex was last built from. CreateRegex compares against it
	''' to decide whether to rebuild.
	''' </summary>
	Private delimiterRegexBackingPattern As String = ""

#Region "Properties"

	<Category("Behavior"), Description("The substring that should be delimited to or from."), Browsable(True), DefaultValue("")>
	Public Property Delimiter As String = ""

	<Category("Behavior"), Description("Determines whether the Delimiter is a Regular Expression. Default: False"), Browsable(True), DefaultValue(False)>
	Public Property DelimiterIsRegex As Boolean

	''' <remarks>DelimiterRegex is created just prior to processing and reused for each file.</remarks>
	<Category("Behavior"), Description("The created Regex object from the Delimiter pattern."), Browsable(True)>
	<Xml.Serialization.XmlIgnore()>
	<Newtonsoft.Json.JsonIgnore()>
	Public Property DelimiterRegex As Regex

	<Category("Behavior"), Description("The options that should be applied to the created DelimiterRegex object. Default: IgnoreCase,Singleline"), Browsable(True)>
	<DefaultValue(GetType(RegexOptions), "IgnoreCase,Singleline")>
	Public Property DelimiterRegexOptions As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

	<Category("Behavior"), Description("What the delimiter signifies. Default: To"), Browsable(True)>
	<DefaultValue(GetType(MatchTypeFlag), "To")>
	Public Property MatchType As MatchTypeFlag = MatchTypeFlag.[To]

	''' <summary>
	''' With To, the delimiter is kept in the result. With From, it is dropped. The regex mode
	''' ignores this setting.
	''' </summary>
	<Category("Behavior"), Description("Determines whether the delimiter itself is captured, or instead skipped over. Default: False"), Browsable(True), DefaultValue(False)>
	Public Property StartAfterMatch As Boolean

#End Region

	''' <summary>Attempts to created a new Regex object based on the current Delimiter pattern.</summary>
	''' <returns>Returns true if successful, false otherwise along with the exception message.</returns>
	Friend Function CreateRegex() As (Boolean, String)
		' Clearing the stored pattern forces a rebuild when regex mode is turned back on.
		If Not DelimiterIsRegex Then
			delimiterRegexBackingPattern = ""
			DelimiterRegex = Nothing
			Return (False, "Reg-ex is disabled.")
		End If

		' The pattern is compared case-sensitively, and the regex is reused only if one exists.
		' DelimiterRegexOptions must also match the options the regex was built with.
		If String.Equals(Delimiter, delimiterRegexBackingPattern, StringComparison.Ordinal) AndAlso DelimiterRegex IsNot Nothing AndAlso DelimiterRegex.Options = DelimiterRegexOptions Then
			Return (True, Nothing) 'Pattern hasn't been altered and Regex is already created.
		End If

		' A failed build still records the pattern. DelimiterRegex stays Nothing, so the next
		' call builds again.
		delimiterRegexBackingPattern = Delimiter 'Needs to be placed regardless of IsEmpty result to prevent needlessly needing to run this repeatedly.

		If Delimiter.IsEmpty(True) Then
			DelimiterRegex = Nothing
			Return (False, "Delimiter is empty.")
		End If

		Try
			' Any exception from the constructor becomes a False result carrying its message,
			' and the regex is cleared.
			DelimiterRegex = New Regex(Delimiter, DelimiterRegexOptions)
		Catch ex As Exception
			DelimiterRegex = Nothing
			Return (False, $"Error in Delimiter reg-ex: {ex.Message}")
		End Try

		Return (True, Nothing)
	End Function

	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<Xml.Serialization.XmlType("Method.Delimiter.Settings.MatchTypeFlag")>
	Public Enum MatchTypeFlag

		''' <summary>Captures everything up to the substring.</summary>
		[To]

		''' <summary>Captures everything from the substring.</summary>
		From

	End Enum

End Class
