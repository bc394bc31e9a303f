' Plugin bookkeeping shared across the application. Initialize scans the loaded plugins for one
' fixed identifier and caches the match, IsRegisteredVersionValid checks that cached plugin
' against a minimum version, and DisplayInstalledPlugins fills a list view with every loaded
' plugin, grouped by type. Initialize must run first, or the cache stays Nothing and the version
' check passes.
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports FW.AppFramework.Plugins
Imports FW.Win32.Constants

Namespace Global.FS.Plugins
<System.Xml.Serialization.XmlType("FS.Plugins.Handler")> _
Friend Class Handler

#Region "Member Variables"
    Private Shared _registeredPlugin As Plugin
#End Region

#Region "Properties"
    Friend Shared ReadOnly Property RegisteredPlugin() As Plugin
        Get
            Return _registeredPlugin
        End Get
    End Property
#End Region

#Region "Methods"
    Friend Shared Sub Initialize()
        'Determine the registered plugin
        For Each plugin As Plugin In Startup.App.Plugins.List
            ' The comparison is exact, so letter case matters here, unlike Host.GetPlugin.
            If plugin.Guid = "0014DEE3-218B-4ACB-B989-92B97B466CAA" Then
                _registeredPlugin = plugin
                Exit Sub
            End If
        Next

        ' Reached only when nothing matched, which also clears any plugin cached by an earlier
        ' call.
        _registeredPlugin = Nothing
    End Sub

    Friend Shared Sub DisplayInstalledPlugins(ByVal listView As FW.Forms.Controls.ListView)
        ' Column one holds the name and column two the version, so a list view with fewer columns
        ' is refused with a message.
        If listView.Columns.Count < 2 Then
            Startup.App.Message("The specified listView needs to have at least two columns to display the installed plugins.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, "\t\", "|")
            Exit Sub
        End If

        With listView
            .BeginUpdate()
            .Items.Clear()
            For Each plugin As Plugin In Startup.App.Plugins.List
                Dim item As New ListViewItem(plugin.Name)
                With item
                    .ToolTipText = String.Format("{0}: {1}", plugin.Category, plugin.Information.Summary)
                    .Tag = plugin

                    'Group
                    .Group = listView.GetOrCreateGroup(String.Format("{0}s", plugin.IPluginFS.Information.Type).Replace("Backgrounds", "Other"))

                    'Version
                    .SubItems.Add(plugin.Version.ToString)
                End With

                'And dont forget
                listView.Items.Add(item)
            Next
            .EndUpdate()
            ' Groups are made collapsible after EndUpdate, once every group has been created.
            .SetGroupState(ListViewGroupState.COLLAPSIBLE)
        End With
    End Sub

    Friend Shared Function IsRegisteredVersionValid() As Boolean
        If _registeredPlugin Is Nothing Then Return True
        If _registeredPlugin.Version >= FS.Main.Common.Features.REGISTERED_PLUGIN_MINIMUM_VERSION Then Return True

        ' Below the minimum, the result comes from the message helper rather than a fixed False.
        Return FS.Main.Common.Messages.Registered_PluginVersionNotMet()
    End Function
#End Region

End Class
End Namespace
