' Settings object tied to a plugin; Save writes the plugin's Settings object as JSON to its
' SettingsFilename with no serializer options.
Imports System.Windows.Forms
Imports FW.IO.File
Imports FW.IO.File.Serializer

Namespace AppFramework.Plugins
	<Serializable()>
	<System.Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.Plugins.PluginSettings")>
	Public Class PluginSettings

#Region "Constructors"
		Public Sub New(ByVal parentPlugin As Plugin)
			Me.ParentPlugin = parentPlugin
		End Sub

		''' <summary>
		''' Leaves ParentPlugin unset, so Save cannot run until ParentPlugin is assigned.
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub
#End Region

#Region "Fields"
		<Newtonsoft.Json.JsonIgnore()>
		Protected Friend ParentPlugin As FW.AppFramework.Plugins.Plugin
#End Region

#Region "Methods"
		Public Sub Save()
			SaveJson(ParentPlugin.Settings, ParentPlugin.SettingsFilename, SerializerOptions.None)
		End Sub
#End Region

	End Class
End Namespace
