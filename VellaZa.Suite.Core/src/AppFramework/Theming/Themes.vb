' Owns the collection of themes, the active theme, and a per-form cache of named controls that
' Theme.Apply matches against. Setting Active fills the cache on first use and applies the theme
' at once to every registered form that opted into theming. RefreshCache walks each registered
' form recursively through GetAllControls, keying controls by their dotted name path. Load
' deserializes a theme from JSON and reattaches the App and file name, which are not stored in the
' file.
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Xml.Serialization
Imports VellaZa.Suite.Core.AppFramework.Theming.BaseControls
Imports VellaZa.Suite.FileSystem.IO
Imports Newtonsoft.Json
Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports System.Runtime.Serialization

Namespace AppFramework.Theming

	''' <summary>
	''' Represents available themes and their settings.
	''' </summary>
	<JsonObject(MemberSerialization.OptIn)> _
	Public Class Themes

		''' <summary>
		''' Represents a list of themes.
		''' </summary>
		Public Sub New(parent As App)
			_parent = parent
			_themes = New Collections.ObjectModel.Collection(Of Theme)
			ControlCache = New Dictionary(Of Form, Dictionary(Of String, Control))
		End Sub

		''' <summary>
		''' The outer key is the form and the inner key is a dotted path such as
		''' "Main.panel1.btnOk".
		''' </summary>
		Protected Friend ControlCache As Dictionary(Of Form, Dictionary(Of String, Control))

#Region "Fields"

		<XmlIgnore()>
		<JsonIgnore()>
		<IgnoreDataMember>
		Friend _parent As App
		<XmlIgnore()>
		<JsonIgnore()>
		<IgnoreDataMember>
		Public ReadOnly Property Parent() As App
			Get
				Return _parent
			End Get
		End Property

		Private _themes As Collections.ObjectModel.Collection(Of Theme)
		<Category("")>
		<DefaultValue(GetType(Collections.ObjectModel.Collection(Of Theme)), Nothing)>
		<Description("")>
		<Browsable(True)>
		Public Property Themes As Collections.ObjectModel.Collection(Of Theme)
			Get
				Return _themes
			End Get
			Set(value As Collections.ObjectModel.Collection(Of Theme))
				_themes = value
			End Set
		End Property

		Private _active As Theme
		<Category("")>
		<DefaultValue(GetType(Theme), Nothing)>
		<Description("")>
		<Browsable(True)>
		Public Property Active As Theme
			Get
				Return _active
			End Get
			Set(value As Theme)
				_active = value
				If _active IsNot Nothing Then
					' The cache is built only when it is completely empty, so forms registered
					' later need RefreshCache called explicitly.
					If ControlCache.Count = 0 Then
						Me.RefreshCache()
					End If
					_active.Apply()
				End If
			End Set
		End Property

#End Region

		Public Sub RefreshCache(Optional ByVal forceUpdate As Boolean = False)
			If _parent.Forms.Registered.Count <> 0 Then
				For Each formEntry In _parent.Forms.Registered
					' forceUpdate rescans a form into its existing dictionary. Because
					' GetAllControls never overwrites a key, entries already cached stay and only
					' new paths are added.
					If forceUpdate OrElse Not ControlCache.ContainsKey(formEntry.Key) Then
						Dim formControlCache As Dictionary(Of String, Control) = Nothing
						If Not ControlCache.ContainsKey(formEntry.Key) Then
							formControlCache = New Dictionary(Of String, Control)
						Else
							formControlCache = ControlCache(formEntry.Key)
						End If
						Me.ControlCache(formEntry.Key) = formControlCache
						Me.GetAllControls(formControlCache, formEntry.Key, "")
					End If
				Next
			End If
		End Sub

		Private Sub GetAllControls(ByRef formControlCache As Dictionary(Of String, Control), ByVal root As Control, ByVal rootName As String)
			' For example, form "Main" gives the prefix "Main." and its child "panel1" gets the
			' key "Main.panel1". Recursion into panel1 then uses "Main.panel1." as the prefix for
			' its children.
			rootName &= root.Name & "."
			' A container with no name would leave the prefix ending in "..". One character is
			' removed so its children share the parent's prefix.
			If rootName.EndsWith("..") Then
				rootName = rootName.RemoveRight(1)
			End If
			Dim controlName As String
			If root.HasChildren Then
				For Each subctrl As Control In root.Controls
					' Unnamed controls are not cached themselves, but their children still are.
					' When two controls have the same path, the first one found is kept.
					If subctrl.Name.IsNotEmpty Then
						controlName = rootName & subctrl.Name
						If Not formControlCache.ContainsKey(controlName) Then
							formControlCache.Add(controlName, subctrl)
						End If
					End If
					If subctrl.HasChildren Then
						Me.GetAllControls(formControlCache, subctrl, rootName)
					End If
				Next
			End If
		End Sub

		Public Shared Function Load(ByVal fileName As String, ByVal parent As App) As Theme
			'try to load theme
			Dim loadedTheme As Theme = File.Serializer.LoadJson(Of Theme)(fileName, File.Serializer.SerializerOptions.None)
			If loadedTheme Is Nothing Then
				Return Nothing
			Else
				' _parent and _fileName are not read from the JSON, so they are set here. A
				' Nothing from LoadJson is passed straight through.
				loadedTheme._parent = parent
				loadedTheme._fileName = fileName
				Return loadedTheme
			End If
		End Function

	End Class

End Namespace
