' Records one log event with its time, severity, subsystem and text, and formats it as a
' tab-separated line. The constructors stamp the time with DateTime.Now and set the subsystem to
' "General" when none is given. Those taking no type keep Information. The parameterless
' constructor stamps no time, so Time stays DateTime.MinValue until it is assigned.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FW.ExtensionMethods

<XmlType("FS.Plugins.LogItem")> _
Public Class LogItem
    Private _Time As DateTime
    Private _Type As LogType = LogType.Information
    Private _Subsystem As String = ""
    Private _Text As String = ""

    Public Sub New(ByVal type As LogType, ByVal text As String, ByVal subsystem As String)
        _Subsystem = subsystem

        _Time = DateTime.Now
        _Type = type
        Me.Text = text
    End Sub
    Public Sub New(ByVal type As LogType, ByVal text As String)
        _Subsystem = "General"

        _Time = DateTime.Now
        _Type = type
        Me.Text = text
    End Sub

    ''' <summary>
    ''' No type parameter here, so the event keeps the Information default from the field
    ''' initializer.
    ''' </summary>
    Public Sub New(ByVal text As String, ByVal subsystem As String)
        _Subsystem = subsystem

        _Time = DateTime.Now
        Me.Text = text
    End Sub
    Public Sub New(ByVal text As String)
        _Subsystem = "General"

        _Time = DateTime.Now
        Me.Text = text
    End Sub
    Public Sub New()
        _Subsystem = "General"

    End Sub

    ''' <summary>The Date of when the logged event occurred.</summary>
    <Category("Behavior")> _
    <Description("The Date of when the logged event occurred.")> _
    <Browsable(True)> _
    Public Property Time As DateTime
        Get
            Return _Time
        End Get
        Set(ByVal value As DateTime)
            _Time = value
        End Set
    End Property

    ''' <summary>The type of logged event that represents its severity. Default: Information</summary>
    <Category("Appearance")> _
    <Description("The type of logged event that represents its severity. Default: Information")> _
    <Browsable(True)> _
    <DefaultValue(GetType(LogType), "Information")> _
    Public Property Type As LogType
        Get
            Return _Type
        End Get
        Set(ByVal value As LogType)
            _Type = value
        End Set
    End Property

    ''' <summary>The category sub-system of the logged event. Provides an easy means to determine what system the logged event was a part of.</summary>
    <Category("Appearance")> _
    <Description("The category sub-system of the logged event. Provides an easy means to determine what system the logged event was a part of.")> _
    <Browsable(True)> _
    <DefaultValue("General")> _
    Public Property Subsystem As String
        Get
            Return _Subsystem
        End Get
        Set(ByVal value As String)
            _Subsystem = value
        End Set
    End Property

    ''' <summary>The descriptive text for the logged event.</summary>
    <Category("Appearance")> _
    <Description("The descriptive text for the logged event.")> _
    <Browsable(True)> _
    <DefaultValue("")> _
    Public Property Text As String
        Get
            Return _Text
        End Get
        Set(ByVal value As String)
            _Text = value
        End Set
    End Property

    ''' <summary>
    ''' Example: type Error with text "Disk full" yields the time, a space, a tab, a space, "Error",
    ''' a space, a tab, a space and "Disk full". When Text is empty it falls back to the type name
    ''' from Object.ToString.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Text.IsNotEmpty Then Return String.Format("{0} {1} {2} {3} {4}", _Time.ToString, vbTab, _Type.ToString, vbTab, Text)
        Return MyBase.ToString()
    End Function

    ''' <summary>
    ''' The members take implicit values 0 through 3 in declared order, from Debug up to Error, so
    ''' numeric comparisons such as Type &gt;= Warning follow that order.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <XmlType("FS.Plugins.LogItem.LogType")> _
    Public Enum LogType
        Debug
        Information
        Warning
        [Error]
    End Enum

End Class
