' Holds the exception-handling configuration for one App: the handling mode, first-chance
' catching, screenshot permission, the submission endpoint and token, a project-name override, and
' a keyed store of extra string data for reports. The constructor binds the settings to their
' owning App and hands that same App to the AdditionalExceptionData it creates. ThrowException
' runs the same sequence as the Viewer handlers with a synthetic exception: it sets the shared
' Core running time and exception, builds the report into the form's list, then shows the form
' modally.
Imports FW.AppFramework.ExceptionHandlers.Handlers
Imports Newtonsoft.Json
Imports System.ComponentModel
Imports System.Security.Permissions
Imports System.Windows.Forms
Imports System.Xml.Serialization

Namespace AppFramework
	<EditorBrowsable(EditorBrowsableState.Advanced)>
	<JsonObject(MemberSerialization:=MemberSerialization.OptIn)>
	<XmlType("VellaZa.AppFramework.ExceptionsSettings")>
	Public Class ExceptionsSettings
		''' <summary>
		''' Friend so other framework code can attach the owner; both ignore attributes keep the
		''' back-reference to the App out of serialized output.
		''' </summary>
		<XmlIgnore> <JsonIgnore> Friend _parent As App
		<JsonIgnore> <XmlIgnore> Public ReadOnly Property Parent As App
			Get
				Return _parent
			End Get
		End Property

		''' <summary>
		''' The token set here is a placeholder, and a host app is expected to replace it. The tracker
		''' can't be had: the URL is the stand-in under stubs/AccountServer on this machine.
		''' </summary>
		Public Sub New(app As App)
			' SubmissionUrl and SubmissionApiToken get non-empty values here while their
			' DefaultValue attributes say "", so anything that compares against DefaultValue
			' treats them as changed; Handler's value matches its DefaultValue.
			Handler = HandlingMode.MantisBT
			SubmissionUrl = "http://127.0.0.1:8731/"
			SubmissionApiToken = "YOUR_API_TOKEN"
			_parent = app
			' Must run after _parent is assigned, because _parent is passed in; swapping the two
			' lines would give the data store Nothing as its App.
			_AdditionalData = New AdditionalExceptionData(_parent)
		End Sub

		Private _Handler As HandlingMode

		<Category("")> <Description("")> <Browsable(True)>
		<DefaultValue(GetType(HandlingMode), "MantisBT")>
		Public Property Handler() As HandlingMode
			Get
				Return _Handler
			End Get
			Set(ByVal Value As HandlingMode)
				_Handler = Value
			End Set
		End Property

		Private _CatchFirstChanceExceptions As Boolean
		<Category("")> <Description("")> <Browsable(True)>
		<DefaultValue(False)>
		Public Property CatchFirstChanceExceptions() As Boolean
			Get
				Return _CatchFirstChanceExceptions
			End Get
			Set(ByVal Value As Boolean)
				_CatchFirstChanceExceptions = Value
			End Set
		End Property

		''' <summary>
		''' The initializer matches DefaultValue(True); the other Boolean fields rely on the
		''' language default of False.
		''' </summary>
		Private _AllowScreenshot As Boolean = True
		<Category("")> <Description("")> <Browsable(True)>
		<DefaultValue(True)>
		Public Property AllowScreenshot() As Boolean
			Get
				Return _AllowScreenshot
			End Get
			Set(ByVal Value As Boolean)
				_AllowScreenshot = Value
			End Set
		End Property

		''' <summary>
		''' Read-only, so callers always work on the instance made in the constructor, through Add,
		''' Clear and Remove.
		''' </summary>
		Private _AdditionalData As AdditionalExceptionData
		<Category("")> <Description("")> <Browsable(True)>
		Public ReadOnly Property AdditionalData() As AdditionalExceptionData
			Get
				Return _AdditionalData
			End Get
		End Property

		Private _SubmissionUrl As String
		<Category("")> <Description("")> <Browsable(True)> <DefaultValue("")>
		Public Property SubmissionUrl() As String
			Get
				Return _SubmissionUrl
			End Get
			Set(ByVal Value As String)
				_SubmissionUrl = Value
			End Set
		End Property

		Private _SubmissionApiToken As String
		<Category("")> <Description("")> <Browsable(True)> <DefaultValue("")>
		Public Property SubmissionApiToken() As String
			Get
				Return _SubmissionApiToken
			End Get
			Set(ByVal Value As String)
				_SubmissionApiToken = Value
			End Set
		End Property

		Private _OverriddenProjectName As String
		<Category("")> <Description("")> <Browsable(True)> <DefaultValue("")>
		Public Property OverriddenProjectName() As String
			Get
				Return _OverriddenProjectName
			End Get
			Set(ByVal Value As String)
				_OverriddenProjectName = Value
			End Set
		End Property

		''' <summary>
		''' Throws nothing; it fills Core with an exception that has an inner exception and shows
		''' the report dialog, which Using disposes after the modal dialog closes.
		''' </summary>
		Public Sub ThrowException()
			' Running time is now minus the last launch, e.g. launched at 10:00 and called at
			' 10:05 gives five minutes.
			Core.AppRunningTime = DateTime.Now.Subtract(Parent.Statistics.LastLaunched.Value)
			Core.AppException = New Exception("MOCK_EXCEPTION", New Exception("MOCK_INNER_EXCEPTION"))

			Using viewer As New ExceptionHandlers.Forms.Main
				MantisBT.BuildReport(viewer.lvwReportDetails_Details)
				viewer.ShowDialog()
			End Using

		End Sub

		<EditorBrowsable(EditorBrowsableState.Advanced)>
		<XmlType("VellaZa.AppFramework.ExceptionsSettings.AdditionalExceptionData")>
		Public Class AdditionalExceptionData
			Private _App As App
			<Category("")> <Description("")> <Browsable(True)> <XmlIgnore> <JsonIgnore>
			Public ReadOnly Property App() As App
				Get
					Return _App
				End Get
			End Property

			''' <summary>
			''' Keyed by item name with the default comparer, so "Id" and "id" are separate entries.
			''' </summary>
			Private _Data As Dictionary(Of String, DataItem)
			<Category("")> <Description("")> <Browsable(True)>
			Public Property Data() As Dictionary(Of String, DataItem)
				Get
					Return _Data
				End Get
				Set(ByVal Value As Dictionary(Of String, DataItem))
					_Data = Value
				End Set
			End Property

			Public Sub New(app As App)
				_App = app
				' The capacity of 64 only pre-sizes the dictionary; it is not a limit on the
				' number of items.
				Data = New Dictionary(Of String, DataItem)(64)
			End Sub

			''' <summary>
			''' Clears all custom data items
			''' </summary>
			Public Sub Clear()
				Data.Clear()
			End Sub

			''' <summary>
			''' Clears all custom data items replacing them with the specified string
			''' </summary>
			Public Sub Clear(ByVal name As String, ByVal value As String)
				' A name that IsEmpty(True) rejects throws before anything is cleared, so a bad
				' call leaves the existing items intact; afterwards the store holds exactly one
				' item.
				If name.IsEmpty(True) Then Throw New ArgumentNullException("name", $"{NameOf(name)} parameter cannot be null (Nothing in Visual Basic) or empty.")
				If value Is Nothing Then value = ""
				Data.Clear()
				Data.Add(name, New DataItem(name, value))
			End Sub

			''' <summary>
			''' The Integer, Long and Boolean overloads store the ToString form, e.g. True is stored
			''' as "True".
			''' </summary>
			Public Sub Clear(ByVal name As String, ByVal value As Integer)
				Clear(name, value.ToString)
			End Sub
			Public Sub Clear(ByVal name As String, ByVal value As Long)
				Clear(name, value.ToString)
			End Sub
			Public Sub Clear(ByVal name As String, ByVal value As Boolean)
				Clear(name, value.ToString)
			End Sub

			''' <summary>
			''' Works as an upsert: an existing name has its value overwritten in place and the same
			''' DataItem is returned, so references callers already hold see the new value. E.g.
			''' Add("User","a") then Add("User","b") leaves one entry whose Value is "b".
			''' </summary>
			Public Function Add(ByVal name As String, ByVal value As String) As DataItem
				If name.IsEmpty(True) Then Throw New ArgumentNullException("name", $"{NameOf(name)} parameter cannot be null (Nothing in Visual Basic) or empty.")
				If value Is Nothing Then value = ""
				Dim item As DataItem = Nothing
				If Data.TryGetValue(name, item) Then
					item._value = value
				Else
					item = New DataItem(name, value)
					Data.Add(name, item)
				End If
				Return item
			End Function
			Public Function Add(ByVal name As String, ByVal value As Integer) As DataItem
				Return Me.Add(name, value.ToString)
			End Function
			Public Function Add(ByVal name As String, ByVal value As Long) As DataItem
				Return Me.Add(name, value.ToString)
			End Function
			Public Function Add(ByVal name As String, ByVal value As Boolean) As DataItem
				Return Me.Add(name, value.ToString)
			End Function


			''' <summary>
			''' Returns False when the name is absent and True once the entry is removed.
			''' </summary>
			Public Function Remove(ByVal name As String) As Boolean
				If name.IsEmpty(True) Then Throw New ArgumentNullException("name", $"{NameOf(name)} parameter cannot be null (Nothing in Visual Basic) or empty.")
				If Data.ContainsKey(name) Then
					Return Data.Remove(name)
				Else
					Return False
				End If
			End Function

			''' <summary>
			''' An absent name gives Nothing instead of a KeyNotFoundException.
			''' </summary>
			Public Function [Get](ByVal name As String) As DataItem
				If name.IsEmpty(True) Then Throw New ArgumentNullException("name", $"{NameOf(name)} parameter cannot be null (Nothing in Visual Basic) or empty.")
				Dim item As DataItem = Nothing
				If Data.TryGetValue(name, item) Then
					Return item
				Else
					Return Nothing
				End If
			End Function

			''' <summary>
			''' Add and Clear turn a Nothing value into "", so a Nothing result here means the name
			''' is missing, not that its value is empty.
			''' </summary>
			Public Function GetValue(ByVal name As String) As String
				If name.IsEmpty(True) Then Throw New ArgumentNullException("name", $"{NameOf(name)} parameter cannot be null (Nothing in Visual Basic) or empty.")
				Dim item As DataItem = Nothing
				If Data.TryGetValue(name, item) Then
					Return item.Value
				Else
					Return Nothing
				End If
			End Function

			<DebuggerDisplay("{Name}: {Value}")>
			<EditorBrowsable(EditorBrowsableState.Advanced)>
			<XmlType("VellaZa.AppFramework.ExceptionsSettings.AdditionalExceptionData.DataItem")>
			Public Class DataItem
				Private _Name As String
				<Category("Behavior")> <Description("")> <Browsable(True)> <DefaultValue("")>
				Public ReadOnly Property Name() As String
					Get
						Return _Name
					End Get
				End Property

				''' <summary>
				''' Protected Friend so Add can update an existing item in place while Value stays
				''' read-only to outside callers.
				''' </summary>
				Protected Friend _value As String
				<Category("Behavior")> <Description("")> <Browsable(True)> <DefaultValue("")>
				Public ReadOnly Property Value() As String
					Get
						Return _value
					End Get
				End Property

				Public Sub New(ByVal name As String, ByVal value As String)
					_Name = name
					_value = value
				End Sub

				''' <summary>
				''' Default Constructor
				''' </summary>
				Public Sub New()

				End Sub

				''' <summary>
				''' ("User","b") formats as "User: b"; an item with no name falls back to the type
				''' name.
				''' </summary>
				Public Overrides Function ToString() As String
					If Name.IsNotEmpty Then
						Return String.Format("{0}: {1}", Name, Value)
					Else
						Return MyBase.ToString()
					End If
				End Function

			End Class

		End Class

		''' <summary>
		''' Members take the values 0 to 3 in declaration order, so reordering them changes what a
		''' stored number means.
		''' </summary>
		<EditorBrowsable(EditorBrowsableState.Advanced)>
		<XmlType("VellaZa.AppFramework.ExceptionsSettings.HandlingMode")>
		Public Enum HandlingMode
			[None]
			CaptureWithNoReporting
			CaptureToLog
			MantisBT
		End Enum

	End Class


End Namespace
