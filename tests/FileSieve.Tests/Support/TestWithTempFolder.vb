Imports System.IO

''' <summary>
''' A test class whose every test gets a new empty folder of its own in the temp folder (named
''' after the class), deleted after the test with what it holds, read-only files too.
''' </summary>
Public MustInherit Class TestWithTempFolder
  Implements IDisposable

  Protected ReadOnly _folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "fs_" & Me.GetType().Name & "_" & Guid.NewGuid().ToString("N"))).FullName

  Public Overridable Sub Dispose() Implements IDisposable.Dispose
    Try
      For Each file As String In Directory.GetFiles(_folder, "*", SearchOption.AllDirectories)
        System.IO.File.SetAttributes(file, FileAttributes.Normal)
      Next
      Directory.Delete(_folder, True)
    Catch
    End Try
  End Sub

End Class
