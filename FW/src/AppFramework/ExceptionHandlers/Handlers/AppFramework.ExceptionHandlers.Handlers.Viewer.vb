' Two handlers report a failure, one for UI-thread exceptions and one for AppDomain-level
' unhandled exceptions. Each records the running time and the exception in the shared Core fields,
' builds the report into the form's list, and shows the form modally.
Imports System.Threading
Imports System.Xml.Serialization

Namespace AppFramework.ExceptionHandlers.Handlers
	<XmlType("VellaZa.Framework.AppFramework.ExceptionHandlers.Handlers.Viewer")>
	Friend Class Viewer

		Friend Shared Sub CatchException(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
			Core.AppRunningTime = DateTime.Now.Subtract(Core.Parent.Statistics.LastLaunched.Value)
			Core.AppException = e.Exception

			Using reportForm As New ExceptionHandlers.Forms.Main
				MantisBT.BuildReport(reportForm.lvwReportDetails_Details)
				reportForm.ShowDialog()
			End Using
		End Sub

		''' <summary>
		''' Unhandled-exception events carry the exception as an Object, so it is cast before being
		''' stored.
		''' </summary>
		Friend Shared Sub CatchDomainException(ByVal sender As Object, ByVal e As UnhandledExceptionEventArgs)
			Core.AppRunningTime = DateTime.Now.Subtract(Core.Parent.Statistics.LastLaunched.Value)
			Core.AppException = DirectCast(e.ExceptionObject, Exception)

			Using reportForm As New ExceptionHandlers.Forms.Main
				MantisBT.BuildReport(reportForm.lvwReportDetails_Details)
				reportForm.ShowDialog()
			End Using
		End Sub

	End Class
End Namespace
