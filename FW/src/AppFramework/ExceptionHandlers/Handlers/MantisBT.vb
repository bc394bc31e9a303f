' Collects diagnostic details about a caught exception and the running application, shows them in
' a grouped list view on the Main dialog, and can post the same details as a Markdown-formatted
' issue to an issue tracker through the MantisSharp client. CatchException and
' CatchDomainException store the exception and the elapsed run time in shared Core fields, log the
' event, then fill the dialog's list with BuildReport before showing it modally.
' BuildAndSendMantisReport reads those same Core fields, so it only produces a meaningful report
' after one of the catch methods has run. Each AddDetails_ list helper has a MantisDetails_
' counterpart that gathers the same facts as Markdown text, where the Markdown side mostly writes
' only values that differ from the usual. Submission failures are reported as messages inside a
' returned tuple.
Imports System.ComponentModel
Imports FW.AppFramework.ExceptionHandlers.Forms
Imports FW.ExtensionMethods
Imports FW.Forms.Controls
Imports FW.Security.Cryptography
Imports Microsoft.Win32
Imports System.Runtime.ExceptionServices
Imports System.Text
Imports System.Threading
Imports System.Xml.Serialization

Namespace AppFramework.ExceptionHandlers.Handlers

  ''' <summary>
  ''' The XmlType attribute fixes the serialized XML type name to a set string, so XML written for
  ''' this handler keeps that name whatever namespace the class sits in. The members that do the
  ''' work are Shared and keep their state in Core rather than in instance fields.
  ''' </summary>
  <XmlType("VellaZa.Framework.AppFramework.ExceptionHandlers.Handlers.MantisBT")> _
  Friend Class MantisBT
    Implements IHandler

#Region " PRIVATE CONSTANTS - REPORT "
    ''' <summary>
    ''' Written on both sides of every section title in the submitted report, e.g. '#### SYSTEM
    ''' INFORMATION ####', which Markdown renders as a level-four heading.
    ''' </summary>
    Private Const REPORT_HEADING As String = "####"
#End Region

#Region " INTERFACE "
    Private Sub IHandler_CatchException(sender As Object, e As ThreadExceptionEventArgs) Implements IHandler.CatchException
    End Sub

    Private Sub IHandler_CatchDomainException(sender As Object, e As UnhandledExceptionEventArgs) Implements IHandler.CatchDomainException
    End Sub

    Public Sub CatchFirstChanceException(sender As Object, e As System.Runtime.ExceptionServices.FirstChanceExceptionEventArgs) Implements IHandler.CatchFirstChanceException
    End Sub

#End Region

    ''' <summary>
    ''' Catches and analyses an exception, sets the application and exception information and displays it the user.
    ''' </summary>
    ''' <param name="sender">The sender object.</param>
    ''' <param name="e">The exception event argument.</param>
    Friend Shared Sub CatchException(sender As Object, e As ThreadExceptionEventArgs)
      ' Taken once so the running time reflects the moment the exception was caught, before
      ' logging or report building adds any delay.
      Dim m_Now As Date = Date.Now

      ' AppRunningTime is read later by both the list-view and the Markdown uptime lines. Example:
      ' launched at 10:00:00 and caught at 11:02:05 gives 1 h 2 min 5 s, rendered as '1 hour(s), 2
      ' minutes(s), 5 seconds'; zero days are left out, and any span under one second shows '-
      ' immediate crash -' instead of seconds.
      Core.AppRunningTime = m_Now.Subtract(Core.Parent.Statistics.LastLaunched.Value)
      ' Kept in shared state because BuildReport and the later submission both read
      ' Core.AppException instead of receiving the exception as an argument, so it must be set
      ' before BuildReport runs.
      Core.AppException = e.Exception

      If Core.Parent IsNot Nothing Then
        ' We're giving log an exception log type here because the app could be in any state 
        Core.Parent.Logging.Add(String.Format("An exception has been caught: {0}", e.Exception.Message), Logging.LogLevel.Fatal, "AppFramework")
      End If

      ' The list is filled before ShowDialog so it is complete when the dialog first appears;
      ' Using disposes the form once the modal dialog closes, which is also when this handler
      ' returns.
      Using frm As New Main
        BuildReport(frm.lvwReportDetails_Details)
        frm.ShowDialog()
      End Using

    End Sub

    ''' <summary>
    ''' Catches and analyses an exception, sets the application and exception information and displays it the user.
    ''' </summary>
    ''' <param name="sender">The sender object.</param>
    ''' <param name="e">The exception event argument.</param>
    Friend Shared Sub CatchDomainException(sender As Object, e As UnhandledExceptionEventArgs)
      ' Same sequence as CatchException; only the way the exception is obtained and the log
      ' wording differ.
      Dim m_Now As Date = Date.Now

      Core.AppRunningTime = m_Now.Subtract(Core.Parent.Statistics.LastLaunched.Value)
      ' ExceptionObject is typed as Object, so it is cast to Exception here for storage and again
      ' below for the log message.
      Core.AppException = CType(e.ExceptionObject, Exception)

      If Core.Parent IsNot Nothing Then
        ' We're giving log an exception log type here because the app could be in any state 
        Core.Parent.Logging.Add(String.Format("A domain exception has been caught: {0}", CType(e.ExceptionObject, Exception).Message), Logging.LogLevel.Fatal, "AppFramework")
      End If

      Using frm As New Main
        BuildReport(frm.lvwReportDetails_Details)
        frm.ShowDialog()
      End Using

    End Sub

    ''' <summary>
    ''' Builds the report.
    ''' </summary>
    ''' <param name="listView">The listview to clear.</param>
    Friend Shared Sub BuildReport(listView As ListView)
      ' The list is cleared first, so calling BuildReport again rebuilds every row from the
      ' current Core state instead of appending; BeginUpdate and EndUpdate keep the list from
      ' redrawing after each added row.
      With listView
        .BeginUpdate()
        .Items.Clear()

        ' Sections are added in this fixed order and each helper names its group as it adds rows,
        ' so the exception chain comes first and the environment last.
        AddDetails_Exception(listView, Core.AppException)
        AddDetails_AdditionalData(listView)
        AddDetails_AppFramework(listView)
        AddDetails_Application(listView)
        AddDetails_System(listView)
        AddDetails_Environment(listView)

        .EndUpdate()
        .SetGroupState(FW.Win32.Constants.ListViewGroupState.Collapsible)
      End With
    End Sub

    ''' <summary>
    ''' Adds one row per configured additional-data entry, labelled with the item's Name rather than
    ''' the dictionary key. Only the first row gets the AdditionalData image, giving the group a
    ''' single icon; nothing is added when the collection is empty.
    ''' </summary>
    Private Shared Sub AddDetails_AdditionalData(listView As ListView)
      Dim m_Count As Integer

      For Each m_KeyValue As KeyValuePair(Of String, ExceptionsSettings.AdditionalExceptionData.DataItem) In Core.Parent.Exceptions.AdditionalData.Data
        BuildReport_AddItem(listView, "Additional Data", m_KeyValue.Value.Name, m_KeyValue.Value.Value, ReportItems.AdditionalData, If(m_Count = 0, "AdditionalData", Nothing))
        m_Count += 1
      Next
    End Sub

    ''' <summary>
    ''' Walks the exception and its InnerException chain, one list group per exception. Example: an
    ''' exception wrapping one inner exception yields groups 'Exception' and 'Exception 1'; the loop
    ''' ends when AddDetails_InnerException returns Nothing for the innermost one.
    ''' </summary>
    Private Shared Sub AddDetails_Exception(listView As ListView, ex As Exception)
      Dim m_ExceptionIndex As Integer = 0
      Dim m_Ex As Exception = AddDetails_InnerException(listView, ex, m_ExceptionIndex)
      Do Until m_Ex Is Nothing
        m_ExceptionIndex += 1
        m_Ex = AddDetails_InnerException(listView, m_Ex, m_ExceptionIndex)
      Loop
    End Sub

    Private Shared Function AddDetails_InnerException(listView As ListView, ex As Exception, exceptionIndex As Integer) As Exception
      ' Index 0 is the outermost exception and gets the plain group name; inner ones are numbered
      ' from 1.
      Dim m_Group As String = If(exceptionIndex > 0, String.Format("Exception {0}", exceptionIndex.ToString), "Exception")

      ' Every exception's Error row uses the Exception image, so each group in the chain starts
      ' with an icon.
      BuildReport_AddItem(listView, m_Group, "Error", ex.Message, ReportItems.Exception_Error, "Exception")
      BuildReport_AddItem(listView, m_Group, "Stack Trace", ex.StackTrace, ReportItems.Exception_StackTrace, "")
      BuildReport_AddItem(listView, m_Group, "Source", ex.Source, ReportItems.Exception_Source, "")

      ' Returning the inner exception lets AddDetails_Exception drive the iteration without
      ' recursion.
      Return ex.InnerException
    End Function

    Private Shared Sub AddDetails_Application(listView As ListView)
      ' Application name
      BuildReport_AddItem(listView, "Application", "Name", Core.Parent.Settings.Application.Name, ReportItems.Application_Name, "Application")

      ' Current version
      BuildReport_AddItem(listView, "Application", "Version", Core.Parent.Settings.About.Version, ReportItems.Application_Version, "")

      ' Build date
      If Core.Parent.Settings.About.ReleaseDate.Year > 1 Then
        ' Only written when ReleaseDate is past year 1, which excludes the default Date value.
        BuildReport_AddItem(listView, "Application", "Build Date", Core.Parent.Settings.About.ReleaseDate.ToReadableDate, ReportItems.Application_BuildDate, "")
      End If

      ' Uptime
      BuildReport_AddItem(listView, "Application", "Up Time", String.Format("{0}{1}{2}{3}",
          If(Core.AppRunningTime.Days <= 0, "", Core.AppRunningTime.Days.ToString("0") & " day(s), "),
          If(Core.AppRunningTime.Hours <= 0, "", Core.AppRunningTime.Hours.ToString("0") & " hour(s), "),
          If(Core.AppRunningTime.Minutes <= 0, "", Core.AppRunningTime.Minutes.ToString("0") & " minutes(s), "),
          If(Core.AppRunningTime.TotalSeconds < 1, "- immediate crash -", Core.AppRunningTime.Seconds.ToString("0") & " seconds")
        ), ReportItems.Application_Uptime, "")

      ' Command line
      Dim m_CommandLine As String = ""
      ' Arguments, including the executable path that GetCommandLineArgs returns first, are joined
      ' with single spaces and the trailing space is trimmed afterwards; no quotes are added
      ' around arguments.
      For Each m_Arg As String In Environment.GetCommandLineArgs()
        m_CommandLine &= String.Format("{0} ", m_Arg)
      Next
      m_CommandLine = m_CommandLine.TrimEnd(" "c)
      BuildReport_AddItem(listView, "Application", "Command Line", m_CommandLine, ReportItems.Application_CommandLine, "")

      ' Open forms
      Dim m_OpenForms As String = ""
      ' The Open Forms row is added only when at least one form is open; full type names are
      ' listed comma-separated, and the trailing ', ' left by the loop is removed.
      If Windows.Forms.Application.OpenForms IsNot Nothing AndAlso
             Windows.Forms.Application.OpenForms.Count > 0 Then

        For Each m_Form As Windows.Forms.Form In Windows.Forms.Application.OpenForms
          m_OpenForms &= String.Format("{0}, ", m_Form.GetType.FullName)
        Next

        If m_OpenForms.EndsWith(", ", StringComparison.OrdinalIgnoreCase) Then
          m_OpenForms = m_OpenForms.Substring(0, m_OpenForms.Length - 2)
        End If

        BuildReport_AddItem(listView, "Application", "Open Forms", m_OpenForms, ReportItems.Application_OpenForms, "")
      End If
    End Sub

    ''' <summary>
    ''' Unlike MantisDetails_AppFramework, every setting is listed here with its Yes/No or enum
    ''' text, whether or not it differs from the default.
    ''' </summary>
    Private Shared Sub AddDetails_AppFramework(listView As ListView)
      ' AppFramework version
      Try
        ' GetExecutingAssembly is the assembly holding this code, so this is the framework's
        ' version, not the host application's. Any failure is written into the row instead of
        ' stopping the report, and only this first row of the group passes imageKey.
        Dim m_Version As Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version

        If m_Version IsNot Nothing Then
          BuildReport_AddItem(listView, "AppFramework", "Version", m_Version.TrimZeroesToString, ReportItems.AppFramework_Version, imageKey:="AppFramework")
        Else
          BuildReport_AddItem(listView, "AppFramework", "Version", "- no version was returned -", ReportItems.AppFramework_Version, imageKey:="AppFramework")
        End If

      Catch ex As Exception
        BuildReport_AddItem(listView, "AppFramework", "Version", String.Format("- error getting version: {0} -", ex.Message), ReportItems.AppFramework_Version, imageKey:="AppFramework")
      End Try

      ' App state
      BuildReport_AddItem(listView, "AppFramework", "State", Core.Parent.State.ToString, ReportItems.AppFramework_State, "")

      ' System tray icon enabled
      BuildReport_AddItem(listView, "AppFramework", "Systray", Core.Parent.Systray.Enabled.ToYesNo, ReportItems.AppFramework_Systray, "")

      ' Portable mode
      BuildReport_AddItem(listView, "AppFramework", "PortableMode", Core.Parent.IsPortable.ToYesNo, ReportItems.AppFramework_PortableMode, "")

      ' Theming enabled
      BuildReport_AddItem(listView, "AppFramework", "Theming", Core.Parent.Settings.Application.EnableTheming.ToYesNo, ReportItems.AppFramework_Theming, "")

      ' Language selection enabled
      BuildReport_AddItem(listView, "AppFramework", "Language", Core.Parent.Settings.Application.EnableLanguages.ToYesNo, ReportItems.AppFramework_Languages, "")

      ' Ports
      BuildReport_AddItem(listView, "AppFramework", "Ports", Core.Parent.Ports.Mode.ToString, ReportItems.AppFramework_Ports, "")

      ' Has startup errors
      BuildReport_AddItem(listView, "AppFramework", "Has Startup Errors", Core.Parent.Logging.HasStartupErrors.ToYesNo, ReportItems.AppFramework_HasStartupErrors, "")

      ' LaunchCount
      BuildReport_AddItem(listView, "AppFramework", "LaunchCount", Core.Parent.Statistics.LaunchCount.ToString, ReportItems.AppFramework_LaunchCount, "")

      ' TotalDuration
      BuildReport_AddItem(listView, "AppFramework", "TotalDuration", Core.Parent.Statistics.TotalDuration.ToString, ReportItems.AppFramework_TotalDuration, "")
    End Sub

    ''' <summary>
    ''' Machine-specific rows. The ID row passes the computer name through Hashing.Sha1HashString,
    ''' so the name itself is not displayed while the same machine keeps giving the same ID. Memory
    ''' figures are integer-divided twice by 1024 to turn bytes into whole megabytes, e.g.
    ''' 8,589,934,592 bytes becomes 8,192 MB; CLng converts the unsigned values so the division runs
    ''' on Long.
    ''' </summary>
    Private Shared Sub AddDetails_System(listView As ListView)
      ' System Id
      BuildReport_AddItem(listView, "System Information", "ID", Hashing.Sha1HashString(My.Computer.Name), ReportItems.System_Id, imageKey:="System")

      ' User is admin
      BuildReport_AddItem(listView, "System Information", "Is Admin", User.IsAdministrator.Item1.ToYesNo, ReportItems.System_IsAdmin, "")

      ' OS Version
      BuildReport_AddItem(listView, "System Information", "Operating System", My.Computer.Info.OSFullName.Trim & " (" & My.Computer.Info.OSVersion & "; " & My.Computer.Info.OSPlatform &
                              If(Environment.Is64BitOperatingSystem, "; x64)", "; x86)"), ReportItems.System_OperatingSystem, "")

      ' Physical Memory
      BuildReport_AddItem(listView, "System Information", "Physical Memory", (CLng(My.Computer.Info.AvailablePhysicalMemory) \ 1024 \ 1024).ToString("N0") & " MB free of " & (CLng(My.Computer.Info.TotalPhysicalMemory) \ 1024 \ 1024).ToString("N0") & " MB", ReportItems.System_PhysicalMemory, "")

      ' Virtual Memory
      BuildReport_AddItem(listView, "System Information", "Virtual Memory", (CLng(My.Computer.Info.AvailableVirtualMemory) \ 1024 \ 1024).ToString("N0") & " MB free of " & (CLng(My.Computer.Info.TotalVirtualMemory) \ 1024 \ 1024).ToString("N0") & " MB", ReportItems.System_VirtualMemory, "")

      ' CPUs
      BuildReport_AddItem(listView, "System Information", "CPUs", Environment.ProcessorCount.ToString, ReportItems.System_Cpus, "")

      ' Network Availability
      If Not My.Computer.Network.IsAvailable Then
        ' Only the unusual state is recorded: no row appears when the network is available. The
        ' boot mode, battery, orientation, sound and terminal-session rows below follow the same
        ' rule, so their absence means the normal case.
        BuildReport_AddItem(listView, "System Information", "Network Available", "No", ReportItems.System_NetworkAvailable, "")
      End If

      ' Special Boot and Hardware Conditions, if any
      If SystemInformation.BootMode <> Windows.Forms.BootMode.Normal Then
        BuildReport_AddItem(listView, "System Information", "Boot Mode", SystemInformation.BootMode.ToString, ReportItems.System_BootMode, "")
      End If

      ' The battery row appears only on machines that report having a battery.
      ' Mono does not implement PowerStatus on every platform; the row is then left out.
      Try
        If SystemInformation.PowerStatus.BatteryChargeStatus <> BatteryChargeStatus.NoSystemBattery Then
          BuildReport_AddItem(listView, "System Information", "Battery Status", SystemInformation.PowerStatus.BatteryChargeStatus.ToString & " at " & SystemInformation.PowerStatus.BatteryLifePercent.ToString & "%", ReportItems.System_BatteryStatus, "")
        End If
      Catch ex As NotImplementedException
      End Try

      ' Angle0 is the unrotated orientation; any rotated screen gets a row.
      If SystemInformation.ScreenOrientation <> ScreenOrientation.Angle0 Then
        BuildReport_AddItem(listView, "System Information", "Screen Orientation", SystemInformation.ScreenOrientation.ToString, ReportItems.System_ScreenOrientation, "")
      End If

      If SystemInformation.ShowSounds Then
        BuildReport_AddItem(listView, "System Information", "Show Sounds", "Yes", ReportItems.System_ShowSounds, "")
      End If

      If SystemInformation.TerminalServerSession Then
        BuildReport_AddItem(listView, "System Information", "Terminal Session", "Yes", ReportItems.System_TerminalServerSession, "")
      End If
    End Sub

    ''' <summary>
    ''' Adds the Environment group; the display and framework strings are built first, then all rows
    ''' are added together, with only the Displays row carrying the group image.
    ''' </summary>
    Private Shared Sub AddDetails_Environment(listView As ListView)
      Dim m_Displays As String = ""
      Dim m_DotNetFrameworks As String

      ' Screens
      For Each m_Screen As Screen In Screen.AllScreens
        ' One 'WxHxBits (workW x workH)' entry per screen. Example with two screens, primary
        ' 1920x1080 at 32 bits with a 1920x1040 working area and a second 1280x1024 one: each
        ' entry ends with ', ', the primary also gets '*' after its bracket, and after trimming
        ' the result is '1920x1080x32 (1920x1040)*, 1280x1024x32 (1280x1024)'. With a single
        ' screen no star is added.
        m_Displays &= String.Format("{0}x{1}x{2} ({3}x{4}{5}",
                                                   m_Screen.Bounds.Width.ToString,
                                                   m_Screen.Bounds.Height.ToString,
                                                   m_Screen.BitsPerPixel.ToString,
                                                   m_Screen.WorkingArea.Width.ToString,
                                                   m_Screen.WorkingArea.Height.ToString,
                                                   If(m_Screen.Primary AndAlso Screen.AllScreens.Count > 1, ")*, ", "), "))
      Next

      If m_Displays.EndsWith(", ", StringComparison.OrdinalIgnoreCase) Then
        m_Displays = m_Displays.Substring(0, m_Displays.Length - 2)
      End If

      ' Get .NET Framework info
      Try
        ' A failure reading the installed framework list becomes the row text, so the report is
        ' still built.
        m_DotNetFrameworks = GetDotNetFrameworks(True)
      Catch ex As Exception
        m_DotNetFrameworks = String.Format("Error: {0}", ex.Message)
      End Try

      BuildReport_AddItem(listView, "Environment", "Displays", m_Displays, ReportItems.Environment_Displays, imageKey:="Environment")
      BuildReport_AddItem(listView, "Environment", ".NET Frameworks", m_DotNetFrameworks, ReportItems.Environment_NetFrameworks, "")
      BuildReport_AddItem(listView, "Environment", ".NET Version", Environment.Version.ToString, ReportItems.Environment_NetFrameworkVersion, "")
      BuildReport_AddItem(listView, "Environment", "Culture", String.Format("{0} ({1})", My.Computer.Info.InstalledUICulture.Name, My.Computer.Info.InstalledUICulture.EnglishName), ReportItems.Environment_Culture, "")
      BuildReport_AddItem(listView, "Environment", "Input Language", String.Format("{0} ({1})", Windows.Forms.Application.CurrentCulture.Name, Windows.Forms.Application.CurrentInputLanguage.LayoutName), ReportItems.Environment_InputLanguage, "")
      BuildReport_AddItem(listView, "Environment", "Visual Styles", Windows.Forms.VisualStyles.VisualStyleRenderer.IsSupported.ToYesNo, ReportItems.Environment_VisualStyles, "")
    End Sub

    ''' <summary>
    ''' Collates a list of installed .NET Framework versions from the Registry.
    ''' </summary>
    ''' <param name="forDisplay">Indicates whether we want a easy-to-read list with spaces, or a crunched list with semicolons.</param>
    ''' <returns>Returns a list of installed .NET Framework versions.</returns>
    Private Shared Function GetDotNetFrameworks(forDisplay As Boolean) As String
      ' Capacity 16 is only a starting size for the list used to drop repeated version names.
      Dim m_Versions As New List(Of String)(16)
      Dim m_KeyNdp As RegistryKey

      ' Open base registry key.
      Try
        ' OpenSubKey opens the key read-only and returns Nothing when the key does not exist; in
        ' that case the GetSubKeyNames call below throws and the function returns an empty string.
        m_KeyNdp = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP")
      Catch ex As Exception
        GetDotNetFrameworks = ""
        Exit Function
      End Try

      ' Get versions.
      Dim m_VersionKeyNames() As String
      Try
        ' The key is closed before the early return because nothing later in this path would close
        ' it.
        m_VersionKeyNames = m_KeyNdp.GetSubKeyNames()
      Catch ex As Exception
        If m_KeyNdp IsNot Nothing Then m_KeyNdp.Close()
        Return ""
      End Try

      Dim m_Versionstring As String = ""
      ' Turns each subkey name into a display version. Example: subkeys v2.0.50727, v3.0, v3.5, v4
      ' (with subkeys Client and Full) and v4.0 give '2.0, 3.0, 3.5, 4 Client, 4 Full': v4.0 and
      ' CDF are skipped, v4 is expanded from its own subkeys, names over four characters not
      ' starting with '4' are cut to four, and every 'v' is removed.
      If (m_VersionKeyNames IsNot Nothing) Then
        For k As Integer = 0 To m_VersionKeyNames.Count() - 1
          Dim m_Versionname As String = m_VersionKeyNames(k)

          ' Ignore versions without version numbers.
          If (m_Versionname = "v4.0" OrElse m_Versionname = "CDF") Then Continue For

          ' Read service pack versions.
          If (m_Versionname = "v4") Then
            Dim m_V4SubKeyNames() As String
            Try
              ' The v4 key is read only for its subkey names and closed again by Using; if it
              ' cannot be opened or read, v4 is skipped and the loop moves on.
              Using m_KeyV4 As RegistryKey = m_KeyNdp.OpenSubKey(m_Versionname)
                m_V4SubKeyNames = m_KeyV4.GetSubKeyNames()
              End Using
            Catch ex As Exception
              Continue For
            End Try
            ' When v4 has no subkeys the name stays 'v4' and ends up listed as '4'.
            If (m_V4SubKeyNames IsNot Nothing) AndAlso (m_V4SubKeyNames.Length > 0) Then
              m_Versionname = ""
              For Each m_Spname As String In m_V4SubKeyNames
                m_Versionname = m_Versionname & String.Format("4 {0}, ", m_Spname)
              Next

              If m_Versionname.EndsWith(", ", StringComparison.OrdinalIgnoreCase) Then
                m_Versionname = m_Versionname.Substring(0, m_Versionname.Length - 2)
              End If
            End If
          End If

          ' Trim non-numeric suffixes.
          If (m_Versionname.Length > 4) AndAlso (Not m_Versionname.StartsWith("4", StringComparison.OrdinalIgnoreCase)) Then m_Versionname = m_Versionname.Substring(0, 4)

          ' Add to list.
          If (m_Versions.Contains(m_Versionname) = False) Then
            ' m_Versions holds the names only to prevent repeats, so two names cut to the same
            ' four characters appear once; the display string is built alongside it.
            m_Versions.Add(m_Versionname)

            m_Versionstring = m_Versionstring & String.Format("{0}, ", m_Versionname.Replace("v", ""))
          End If
        Next
      End If
      ' The NDP key is closed here and the variable is reused for the v4 Client key.
      m_KeyNdp.Close()

      ' Read 4.5 version.
      Try
        m_KeyNdp = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\v4\Client")
        Dim m_Value As Object = m_KeyNdp.GetValue("Version")
        ' Appends '4.5' without a trailing separator when the Client key's Version value starts
        ' with '4.5'; a missing key or value leaves the string unchanged because the resulting
        ' exception is swallowed.
        If (m_Value IsNot Nothing) AndAlso (CStr(m_Value).StartsWith("4.5", StringComparison.OrdinalIgnoreCase)) Then m_Versionstring = m_Versionstring & "4.5"
        m_KeyNdp.Close()
      Catch ex As Exception
      End Try

      ' Removes the separator left by the loop; when '4.5' was appended there is none to remove.
      If m_Versionstring.EndsWith(", ", StringComparison.OrdinalIgnoreCase) Then
        m_Versionstring = m_Versionstring.Substring(0, m_Versionstring.Length - 2)
      End If

      ' For non-display use every ', ' becomes ';', including those inside the expanded v4 entry,
      ' e.g. '3.5;4 Client;4 Full'.
      If Not forDisplay Then
        m_Versionstring = m_Versionstring.Replace(", ", ";")
      End If

      Return m_Versionstring
    End Function

    ''' <summary>
    ''' Builds a detail line.
    ''' </summary>
    ''' <param name="listView">The listview to add it to.</param>
    ''' <param name="group">The group name.</param>
    ''' <param name="name">The detail name.</param>
    ''' <param name="value">The detail value.</param>
    ''' <param name="reportItemType">The strongly-typed report item type.</param>
    Private Shared Sub BuildReport_AddItem(listView As ListView, group As String, name As String, value As String, reportItemType As ReportItems, Optional imageKey As String = "")
      ' Each call appends one row: the label in the first column, the value as a sub-item, and the
      ' ReportItems value in Tag so a row can be identified without reading its text.
      ' GetOrCreateGroup receives the group string, so callers put rows together simply by passing
      ' the same name.
      With listView
        Dim m_ListViewGroup As ListViewGroup = .GetOrCreateGroup(group)
        Dim m_ListViewItem As New Windows.Forms.ListViewItem(name) With {.Group = m_ListViewGroup, .Tag = reportItemType}
        m_ListViewItem.SubItems.Add(value)

        ' Callers pass an image key only on a group's first row; an empty key leaves ImageKey
        ' unset.
        If imageKey.IsNotEmpty Then
          m_ListViewItem.ImageKey = imageKey
        End If

        .Items.Add(m_ListViewItem)
      End With
    End Sub

#Region " MANTIS BTS - SUBMISSION "
    ''' <summary>
    ''' Builds and submits the MantisBT report.
    ''' </summary>
    ''' <param name="includeLog">Indicates whether or not to include the log.</param>
    ''' <returns><c>true</c>if the submission was successful, <c>false</c> otherwise.</returns>
    Friend Shared Async Function BuildAndSendMantisReport(includeLog As Boolean, userComment As String) As Task(Of (IsSuccessful As Boolean, IssueNumber As String, ErrorMessage As String))
      ' Runs the blocking network calls on a thread-pool thread so the caller's UI thread stays
      ' responsive; ConfigureAwait(True) resumes on the caller's context, so the caller can update
      ' controls with the result directly. On success the second tuple element holds a link to the
      ' created issue.
      Return Await Task.Run(Function() doBuildAndSendMantisReport(includeLog, userComment)).ConfigureAwait(True)
    End Function

    ''' <summary>
    ''' Builds and submits the MantisBT report.
    ''' </summary>
    ''' <param name="includeLog">Indicates whether or not to include the log.</param>
    ''' <returns><c>true</c>if the submission was successful, <c>false</c> otherwise.</returns>
    Private Shared Function doBuildAndSendMantisReport(includeLog As Boolean, userComment As String) As (IsSuccessful As Boolean, IssueNumber As String, ErrorMessage As String)
      ' The client is built from the configured submission URL and API token and is reused for
      ' every later call.
      Dim m_Submission As New MantisSharp.MantisClient(Core.Parent.Exceptions.SubmissionUrl, Core.Parent.Exceptions.SubmissionApiToken)
      Dim m_Projects As IEnumerable(Of MantisSharp.Project)

      Try
        ' Fetching projects doubles as a reachability check: a WebException is reported as a
        ' connectivity problem, any other exception with its message, and a Nothing result as a
        ' server that answered without usable data.
        m_Projects = m_Submission.GetProjects()
      Catch ex As System.Net.WebException
        Return (False, Nothing, String.Format("There was a problem contacting the submission server.{0}{0}This computer may not have internet access, a firewall may be blocking {1} from acessing the internet, or the submission server itself may be down.||    Website: https://tracker.example", vbNewLine, Core.Parent.Settings.Application.NameReadable))
      Catch ex As Exception
        Return (False, Nothing, String.Format("An unknown error occurred while trying to submit the exception information.{0}{0}The error was: {1}", vbNewLine, ex.Message))
      End Try
      If m_Projects Is Nothing Then Return (False, Nothing, String.Format("Despite the submission server being contactable, it doesn't appear to be returning the correct information for accepting crash reports."))

      ' Get a specific project
      Dim m_Project As MantisSharp.Project = Nothing
      For Each m_ProjectItem In m_Projects
        ' Names are compared case-insensitively by upper-casing both sides with the current UI
        ' culture. OverriddenProjectName wins when set, otherwise the application name is used,
        ' e.g. an application named 'MyTool' matches a project named 'mytool'. The first match is
        ' taken.
        If m_ProjectItem.Name.ToUpper(Globalization.CultureInfo.CurrentUICulture) = If(Core.Parent.Exceptions.OverriddenProjectName.IsNotEmpty, Core.Parent.Exceptions.OverriddenProjectName, Core.Parent.Settings.Application.Name).ToUpper(Globalization.CultureInfo.CurrentUICulture) Then
          m_Project = m_ProjectItem
          Exit For
        End If
      Next
      ' Without a matching project nothing is submitted.
      If m_Project Is Nothing Then Return (False, Nothing, String.Format("The submission server says that this application cannot submit crash reports."))

      ' The summary holds only the outermost exception's message; inner exceptions appear in the
      ' description.
      Dim m_Summary As String = String.Format("`Exception`: {0}", Core.AppException.Message)
      Dim m_Description As String

      ' Build header
      m_Description = String.Format("_This report has been created by the [AppFramework framework](https://software.example/?id=appsuite) on which the **{0}** application has been built.{1}This report has been submitted with the user's express permission._{2}------ {3}", Core.Parent.Settings.Application.Name, vbNewLine, vbNewLine, vbNewLine)

      ' Build application information section
      m_Description &= String.Format("{0} APPLICATION INFORMATION {1}{2}", REPORT_HEADING, REPORT_HEADING, vbNewLine)
      ' The exception details follow the application details under the same heading;
      ' MantisDetails_Exceptions adds its own headings per exception.
      m_Description &= String.Format("{0}{1}", MantisDetails_Application, vbNewLine)
      m_Description &= String.Format("{0}{1}", MantisDetails_Exceptions(Core.AppException), vbNewLine)

      ' Build additional information if it exists
      Dim m_AdditionalInformation As String = MantisDetails_AdditionalInformation()

      ' MantisDetails_AdditionalInformation returns an empty string when there is no additional
      ' data, which is what leaves this whole section, heading included, out of the report.
      If m_AdditionalInformation.IsNotEmpty Then
        m_Description &= String.Format("{0} ADDITIONAL INFORMATION {1}{2}", REPORT_HEADING, REPORT_HEADING, vbNewLine)
        m_Description &= String.Format("{0}{1}", m_AdditionalInformation, vbNewLine)
      End If

      ' Build appframework information section
      m_Description &= String.Format("{0} APPFRAMEWORK INFORMATION {1}{2}", REPORT_HEADING, REPORT_HEADING, vbNewLine)
      m_Description &= String.Format("{0}{1}", MantisDetails_AppFramework, vbNewLine)

      ' Build system information section
      m_Description &= String.Format("{0} SYSTEM INFORMATION {1}{2}", REPORT_HEADING, REPORT_HEADING, vbNewLine)
      m_Description &= String.Format("{0}{1}", MantisDetails_System, vbNewLine)

      ' Build environment section
      m_Description &= String.Format("{0} ENVIRONMENT {1}{2}", REPORT_HEADING, REPORT_HEADING, vbNewLine)
      m_Description &= String.Format("{0}{1}", MantisDetails_Environment, vbNewLine)

      ' Build user comment
      If userComment.IsNotEmpty Then
        ' The comment is escaped first, then each line is quoted with '> ' and the result passed
        ' through StripMarkdownTags; emptiness is checked again on the escaped text so the heading
        ' is only written when something remains.
        userComment = userComment.ToEscapedMarkdown()

        If userComment.IsNotEmpty Then
          m_Description &= String.Format("{0} USER COMMENTS {1}{2}", REPORT_HEADING, REPORT_HEADING, vbNewLine)
          m_Description &= String.Format("{0}{1}{2}", StripMarkdownTags(userComment.PrefixEachLine("> ")), vbNewLine, vbNewLine)
        End If
      End If

      ' Build log
      m_Description &= String.Format("{0} APPFRAMEWORK LOG {1}{2}", REPORT_HEADING, REPORT_HEADING, vbNewLine)
      ' The log heading is always written; what follows records whether the log was included and,
      ' if not, why.
      If includeLog Then
        If Core.Parent.Settings.Logging.EnableLogging Then
          If Core.Parent.Logging.Entries.IsNotEmpty Then
            m_Description &= String.Format("{0}", MantisDetails_AppFrameworkLog)
          Else
            m_Description &= "* _User chose to include log and logging is enabled, but the log is empty._"
          End If
        Else
          m_Description &= "* _User chose to include log but logging isn't enabled._"
        End If
      Else
        ' Even when the user withholds the log the entry count is reported, e.g. 1234 entries
        ' shows as '1,234' under an English culture.
        m_Description &= String.Format("* _User chose not to include log._{0}  `withheld: {1} entries`", vbNewLine, Core.Parent.Logging.Entries.Count.ToString("N0"))
      End If

      ' Create issue
      Dim m_Issue As MantisSharp.Issue

      Try
        ' CreateIssue posts the summary and the assembled description to the matched project.
        m_Issue = m_Submission.CreateIssue(m_Summary, m_Description, m_Project, 1)
      Catch ex As System.Net.WebException
        ' HTTP errors are checked for a 403 status: the one exact status description compared
        ' below gets a permission message, any other 403 a not-accepted message quoting the
        ' server's description. Every other web failure falls through to the plain exception
        ' message.
        If ex.Response IsNot Nothing AndAlso TypeOf ex.Response Is System.Net.HttpWebResponse Then
          Dim m_Response As System.Net.HttpWebResponse = DirectCast(ex.Response, System.Net.HttpWebResponse)

          If m_Response?.StatusCode = System.Net.HttpStatusCode.Forbidden Then
            If m_Response.StatusDescription = "User does not have access right to report issues" Then
              Return (False, Nothing, String.Format("It appears there's an issue with the submission server in that it doesn't think you're allowed to submit crash information.{0}{0}Please report this problem or wait until it is fixed - assuming I accidentally discover it or someone else tells me about it!", vbNewLine))
            Else
              Return (False, Nothing, String.Format("Submissions are not being accepted from this application at this time; you may need to upgrade to the latest version (if available).{0}{0}If available, here's a textual description of the error directly from the server:{1}    {2}", vbNewLine, vbNewLine, m_Response.StatusDescription))
            End If
          End If
        End If

        Return (False, Nothing, ex.Message)
      Catch ex As Exception
        Return (False, Nothing, String.Format("Error submitting report: {0}", ex.Message))
      End Try
      ' A Nothing issue returned without an exception is still treated as a failed submission.
      If m_Issue Is Nothing Then Return (False, Nothing, String.Format("Couldn't seem to submit the report."))

      ' On success the issue link is built from the tracker's address and the returned issue Id and ErrorMessage is Nothing.
      Return (True, String.Format("{0}/view.php?id={1}", Core.Parent.Exceptions.SubmissionUrl.TrimEnd("/"c), m_Issue.Id), Nothing)
    End Function

    ''' <summary>
    ''' Builds a MantisBT formatted string containing the exception information.
    ''' </summary>
    ''' <param name="ex">The exception.</param>
    ''' <returns>Returns the exceptions as a string.</returns>
    Private Shared Function MantisDetails_Exceptions(ex As Exception) As String
      ' Produces one Markdown block per exception in the chain, outermost first. The EXCEPTIONS
      ' heading is only added when there is at least one inner exception.
      Dim m_Sb As New StringBuilder(16384)
      Dim m_ExceptionIndex As Integer = 0
      Dim m_HasMultipleExceptions As Boolean = ex.InnerException IsNot Nothing

      If m_HasMultipleExceptions Then
        m_Sb.AppendLine("### EXCEPTIONS ###")
      End If

      Do Until ex Is Nothing
        ' Exception heading
        m_Sb.Append(REPORT_HEADING)
        ' Index 0 leaves the number out, giving '#### EXCEPTION  ####'; inner exceptions become
        ' 'EXCEPTION 1', 'EXCEPTION 2' and so on.
        m_Sb.Append(String.Format(" EXCEPTION {0} ", If(m_ExceptionIndex > 0, m_ExceptionIndex.ToString, "")))
        m_Sb.AppendLine(REPORT_HEADING)

        ' Message
        m_Sb.AppendLine("##### MESSAGE #####")
        m_Sb.Append("* ")
        m_Sb.AppendLine(ex.Message.ToEscapedMarkdown)
        m_Sb.AppendLine()

        ' Source
        m_Sb.AppendLine("##### SOURCE #####")
        m_Sb.Append("* ")
        m_Sb.AppendLine(ex.Source.ToEscapedMarkdown)
        m_Sb.AppendLine()

        ' TargetSite
        m_Sb.AppendLine("##### TARGET SITE #####")
        m_Sb.Append("* **Name**: ")
        ' TargetSite can be Nothing, so each of its three lines falls back to an empty value.
        m_Sb.AppendLine(If(ex.TargetSite IsNot Nothing, ex.TargetSite.Name.ToEscapedMarkdown, ""))
        m_Sb.Append("* **MemberType**: ")
        m_Sb.AppendLine(If(ex.TargetSite IsNot Nothing, ex.TargetSite.MemberType.ToString.ToEscapedMarkdown, ""))
        m_Sb.Append("* **Module**: ")
        m_Sb.AppendLine(If(ex.TargetSite IsNot Nothing, ex.TargetSite.Module.Name.ToEscapedMarkdown, ""))
        m_Sb.AppendLine()

        ' Data
        If ex.Data.IsNotEmpty Then
          m_Sb.AppendLine("##### DATA #####")

          Try
            ' Each Data entry is written as key, value length and value, e.g. key UserId with
            ' value 12345 becomes "* `UserId` = [5] '`12345`'". Enumeration and ToString calls sit
            ' in a Try, so a failure adds one error line instead of aborting the report; entries
            ' already written stay.
            Dim m_Enumerator As IDictionaryEnumerator = ex.Data.GetEnumerator

            Do While m_Enumerator.MoveNext
              With CType(m_Enumerator.Current, DictionaryEntry)
                m_Sb.Append("* `")
                m_Sb.Append(.Key.ToString.ToEscapedMarkdown)
                m_Sb.Append("` = ")
                m_Sb.Append("[")
                m_Sb.Append(.Value.ToString.Length.ToString)
                m_Sb.Append("]")
                m_Sb.Append(" '`")
                m_Sb.Append(.Value.ToString.ToEscapedMarkdown)
                m_Sb.AppendLine("`'")
              End With
            Loop

          Catch ex1 As Exception
            ' ex1 is used because ex is already the parameter being walked down the chain.
            m_Sb.AppendLine(String.Format("* `error getting Exception.Data: ` {0}", ex1.Message))

          End Try

          m_Sb.AppendLine()
        End If

        ' Build stack trace
        m_Sb.AppendLine("##### STACKTRACE #####")
        ' Each stack-trace line becomes its own bullet; a missing stack trace leaves an empty
        ' line.
        m_Sb.AppendLine(If(ex.StackTrace IsNot Nothing, ex.StackTrace.ToEscapedMarkdown.PrefixEachLine("* "), ""))

        ' Get next if there is an inner exception, and bump the counter
        ' because we are counting from the first
        ex = ex.InnerException
        ' Reassigning the parameter moves to the next inner exception; the loop ends after the
        ' innermost one.
        m_ExceptionIndex += 1
      Loop

      Return m_Sb.ToString
    End Function

    ''' <summary>
    ''' Builds a MantisBT formatted string containing the application information.
    ''' </summary>
    ''' <returns>Returns the application information as a string.</returns>
    Private Shared Function MantisDetails_Application() As String
      ' Builds the application section: version, optional build date, uptime, command line, open
      ' forms and loaded assemblies. The application name is not repeated because the report
      ' header already names it.
      Dim m_CommandLine As String
      Dim m_Asms As Collections.ObjectModel.ReadOnlyCollection(Of Reflection.Assembly)
      Dim m_Parts() As String
      Dim m_Sb As New StringBuilder(8192)

      ' Version
      m_Sb.Append("* **Version**: ")
      m_Sb.AppendLine(Core.Parent.Settings.About.Version)

      ' Build date
      If Core.Parent.Settings.About.ReleaseDate.Year > 1 Then
        m_Sb.Append("* **Build Date**: ")
        m_Sb.AppendLine(Core.Parent.Settings.About.ReleaseDate.ToReadableDate)
      End If

      ' Uptime
      m_Sb.Append("* **Uptime**: ")
      ' Same uptime rules and wording as the list-view row, computed from Core.AppRunningTime.
      m_Sb.AppendLine(String.Format("{0}{1}{2}{3}",
                                    If(Core.AppRunningTime.Days <= 0, "", String.Format("{0} day(s), ", Core.AppRunningTime.Days.ToString("0"))),
                                    If(Core.AppRunningTime.Hours <= 0, "", String.Format("{0} hour(s), ", Core.AppRunningTime.Hours.ToString("0"))),
                                    If(Core.AppRunningTime.Minutes <= 0, "", String.Format("{0} minutes(s), ", Core.AppRunningTime.Minutes.ToString("0"))),
                                    If(Core.AppRunningTime.TotalSeconds < 1, "- immediate crash -", String.Format("{0} seconds", Core.AppRunningTime.Seconds.ToString("0")))
                                   ))

      ' Command line
      m_CommandLine = ""

      For Each m_Arg As String In Environment.GetCommandLineArgs
        m_CommandLine &= String.Format("{0} ", m_Arg)
      Next

      m_CommandLine = m_CommandLine.TrimEnd(" "c)

      m_Sb.Append("* **Command Line**: ")
      m_Sb.AppendLine(m_CommandLine.ToEscapedMarkdown)

      ' Open Forms
      If Windows.Forms.Application.OpenForms IsNot Nothing AndAlso
         Windows.Forms.Application.OpenForms.Count > 0 Then

        m_Sb.AppendLine("* **Open Forms**")

        For Each m_Form As Windows.Forms.Form In Windows.Forms.Application.OpenForms
          ' Forms of type Main are skipped so the report dialog itself is not listed. A disposed
          ' form gets only an IsDisposed line; a live one reports only what differs from the
          ' usual: hidden, top-most, or a window state other than Normal.
          If TypeOf m_Form Is Main = False Then
            m_Sb.Append("  * ")
            m_Sb.AppendLine(m_Form.GetType.FullName)

            If m_Form.IsDisposed = False Then
              If m_Form.Visible = False Then m_Sb.AppendLine("      * **Visible**: No")
              If m_Form.TopMost Then m_Sb.AppendLine("      * **TopMost**: Yes")

              If m_Form.WindowState <> Windows.Forms.FormWindowState.Normal Then
                m_Sb.Append("      * **State**: ")
                m_Sb.AppendLine(m_Form.WindowState.ToString)
              End If
            Else
              m_Sb.AppendLine("    * **IsDisposed**: Yes")
            End If
          End If
        Next
      End If

      ' Print loaded assemblies
      m_Sb.AppendLine("* **Loaded Assemblies**")

      Try
        ' If the assembly list cannot be read, an error line is added and the text built so far is
        ' returned, which works because assemblies are the last part of this section.
        m_Asms = My.Application.Info.LoadedAssemblies
      Catch ex As Exception
        m_Sb.Append("  * Error getting loaded assemblies: `")
        m_Sb.Append(ex.Message)
        m_Sb.AppendLine("`")
        Return m_Sb.ToString
      End Try

      For m_Index As Integer = 0 To m_Asms.Count - 1
        Dim m_Asm As Reflection.Assembly = m_Asms(m_Index)
        m_Sb.Append("  * ")

        ' Trim versions and unnecessary data
        m_Parts = m_Asm.FullName.Split(","c)

        ' FullName is split at commas: the first part is the assembly name, shown in backticks,
        ' and a name with no commas is written unchanged.
        If m_Parts Is Nothing OrElse m_Parts.Length < 2 Then
          m_Sb.AppendLine(m_Asm.FullName)
        Else
          m_Sb.Append("`")
          m_Sb.Append(m_Parts(0).Trim)
          m_Sb.Append("`, ")

          Dim m_KeptParts As String = ""

          For m_Ps As Integer = 1 To m_Parts.Length - 1
            If m_Parts(m_Ps).Trim <> "Culture=neutral" AndAlso m_Parts(m_Ps).Trim <> "PublicKeyToken=null" Then
              m_KeptParts &= m_Parts(m_Ps)

              If m_Ps <> m_Parts.Length - 1 Then
                m_KeptParts &= ", "
              End If
            End If
          Next

          If m_KeptParts.EndsWith(", ", StringComparison.OrdinalIgnoreCase) Then
            m_KeptParts = m_KeptParts.Substring(0, m_KeptParts.Length - 2)
          End If

          m_Sb.AppendLine(m_KeptParts)
        End If
      Next

      Return m_Sb.ToString()
    End Function

    ''' <summary>
    ''' Builds a MantisBT formatted string containing the AppFramework information.
    ''' </summary>
    ''' <returns>Returns the AppFramework information as a string.</returns>
    Private Shared Function MantisDetails_AppFramework() As String
      ' Unlike the list view, this section lists the version, launch count and total duration plus
      ' only the settings that differ from the defaults: State when not Running, the boolean
      ' settings when enabled, Ports when not Normal.
      Dim m_Sb As New StringBuilder(4096)

      ' Version
      m_Sb.Append("* **Version**: ")
      Try
        ' This is the version of the assembly containing this code; errors and a missing version
        ' become text so the section is still produced.
        Dim m_Version As Version = Reflection.Assembly.GetExecutingAssembly.GetName.Version

        If m_Version IsNot Nothing Then
          m_Sb.AppendLine(m_Version.TrimZeroesToString)
        Else
          m_Sb.AppendLine("_No version was returned._ ")
        End If

      Catch ex As Exception
        m_Sb.Append("_Error getting version:_ ")
        m_Sb.AppendLine(ex.Message)
      End Try

      ' State
      If Core.Parent.State <> App.AppState.Running Then
        m_Sb.Append("* **State**: ")
        m_Sb.AppendLine(Core.Parent.State.ToString)
      End If

      ' Portable mode
      If Core.Parent.IsPortable Then m_Sb.AppendLine("* **PortableMode**: Yes")

      ' Inhibit system tray icon
      If Core.Parent.Systray.Enabled Then m_Sb.AppendLine("* **Systray**: Yes")

      ' Don't set visual themes
      If Core.Parent.Settings.Application.EnableTheming Then m_Sb.AppendLine("* **Theming**: Yes")

      ' Don't alter languages
      If Core.Parent.Settings.Application.EnableLanguages Then m_Sb.AppendLine("* **Languages**: Yes")

      ' Mode
      If Core.Parent.Ports.Mode <> FW.AppFramework.App.PortableMode.Normal Then
        m_Sb.Append("* **Ports**: ")
        m_Sb.AppendLine(Core.Parent.Ports.Mode.ToString)
      End If

      ' Has startup errors
      If Core.Parent.Logging.HasStartupErrors Then m_Sb.AppendLine("* **HasStartupErrors**: Yes")

      ' LaunchCount
      m_Sb.Append("* **LaunchCount**: ")
      ' Formatted with group separators, e.g. 1500 launches shows as '1,500' under an English
      ' culture.
      m_Sb.AppendLine(Core.Parent.Statistics.LaunchCount.ToString("N0"))

      ' TotalDuration
      m_Sb.Append("* **TotalDuration**: ")
      m_Sb.AppendLine(Core.Parent.Statistics.TotalDuration.ToString)

      Return m_Sb.ToString
    End Function

    ''' <summary>
    ''' Builds a MantisBT formatted string containing the AppFramework log.
    ''' </summary>
    ''' <returns>Returns the AppFramework log as a string.</returns>
    Private Shared Function MantisDetails_AppFrameworkLog() As String
      ' Writes one bullet per log entry in stored order, in the form '* [**date at time**]
      ' Category `Level` message', with category and message escaped for Markdown.
      Dim m_Sb As New StringBuilder(16384)

      For index As Integer = 0 To Core.Parent.Logging.Entries.Count - 1
        Dim m_Entry As Logging.Entry = Core.Parent.Logging.Entries(index)

        If m_Entry.Text.IsNotEmpty Then
          m_Sb.Append("* [**")
          ' ReplaceFirst inserts ' at ' only at the first space of the time text, which separates
          ' date and time in formats that put the date first.
          m_Sb.Append(m_Entry.Time.ToString.ReplaceFirst(" ", " at "))
          m_Sb.Append("**] ")
          m_Sb.Append(m_Entry.Category.ToEscapedMarkdown)
          m_Sb.Append(" `")
          m_Sb.Append(m_Entry.Level.ToString)
          m_Sb.Append("` ")
          m_Sb.AppendLine(m_Entry.Text.ToEscapedMarkdown)
        Else
          ' Entries with empty text still produce a bare bullet, so the bullet count matches the
          ' number of entries.
          m_Sb.AppendLine("* ")
        End If

      Next

      Return m_Sb.ToString
    End Function

    ''' <summary>
    ''' Builds a MantisBT formatted string containing the additional data information.
    ''' </summary>
    ''' <returns>Returns the additional data information as a string.</returns>
    Private Shared Function MantisDetails_AdditionalInformation() As String
      ' The empty result is the signal the caller uses to omit the additional-information section.
      If Core.Parent.Exceptions.AdditionalData.Data.Count = 0 Then
        Return ""
      End If

      Dim m_Sb As New StringBuilder(8192)

      ' Print additional data
      For Each m_KeyValue As KeyValuePair(Of String, ExceptionsSettings.AdditionalExceptionData.DataItem) In Core.Parent.Exceptions.AdditionalData.Data
        m_Sb.Append("* `")
        m_Sb.Append(m_KeyValue.Value.Name.ToEscapedMarkdown)
        m_Sb.Append("` = ")
        m_Sb.Append("[")
        ' Same layout as Exception.Data entries: name, value length in brackets, then the value,
        ' each escaped for Markdown.
        m_Sb.Append(m_KeyValue.Value.Value.Length.ToString)
        m_Sb.Append("]")
        m_Sb.Append(" '`")
        m_Sb.Append(m_KeyValue.Value.Value.ToEscapedMarkdown)
        m_Sb.AppendLine("`'")
      Next

      Return m_Sb.ToString()
    End Function

    ''' <summary>
    ''' Builds a MantisBT formatted string containing the system information.
    ''' </summary>
    ''' <returns>Returns the system information as a string.</returns>
    Private Shared Function MantisDetails_System() As String
      ' Builds the system bullets; unlike the list view it also reports the process working set
      ' and writes Is Admin and the other flags only when they apply.
      Dim m_SysId As String
      Dim m_Sb As New StringBuilder(8192)

      ' Build system information section
      Try
        m_SysId = My.Computer.Name

        ' An empty computer name, or any error reading or hashing it, gives '- unknown -' instead
        ' of a hash.
        If m_SysId.IsNotEmpty Then
          m_SysId = Hashing.Sha1HashString(m_SysId)
        Else
          m_SysId = "- unknown -"
        End If
      Catch ex As Exception
        m_SysId = "- unknown -"
      End Try

      m_Sb.Append("* **ID**: ")
      m_Sb.AppendLine(m_SysId)

      If User.IsAdministrator.Item1 Then m_Sb.AppendLine("* **Is Admin**: Yes")

      m_Sb.Append("* **Operating System:** ")
      m_Sb.AppendLine(My.Computer.Info.OSFullName.Trim & " (" & My.Computer.Info.OSVersion & "; " & My.Computer.Info.OSPlatform & If(Environment.Is64BitOperatingSystem, "; x64)", "; x86)"))

      m_Sb.Append("* **Physical Memory:** ")
      m_Sb.AppendLine((CLng(My.Computer.Info.AvailablePhysicalMemory) \ 1024 \ 1024).ToString("N0") & " MB free of " & (CLng(My.Computer.Info.TotalPhysicalMemory) \ 1024 \ 1024).ToString("N0") & " MB")

      m_Sb.Append("* **Virtual Memory:** ")
      m_Sb.AppendLine((CLng(My.Computer.Info.AvailableVirtualMemory) \ 1024 \ 1024).ToString("N0") & " MB free of " & (CLng(My.Computer.Info.TotalVirtualMemory) \ 1024 \ 1024).ToString("N0") & " MB")

      m_Sb.Append("* **Working Set:** ")
      ' Environment.WorkingSet is already a Long byte count, so no conversion is needed before
      ' dividing down to megabytes.
      m_Sb.AppendLine((Environment.WorkingSet \ 1024 \ 1024).ToString("N0") & " MB")

      m_Sb.Append("* **CPUs:** ")
      m_Sb.AppendLine(Environment.ProcessorCount.ToString)

      ' Print network availability
      If My.Computer.Network.IsAvailable = False Then
        m_Sb.AppendLine("* **Network Available:** No")
      End If

      ' Print special boot and hardware conditions
      If SystemInformation.BootMode <> Windows.Forms.BootMode.Normal Then
        m_Sb.Append("* **Boot Mode:** ")
        m_Sb.AppendLine(SystemInformation.BootMode.ToString)
      End If

      ' Mono does not implement PowerStatus on every platform; the line is then left out.
      Try
        If SystemInformation.PowerStatus.BatteryChargeStatus <> BatteryChargeStatus.NoSystemBattery Then
          m_Sb.Append("* **Battery Status:** ")
          m_Sb.Append(SystemInformation.PowerStatus.BatteryChargeStatus.ToString)
          m_Sb.Append(" at `")
          m_Sb.Append(SystemInformation.PowerStatus.BatteryLifePercent.ToString)
          m_Sb.AppendLine("%`")
        End If
      Catch ex As NotImplementedException
      End Try

      ' As in the list view, the orientation, sounds and terminal-session lines appear only when
      ' they differ from the normal case.
      If SystemInformation.ScreenOrientation <> ScreenOrientation.Angle0 Then
        m_Sb.Append("* **Screen Orientation:** ")
        m_Sb.AppendLine(SystemInformation.ScreenOrientation.ToString)
      End If

      If SystemInformation.ShowSounds Then m_Sb.AppendLine("* **Show Sounds:** Yes")
      If SystemInformation.TerminalServerSession Then m_Sb.AppendLine("* **Terminal Server Session:** Yes")

      Return m_Sb.ToString
    End Function

    ''' <summary>
    ''' Builds a MantisBT formatted string containing the environment information.
    ''' </summary>
    ''' <returns>Returns the environment information as a string.</returns>
    Private Shared Function MantisDetails_Environment() As String
      ' Builds the environment bullets from the same display and framework data as
      ' AddDetails_Environment, with identical formatting rules for the screen string.
      Dim m_Sb As New StringBuilder(8192)

      ' Screens
      Dim m_Displays As String = ""
      For Each m_Screen As Screen In Screen.AllScreens
        m_Displays &= String.Format("{0}x{1}x{2} ({3}x{4}{5}",
                                                   m_Screen.Bounds.Width.ToString,
                                                   m_Screen.Bounds.Height.ToString,
                                                   m_Screen.BitsPerPixel.ToString,
                                                   m_Screen.WorkingArea.Width.ToString,
                                                   m_Screen.WorkingArea.Height.ToString,
                                                   If(m_Screen.Primary AndAlso Screen.AllScreens.Count > 1, ")*, ", "), "))
      Next

      If m_Displays.EndsWith(", ", StringComparison.OrdinalIgnoreCase) Then
        m_Displays = m_Displays.Substring(0, m_Displays.Length - 2)
      End If

      ' Frameworks
      Dim m_DotNetFrameworks As String
      Try
        m_DotNetFrameworks = GetDotNetFrameworks(True)
      Catch ex As Exception
        m_DotNetFrameworks = String.Format("Error: {0}", ex.Message)
      End Try

      m_Sb.Append("* **Displays:** ")
      m_Sb.AppendLine(m_Displays)

      m_Sb.Append("* **.NET Frameworks:** ")
      m_Sb.AppendLine(m_DotNetFrameworks)

      m_Sb.Append("* **.NET Version:** ")
      m_Sb.AppendLine(Environment.Version.ToString)

      m_Sb.Append("* **Culture:** ")
      m_Sb.AppendLine(String.Format("{0} ({1})", My.Computer.Info.InstalledUICulture.Name, My.Computer.Info.InstalledUICulture.EnglishName))

      m_Sb.Append("* **Input Language:** ")
      m_Sb.AppendLine(String.Format("{0} ({1})", Windows.Forms.Application.CurrentCulture.Name, Windows.Forms.Application.CurrentInputLanguage.LayoutName))

      m_Sb.Append("* **VisualStyles:** ")
      ' Visual styles are shown as enabled/disabled text here, whereas the list view uses Yes/No.
      m_Sb.AppendLine(Windows.Forms.VisualStyles.VisualStyleRenderer.IsSupported.ToEnabledDisabled)

      Return m_Sb.ToString
    End Function

    ''' <summary>
    ''' Removes link-forming and script-like fragments from the quoted user comment before it goes
    ''' into the issue: URL schemes, php and script tags, Markdown link brackets, double braces and
    ''' encoded spaces. String.Replace matches ordinally and case-sensitively, so only the spellings
    ''' listed are removed.
    ''' </summary>
    Private Shared Function StripMarkdownTags(text As String) As String
      text = text.Replace("HTTP:", "")
      text = text.Replace("HTTPS:", "")
      text = text.Replace("http:", "")
      text = text.Replace("https:", "")

      text = text.Replace("mailto:", "")
      text = text.Replace("ftp:", "")
      text = text.Replace("gopher:", "")

      text = text.Replace("<php>", "")
      text = text.Replace("</php>", "")
      text = text.Replace("<script", "")
      text = text.Replace("</script>", "")

      ' '](' is removed before the single brackets, so a link such as [text](target) collapses to
      ' 'texttarget)' with only its closing parenthesis left.
      text = text.Replace("](", "")
      text = text.Replace("[", "")
      text = text.Replace("]", "")

      text = text.Replace("{{", "")
      text = text.Replace("}}", "")

      text = text.Replace("%20", "")

      Return text
    End Function
#End Region

#Region " ENUMERATORS "
    ''' <summary>
    ''' Stored in each list-view row's Tag to identify the row independently of its label text.
    ''' EditorBrowsable Advanced hides the enum from default IntelliSense listings, and XmlType
    ''' gives it a fixed serialized name.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    <XmlType("VellaZa.Framework.AppFramework.ExceptionHandlers.Handlers.MantisBT.ReportItems")> _
    Public Enum ReportItems
      Application_Name
      Application_Version
      Application_BuildDate
      Application_Uptime
      Application_CommandLine
      Application_OpenForms
      AppFramework_Version
      AppFramework_State
      AppFramework_Systray
      AppFramework_PortableMode
      AppFramework_Theming
      AppFramework_Languages
      AppFramework_Ports
      AppFramework_HasStartupErrors
      AppFramework_LaunchCount
      AppFramework_TotalDuration
      ''' <summary>
      ''' These three values are reused for every exception in the chain, so only a row's group
      ''' tells which exception it belongs to.
      ''' </summary>
      Exception_Error
      Exception_StackTrace
      Exception_Source
      Environment_Displays
      Environment_NetFrameworks
      Environment_NetFrameworkVersion
      Environment_Culture
      Environment_InputLanguage
      Environment_VisualStyles
      System_Id
      System_IsAdmin
      System_OperatingSystem
      System_PhysicalMemory
      System_VirtualMemory
      System_Cpus
      System_NetworkAvailable
      System_BootMode
      System_BatteryStatus
      System_ScreenOrientation
      System_ShowSounds
      System_TerminalServerSession
      ''' <summary>
      ''' Shared by every additional-data row; the rows are told apart by their Name text.
      ''' </summary>
      AdditionalData
    End Enum

#End Region

  End Class

End Namespace
