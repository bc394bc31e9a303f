Option Explicit On
Option Strict On
Option Infer Off

Imports FW.AppFramework

Namespace Forms
'- This class is the GUI used to modify the settings of FileSieve
<Global.System.Xml.Serialization.XmlType("FS.Launcher.Forms.Settings")> _
Friend Class Settings

	'- Constructor.
	Public Sub New()
		'- This call is required by the designer.
		Me.InitializeComponent()
	End Sub

#Region "Form Events"
	''' <summary>
	''' Runs on Load, so the framework gets the form only once it is being shown.
	''' </summary>
	Private Sub Settings_Load(sender As Object, e As EventArgs) Handles Me.Load
		'- App framework integration.
		Startup.App.Forms.Register(Me, AppForms.RegisterFormOptions.Auto)
	End Sub

	Private Sub Settings_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
	End Sub
#End Region
End Class
End Namespace
