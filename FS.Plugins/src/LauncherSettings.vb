' Groups the launcher's persisted settings into a profile section and a GUI section, each a small
' class with its own XML type name. Both sections start as new instances, so a fresh
' LauncherSettings has non-null children unless a caller assigns Nothing to one of them.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Xml.Serialization

<XmlType("FS.Plugins.LauncherSettings")> _
Public Class LauncherSettings
    Private _Profile As New LauncherSettingsClasses.ProfileSettings
    ''' <summary>The Profile for these launcher settings.</summary>
    <Category("Behavior")>
    <Description("The Profile for these launcher settings.")>
    <Browsable(True)>
    Public Property Profile As LauncherSettingsClasses.ProfileSettings
        Get
            Return _Profile
        End Get
        Set(ByVal value As LauncherSettingsClasses.ProfileSettings)
            _Profile = value
        End Set
    End Property

    Private _Gui As New LauncherSettingsClasses.LauncherGuiSettings
    ''' <summary>The GUI options for these launcher settings.</summary>
    <Category("Appearance")>
    <Description("The GUI options for these launcher settings.")>
    <Browsable(True)>
    Public Property Gui As LauncherSettingsClasses.LauncherGuiSettings
        Get
            Return _Gui
        End Get
        Set(ByVal value As LauncherSettingsClasses.LauncherGuiSettings)
            _Gui = value
        End Set
    End Property
End Class

Namespace LauncherSettingsClasses
    ''' <summary>
    ''' The Advanced browsable state hides these classes from default IntelliSense lists; callers
    ''' reach them through LauncherSettings.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <XmlType("FS.Plugins.LauncherSettingsClasses.LauncherGuiSettings")> _
    Public Class LauncherGuiSettings
        ''' <summary>
        ''' The initial 50 matches the DefaultValue attribute, so XmlSerializer omits the value
        ''' while unchanged and the property grid treats it as unmodified.
        ''' </summary>
        Private _FileSieveLaunchDelayInterval As Integer = 50
        <Category("Behavior")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue(50)>
        Public Property FileSieveLaunchDelayInterval As Integer
            Get
                Return _FileSieveLaunchDelayInterval
            End Get
            Set(ByVal value As Integer)
                _FileSieveLaunchDelayInterval = value
            End Set
        End Property
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)> _
    <XmlType("FS.Plugins.LauncherSettingsClasses.ProfileSettings")> _
    Public Class ProfileSettings
        ''' <summary>
        ''' An empty string means no Profile has been recorded as last selected; because it matches
        ''' DefaultValue, it is left out of the XML until set.
        ''' </summary>
        Private _LastSelectedGuid As String = ""
        ''' <summary>The unique identifier for the last selected Profile located in the launcher main form.</summary>
        <Category("Behavior")>
        <Description("")>
        <Browsable(True)>
        <DefaultValue("")>
        Public Property LastSelectedGuid As String
            Get
                Return _LastSelectedGuid
            End Get
            Set(ByVal value As String)
                _LastSelectedGuid = value
            End Set
        End Property
    End Class
End Namespace
