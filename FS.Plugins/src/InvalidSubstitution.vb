Imports System.ComponentModel
Imports System.Drawing.Design
Imports System.Xml.Serialization
Imports FW.ExtensionMethods

''' <summary>
''' One find/replace rule used on path and file name text.
''' </summary>
<XmlType("FS.Plugins.InvalidSubstitution")>
Public Class InvalidSubstitution

	Public Sub New(ByVal find As String, ByVal replace As String)

		_Find = find
		_Replace = replace
	End Sub

	''' <summary>
	''' Parameterless constructor needed by XmlSerializer to rebuild rules from XML.
	''' </summary>
	Public Sub New()
	End Sub


	''' <summary>
	''' If true, applies the Find and Replace values; if false, the substitution is ignored.
	''' </summary>
	<Category("Behavior")>
	<Description("")>
	<Browsable(True)>
	<DefaultValue(True)>
	Public Property IsEnabled As Boolean = True

	''' <summary>
	''' The string to find that should be substituted with the Replace value.
	''' </summary>
	<Category("Behavior")>
	<Description("The string to find that should be substituted with the Replace value.")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Find As String = ""

    ''' <summary>
	''' The string that should be used to replace the Find value.
	''' Default: ""
	''' </summary>
	<Category("Behavior")>
	<Description("The string that should be used to replace the Find value. Default: """"")>
	<Browsable(True)>
	<DefaultValue("")>
	Public Property Replace As String = ""

	Public Overrides Function ToString() As String
		' Without a Find value the type name is shown; otherwise Find ":" and Replace "-" display
		' as ": <to> -".
		If Not _Find.IsNotEmpty Then Return MyBase.ToString
		Return $"{_Find} <to> {_Replace}"
	End Function
End Class
