Option Explicit On
Option Strict On
Option Infer Off

Imports FW.AppFramework

Namespace Forms
'- This class is the GUI used to modify a profile for Launcher.
<Global.System.Xml.Serialization.XmlType("FS.Launcher.Forms.Profile")> _
Friend Class Profile

	''' <summary>
	''' Only stores the profile. The title, checkbox and panel state are filled in on Load, when the
	''' setter is run again.
	''' </summary>
	Public Sub New(ByVal profile As Plugins.Profile)
		'- This call is required by the Windows Form Designer.
		Me.InitializeComponent()


		'- Add any initialization after the InitializeComponent() call.
		Me._Profile = profile
	End Sub


	'- Viewing.
	Friend Property Profile As FS.Plugins.Profile
		Get
			Return Me._Profile
		End Get
		Set(value As FS.Plugins.Profile)
			Me._Profile = value
			Me.Text = If(Me._Profile IsNot Nothing, $"Profile: {Me._Profile.Name}", "Profile")

			' With no profile the checkbox is shown cleared rather than keeping its old state.
			Me.chkDoNotStartAutoProcessing.Checked = If((Me._Profile IsNot Nothing) andalso (Me._Profile.DoNotAutoProcessViaLauncher), True, False)		

			' Disabled when there is no profile, so nothing can be edited.
			Me.panelProperties.Enabled = (Me._Profile IsNot Nothing)
		End Set
	End Property


#Region "Form Events"
	Private Sub Profile_Load(sender As Object, e As EventArgs) Handles Me.Load
		'- Setup the default footer buttons.
		Me.graFooter.SetupDefaultButtons()

		'- App framework integration.
		Startup.App.Forms.Register(Me, AppForms.RegisterFormOptions.Auto)

		'- Load the details of the current profile.
		Me.Profile = Me._Profile
	End Sub

	''' <summary>
	''' Okay is the only path that writes the checkbox back. Cancel closes and leaves the profile as
	''' it was.
	''' </summary>
	Private Sub graFooter_OkayClicked(sender As Object, e As FW.Forms.Controls.Metro.MetroFooter.OkayClickedEventArgs) Handles graFooter.OkayClicked
		Me.GuiToSettings()
		Me.Close()
	End Sub

	Private Sub graFooter_CancelClicked(sender As Object, e As FW.Forms.Controls.Metro.MetroFooter.CancelClickedEventArgs) Handles graFooter.CancelClicked
		Me.Close()
	End Sub
#End Region

	'- Save gui -> settings.
	Private Sub GuiToSettings()
		If Me._Profile Is Nothing Then Return
		Me._Profile.DoNotAutoProcessViaLauncher = Me.chkDoNotStartAutoProcessing.Checked
	End Sub


#Region "Declarations"
	Private _Profile			As FS.Plugins.Profile
#End Region
End Class
End Namespace
