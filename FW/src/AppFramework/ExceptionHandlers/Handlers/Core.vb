Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports FW.AppFramework.Logging
Imports Newtonsoft.Json
Imports App = FW.AppFramework.App

Namespace AppFramework.ExceptionHandlers.Handlers
    ''' <summary>
    ''' Provides methods for handling and logging exceptions.
    ''' </summary>
    <Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.ExceptionHandlers.Handlers.Core")>
    Public NotInheritable Class Core
        ''' <summary>
        ''' The time the application has been running before an exception is caught.
        ''' </summary>
        Friend Shared AppRunningTime As TimeSpan

        ''' <summary>
        ''' The Exception instance representing the Exception that was caught by the framework's exception handler.
        ''' </summary>
        Friend Shared AppException As Exception

        <Xml.Serialization.XmlIgnore>
        <JsonIgnore>
        Protected Friend Shared _parent As App

        <JsonIgnore>
        <Xml.Serialization.XmlIgnore>
        Public Shared ReadOnly Property Parent As App
            Get
                Return _parent
            End Get
        End Property

        ''' <summary>
        ''' Catches the first chance exceptions and logs them.
        ''' </summary>
        ''' <param name="sender">The object that raised this event. The object implements System.AppDomain.</param>
        ''' <param name="e">An event argument of type System.Runtime.ExceptionServices.FirstChanceExceptionEventArgs containing the data.</param>
        Friend Shared Sub CatchFirstChanceException(sender As Object, e As FirstChanceExceptionEventArgs)
            ' Parent must be set before this handler is attached. Every thrown exception reaches
            ' it, including ones caught later, so it is logged only as a warning.
            Parent.AddLogEntryIfEnabled($"First chance exception caught: {e.Exception.Message}. StackTrace: {e.Exception.StackTrace}", LogLevel.Warning, "Exceptions")
        End Sub
    End Class

    ''' <summary>
    ''' Provides basic logging methods.
    ''' </summary>
    <Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.ExceptionHandlers.Handlers.Log")>
    Friend Class Log
        ''' <summary>
        ''' Logs the exception that was caught by the exception handler with details.
        ''' </summary>
        Friend Shared Sub CatchException(sender As Object, e As ThreadExceptionEventArgs)
            Dim time As DateTime = DateTime.Now
            ' LastLaunched must hold a value, or .Value throws here. For example, launched at
            ' 10:00:00 and failing at 10:05:30 gives 00:05:30.
            Core.AppRunningTime = time.Subtract(Core.Parent.Statistics.LastLaunched.Value)
            ' Each caught exception overwrites the previous one.
            Core.AppException = e.Exception
            ' Fatal entries go straight to Logging.Add instead of through the enabled check used
            ' for first-chance exceptions.
            Core.Parent.Logging.Add($"EXCEPTION CAUGHT. Message: {Core.AppException.Message}; StackTrace: {Core.AppException.StackTrace}", LogLevel.Fatal, "System")
        End Sub

        ''' <summary>
        ''' Logs the exception that was caught by the exception handler with details.
        ''' </summary>
        Friend Shared Sub CatchDomainException(sender As Object, e As UnhandledExceptionEventArgs)
            Dim time As DateTime = DateTime.Now
            Core.AppRunningTime = time.Subtract(Core.Parent.Statistics.LastLaunched.Value)
            ' ExceptionObject is typed Object, so this cast throws InvalidCastException if the
            ' thrown object is not an Exception.
            Core.AppException = CType(e.ExceptionObject, Exception)
            Core.Parent.Logging.Add($"EXCEPTION CAUGHT. Message: {Core.AppException.Message}; StackTrace: {Core.AppException.StackTrace}", LogLevel.Fatal, "System")
        End Sub
    End Class
End Namespace
