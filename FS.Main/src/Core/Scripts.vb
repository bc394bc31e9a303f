Imports System.IO
Imports FW.AppFramework
Imports FS.Plugins
Imports FS.Plugins.Scripting
Imports FS.Plugins.Enumerations
Imports FS.Plugins.Interfaces
Imports FS.Plugins.Forms
Imports FS.Plugins.Events
Imports FS.Plugins.Services.Messenger
Imports FS.Plugins.Services
Imports System.Xml.Serialization

Namespace Core

	<XmlType("FS.Main.Core.Scripts")> Friend Class Scripts

#Region "Properties"

		Friend Shared Property List As List(Of ScriptItem)

#End Region

#Region "Subs"

		Friend Shared Sub Scan()
			' The existing list is reused rather than replaced, so any reference held elsewhere
			' sees it emptied.
			If List Is Nothing Then List = New List(Of ScriptItem) Else List.Clear()
		End Sub

		Friend Shared Sub CreateExampleScripts()
			'C# Example:
			Dim c As New Script With {.Name = "C# Example"}
			Dim si As New ScriptItem("Blah", c) ' don't forget to build the ScriptItem or this script won't be saved!
			c.Properties.Language = ScriptProperties.ScriptLanguages.CSharp
			c.Text = "public void setup() {" & vbNewLine & vbTab & "Console.WriteLine(""This is a test."");" & vbNewLine & "}"
			' VB.NET example:
			Dim vb As New Script With {.Name = "VB Example"}
			Dim si2 As New ScriptItem("Blah", vb) ' don't forget to build the ScriptItem or this script won't be saved!
			vb.Properties.Language = ScriptProperties.ScriptLanguages.VisualBasic
			vb.Text = "Public Sub setup()" & vbNewLine & vbTab & "Console.WriteLine(""This is a test."")" & vbNewLine & "End Sub"
			' save both scripts:
			c.Save(Path.Combine(Startup.App.Locations.Path.Custom("AppData-Scripts"), "C# Example.fcx"))
			vb.Save(Path.Combine(Startup.App.Locations.Path.Custom("AppData-Scripts"), "VB Example.fvx"))
		End Sub

#End Region

	End Class

End Namespace
