Imports FW.AppFramework
Imports Xunit

''' <summary>
''' App's start: the state its constructor decides, and the plugins it scans, loads and initialises
''' from the Plugins folder.
''' </summary>
Public Class AppTests

  <Fact>
  Public Sub LoadsAndInitialisesThePluginsFromThePluginsFolder()
    Dim plugin As Plugins.Plugin = TestApp.Plugin("Method.Extension")

    Assert.Equal(PluginInitializationResultOK, plugin.InitializationResult)
    Dim iplugin = DirectCast(plugin.IPlugin, FS.Plugins.Interfaces.IPlugin)
    Assert.Equal(FS.Plugins.PluginType.Method, iplugin.Information.Type)
    Assert.NotNull(iplugin.Settings)
  End Sub

  <Fact>
  Public Sub ScannedOnlyPluginsAreToldOfTheShutdownWithoutAnError()
    Using scanning As New App("FileSieve.Tests.Scanning", Nothing, New String() {}, Nothing, App.PortableMode.Portable, Nothing, Nothing, Nothing)
      scanning.Settings.Application.EnablePlugins = Settings.ApplicationSettings.PluginMode.Scan
      scanning.SetupPaths(False)
      scanning.Plugins.ScanPlugins()
      Assert.NotEmpty(scanning.Plugins.List)
      Assert.All(scanning.Plugins.List, Sub(p) Assert.Null(p.IPlugin))

      Assert.Null(Record.Exception(AddressOf scanning.Plugins.NotifyOfShutdown))
    End Using
  End Sub

  <Fact>
  Public Sub StateIsExpiredOnlyForAPassedDateThatHasGone()
    Using expired As New App("FileSieve.Tests.Expired", Nothing, New String() {}, Nothing, App.PortableMode.Portable, #1/1/2000#, Nothing, Nothing)
      Assert.True(expired.State.HasFlag(App.AppState.Expired))
    End Using
    Using current As New App("FileSieve.Tests.Current", Nothing, New String() {}, Nothing, App.PortableMode.Portable, Nothing, Nothing, Nothing)
      Assert.False(current.State.HasFlag(App.AppState.Expired))
    End Using
  End Sub

  <Fact>
  Public Sub ASecondInstanceOnTheSameMutexIsAlreadyRunning()
    Using first As New App("FileSieve.Tests.First", "FILESIEVE_TESTS_MUTEX", New String() {}, Nothing, App.PortableMode.Portable, Nothing, Nothing, Nothing)
      Using second As New App("FileSieve.Tests.Second", "FILESIEVE_TESTS_MUTEX", New String() {}, Nothing, App.PortableMode.Portable, Nothing, Nothing, Nothing)
        Assert.Equal(App.AppState.AlreadyRunning, second.State)
        Assert.NotEqual(App.AppState.AlreadyRunning, first.State)
      End Using
    End Using
  End Sub

  <Fact>
  Public Sub AFormMovedOnlySidewaysGetsItsPlaceBack()
    Dim metrics As New Settings.MetricsSettings()
    Using first As New Form With {.Name = "Moved", .StartPosition = FormStartPosition.Manual, .Location = New Drawing.Point(100, 100)}
      metrics.Apply(first)
      first.Left = 300
      metrics.Update(first)
    End Using
    Using second As New Form With {.Name = "Moved", .StartPosition = FormStartPosition.Manual, .Location = New Drawing.Point(100, 100)}
      metrics.Apply(second)
      Assert.Equal(New Drawing.Point(300, 100), second.Location)
    End Using
  End Sub

  Private Const PluginInitializationResultOK As Plugins.PluginInitializationResult = Plugins.PluginInitializationResult.OK

End Class
