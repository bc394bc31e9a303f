Imports FS.Plugins
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Namespace Core.TriggerPool.DateTime

	''' <summary>
	''' Holds what the DateTime trigger reads: Mode picks which timer runs, ElapsedTimeSpan sets the
	''' Elapsed interval, and ActiveDays, Times and the repeat fields steer Target-mode polling.
	''' XmlType fixes the name XML serialization uses for this type.
	''' </summary>
	<XmlType("FS.Main.Core.TriggerPool.DateTime.DateTimeTriggerSettings")>
	Public Class DateTimeTriggerSettings : Inherits TriggerSettings

#Region "Properties"

#Region "Public"

		''' <summary>
		''' The backing field starts at the enum's zero value, Target, until the constructor sets
		''' it.
		''' </summary>
		Private _Mode As Modes
		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(GetType(Modes), "Elapsed")>
		Public Property Mode As Modes
			Get
				Return _Mode
			End Get
			Set(value As Modes)
				_Mode = value
			End Set
		End Property

		''' <summary>
		''' Starts at one hour, matching the DefaultValue attribute. The trigger's Validate rejects
		''' anything under 5 seconds.
		''' </summary>
		Private _ElapsedTimeSpan As TimeSpan = New TimeSpan(1, 0, 0)
		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(GetType(TimeSpan), "01:00:00")>
		Public Property ElapsedTimeSpan As TimeSpan
			Get
				Return _ElapsedTimeSpan
			End Get
			Set(value As TimeSpan)
				_ElapsedTimeSpan = value
			End Set
		End Property

		''' <summary>
		''' Starts as None, which fails Target-mode validation until at least one day flag is set.
		''' </summary>
		Private _ActiveDays As Days = DateTimeTriggerSettings.Days.None
		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(GetType(Days), "None")>
		Public Property ActiveDays As Days
			Get
				Return _ActiveDays
			End Get
			Set(value As Days)
				_ActiveDays = value
			End Set
		End Property

		''' <summary>
		''' Read-only and created with the instance, so it is never Nothing; callers add to it
		''' rather than replace it; loading fills this same list.
		''' </summary>
		Private _Times As New List(Of TimeComponent)
		''' <summary>
		''' Reuse makes Json.NET add the loaded items to this existing list, since the property has
		''' no setter. Items already in the list are kept, so loading into a list that already holds
		''' times appends to it.
		''' </summary>
		<JsonProperty(ObjectCreationHandling:=ObjectCreationHandling.Reuse)>
		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(GetType(List(Of TimeComponent)), Nothing)>
		Public ReadOnly Property Times As List(Of TimeComponent)
			Get
				Return _Times
			End Get
		End Property

		''' <summary>
		''' Read only by the Target timer handler, which stops polling once RepeatCount reaches
		''' RepeatTotal while this is on.
		''' </summary>
		Private _RepeatLimit As Boolean
		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(False)>
		Public Property RepeatLimit As Boolean
			Get
				Return _RepeatLimit
			End Get
			Set(value As Boolean)
				_RepeatLimit = value
			End Set
		End Property

		''' <summary>
		''' Runtime counter, not saved to JSON or XML. SetState resets it to 0 on every call, and
		''' each counted match in Target mode adds one.
		''' </summary>
		Private _RepeatCount As Integer
		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(0)>
		<JsonIgnore(), XmlIgnore()>
		Public Property RepeatCount As Integer
			Get
				Return _RepeatCount
			End Get
			Set(value As Integer)
				_RepeatCount = value
			End Set
		End Property

		''' <summary>
		''' Starts at 1, the same floor the setter enforces.
		''' </summary>
		Private _repeatTotal As Integer = 1
		<Category("Behavior")>
		<Description("")>
		<Browsable(True)>
		<DefaultValue(1)>
		Public Property RepeatTotal As Integer
			Get
				Return _repeatTotal
			End Get
			Set(value As Integer)
				' Clamped to at least 1, so 0 or -3 become 1.
				If value < 1 Then value = 1
				_repeatTotal = value
			End Set
		End Property

#End Region

#End Region

#Region "Subs"

#Region "Public"

		Public Sub New()
			' Set explicitly because Elapsed is not the enum's zero value; an unset field would
			' read as Target.
			Mode = Modes.Elapsed
		End Sub

#End Region

#End Region

#Region "Enumerations"

		''' <summary>
		''' Flag values combine bitwise; for example, Monday and Friday together are 17.
		''' </summary>
		<EditorBrowsable(EditorBrowsableState.Advanced)>
		<Flags()>
		<XmlType("FS.Main.Core.TriggerPool.DateTime.DateTimeTriggerSettings.Days")>
		Public Enum Days
			''' <summary>
			''' None is zero, so a mask test against it never matches. All seven days together give
			''' 127.
			''' </summary>
			None = 0
			Monday = 1
			Tuesday = 2
			Wednesday = 4
			Thursday = 8
			Friday = 16
			Saturday = 32
			Sunday = 64
		End Enum

		<EditorBrowsable(EditorBrowsableState.Advanced)>
		<XmlType("FS.Main.Core.TriggerPool.DateTime.DateTimeTriggerSettings.Modes")>
		Public Enum Modes
			''' <summary>
			''' Target is listed first, so it is the zero value and the default of an unset Modes
			''' field.
			''' </summary>
			Target
			Elapsed
		End Enum

#End Region

		<EditorBrowsable(EditorBrowsableState.Advanced)>
		<XmlType("FS.Main.Core.TriggerPool.DateTime.DateTimeTriggerSettings.TimeComponent")>
		Public Class TimeComponent

#Region "Properties"

#Region "Public"

			' time value (hours, minutes, seconds)
			' times may be excluded (i.e., not applicable) from firing

			Private _TimeSpan As TimeSpan
			<Category("Behavior")>
			<Description("")>
			<Browsable(True)>
			<DefaultValue(GetType(TimeSpan), "00:00:00")>
			Public Property TimeSpan As TimeSpan
				Get
					Return _TimeSpan
				End Get
				Set(value As TimeSpan)
					_TimeSpan = value
				End Set
			End Property

			Private _RepeatTotal As Integer
			<Category("Behavior")>
			<Description("")>
			<Browsable(True)>
			<DefaultValue(0)>
			Public Property RepeatTotal As Integer
				Get
					Return _RepeatTotal
				End Get
				Set(value As Integer)
					_RepeatTotal = value
				End Set
			End Property

			''' <summary>
			''' Defaults to True. Disabled entries are skipped when firing, in the duplicate check
			''' and when choosing the polling interval.
			''' </summary>
			Private _IsEnabled As Boolean = True
			<Category("Behavior")>
			<Description("")>
			<Browsable(True)>
			<DefaultValue(True)>
			Public Property IsEnabled As Boolean
				Get
					Return _IsEnabled
				End Get
				Set(value As Boolean)
					_IsEnabled = value
				End Set
			End Property

#End Region

#End Region

#Region "Subs"

#Region "Public"

			''' <summary>
			''' Overflowing parts roll over, so (0, 90, 0) gives 01:30:00. The trigger compares only
			''' the Hours, Minutes and Seconds components.
			''' </summary>
			Public Sub New(hours As Integer, minutes As Integer, seconds As Integer)
				TimeSpan = New TimeSpan(hours, minutes, seconds)
			End Sub

			''' <summary>
			''' Keeps the given value as is, including any days part.
			''' </summary>
			Public Sub New(timeSpan As TimeSpan)
				Me.TimeSpan = timeSpan
			End Sub

			Public Sub New()
				' Nothing gives TimeSpan.Zero, i.e. 00:00:00. XML serialization needs this
				' parameterless constructor.
				TimeSpan = Nothing
			End Sub

#End Region

#End Region

#Region "Functions"

#Region "Public"

			Public Overrides Function ToString() As String
				' Uses TimeSpan's default format, for example 08:30:00.
				Return _TimeSpan.ToString()
			End Function

#End Region

#End Region

		End Class

	End Class

End Namespace
