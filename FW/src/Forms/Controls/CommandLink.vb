#Region "Imports"

Imports System.ComponentModel
Imports System.Drawing
Imports System.Xml.Serialization
Imports FW.Win32.Advapi32.UnsafeNativeMethods
Imports FW.Win32.Kernel32.UnsafeNativeMethods
Imports FW.Win32.User32.UnsafeNativeMethods

#End Region

Namespace Forms.Controls

	''' <summary>
	''' Creates a CommandLink control using code. See Remarks for additional usage note.
	''' </summary>
	''' <remarks>
	''' You will need to set the link's FlatStyle to FlatStyle.System if you intend to change the link's BackColor: this is a known WinForms issue with its default FlatStyle.Standard.
	'''   <code lang="vbnet">
	'''     Private Sub Form1_Load(ByVal sender as System.Object, ByVal e as System.EventArgs) Handles Me.Load 
	'''     Dim commandLink As CommandLink = New CommandLink()
	'''         
	'''     commandLink.Text = "Click me!"        
	'''     commandLink.Note = "Click me for an awesome experience!"         
	'''     commandLink.DisplayUacShield = True         
	'''     commandLink.Image = myImageBitmap        
	'''         
	'''     Me.Controls.Add(commandLink)
	''' End Sub
	''' </code>
	''' </remarks>
	<DefaultEvent("Click"), DefaultProperty("Text"), ToolboxBitmap(GetType(Button))>
	<XmlType("VellaZa.Framework.Forms.Controls.CommandLink")>
	Public Class CommandLink
		Inherits System.Windows.Forms.Button

#Region "Variables"

		Private _displayUacShield As Boolean
		Private _image As Bitmap
		Private _note As String = ""
		Private _IsCommandLink As Boolean
		Private _imageIcon As IntPtr

#End Region

		''' <summary>
		''' On Vista or later the control becomes a native command link. FlatStyle.System lets
		''' Windows draw the button, which the BS_COMMANDLINK style needs in order to show.
		''' </summary>
		Public Sub New()
			If OperatingSystem.IsWindowsVistaOrAbove Then
				_IsCommandLink = True
				FlatStyle = FlatStyle.System
			End If
		End Sub

		Protected Overrides Sub Dispose(ByVal disposing As Boolean)
			MyBase.Dispose(disposing)
			If _imageIcon <> IntPtr.Zero Then
				Win32.Shell32.General.UnsafeNativeMethods.DestroyIcon(_imageIcon)
				_imageIcon = IntPtr.Zero
			End If
		End Sub

		''' <summary>
		''' Adds BS_COMMANDLINK whenever the window is created. Before Vista the style is left alone
		''' and the control stays a plain Button.
		''' </summary>
		Protected Overrides ReadOnly Property CreateParams() As CreateParams
			Get
				If Not OperatingSystem.IsWindowsVistaOrAbove Then Return MyBase.CreateParams

				Dim createParamsReference As CreateParams = MyBase.CreateParams
				createParamsReference.Style = createParamsReference.Style Or CommandLinkButtonStyle.BS_COMMANDLINK
				Return createParamsReference
			End Get
		End Property

#Region "Properties"

		''' <summary>
		''' Determines if the UAC shield is displayed as the Image for the CommandLink.
		''' </summary>
		<Category("Appearance"),
		 DefaultValue(False),
		 Description("Determines if the UAC shield is displayed as the Image for the CommandLink."),
		 Browsable(True)>
		Public Property DisplayUacShield() As Boolean
			Get
				Return _displayUacShield
			End Get
			Set(ByVal value As Boolean)
				' Before Vista this returns before storing the value, so the getter keeps
				' returning False there.
				If Not OperatingSystem.IsWindowsVistaOrAbove Then _
					Return

				_displayUacShield = value
				' Reading Handle creates the window if it does not exist yet, so the shield is
				' sent even before the control is shown.
				Message.SendMessage(Handle, CommandLinkButtonMessages.BCM_SETSHIELD, Nothing, _displayUacShield)
			End Set
		End Property

		''' <summary>
		''' The image that is displayed on a CommandLink control.
		''' </summary>
		<Category("Appearance"),
		 DefaultValue(GetType(Bitmap), Nothing),
		 Description("The image that is displayed on a CommandLink control."),
		 Browsable(True)>
		Public Property Image() As Bitmap
			Get
				Return _image
			End Get
			Set(ByVal value As Bitmap)
				' Stored on every system. Before Vista the bitmap goes to the base Button instead
				' of the native message.
				_image = value

				If Not OperatingSystem.IsWindowsVistaOrAbove Then
					MyBase.Image = _image
					Return
				End If

				' The bitmap is converted to an icon handle because the message is sent with
				' IMAGE_ICON. Nothing sends a zero handle instead of an icon.
				Dim previousIcon As IntPtr = _imageIcon
				_imageIcon = IntPtr.Zero
				If _image IsNot Nothing Then _imageIcon = _image.GetHicon()
				If _image IsNot Nothing Then _
					Message.SendMessage(Handle, CommandLinkButtonMessages.BM_SETIMAGE, New IntPtr(CommandLinkButtonImageType.IMAGE_ICON), _imageIcon) _
				Else _
					Message.SendMessage(Handle, CommandLinkButtonMessages.BM_SETIMAGE, New IntPtr(CommandLinkButtonImageType.IMAGE_ICON), IntPtr.Zero)
				If previousIcon <> IntPtr.Zero Then Win32.Shell32.General.UnsafeNativeMethods.DestroyIcon(previousIcon)
			End Set
		End Property

		''' <summary>
		''' The description text to display on a CommandLink control.
		''' </summary>
		<Category("Appearance"),
		 DefaultValue(""),
		 Description("The description text to display on a CommandLink control."),
		 Browsable(True)>
		Public Property Note() As String
			Get
				Return _note
			End Get
			Set(ByVal value As String)
				' Stored before the version check, so the value is kept on older systems even
				' though no note is drawn.
				_note = value

				If Not OperatingSystem.IsWindowsVistaOrAbove Then _
					Return

				Message.SendMessage(Handle, CommandLinkButtonMessages.BCM_SETNOTE, Nothing, _note)
			End Set
		End Property

		''' <summary>
		''' Fixed by the constructor: True only when the instance was created on Vista or later.
		''' </summary>
		Public ReadOnly Property IsCommandLink As Boolean
			Get
				Return _IsCommandLink
			End Get
		End Property

#End Region

	End Class

End Namespace
