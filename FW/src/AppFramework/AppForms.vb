' Tracks the forms an App manages and connects them to its settings and theming. Register records
' a form with its option flags, hooks its ResizeEnd and FormClosing events, applies the active
' theme, restores stored window metrics and may center the form on first launch. Those events then
' save metrics through Update, and closing also unregisters the form, so a registered form leaves
' the table by itself when it closes. An optional "<name>.IsOpen" property entry marks forms to
' reopen, and OpenAutoForms and ShouldAutoOpen read it back. The Show methods open framework
' dialogs and editors, notifying the plugin host first when one exists.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Windows.Forms
Imports Newtonsoft.Json
Imports FW.AppFramework.Theming
Imports FW.AppFramework.Forms
Imports FW.AppFramework.Forms.Editors
Imports FW.ExtensionMethods
Imports FW.Forms

Namespace AppFramework
	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<Xml.Serialization.XmlType("VellaZa.AppFramework.AppForms")>
	<JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
	Public Class AppForms
		<Xml.Serialization.XmlIgnore>
		<JsonIgnore>
		<Runtime.Serialization.IgnoreDataMember>
		Friend _parent As App
		''' <summary>
		''' Every other member decides whether a form is registered by whether its key is here; the
		''' value keeps the flags given to Register, so FormClosing can check OpenState later.
		''' </summary>
		Private _registered As Dictionary(Of Form, RegisterFormOptions)
		Private _Theming As Theming.Themes
		Public Sub New(app As App)
			_parent = app
			_registered = New Dictionary(Of Form, RegisterFormOptions)
			_Theming = New Theming.Themes(_parent)
		End Sub

		<Xml.Serialization.XmlIgnore>
		<Runtime.Serialization.IgnoreDataMember>
		<JsonIgnore>
		Public ReadOnly Property Parent As App
			Get
				Return _parent
			End Get
		End Property
		<Browsable(True)>
		<Xml.Serialization.XmlIgnore>
		<Category("")>
		<Description("")>
		Public ReadOnly Property Registered As ReadOnlyDictionary(Of Form, RegisterFormOptions)
			Get
				' Wraps the live dictionary rather than copying it, so callers see later
				' registrations but cannot change the table.
				Return New ReadOnlyDictionary(Of Form, RegisterFormOptions)(_registered)
			End Get
		End Property
		<Browsable(True)>
		<Xml.Serialization.XmlIgnore>
		<Category("")>
		<Description("")>
		Public Property Theming As Theming.Themes
			Get
				Return _Theming
			End Get
			Set(value As Theming.Themes)
				_Theming = value
			End Set
		End Property

		''' <summary>
		''' Registers a form with the application framework.
		''' </summary>
		Public Function Register(form As Form, Optional ByVal options As RegisterFormOptions = RegisterFormOptions.Auto) As Boolean
			' A second Register of the same form returns False without adding handlers again, so
			' each form gets one ResizeEnd and one FormClosing handler.
			If _registered.ContainsKey(form) Then
				Return False
			End If

			Dim storeFlags As Settings.Metric.StoreFlags
			' Explicit metric flags count only when Auto is absent. For example, MetricsLocation
			' Or MetricsState (5) stores Location and State, while Auto Or MetricsSize ignores
			' MetricsSize and takes the branch below.
			If Not options.HasFlag(RegisterFormOptions.Auto) Then
				If options.HasFlag(RegisterFormOptions.MetricsLocation) Then storeFlags = storeFlags Or Settings.Metric.StoreFlags.Location
				If options.HasFlag(RegisterFormOptions.MetricsSize) Then storeFlags = storeFlags Or Settings.Metric.StoreFlags.Size
				If options.HasFlag(RegisterFormOptions.MetricsState) Then storeFlags = storeFlags Or Settings.Metric.StoreFlags.State
			Else
				storeFlags = storeFlags Or Settings.Metric.StoreFlags.Location
				storeFlags = storeFlags Or Settings.Metric.StoreFlags.State
				' Size is stored only for forms the user can resize: a sizable border, or a
				' MetroForm with Sizable set. A fixed dialog registered with Auto keeps only
				' Location and State.
				If form.FormBorderStyle = FormBorderStyle.Sizable OrElse
				form.FormBorderStyle = FormBorderStyle.SizableToolWindow OrElse
				(TypeOf form Is MetroForm AndAlso CType(form, MetroForm).Sizable) Then
					storeFlags = storeFlags Or Settings.Metric.StoreFlags.Size
				End If

			End If

			' Auto does not include this bit, so the open marker is written only when OpenState is
			' passed explicitly.
			If options.HasFlag(RegisterFormOptions.OpenState) Then
				Parent.Settings.System.Properties.Add($"{form.Name}.IsOpen", True)
			End If

			AddHandler form.ResizeEnd, AddressOf Form_ResizeEnd
			AddHandler form.FormClosing, AddressOf Form_FormClosing

			_registered.Add(form, options)

			' Theming runs only when it is enabled in the application settings and an active theme
			' exists; the cache is refreshed before Apply.
			If _parent.Settings.Application.EnableTheming AndAlso _Theming.Active IsNot Nothing Then
				If options.HasFlag(RegisterFormOptions.Auto) OrElse options.HasFlag(RegisterFormOptions.Theming) Then
					_Theming.RefreshCache(False)
					_Theming.Active.Apply(form, True)
				End If

			End If
			' Stored metrics are applied after theming and are limited to the flags worked out
			' above.
			_parent.Settings.System.Metrics.Apply(form, storeFlags)


			' First-launch placement only touches forms still at (0,0). An owned form is centered
			' on its owner and returns at once, skipping screen centering. With no owner, or
			' without the owner flag, screen centering is the fallback.
			If _parent.Statistics.IsFirstLaunch Then
				If form.Location.IsEmpty Then
					If form.Owner IsNot Nothing Then
						If options.HasFlag(RegisterFormOptions.Auto) OrElse options.HasFlag(RegisterFormOptions.PositionToParentOnFirstOpen) Then
							form.CenterWithinParent(form.Owner)
							Return True
						End If
					End If

					If options.HasFlag(RegisterFormOptions.Auto) OrElse options.HasFlag(RegisterFormOptions.PositionToScreenOnFirstOpen) Then 'Center form when first launching
						form.CenterWithinScreen(False)
					End If
				End If

			End If

			Return True
		End Function

		''' <summary>
		''' Unregisters a form with the application framework.
		''' </summary>
		Public Function Unregister(form As Form) As Boolean
			' Returns False for forms not in the table. Otherwise it drops the theme cache entry
			' and both handlers, then returns the result of the removal.
			If Not _registered.ContainsKey(form) Then Return False

			If _Theming.ControlCache.ContainsKey(form) Then
				_Theming.ControlCache.Remove(form)
			End If

			RemoveHandler form.FormClosing, AddressOf Form_FormClosing
			RemoveHandler form.ResizeEnd, AddressOf Form_ResizeEnd

			Return _registered.Remove(form)
		End Function

		''' <summary>
		''' Forces the application framework to update its managed properties associated with this form.
		''' </summary>
		''' <param name="form">The form to update.</param>
		Public Sub Update(form As Form)
			' Update is only valid for registered forms, which is why FormClosing calls it before
			' Unregister.
			If Not _registered.ContainsKey(form) Then Throw New InvalidOperationException("The specified form must be registered with Forms.Register() before Update() can be called upon it.")
			_parent.Settings.System.Metrics.Update(form)
		End Sub

		Public Function OpenAutoForms() As List(Of String)
			Dim openForms As New List(Of String)
			Dim items = _parent.Settings.System.Properties.GetList()

			For Each item In items
				' Counts only entries whose key the ContainsField check matches with IsOpen as
				' field 1 after splitting on dots; the form name is the text before the first dot,
				' so "Main.IsOpen" gives "Main". The entry's value is not read, since closing
				' removes the key rather than setting it False.
				If item.Key.ContainsField(".", "IsOpen", 1, StringSplitOptions.RemoveEmptyEntries) Then
					Dim fields = item.Key.Split("."c)

					openForms.Add(fields(0))
				End If
			Next

			Return openForms
		End Function

		Public Function ShouldAutoOpen(form As Form) As Boolean
			' Looks up the same "<name>.IsOpen" key that Register writes for forms registered with
			' OpenState.
			Return Parent.Settings.System.Properties.Item(Of Boolean)($"{form.Name}.IsOpen")
		End Function

		Public Function ShouldAutoOpen(formName As String) As Boolean
			Return Parent.Settings.System.Properties.Item(Of Boolean)($"{formName}.IsOpen")
		End Function

		Public Sub ShowBackupRestore(Optional parent As Form = Nothing)
			If Me.Parent.PluginHost IsNot Nothing Then
				Me.Parent.PluginHost.OnShowingBackupRestore(EventArgs.Empty)
			End If

			' The dialog is registered with Auto, so its own FormClosing handler stores its
			' metrics and unregisters it before Using disposes it.
			Using frm As New BackupRestore(Me.Parent)
				Me.Parent.Forms.Register(frm, RegisterFormOptions.Auto)
				frm.ShowDialog(parent)

				If frm.BackupRestoreResult = BackupRestore.BackupRestoreResultFlag.RestartRequired Then
					Me.Parent.Settings.System.RestartRequired = True
					' The program ends here; App.Dispose starts it again, and the restore is applied at that start.
					If Me.Parent.MainForm IsNot Nothing Then Me.Parent.MainForm.Close()
				End If
			End Using
		End Sub

		Public Function ShowLog(Optional parent As Form = Nothing) As Forms.Logging
			' One shared Logging form is kept on the App. A disposed one is replaced by a new
			' instance; otherwise the existing one is made visible and brought to the front.
			If Me.Parent.LoggingForm Is Nothing OrElse Me.Parent.LoggingForm.IsDisposed Then
				Me.Parent.LoggingForm = New Forms.Logging(Me.Parent)
				Me.Parent.LoggingForm.Show(parent)
			Else
				Me.Parent.LoggingForm.Visible = True
				Me.Parent.LoggingForm.BringToFront()
			End If

			Return Me.Parent.LoggingForm
		End Function

		Public Sub ShowAbout(Optional parent As Form = Nothing)
			Using frm As New AboutMetroForm(Me.Parent)

				' The plugin host is notified after the dialog is built but before it is shown
				' modally.
				If Me.Parent.PluginHost IsNot Nothing Then
					Me.Parent.PluginHost.OnShowingAbout(EventArgs.Empty)
				End If

				frm.ShowDialog(parent)
			End Using
		End Sub

		Public Function ShowThemeEditor(Optional parent As Form = Nothing) As ThemeEditor
			' Only a missing editor triggers the plugin notice and a new instance; an existing one
			' is brought to the front and returned as is.
			If Me.Parent.ThemeEditorForm Is Nothing Then
				If Me.Parent.PluginHost IsNot Nothing Then
					Me.Parent.PluginHost.OnShowingThemeEditor(EventArgs.Empty)
				End If

				Me.Parent.ThemeEditorForm = New ThemeEditor(Me.Parent)
				Me.Parent.ThemeEditorForm.Show(parent)
			Else
				Me.Parent.ThemeEditorForm.BringToFront()
			End If

			Return Me.Parent.ThemeEditorForm
		End Function

		Public Function ShowLanguageEditor(options As LanguageEditor.LanguageOptions, Optional parent As Form = Nothing, Optional ignoreControls As List(Of Object) = Nothing) As LanguageEditor
			' The options and ignoreControls arguments are used only when a new editor is created;
			' an editor that is already open is raised unchanged.
			If Me.Parent.LanguageEditorForm Is Nothing Then
				If Me.Parent.PluginHost IsNot Nothing Then
					Me.Parent.PluginHost.OnShowingLanguageEditor(EventArgs.Empty)
				End If


				Me.Parent.LanguageEditorForm = New LanguageEditor(Me.Parent, options, Nothing) With {
				.IgnoreControls = ignoreControls
			}
				Me.Parent.LanguageEditorForm.Show(parent)
			Else
				Me.Parent.LanguageEditorForm.BringToFront()
			End If

			Return Me.Parent.LanguageEditorForm
		End Function

		Public Function ShowLicenseLoadError() As DialogResult
			' Shown modally over the main form, and disposed once the dialog result is returned.
			Using error_time_msg_form As New LicenseLoadError(Me.Parent)
				Return error_time_msg_form.ShowDialog(Me.Parent.MainForm)
			End Using
		End Function


		Private Sub Form_ResizeEnd(sender As Object, e As EventArgs)
			' Saves metrics each time a move or resize ends; the registration check skips events
			' for forms no longer in the table.
			If _registered.ContainsKey(CType(sender, Form)) Then Update(CType(sender, Form))
		End Sub

		Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs)
			Dim frm As Form = CType(sender, Form)
			If _registered.ContainsKey(frm) Then
				If _registered(frm).HasFlag(RegisterFormOptions.OpenState) Then
					' The open marker is removed only when the user closed the form or no reason
					' was given. Closing for other reasons, such as application exit or Windows
					' shutdown, keeps the marker, so OpenAutoForms still lists the form.
					If e.CloseReason = CloseReason.None OrElse e.CloseReason = CloseReason.UserClosing Then Parent.Settings.System.Properties.Remove($"{frm.Name}.IsOpen")
				End If

				Update(frm)
				Unregister(frm)
			End If
		End Sub

		<EditorBrowsable(EditorBrowsableState.Advanced)>
		<Xml.Serialization.XmlType("VellaZa.AppFramework.AppForms.RegisterFormOptions")>
		<Flags>
		Public Enum RegisterFormOptions As Integer
			None = 0
			MetricsLocation = 1
			MetricsSize = 2
			MetricsState = 4

			Theming = 8
			OpenState = 16
			PositionToParentOnFirstOpen = 32
			PositionToScreenOnFirstOpen = 64

			''' <summary>
			''' Auto sits far above the other bits, so it is not part of All: MetricsAll = 1+2+4 = 7
			''' and All = 1+2+4+8+16+32+64 = 127.
			''' </summary>
			Auto = 65536
			MetricsAll = 7
			All = 127
		End Enum

	End Class

	''' <summary>
	''' Holds the owning App, which code inside the assembly reaches through Parent.
	''' </summary>
	<Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.AppNotifications")>
	Public Class AppNotifications
		Protected Friend _parent As App
		Public Sub New(app As App)
			Me._parent = app
		End Sub

		<Xml.Serialization.XmlIgnore>
		Friend ReadOnly Property Parent As App
			Get
				Return _parent
			End Get

		End Property


		Public Sub Queue(text As String)

		End Sub

	End Class

End Namespace
