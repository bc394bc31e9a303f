' Gives plugins one object to subscribe to when the framework asks for one of its built-in
' windows: backup/restore, log, theme editor, language editor or about. Code in the same assembly
' calls the Friend On… methods. Each of them raises the matching event with the host's App as
' sender rather than the host itself, so handlers receive the application instance. The App
' reference is fixed at construction and kept out of XML, JSON and data-contract serialization.
Imports System.Runtime.Serialization
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports Newtonsoft.Json


Namespace AppFramework.Plugins
	<Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Plugins.PluginHost")>
	Public Class PluginHost

#Region "Events"

#Region "Event: ShowingBackupRestore"
		Delegate Sub ShowingBackupRestoreEventHandler(ByVal sender As Object, ByVal e As EventArgs)
		Public Event ShowingBackupRestore As ShowingBackupRestoreEventHandler
#End Region

#Region "Event: ShowingLog"
		Delegate Sub ShowingLogEventHandler(ByVal sender As Object, ByVal e As EventArgs)
		Public Event ShowingLog As ShowingLogEventHandler
#End Region

#Region "Event: ShowingThemeEditor"
		Delegate Sub ShowingThemeEditorEventHandler(ByVal sender As Object, ByVal e As EventArgs)
		Public Event ShowingThemeEditor As ShowingThemeEditorEventHandler
#End Region

#Region "Event: ShowingLanguageEditor"
		Delegate Sub ShowingLanguageEditorEventHandler(ByVal sender As Object, ByVal e As EventArgs)
		Public Event ShowingLanguageEditor As ShowingLanguageEditorEventHandler
#End Region

#Region "Event: ShowingAbout"
		Delegate Sub ShowingAboutEventHandler(ByVal sender As Object, ByVal e As EventArgs)
		Public Event ShowingAbout As ShowingAboutEventHandler
#End Region

#End Region

		''' <summary>
		''' The app passed here becomes both the App property and the sender of every event, so a
		''' Nothing app would reach handlers as a Nothing sender.
		''' </summary>
		Public Sub New(ByVal app As App)
			_App = app
		End Sub

#Region "Fields"
		''' <summary>
		''' Assigned only by the constructor and never replaced afterwards, so every event fired by
		''' this host carries the same sender.
		''' </summary>
		Private _App As App
#End Region

#Region "Properties"
		''' <summary>
		'''   Gets a reference to the current instance of the
		'''   <see
		'''    cref="Classes.App">
		''' </summary>
		<Xml.Serialization.XmlIgnore()>
		<JsonIgnore()>
		<IgnoreDataMember()>
		Public ReadOnly Property App As App
			Get
				Return _App
			End Get
		End Property

#End Region

#Region "Event Fire Methods"

#Region "OnShowingBackupRestore(e As EventArgs)"
		''' <summary>
		''' Friend scope lets only code in this assembly fire the event. RaiseEvent does nothing
		''' when no handler is attached, so a call made before any plugin subscribes has no effect.
		''' </summary>
		Friend Sub OnShowingBackupRestore(ByVal e As EventArgs)
			RaiseEvent ShowingBackupRestore(_App, e)
		End Sub

#End Region

#Region "OnShowingLog(e As EventArgs)"
		Friend Sub OnShowingLog(ByVal e As EventArgs)
			RaiseEvent ShowingLog(_App, e)
		End Sub
#End Region

#Region "OnShowingAbout(e As EventArgs)"
		Friend Sub OnShowingAbout(ByVal e As EventArgs)
			RaiseEvent ShowingAbout(_App, e)
		End Sub
#End Region

#Region "OnShowingThemeEditor(e As EventArgs)"
		Friend Sub OnShowingThemeEditor(ByVal e As EventArgs)
			RaiseEvent ShowingThemeEditor(_App, e)
		End Sub
#End Region

#Region "OnShowingLanguageEditor(e As EventArgs)"
		Friend Sub OnShowingLanguageEditor(ByVal e As EventArgs)
			RaiseEvent ShowingLanguageEditor(_App, e)
		End Sub
#End Region

#End Region


	End Class
End Namespace
