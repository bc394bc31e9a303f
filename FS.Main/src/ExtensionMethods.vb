' Adds IPluginFS, which casts a framework plugin's IPlugin to this program's IPlugin, giving
' Nothing when plugin is Nothing.
Option Strict On
Option Explicit On
Option Infer Off

<ComponentModel.EditorBrowsable(ComponentModel.EditorBrowsableState.Advanced)>
Public Module ExtensionMethods

    <Runtime.CompilerServices.Extension()>
    Public Function IPluginFS(ByVal plugin As FW.AppFramework.Plugins.Plugin) As Plugins.Interfaces.IPlugin
        Return CType(plugin?.IPlugin, Plugins.Interfaces.IPlugin)
    End Function

End Module
