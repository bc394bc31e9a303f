Imports System.IO
Imports System.Threading
Imports FS.Main
Imports FW.AppFramework

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program itself, started once for all tests through its own Startup.Main on a UI thread of
''' its own, as a user starts FileSieve4.exe: portable settings beside the test assembly
''' (FileSieve4.portable), profiles scanned, plugins loaded from the Plugins folder beside it, and
''' the main window open. Tests read its state and act on its windows through <see cref="OnUi"/>.
''' </summary>
Friend Module TestApp

  Private _thread As Thread
  Private _failure As Exception
  Private _uiFailure As Exception

  ''' <summary>The program's Plugins folder, which the test build fills from bin/FileSieve4/Plugins.</summary>
  Friend ReadOnly Property PluginsFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Plugins")

  Friend Function Instance() As App
    If _thread Is Nothing Then
      _thread = New Thread(Sub()
                             Try
                               Startup.Main(New String() {})
                             Catch ex As Exception
                               _failure = ex
                             End Try
                           End Sub) With {.IsBackground = True}
      _thread.SetApartmentState(ApartmentState.STA)
      _thread.Start()
      AddHandler AppDomain.CurrentDomain.DomainUnload, AddressOf Close
      Dim waited As Stopwatch = Stopwatch.StartNew()
      ' Mono shows the main window's handle before it records the thread that made it; until then its
      ' Invoke runs the action on the calling thread, so the wait lasts until Invoke is required here.
      Do While Startup.IsStarting OrElse Common.Forms.Main Is Nothing OrElse Not Common.Forms.Main.InvokeRequired
        If _failure IsNot Nothing Then Throw New InvalidOperationException("FileSieve4 failed to start.", _failure)
        If Not _thread.IsAlive Then Throw New InvalidOperationException("FileSieve4 ended before its main window opened.")
        If waited.Elapsed.TotalSeconds > 120 Then Throw New TimeoutException("FileSieve4 did not reach its main window.")
        Thread.Sleep(50)
      Loop
      ' An exception on the program's UI thread fails the test that caused it, instead of opening the
      ' program's modal error report, which nobody would answer.
      Common.Forms.Main.Invoke(Sub()
                                 RemoveHandler Application.ThreadException, AddressOf FW.AppFramework.ExceptionHandlers.Handlers.MantisBT.CatchException
                                 AddHandler Application.ThreadException, Sub(sender, e) _uiFailure = e.Exception
                               End Sub)
    End If
    Return Startup.App
  End Function

  ''' <summary>Closes the main window as the user does when the tests are done, so the program ends and saves.</summary>
  Private Sub Close(sender As Object, e As EventArgs)
    Dim main As Form = Common.Forms.Main
    If main IsNot Nothing AndAlso Not main.IsDisposed Then main.BeginInvoke(New Action(AddressOf main.Close))
    _thread.Join(TimeSpan.FromSeconds(30))
  End Sub

  ''' <summary>Runs an action on the program's UI thread and returns when it has run.</summary>
  Friend Sub OnUi(action As Action)
    Instance()
    _uiFailure = Nothing
    Common.Forms.Main.Invoke(action)
    Dim failure As Exception = _uiFailure
    If failure IsNot Nothing Then
      _uiFailure = Nothing
      Throw New InvalidOperationException("The program's UI thread threw.", failure)
    End If
  End Sub

  ''' <summary>The loaded plugin whose assembly is Method.X.dll / Modifier.X.dll.</summary>
  Friend Function Plugin(assemblyName As String) As Plugins.Plugin
    Return Instance().Plugins.List.First(Function(p) String.Equals(Path.GetFileNameWithoutExtension(p.Path), assemblyName, StringComparison.OrdinalIgnoreCase))
  End Function

End Module
