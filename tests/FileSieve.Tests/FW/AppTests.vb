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

  <Fact>
  Public Sub AMetroTrackBarsThumbStandsWhereItsValueLiesAlongTheBar()
    Dim horizontalAt, verticalAt, valueAfterMinimumRaised, verticalPressed, rightToLeftPressed As Integer
    Dim filledBeforeThumb, backgroundAfterThumb As Drawing.Color
    TestApp.OnUi(Sub()
                   Using bar As New FW.Forms.Controls.Metro.MetroTrackBar With {.Size = New Drawing.Size(273, 24)}
                     bar.Value = 75
                     horizontalAt = ThumbAt(bar, True)
                     bar.StartColor = Drawing.Color.Red
                     bar.EndColor = Drawing.Color.Red
                     Using image As New Drawing.Bitmap(bar.Width, bar.Height)
                       bar.DrawToBitmap(image, New Drawing.Rectangle(0, 0, bar.Width, bar.Height))
                       filledBeforeThumb = image.GetPixel(50, 12)
                       backgroundAfterThumb = image.GetPixel(250, 12)
                     End Using
                     bar.MinimumValue = 80
                     valueAfterMinimumRaised = bar.Value
                   End Using
                   Using bar As New FW.Forms.Controls.Metro.MetroTrackBar With {.Orientation = Orientation.Vertical, .Size = New Drawing.Size(24, 200), .MaximumValue = 1000}
                     bar.Value = 250
                     verticalAt = ThumbAt(bar, False)
                     verticalPressed = PressAt(bar, 12, 50)
                   End Using
                   Using bar As New FW.Forms.Controls.Metro.MetroTrackBar With {.RightToLeft = RightToLeft.Yes, .Size = New Drawing.Size(273, 24)}
                     rightToLeftPressed = PressAt(bar, 70, 12)
                   End Using
                 End Sub)

    ' 75 of 100 lies three quarters along from the left; 250 of 1000 a quarter up from the bottom
    ' (a vertical bar has its maximum at the top), so three quarters down.
    Assert.InRange(horizontalAt, 273 * 3 \ 4 - 9, 273 * 3 \ 4 + 9)
    Assert.InRange(verticalAt, 200 * 3 \ 4 - 8, 200 * 3 \ 4 + 8)
    Assert.Equal(80, valueAfterMinimumRaised)
    ' The fill runs up to the thumb; past it the background shows in StartColor to EndColor.
    Assert.Equal(Drawing.Color.Red.ToArgb(), backgroundAfterThumb.ToArgb())
    Assert.NotEqual(Drawing.Color.Red.ToArgb(), filledBeforeThumb.ToArgb())
    ' A press a quarter down a vertical bar, or a quarter in from the left of a right-to-left one, sets three quarters of the range.
    Assert.InRange(verticalPressed, 700, 800)
    Assert.InRange(rightToLeftPressed, 70, 80)
  End Sub

  ''' <summary>Presses the left mouse button on the bar at x, y, as the user does; returns the value it then holds.</summary>
  Private Shared Function PressAt(bar As FW.Forms.Controls.Metro.MetroTrackBar, x As Integer, y As Integer) As Integer
    GetType(Control).GetMethod("OnMouseDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(bar, {New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)})
    Return bar.Value
  End Function

  ''' <summary>Where the painted thumb's first white pixel lies across the middle of the bar, inside its border; -1 if it is not drawn there.</summary>
  Private Shared Function ThumbAt(bar As Control, horizontal As Boolean) As Integer
    Using image As New Drawing.Bitmap(bar.Width, bar.Height)
      bar.DrawToBitmap(image, New Drawing.Rectangle(0, 0, bar.Width, bar.Height))
      For at As Integer = 2 To If(horizontal, bar.Width, bar.Height) - 3
        Dim pixel As Drawing.Color = If(horizontal, image.GetPixel(at, bar.Height \ 2), image.GetPixel(bar.Width \ 2, at))
        If pixel.ToArgb() = Drawing.Color.White.ToArgb() Then Return at
      Next
    End Using
    Return -1
  End Function

  <Fact>
  Public Sub AThemeChangeAfterAMetroGroupBoxIsDisposedPassesItBy()
    TestApp.OnUi(Sub()
                   Dim box As New FW.Forms.Controls.Metro.MetroGroupBox With {.Text = "Options"}
                   box.Dispose()
                   FW.MetroBackend.NotifySubscriptions()
                 End Sub)
  End Sub

  Private Const PluginInitializationResultOK As Plugins.PluginInitializationResult = Plugins.PluginInitializationResult.OK

End Class
