' Holds the settings for a folder-browsing dialog and shows them through a new FolderDialogForm on
' each call. The properties are plain stored values that the constructor sets to their defaults.
' Each working ShowDialog overload disposes any earlier form, builds a fresh one from this object
' and copies the folder options onto its tree view before showing it modally. The form stays in a
' field until the next call.
Imports Microsoft.VisualBasic
Imports System

Namespace Forms.Controls

	<System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.FolderDialog")>
	Public Class FolderDialog
		''' <summary>
		''' The last form shown. A WinForms form closed after ShowDialog is hidden rather than
		''' disposed, so it is disposed here only when the next dialog is built.
		''' </summary>
		Private folderDialogForm As FolderDialogForm

#Region "Properties"
		''' <summary>
		''' The designer writes a property out only when it differs from DefaultValue, so each
		''' attribute value must match what the constructor assigns.
		''' </summary>
		<System.ComponentModel.Category("Appearance"), System.ComponentModel.Description(""), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue("Browse...")>
		Public Property Title() As String
			Get
				Return _Title
			End Get
			Set(ByVal value As String)
				_Title = value
			End Set
		End Property
		Private _Title As String

		<System.ComponentModel.Category("Appearance"), System.ComponentModel.Description(""), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue("")>
		Public Property Description() As String
			Get
				Return _Description
			End Get
			Set(ByVal value As String)
				_Description = value
			End Set
		End Property
		Private _Description As String

		<System.ComponentModel.Category("Appearance"), System.ComponentModel.Description(""), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(True)>
		Public Property ShowNewFolderButton() As Boolean
			Get
				Return _ShowNewFolderButton
			End Get
			Set(ByVal value As Boolean)
				_ShowNewFolderButton = value
			End Set
		End Property
		Private _ShowNewFolderButton As Boolean

		<System.ComponentModel.Category("Behavior"), System.ComponentModel.Description(""), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(GetType(FolderTreeView.FolderOptions), "All")>
		Public Property Options() As FolderTreeView.FolderOptions
			Get
				Return _Options
			End Get
			Set(ByVal value As FolderTreeView.FolderOptions)
				_Options = value
			End Set
		End Property
		Private _Options As FolderTreeView.FolderOptions

		''' <summary>
		''' Not assigned in the constructor; it starts as False, the Boolean default, which matches
		''' its attribute.
		''' </summary>
		<System.ComponentModel.Category("Behavior"), System.ComponentModel.Description(""), System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(False)>
		Public Property CheckBoxes() As Boolean
			Get
				Return _CheckBoxes
			End Get
			Set(ByVal value As Boolean)
				_CheckBoxes = value
			End Set
		End Property
		Private _CheckBoxes As Boolean
#End Region

#Region "Construction and destruction"
		Public Sub New()
			MyBase.New()

			' Set default property values.
			Title = "Browse..."
			Description = ""
			ShowNewFolderButton = True
			Options = FolderTreeView.FolderOptions.All
		End Sub
#End Region

		''' <summary>
		''' Uses the options argument for this showing only; the Options property is left unchanged.
		''' </summary>
		Public Function ShowDialog(ByVal parent As System.Windows.Forms.IWin32Window, ByVal options As FolderTreeView.FolderOptions) As System.Windows.Forms.DialogResult
			If Me.folderDialogForm IsNot Nothing Then Me.folderDialogForm.Dispose()
			Me.folderDialogForm = New FolderDialogForm(Me)
			Me.folderDialogForm.tvwItems.Options = options
			Return Me.folderDialogForm.ShowDialog(parent)
		End Function
		''' <summary>
		''' Same steps as the other overload, but the folder options come from the Options property.
		''' </summary>
		Public Function ShowDialog(ByVal parent As System.Windows.Forms.IWin32Window) As System.Windows.Forms.DialogResult
			If Me.folderDialogForm IsNot Nothing Then Me.folderDialogForm.Dispose()
			Me.folderDialogForm = New FolderDialogForm(Me)
			Me.folderDialogForm.tvwItems.Options = Me.Options
			Return Me.folderDialogForm.ShowDialog(parent)
		End Function
		Public Function ShowDialog() As System.Windows.Forms.DialogResult
			Throw New NotImplementedException("Please use the ShowDialog(parent) method instead; this version of the method will be implemented once the other one is complete.")
		End Function

	End Class

End Namespace
