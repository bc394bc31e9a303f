Option Explicit On
Option Strict On
Option Infer Off

Imports FW.AppFramework
Imports FW.ExtensionMethods

'- Startup class used as the main entry point for this application.
<Global.System.Xml.Serialization.XmlType("FS.Launcher.Startup")> _
Public Class Startup
	Friend Shared ReadOnly Property App As App

	Friend Shared ReadOnly Property AppSettings As Plugins.LauncherSettings

	Friend Shared ReadOnly Property AppReleaseDate As Date = #2021-02-07#
	''' <summary>
	''' Holds no value, and that empty value is passed as the expiry to App.
	''' </summary>
	Friend Shared ReadOnly Property AppExpiryDate As New Date?


	'- Main.
	<STAThread>
	Public Shared Sub Main(ByVal args As String())
		Startup._App = New App("FileSieve", "GARVIRIO_FILESIEVE4LAUNCHER", args, Nothing, Nothing, Startup.AppExpiryDate, Nothing, Nothing)
		' The same data folder as FileSieve4.exe (its NameAppPath), so FS.Main's profiles are found.
		Startup.App.Settings.Application.NameAppPath = "FileSieve4"
		' Return before settings, locations or any form are created.
		If Startup.App.State.ShouldExit = True Then
			Exit Sub
		End If

		' Must be set before Initialize so that Initialize already sees it.
		Startup.App.Settings.PrependFilenames = "Launcher"
		Startup._AppSettings = Startup.App.Initialize(Of FS.Plugins.LauncherSettings)()
		' Another launcher with the same settings folder holds its lock; Initialize stopped at once.
		If Startup.App.State.ShouldExit = True Then
			Exit Sub
		End If

		' Both run after Initialize and before the main window exists.
		Setup_Locations()
		Setup_About()

		'- Create the Launchers main window.
		Common.Forms._main = New Forms.Main
		Startup.App.Run(Common.Forms.Main, AppForms.RegisterFormOptions.Auto)

		' Reached only after Run returns.
		Startup.App.Dispose()
	End Sub

	Private Shared Sub Setup_Locations()
		' For example, ApplicationData\Profiles.
		Startup.App.Locations.Path.Custom.Add("AppData-Profiles", IO.Path.Combine(Startup.App.Locations.Path.ApplicationData, "Profiles"))
		' Expects FileSieve4.exe in the launcher's own application folder.
		Startup.App.Locations.File.Custom.Add("App-FileSieve", IO.Path.Combine(Startup.App.Locations.Path.Application, "FileSieve4.exe"))
	End Sub

	Private Shared Sub Setup_About()		
		Startup.App.Settings.About.ReleaseDate = Startup.AppReleaseDate
		Startup.App.Settings.About.AddLink("Application Website", "https://product-site.example", "")
		Startup.App.Settings.About.AddLink("Application Forum", "https://forum.example/product/", "")
		Startup.App.Settings.About.AddLink("Author's Website", "https://author-site.example/", "")
		Startup.App.Settings.About.AddLink("Author's Twitter", "https://microblog.example/author", "")
		Startup.App.Settings.About.AddLink("Author's Facebook", "https://social.example/author", "")
	End Sub
End Class
