Imports System.Reflection
Imports System.Threading
Imports FS.Main

''' <summary>
''' Opens the program's windows as the user does (a click, a key or a menu item on the main
''' window) without blocking on the modal ones, and finds them once they are on screen.
''' </summary>
Friend Module Screens

  ''' <summary>Runs <paramref name="open"/> on the UI thread without waiting (a modal dialog keeps it busy) and returns the window of type T it opened.</summary>
  Friend Function Opened(Of T As Form)(open As Action) As T
    Return DirectCast(OpenedWhere(GetType(T).Name, Function(f) TypeOf f Is T AndAlso f.IsHandleCreated, open), T)
  End Function

  ''' <summary>Like <see cref="Opened"/>, for a window whose class the tests can't name (FS.Plugins' Friend dialogs).</summary>
  Friend Function OpenedNamed(typeName As String, open As Action) As Form
    Return OpenedWhere(typeName, Function(f) f.GetType().Name = typeName, open)
  End Function

  Private _failed As Exception

  ''' <summary>What the opening call threw, kept for the test instead of the program's error window.</summary>
  Private Function Guarded(open As Action) As Action
    Return Sub()
             Try
               open()
             Catch ex As Exception
               _failed = ex
             End Try
           End Sub
  End Function

  ''' <summary>
  ''' Waits until the main window's start-up timers have run (the account service is made 350 ms
  ''' after the window shows), as they have by the time a user reaches a menu.
  ''' </summary>
  Private Sub Ready()
    TestApp.Instance()
    Dim waited As Stopwatch = Stopwatch.StartNew()
    Do While Common.Account.Service Is Nothing AndAlso waited.Elapsed.TotalSeconds < 30
      Thread.Sleep(50)
    Loop
  End Sub

  ''' <summary>Runs <paramref name="open"/> as <see cref="Opened"/> does and returns the last visible window that <paramref name="match"/> picks, once it is shown.</summary>
  Private Function OpenedWhere(name As String, match As Func(Of Form, Boolean), open As Action) As Form
    Ready()
    _failed = Nothing
    Common.Forms.Main.BeginInvoke(Guarded(open))
    Dim waited As Stopwatch = Stopwatch.StartNew()
    Do
      Dim found As Form = Nothing
      TestApp.OnUi(Sub() found = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Visible AndAlso match(f)))
      If found IsNot Nothing Then
        ' Let its Load/Shown work finish before the test acts on it.
        TestApp.OnUi(Sub() Application.DoEvents())
        Return found
      End If
      If _failed IsNot Nothing Then Throw New InvalidOperationException(name & " failed to open.", _failed)
      If waited.Elapsed.TotalSeconds > 30 Then Throw New TimeoutException(name & " did not open.")
      Thread.Sleep(50)
    Loop
  End Function

  ''' <summary>Presses a footer button (GradientPanel Button1/Button2) of a window the tests can't name.</summary>
  Friend Sub PressFooter(form As Form, button As String)
    Dim footer As Object = EditorControl(Of Control)(form, "graFooter")
    DirectCast(CallByName(footer, button, CallType.Get), Button).PerformClick()
  End Sub

  ''' <summary>Waits until what the opening call does after its dialog closed has run.</summary>
  Friend Sub Settle()
    Thread.Sleep(100)
    TestApp.OnUi(Sub() Application.DoEvents())
    TestApp.OnUi(Sub()
                 End Sub)
  End Sub

  ''' <summary>Presses a key on the main window, as the user does.</summary>
  Friend Sub PressKey(key As Keys)
    Dim main As Form = Common.Forms.Main
    GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, {New KeyEventArgs(key)})
  End Sub

  ''' <summary>Shows a panel of the main window (Step 1..5) and clicks a button on it, as the user does.</summary>
  Friend Sub ClickOnPanel(panel As FS.Plugins.Enumerations.Panels, button As Button)
    Common.Gui.ShowPanel(panel)
    button.PerformClick()
  End Sub

  ''' <summary>Clicks a link label, as the user does.</summary>
  Friend Sub ClickLink(link As LinkLabel)
    GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(link, {New LinkLabelLinkClickedEventArgs(If(link.Links.Count > 0, link.Links(0), Nothing))})
  End Sub

End Module
