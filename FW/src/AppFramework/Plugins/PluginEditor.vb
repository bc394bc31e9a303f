' Names three editor choices for plugins, stored as integers 0 to 2.
Namespace AppFramework.Plugins
Public Enum PluginEditor As Integer
    None = 0
    PropertyGrid = 1
    CustomEditor = 2
End Enum
End Namespace
