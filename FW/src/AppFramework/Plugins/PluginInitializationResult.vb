Namespace AppFramework.Plugins
''' <summary>
''' Describes the options to state the results of plugin initialization.
''' </summary>
Public Enum PluginInitializationResult As Integer
    ''' <summary>
    ''' The plugin initialization was unsuccessful, but accepts a no-error value, therefore the app continues.
    ''' </summary>
    Unavailable = 0
    ''' <summary>
    ''' Everything went OK, and the plugin is ready to be used and is initialized.
    ''' </summary>
    OK = 1
    ''' <summary>
    ''' The initialization has raised a critical error, and therefore should not continue loading this plugin. If the <see cref="AppCriticalException.Recoverability"/> bit is set to <c>true</c>, the app can resume execution.
    ''' </summary>
    [Error] = 999
End Enum
End Namespace
