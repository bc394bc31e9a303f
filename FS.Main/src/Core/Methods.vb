' Looks up plugins of the Method type in the application's plugin list, either by name ignoring
' case or by guid matched exactly. Each function returns the first match in list order, or
' Nothing. Before any check, the lookup key goes into the exception-reporting extra data, so a
' later crash report shows what was being resolved.
Imports System.Xml.Serialization
Imports FS.Main.Startup
Imports FS.Plugins
Imports FS.ExtensionMethods
Imports FS.Main.Profiles.NTFS
Imports FS.Main.Profiles.StandardAlone
Imports <xmlns:fs="FileSieve4.Settings.xsd">
Imports <xmlns:fs2="FS4.Settings.xsd">
Imports FS.Main.Profiles
Imports FW.AppFramework.Configurations.Extensions
Imports FW.AppFramework.Settings
Imports FW.Tools.Core
Imports FW.Tools.Core.Win32
Imports Logging = FW.AppFramework.Logging
Imports FS.Main.Core.Enums
Imports FS.Plugins.Interfaces
Imports FW.AppFramework.Plugins

Namespace Core
  <XmlType("FS.Main.Core.Methods")>
  Friend Class Methods
    Friend Shared Function GetMethodByName(ByVal name As String) As Plugin
      ' This runs before the empty check, so blank lookups are recorded too, shown as "(empty)".
      App.Exceptions.AdditionalData.Clear("Name", If(name.IsNotEmpty(), name, "(empty)"))

      If name.IsEmpty(True) Then Return Nothing

      ' Uppercased once so it compares against plugin names uppercased the same way; "rename"
      ' matches "Rename".
      name = name.ToUpper()
      For i = 0 To App.Plugins.List.Count - 1
        Dim mi As Plugin = App.Plugins.List(i)
        ' A Modifier plugin with the same name is skipped.
        If mi.IPluginFS.Information.Type = FS.Plugins.PluginType.Method AndAlso
           mi.IPluginFS.Information.Name.ToUpper() = name Then Return mi
      Next

      Return Nothing
    End Function

    Friend Shared Function GetMethodByGuid(ByVal guid As String) As Plugin
      App.Exceptions.AdditionalData.Clear("Guid", If(guid.IsNotEmpty(), guid, "(empty)"))

      If guid.IsEmpty(True) Then Return Nothing

      For i = 0 To App.Plugins.List.Count - 1
        Dim mi As Plugin = App.Plugins.List(i)
        ' Unlike the name lookup, the guid is compared as given, so letter case must match
        ' exactly.
        If mi.IPluginFS.Information.Type = FS.Plugins.PluginType.Method AndAlso mi.IPluginFS.Information.Guid = guid Then Return mi
      Next

      Return Nothing
    End Function

  End Class
End Namespace
