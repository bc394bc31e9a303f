Imports System.ComponentModel
Imports System.Net
Imports System.Windows.Forms
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports FW.ExtensionMethods

Namespace AppFramework.Updates

  ''' <summary>
  ''' Checks the update server for a newer version of the program and, when the user agrees,
  ''' downloads it into the Updates folder. The server holds one JSON file per program,
  ''' "&lt;ApplicationId&gt;.json", describing the latest version (see VersionInformation).
  ''' </summary>
  <EditorBrowsable(EditorBrowsableState.Advanced)>
  <XmlType("VellaZa.Framework.AppFramework.Updates.UpdateChecker")>
  Public Class UpdateChecker

    ''' <summary>
    ''' The update server used when ServerUrl is not set: the stand-in under stubs/UpdateServer,
    ''' relative to the program's folder (bin/FileSieve4).
    ''' </summary>
    Public Const DEFAULT_SERVER_URL As String = "../../stubs/UpdateServer/"

    Friend _parent As App

    Public Sub New(app As App)
      _parent = app
    End Sub

    <XmlIgnore>
    <JsonIgnore>
    Public ReadOnly Property Parent As App
      Get
        Return _parent
      End Get
    End Property

    ''' <summary>
    ''' The program's name on the update server, e.g. "filesieve4".
    ''' </summary>
    Public Property ApplicationId As String = ""

    ''' <summary>
    ''' The file name the downloaded update is saved under in the Updates folder.
    ''' </summary>
    Public Property DownloadedFileName As String = ""

    ''' <summary>
    ''' The update server's address; a relative address is taken from the program's folder.
    ''' </summary>
    Public Property ServerUrl As String = DEFAULT_SERVER_URL

    ''' <summary>
    ''' What the last check found on the server, or Nothing.
    ''' </summary>
    Public ReadOnly Property Latest As VersionInformation

    ''' <summary>
    ''' The error of the last check that failed.
    ''' </summary>
    Public ReadOnly Property LastError As String = ""

    ''' <summary>
    ''' The full path of the last downloaded update.
    ''' </summary>
    Public ReadOnly Property DownloadedFile As String = ""

    ''' <summary>
    ''' Reads the server's version file and compares its version with the running program's.
    ''' Unless Silent is set, a newer version is offered for download and an error shows the
    ''' CheckError window.
    ''' </summary>
    Public Async Function Check(Optional options As CheckOptions = CheckOptions.None) As Task(Of CheckResult)

      Dim silent As Boolean = options.HasFlag(CheckOptions.Silent)

      If ApplicationId.IsEmpty(True) Then
        _LastError = "No application id has been set for the update check."
        Return ReportError(silent, options)
      End If

      Dim serverUri As Uri
      Try
        serverUri = GetServerUri()
      Catch ex As Exception
        _LastError = $"The update server address is not valid: {ex.Message}"
        Return ReportError(silent, options)
      End Try

      Dim json As String
      Try
        Using client As New WebClient()
          json = Await client.DownloadStringTaskAsync(New Uri(serverUri, $"{ApplicationId}.json")).ConfigureAwait(True)
        End Using
      Catch ex As Exception
        _LastError = $"The update server could not be contacted.{vbNewLine}{vbNewLine}    Error: {ex.Message}"
        Return ReportError(silent, options)
      End Try

      Dim latest As VersionInformation
      Try
        latest = JsonConvert.DeserializeObject(Of VersionInformation)(json)
      Catch ex As Exception
        latest = Nothing
      End Try
      If latest Is Nothing OrElse latest.Version Is Nothing Then
        _LastError = "The update server did not return valid version information."
        Return ReportError(silent, options)
      End If
      _Latest = latest

      _parent.AddLogEntryIfEnabled($"Update check: latest version is {latest.Version}, running version is {CurrentVersion()}.", Logging.LogLevel.Information, "Updates")

      If latest.Version <= CurrentVersion() Then Return CheckResult.NoUpdateAvailable

      If Not silent AndAlso latest.DownloadUrl.IsNotEmpty AndAlso DownloadedFileName.IsNotEmpty Then
        If _parent.Message($"Version {latest.Version} of {_parent.Settings.Application.NameReadable} is available.||{latest.Notes}||Download it now?", "Update Available", MessageBoxButtons.YesNo, MessageBoxIcon.Information, "\t\", "|") = DialogResult.Yes Then
          Dim downloaded As Boolean = Await Download(serverUri, latest).ConfigureAwait(True)
          If downloaded Then
            _parent.Message($"The update has been downloaded to:||    {_DownloadedFile}", "Update Downloaded", MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
          Else
            _parent.Message($"The update could not be downloaded.||    Error: {_LastError}", "Update", MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
          End If
        End If
      End If

      Return CheckResult.NewVersionAvailable

    End Function

    ''' <summary>
    ''' Downloads the update named by the server into the Updates folder as DownloadedFileName.
    ''' </summary>
    Private Async Function Download(serverUri As Uri, latest As VersionInformation) As Task(Of Boolean)
      Try
        Dim destination As String = Global.System.IO.Path.Combine(_parent.Locations.Path.Updates, DownloadedFileName)
        If Not Global.System.IO.Directory.Exists(_parent.Locations.Path.Updates) Then Global.System.IO.Directory.CreateDirectory(_parent.Locations.Path.Updates)
        Using client As New WebClient()
          Await client.DownloadFileTaskAsync(New Uri(serverUri, latest.DownloadUrl), destination).ConfigureAwait(True)
        End Using
        _DownloadedFile = destination
        Return True
      Catch ex As Exception
        _LastError = ex.Message
        Return False
      End Try
    End Function

    Private Function ReportError(silent As Boolean, options As CheckOptions) As CheckResult
      _parent.AddLogEntryIfEnabled($"Update check failed: {_LastError}", Logging.LogLevel.Warning, "Updates")
      If Not silent Then
        Using frm As New Forms.CheckError(_parent) With {.ErrorMessage = _LastError, .UpdateCheckOptions = options}
          frm.ShowDialog(_parent.MainForm)
        End Using
      End If
      Return CheckResult.Error
    End Function

    Private Function GetServerUri() As Uri
      Dim url As String = If(ServerUrl.IsNotEmpty, ServerUrl, DEFAULT_SERVER_URL)
      If Not url.EndsWith("/") Then url &= "/"
      Dim uri As Uri = Nothing
      If Uri.TryCreate(url, UriKind.Absolute, uri) Then Return uri
      Dim root As String = _parent.Locations.Path.Application
      If root.IsEmpty(True) Then root = AppDomain.CurrentDomain.BaseDirectory
      Return New Uri(New Uri(root.TrimEnd("\"c, "/"c) & "/"), url)
    End Function

    ''' <summary>
    ''' The running program's version.
    ''' </summary>
    Private Shared Function CurrentVersion() As Version
      Dim entry As Reflection.Assembly = Reflection.Assembly.GetEntryAssembly()
      If entry IsNot Nothing Then Return entry.GetName().Version
      Return New Version(Application.ProductVersion.Split("+"c)(0))
    End Function

    ''' <summary>
    ''' The contents of a program's version file on the update server.
    ''' </summary>
    <XmlType("VellaZa.Framework.AppFramework.Updates.UpdateChecker.VersionInformation")>
    Public Class VersionInformation
      Public Property ApplicationId As String = ""
      Public Property Version As Version
      Public Property ReleaseDate As Date?
      ''' <summary>
      ''' The update's address, relative to the server.
      ''' </summary>
      Public Property DownloadUrl As String = ""
      Public Property Notes As String = ""
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Updates.UpdateChecker.CheckResult")>
    Public Enum CheckResult As Integer
      NoUpdateAvailable = 0
      NewVersionAvailable = 1
      [Error] = 2
    End Enum

    ''' <summary>
    ''' Silent checks without showing any window.
    ''' </summary>
    <Flags>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.Updates.UpdateChecker.CheckOptions")>
    Public Enum CheckOptions As Integer
      None = 0
      Silent = 1
    End Enum

  End Class

End Namespace
