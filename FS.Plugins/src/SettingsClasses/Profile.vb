' Stores the active profile name as a single serializable string setting.
#Region "Imports"
Imports System.ComponentModel
#End Region

Namespace SettingsClasses
<EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
<System.Xml.Serialization.XmlType("FS.Plugins.SettingsClasses.Profile")>
Public Class Profile
    ''' <summary>
    ''' The initializer and DefaultValue("") must stay equal so that an unchanged name survives a
    ''' save and reload.
    ''' </summary>
    Private _ActiveProfile As String = ""
    <Category("Profile")>
    <Description("")>
    <ComponentModel.Browsable(True)>
    <DefaultValue("")>
    Public Property ActiveProfile As String
        Get
            Return _ActiveProfile
        End Get
        Set(value As String)
            _ActiveProfile = value
        End Set
    End Property
End Class
End Namespace
