Namespace AppFramework.Plugins
''' <summary>
''' Describes the options to state the performance results.
''' </summary>
Public Enum PerformResult As Integer
    ''' <summary>
    ''' The subroutine that was called is not implemented in the plugin's interface.
    ''' </summary>
    Unimplemented = -1
    ''' <summary>
    ''' The plugin successfully reached the end of its method.
    ''' </summary>
    OK = 0
    ''' <summary>
    ''' The plugin reaches the end of its method unsuccessfully.
    ''' </summary>
    Failed = 1
    ''' <summary>
    ''' The plugin raised an error and failed.
    ''' </summary>
    [Error_Unknown] = 2
End Enum

''' <summary>
''' Describes the entry points for <see cref="Plugin"/> interface implementation.
''' </summary>
Public Interface IPlugin
    ''' <summary>
    ''' This method is called when a plugin is loaded, similar to the original constructor of the <see cref="IPlugin"/> type.
    ''' </summary>
    ''' <param name="app">A reference of the current state of the application that is initializing the plugin.</param>
    ''' <param name="host">The container that wraps the <see cref="Plugin"/> type as well as its settings and options.</param>
    ''' <param name="data">A <see cref="Object"/> that can contain any kind of data you want to provide at initialization.</param>
    ''' <returns>Returns one of the options of <see cref="PluginInitializationResult"/> enum that states the results of initialization.</returns>
    ''' <remarks>You can specify the recoverability bit ahead of raising an <see cref="AppCriticalException"/> at initialization failure.</remarks>
    Function Initialize(app As App, host As PluginHost, container As Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As PluginInitializationResult

    ''' <summary>
    ''' This is called once the app is about to shutdown.
    ''' </summary>
    Sub ShuttingDown(sender As Object, e As EventArgs)

    ''' <summary>
    ''' This method is used as a light constructor that generates a specific data tailored to the app's needs. The data is sent as a result.
    ''' </summary>
    ''' <param name="data">You can provide a <see cref="Object"/> that contains data or specific information to the plugin.</param>
    ''' <returns>Returns one of the options of <see cref="PerformResult"/> enum as a result of instantiation.</returns>
    Function Perform(Optional data As Object = Nothing) As PerformResult

    ''' <summary>
    ''' Used as a destructor to dispose any usable data created during the perform.
    ''' </summary>
    Sub Dispose()

End Interface
End Namespace
