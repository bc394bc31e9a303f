' Finds Modifier-type plugins by name or guid, comparing both without regard to case under the
' current UI culture. It also runs the active profile's modifiers over one item, in list order.
' Process passes the item ByRef, so each modifier receives any changes made by the modifiers
' before it. The first modifier that throws is logged as fatal and stops the chain.
Imports System.Xml.Serialization
Imports FS.Main.Startup
Imports FS.Plugins
Imports System.Globalization
Imports FS.Plugins.Interfaces
Imports FW.AppFramework.Plugins

Namespace Core
  <XmlType("FS.Main.Core.Modifiers")>
  Friend Class Modifiers
    Friend Shared Function GetModifierByName(ByVal name As String) As Plugin
      name = name.ToUpper(CultureInfo.CurrentUICulture)
      For i = 0 To App.Plugins.List.Count - 1
        Dim mi As Plugin = App.Plugins.List(i)
        If mi.IPluginFS.Information.Type = FS.Plugins.PluginType.Modifier AndAlso
           mi.IPluginFS.Information.Name.ToUpper(CultureInfo.CurrentUICulture) = name Then Return mi
      Next

      Return Nothing
    End Function

    Friend Shared Function GetModifierByGuid(ByVal guid As String) As Plugin
      ' Both sides are uppercased, so "abc-1" matches "ABC-1".
      guid = guid.ToUpper(CultureInfo.CurrentUICulture)
      For i = 0 To App.Plugins.List.Count - 1
        Dim mi As Plugin = App.Plugins.List(i)
        If mi.IPluginFS.Information.Type = FS.Plugins.PluginType.Modifier AndAlso
           mi.IPluginFS.Information.Guid.ToUpper(CultureInfo.CurrentUICulture) = guid Then Return mi
      Next

      Return Nothing
    End Function

    Friend Shared Function Process(ByVal sourceItem As SourceItem, ByRef item As Item) As Boolean
      ' With no active modifiers there is nothing to apply, and the item counts as processed.
      If Profiles.Active.ActiveModifiers.Count = 0 Then Return True

      For i = 0 To Profiles.Active.ActiveModifiers.Count - 1
        Dim pmd As ProfileModifierData = Profiles.Active.ActiveModifiers(i)
        ' A modifier whose plugin instance is absent is skipped rather than treated as a failure.
        If pmd.Modifier.IPlugin Is Nothing Then Continue For
        Try
          ' Records which modifier was running, for crash reports raised inside the plugin.
          App.Exceptions.AdditionalData.Add("Modifier.Name", pmd.Modifier.Name)
          pmd.Modifier.IPluginFS.Process(sourceItem, item)

        Catch ex As Exception
          App.Logging.Add(String.Format("The {0} Modifier crashed on item '{1}' with error: {2}",
                                        pmd.Modifier.Name, item.OldFile.Name, ex.Message),
                          FW.AppFramework.Logging.LogLevel.Fatal, "Core.Modifiers.Process")
          ' Later modifiers do not run on this item, and False tells the caller processing failed.
          Return False
        End Try
      Next

      Return True
    End Function

  End Class
End Namespace
