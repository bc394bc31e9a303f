' Names two plugin kinds, standard and background, stored as 0 and 1.
Namespace AppFramework.Plugins
Public Enum PluginType As Integer
    Standard = 0
    Background = 1
End Enum
End Namespace
