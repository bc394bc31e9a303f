Option Explicit On
Option Strict On
Option Infer Off

'- Shared state of the Launcher: the open forms.
<Global.System.Xml.Serialization.XmlType("FS.Launcher.Common")> _
Friend Class Common

	'- Holds the Launcher's forms; Startup sets _main before running it.
	<Global.System.Xml.Serialization.XmlType("FS.Launcher.Common.Forms")> _
	Friend Class Forms

		Friend Shared _main As Global.FS.Launcher.Forms.Main

		Private Shared _profile As Global.FS.Launcher.Forms.Profile

		'- The main window.
		Friend Shared ReadOnly Property Main As Global.FS.Launcher.Forms.Main
			Get
				Return _main
			End Get
		End Property

		'- The Profile settings window, or Nothing before it is first shown.
		Friend Shared ReadOnly Property Profile As Global.FS.Launcher.Forms.Profile
			Get
				Return _profile
			End Get
		End Property

		''' <summary>
		''' Shows the Profile settings window for the profile over the main window; an open one
		''' switches to the profile.
		''' </summary>
		Friend Shared Sub ShowProfile(ByVal profile As FS.Plugins.Profile)
			If _profile Is Nothing OrElse _profile.IsDisposed Then
				_profile = New Global.FS.Launcher.Forms.Profile(profile)
				_profile.Show(_main)
			Else
				_profile.Profile = profile
				_profile.Activate()
			End If
		End Sub

	End Class

End Class
