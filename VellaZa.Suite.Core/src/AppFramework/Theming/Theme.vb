' Holds a named set of control styles and applies them to the forms its App has registered.
' Apply() visits each registered form that opted into theming. Apply(form) then matches each
' enabled BaseControl against that form's control cache, which Themes keeps keyed by dotted name
' paths. A match needs the same simple type name and passes optional comma-separated name filters.
' Save writes the theme as JSON and records the file name. The parent App and file name are not
' serialized, so they must be set again after loading, which Themes.Load does.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports VellaZa.Suite.Core.AppFramework.Theming.BaseControls
Imports VellaZa.Suite.Core.AppFramework.Settings.AppForms
Imports VellaZa.Suite.FileSystem.IO
Imports Newtonsoft.Json
Imports VellaZa.Suite.Core.ExtensionMethods
Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty

Namespace AppFramework.Theming

	<Serializable()>
	Public Class Theme

#Region "WStomback"

		''' <summary>
		''' Constructor for a new named theme, which starts at version 1.0 with an empty control
		''' list.
		''' </summary>
		Public Sub New(parent As App, name As String)
			_parent = parent
			_themeInfo = New ThemeInfo(name, New Version(1, 0))
			_controls = New Collections.ObjectModel.Collection(Of BaseControls.BaseControl)
		End Sub

		Public Sub New(parent As App)
			_parent = parent
			_themeInfo = New ThemeInfo()
			_controls = New Collections.ObjectModel.Collection(Of BaseControls.BaseControl)
		End Sub

		''' <summary>
		''' Parameterless form for deserializers. It leaves _parent and _themeInfo unset, so a
		''' loaded theme needs _parent assigned, as Themes.Load does, before Apply() can walk the
		''' registered forms.
		''' </summary>
		Public Sub New()
			_controls = New Collections.ObjectModel.Collection(Of BaseControls.BaseControl)
		End Sub


		''' <summary>
		''' Exposed only through the read-only, serializer-ignored FileName property. It is set by
		''' Save on success and by Themes.Load.
		''' </summary>
		Protected Friend _fileName As String = ""
		<XmlIgnore()>
		<Newtonsoft.Json.JsonIgnore()>
		<IgnoreDataMember>
		Public ReadOnly Property FileName As String
			Get
				Return _fileName
			End Get
		End Property

		<XmlIgnore()>
		<Newtonsoft.Json.JsonIgnore()>
		<IgnoreDataMember>
		Friend _parent As App
		<XmlIgnore()>
		<Newtonsoft.Json.JsonIgnore()>
		<IgnoreDataMember>
		Public ReadOnly Property Parent() As App
			Get
				Return _parent
			End Get
		End Property

#End Region

		Private _themeInfo As ThemeInfo
		<Category("")>
		<DefaultValue(GetType(ThemeInfo), Nothing)>
		<Description("")>
		<Browsable(True)>
		Public Property ThemeInfo As ThemeInfo
			Get
				Return _themeInfo
			End Get
			Set(value As ThemeInfo)
				_themeInfo = value
			End Set
		End Property

		Private _builtIn As Boolean
		<Category("")>
		<DefaultValue(False)>
		<Description("")>
		<Browsable(True)>
		Public Property BuiltIn As Boolean
			Get
				Return _builtIn
			End Get
			Set(value As Boolean)
				_builtIn = value
			End Set
		End Property

		''' <summary>
		''' New themes are editable unless a caller clears this.
		''' </summary>
		Private _canEdit As Boolean = True
		<Category("")>
		<DefaultValue(True)>
		<Description("")>
		<Browsable(True)>
		Public Property CanEdit As Boolean
			Get
				Return _canEdit
			End Get
			Set(value As Boolean)
				_canEdit = value
			End Set
		End Property

		Private _controls As Collections.ObjectModel.Collection(Of BaseControls.BaseControl)
		<Category("")>
		<DefaultValue(GetType(Collections.ObjectModel.Collection(Of BaseControls.BaseControl)), Nothing)>
		<Description("")>
		<Browsable(True)>
		Public Property Controls As Collections.ObjectModel.Collection(Of BaseControls.BaseControl)
			Get
				Return _controls
			End Get
			Set(value As Collections.ObjectModel.Collection(Of BaseControls.BaseControl))
				_controls = value
			End Set
		End Property

		Private _isModified As Boolean
		<XmlIgnore()>
		<Newtonsoft.Json.JsonIgnore()>
		<IgnoreDataMember>
		<Category("")>
		<DefaultValue(False)>
		<Description("")>
		<Browsable(True)>
		Public Property IsModified As Boolean
			Get
				Return _isModified
			End Get
			Set(value As Boolean)
				_isModified = value
			End Set
		End Property

		''' <summary>
		''' A BaseControl whose TypeName is "Form" styles the form itself. Otherwise it is applied
		''' to each cached control whose VB TypeName (the simple class name) equals its own, so the
		''' theme class LinkLabel matches a System.Windows.Forms.LinkLabel. An empty Name matches
		''' every control of that type.
		''' </summary>
		Friend Sub Apply(ByVal form As System.Windows.Forms.Control, Optional ByVal applyToChildren As Boolean = True)
			Dim formControlCache As Dictionary(Of String, System.Windows.Forms.Control)
			Dim isValidControlMatch As Boolean

			' Forms missing from ControlCache, or with an empty cache, are skipped silently.
			' Themes.RefreshCache is what fills the cache.
			If _parent.Forms.Theming.ControlCache.ContainsKey(form) Then
				formControlCache = _parent.Forms.Theming.ControlCache(form)
				If formControlCache.Count <> 0 Then
					For Each bc In Me.Controls
						If bc.Enabled Then
							Dim bcNames = bc.Name.Split(","c)
							'apply to form
							If TypeName(bc) = "Form" Then
								bc.Apply(form)
							Else
								For Each formControlEntry In formControlCache
									If TypeName(formControlEntry.Value) = TypeName(bc) Then

										If bc.Name.IsNotEmpty Then
											For Each bcName In bcNames
												' Names are comma-separated and compared with the
												' dotted cache key by equality or substring. For
												' example, Name "btnOk,panel" matches key
												' "Main.panel1.btnOk" through "btnOk", and would
												' also match it through "panel".
												If bcName = formControlEntry.Key OrElse formControlEntry.Key.Contains(bcName) Then
													isValidControlMatch = True
													Exit For
												End If
											Next
										Else
											isValidControlMatch = True
										End If

										If isValidControlMatch Then
											bc.Apply(formControlEntry.Value)
											' Reset so the next cache entry is judged only on its
											' own names.
											isValidControlMatch = False
										End If
									End If
								Next
							End If
						End If
					Next
				End If
			End If
		End Sub

		''' <summary>
		''' Styles only the preview control created for editing. A BaseControl with no editor
		''' instance is left alone.
		''' </summary>
		Public Sub Apply(ByVal bc As BaseControl)
			If bc.EditorControlInstance IsNot Nothing Then
				bc.Apply(bc.EditorControlInstance)
			End If
		End Sub

		''' <summary>
		''' Applies the theme, children included, to every registered form whose options include
		''' RegisterFormOptions.Theming.
		''' </summary>
		Friend Sub Apply()
			For Each formEntry In _parent.Forms.Registered
				If formEntry.Value.HasFlag(RegisterFormOptions.Theming) Then
					Me.Apply(formEntry.Key, True)
				End If
			Next
		End Sub

		Public Function Save(ByVal fileName As String) As String
			' SaveJson returns an error text, where an empty string means success. Only then is
			' the file name remembered.
			Dim err As String = File.Serializer.SaveJson(Me, fileName, File.Serializer.SerializerOptions.None)
			If err.IsEmpty Then
				_fileName = fileName
			End If
			Return err
		End Function

		Public Overrides Function ToString() As String
			' Falls back to "Untitled" when there is no ThemeInfo or its name is null or empty.
			If _themeInfo IsNot Nothing AndAlso _themeInfo.Name IsNot Nothing AndAlso _themeInfo.Name.Length > 0 Then
				Return _themeInfo.Name
			Else
				Return "Untitled"
			End If
		End Function

	End Class

End Namespace
