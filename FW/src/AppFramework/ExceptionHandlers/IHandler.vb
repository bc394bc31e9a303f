Imports System.Runtime.ExceptionServices
Imports System.Threading

Namespace AppFramework.ExceptionHandlers

  ''' <summary>
  ''' An exception handler: the handlers for thread, application-domain and first-chance
  ''' exceptions.
  ''' </summary>
  <Xml.Serialization.XmlType("VellaZa.Framework.AppFramework.ExceptionHandlers.IHandler")>
  Public Interface IHandler

    Sub CatchException(sender As Object, e As ThreadExceptionEventArgs)

    Sub CatchDomainException(sender As Object, e As UnhandledExceptionEventArgs)

    Sub CatchFirstChanceException(sender As Object, e As FirstChanceExceptionEventArgs)

  End Interface

End Namespace
