' Plugin host built on PluginHost that keeps the main form passed in at construction and exposes
' it along with a settings object. It also looks up a loaded plugin by identifier, ignoring letter
' case.
Imports FW.AppFramework
Imports FW.AppFramework.Plugins
Imports FW.ExtensionMethods

Namespace Global.FS.Plugins
<System.Xml.Serialization.XmlType("FS.Plugins.Host")> _
Public Class Host
    Inherits PluginHost

#Region "Member Variables"
    Private _FormMain As FS.Main.Forms.Main
    ''' <summary>
    ''' Friend, so other code in the assembly can assign it; the Settings property only reads it.
    ''' </summary>
    Friend _settings As FS.Plugins.Settings
#End Region

#Region "Constructors"
    Public Sub New(ByVal app As App, ByVal mainForm As FS.Main.Forms.Main)
        MyBase.New(app)

        Me._FormMain = mainForm
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property FormMain() As FS.Main.Forms.Main
        Get
            Return _FormMain
        End Get
    End Property

    Public ReadOnly Property Settings() As FS.Plugins.Settings
        Get
            Return _settings
        End Get
    End Property
#End Region

#Region "Methods"
    Public Function GetPlugin(ByVal pluginGuid As String) As Plugin
        ' Empty input returns Nothing before any search.
        If pluginGuid.IsEmpty(True) Then Return Nothing

        ' Both sides are uppercased with the same culture, so "abc-1" matches "ABC-1"; Nothing
        ' entries in the list are skipped.
        pluginGuid = pluginGuid.ToUpper(System.Globalization.CultureInfo.CurrentUICulture)
        For i As Integer = 0 To Startup.App.Plugins.List.Count - 1
            If Startup.App.Plugins.List(i) IsNot Nothing AndAlso _
               Startup.App.Plugins.List(i).Guid.ToUpper(System.Globalization.CultureInfo.CurrentUICulture) = pluginGuid Then
                Return Startup.App.Plugins.List(i)
            End If
        Next

        Return Nothing
    End Function
#End Region

End Class
End Namespace
