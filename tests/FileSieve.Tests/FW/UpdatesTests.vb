Imports System.IO
Imports FW.AppFramework.Updates
Imports Xunit

''' <summary>
''' The update check (F8, App.Updates): the version file on the update server against the running
''' program's version.
''' </summary>
Public Class UpdatesTests
  Inherits TestWithTempFolder

  Private ReadOnly _updates As UpdateChecker = TestApp.Instance().Updates
  Private ReadOnly _serverUrl As String = _updates.ServerUrl

  Public Sub New()
    ' The program's own checker, pointed at a folder in the stand-in's format (stubs/UpdateServer).
    _updates.ServerUrl = New Uri(_folder & "/").AbsoluteUri
  End Sub

  Public Overrides Sub Dispose()
    _updates.ServerUrl = _serverUrl
    MyBase.Dispose()
  End Sub

  <Theory>
  <InlineData("0.0.0.1", UpdateChecker.CheckResult.NoUpdateAvailable)>
  <InlineData("999.0.0.0", UpdateChecker.CheckResult.NewVersionAvailable)>
  Public Async Function Check_ComparesTheServersVersionWithTheRunningOne(version As String, expected As UpdateChecker.CheckResult) As Task
    IO.File.WriteAllText(Path.Combine(_folder, $"{_updates.ApplicationId}.json"), $"{{""ApplicationId"":""{_updates.ApplicationId}"",""Version"":""{version}"",""DownloadUrl"":""FileSieve4.exe"",""Notes"":""Test.""}}")

    Assert.Equal(expected, Await _updates.Check(UpdateChecker.CheckOptions.Silent))
    Assert.Equal(New Version(version), _updates.Latest.Version)
  End Function

  <Fact>
  Public Async Function Check_IsAnErrorWhenTheServerHasNoVersionFile() As Task
    Assert.Equal(UpdateChecker.CheckResult.Error, Await _updates.Check(UpdateChecker.CheckOptions.Silent))
    Assert.Contains("could not be contacted", _updates.LastError)
  End Function

End Class
