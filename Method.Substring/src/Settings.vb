' Holds the options that choose which part of a name is sliced and how, with component-model
' attributes that give their defaults and browsability.
Imports System.ComponentModel

Public Class Settings

	<Category(""), DefaultValue(1), Description(""), Browsable(True)>
	Public Property StartIndex As Integer = 1

	''' <summary>
	''' 0 means no limit: take everything from StartIndex onward.
	''' </summary>
	<Category(""), DefaultValue(0), Description(""), Browsable(True)>
	Public Property Length As Integer

	<Category(""), DefaultValue(True), Description(""), Browsable(True)>
	Public Property IgnoreSpaces As Boolean = True

	<Category(""), Description(""), Browsable(True)>
	<DefaultValue(GetType(CaptureModes), "PathAndFileNameExtension")>
	Public Property CaptureMode As CaptureModes = CaptureModes.PathAndFileNameExtension

	<EditorBrowsable(EditorBrowsableState.Advanced)>
	Public Enum CaptureModes
		''' <summary>
		''' First member and the default; ProcessSubstring uses the input text whole under it.
		''' </summary>
		PathAndFileNameExtension
		PathAndFileName
		Path
		FileNameAndExtension
		FileName
		Extension
	End Enum

	<Category(""), DefaultValue(GetType(Fallbacks), "Whole"), Description(""), Browsable(True)>
	Public Property Fallback As Fallbacks = Fallbacks.Whole

	''' <summary>
	''' Chooses what ProcessSubstring returns when StartIndex lies beyond the text: the full text,
	''' or Nothing so the item is skipped.
	''' </summary>
	Public Enum Fallbacks
		Whole
		[Null]
	End Enum

End Class
