Imports FS.Main
Imports Xunit

''' <summary>
''' The main window's links and keys that open the framework's windows.
''' </summary>
Public Class MenuLinksTests

  <Fact>
  Public Sub TheBackupAndRestoreLinkOpensTheBackupRestoreWindow()
    TestApp.Instance()
    Dim enabled As Boolean
    ' Enabled is read on the UI thread before the click.
    TestApp.OnUi(Sub() enabled = Common.Forms.Main.lnkIntroduction_BackupRestore.Enabled)
    Dim form As FW.AppFramework.Forms.BackupRestore = Screens.Opened(Of FW.AppFramework.Forms.BackupRestore)(Sub() Screens.ClickLink(Common.Forms.Main.lnkIntroduction_BackupRestore))
    TestApp.OnUi(Sub() form.Close())
    Screens.Settle()

    Assert.True(enabled)
  End Sub

  <Fact>
  Public Sub F12OpensTheLog()
    Dim app As FW.AppFramework.App = TestApp.Instance()
    Dim log As FW.AppFramework.Forms.Logging = Screens.Opened(Of FW.AppFramework.Forms.Logging)(Sub() Screens.PressKey(Keys.F12))
    Try
      ' The app keeps the open log window as its LoggingForm.
      Assert.Same(log, app.LoggingForm)
    Finally
      TestApp.OnUi(Sub() log.Close())
    End Try
  End Sub

  <Fact>
  Public Sub AnAddressAlreadyPercentEncodedGoesToTheBrowserAsItIs()
    ' No browser opens under the tests, so LaunchBrowser's error box names the address it was given.
    Dim message As Form = Screens.OpenedNamed("MessageBoxForm", Sub() FW.ExtensionMethods.UriExtensionMethods.LaunchInBrowser(New Uri("http://localhost/a%20b?q=c%26d")))
    ' The message text is read by reflection from the box's non-public msgbox_text field.
    Dim text As String = CStr(message.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(message))
    ' Invoke closes the box on the thread that owns it.
    message.Invoke(Sub() message.Close())
    Screens.Settle()

    ' %20 and %26 stay as they were, neither decoded to a space or & nor encoded again as %2520.
    Assert.Contains("Website: http://localhost/a%20b?q=c%26d" & vbNewLine, text)
  End Sub

End Class
