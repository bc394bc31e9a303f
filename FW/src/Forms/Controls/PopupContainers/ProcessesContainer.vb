' Lists running processes in a list view so the user can pick one or more of them, and appends the
' picks to a list the caller supplied. The constructor stores the option flags, the names to skip
' and that output list. Load connects the icon image list and the groups, then starts a timer
' whose first tick disables it and fills the list, so the process scan runs after Load returns.
' Windowed processes go into the Applications group and the others into Background Processes, each
' kind only when its option flag is set. A double-click copies the selected processes out and sets
' the parent form's result to OK; F5 refills the list and Escape closes.
Imports FW.Win32.Shell32
Imports FW.Forms.Controls.Popup
Imports FW.ExtensionMethods
Imports System.Diagnostics
Imports System.Collections.Generic
Imports System.IO
Namespace Forms.Controls.PopupContainers
<Global.System.Xml.Serialization.XmlType("VellaZa.Framework.Forms.Controls.PopupContainers.ProcessContainer")> _
Partial Public Class ProcessesContainer

#Region "Variables"

    Private parentControl As Control
    ''' <summary>
    ''' Output list shared with the caller: the double-click handler appends the chosen processes
    ''' here, so the caller reads its picks from the instance it passed in. A Nothing argument is
    ''' replaced by a new list that the caller cannot see.
    ''' </summary>
    Private processes As List(Of Process)
    ''' <summary>
    ''' Each process name is lowercased with the current UI culture before it is looked up here, so
    ''' entries must be lowercase to match.
    ''' </summary>
    Private ignoreProcesses As List(Of String)
    ''' <summary>
    ''' Flag set tested with And: Applications and BackgroundProcesses choose which groups are
    ''' filled, and AllowMultiSelect switches on the list view's multi-select.
    ''' </summary>
    Private options As ProcessesOptions = ProcessesOptions.All
    Private groupApps As ListViewGroup
    Private groupBackgroundProcesses As ListViewGroup
    Private groupWindowsProcesses As ListViewGroup

    ''' <summary>
    ''' Supplies the 16x16 file icons; its ImageList becomes the list view's small image list, so
    ''' each index GetIcon returns is used directly as an item's image index.
    ''' </summary>
    Private iconManager As Shell32.SystemIconManager

#End Region

#Region "Constructors"

    Public Sub New(ByVal parentControl As Control, ByVal processes As List(Of Process), ByVal options As ProcessesOptions, ByVal ignoreProcesses As List(Of String))

        ' This method is required by the Windows Form Designer.
        Call Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.iconManager = New Shell32.SystemIconManager(16, 16)

        Me.parentControl = parentControl
        Me.processes = processes
        Me.ignoreProcesses = ignoreProcesses
        Me.options = options
        If Me.processes Is Nothing Then
            Me.processes = New List(Of Process)
        End If

    End Sub

#End Region

#Region "Event Handlers"

    Private Sub ProcessesContainer_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Me.iconManager Is Nothing Then
            Me.iconManager = New Shell32.SystemIconManager(16, 16)
        End If
        Me.lvwApplications_List.SmallImageList = Me.iconManager.ImageList
        Me.lvwApplications_List.MultiSelect = (Me.options And ProcessesOptions.AllowMultiSelect) = ProcessesOptions.AllowMultiSelect

        ' Group references are kept in fields because PopulateApplications puts each new item into
        ' one of them.
        Me.groupApps = Me.lvwApplications_List.GetOrCreateGroup("Applications")
        Me.groupBackgroundProcesses = Me.lvwApplications_List.GetOrCreateGroup("Background Processes")
        Me.groupWindowsProcesses = Me.lvwApplications_List.GetOrCreateGroup("Windows Processes")
        ' The name column takes the client width left over by the other columns and a vertical
        ' scroll bar.
        Me.lvwApplications_List_Name.Width = Me.lvwApplications_List.ClientSize.Width - Me.lvwApplications_List_ProcessName.Width - Me.lvwApplications_List_Memory.Width - SystemInformation.VerticalScrollBarWidth

        ' Filling is left to the timer tick instead of being done here, so Load returns before
        ' every running process is scanned.
        Me.tmrPopulateProcesses.Enabled = True

    End Sub

    Private Sub ProcessesContainer_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Releases the image list that Load gave to the list view.
        If Me.iconManager IsNot Nothing Then Me.iconManager.ImageList.Dispose()
    End Sub

    Private Sub lvwApplications_List_DoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwApplications_List.DoubleClick

        ' Count is used as a Boolean: any non-zero count copies the selection and accepts the
        ' dialog, and a double-click with nothing selected does nothing.
        If Me.lvwApplications_List.SelectedItems.Count Then
            For Each item As ListViewItem In Me.lvwApplications_List.SelectedItems
                Me.processes.Add(CType(item.Tag, Process))
            Next
            Me.ParentForm.DialogResult = Windows.Forms.DialogResult.OK
        End If

    End Sub

    Private Sub lvwApplications_List_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvwApplications_List.KeyUp
      Select Case e.KeyCode

        Case Keys.Escape
          Me.Close()

        Case Keys.F5, Keys.BrowserRefresh
          Me.PopulateApplications()

      End Select

    End Sub

    Private Sub tmrPopulateProcesses_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrPopulateProcesses.Tick

        ' Disabled before filling, so one Load leads to one fill and not a refill on every
        ' interval.
        Me.tmrPopulateProcesses.Enabled = False
        Me.PopulateApplications()

    End Sub

#End Region

#Region "Methods"

    <DebuggerStepThrough()> _
    Private Sub PopulateApplications()

        ' Each call rescans all running processes and rebuilds the list from empty; the clear and
        ' all the adds sit between BeginUpdate and EndUpdate so the control is not redrawn item by
        ' item.
        Dim processes As Process() = Process.GetProcesses()
        Dim item As ListViewItem = Nothing
        Dim imageIndex As Integer

        Me.lvwApplications_List.BeginUpdate()
        Me.lvwApplications_List.Items.Clear()

        For Each runningProcess As Process In processes
            If Not Me.ignoreProcesses.Contains(runningProcess.ProcessName.ToLower(Globalization.CultureInfo.CurrentUICulture)) Then
                ' A process with a main window title counts as an application and is labelled by
                ' that title; one without falls to the background branch and is labelled by its
                ' executable's file name.
                If Not runningProcess.MainWindowTitle.IsEmpty(True) Then
                    If (Me.options And ProcessesOptions.Applications) = ProcessesOptions.Applications Then
                        ' Reading MainModule or the icon can throw, for example for processes the
                        ' caller is not allowed to inspect; any exception leaves item Nothing, so
                        ' that process is left out and the scan goes on.
                        Try
                            imageIndex = Me.iconManager.GetIcon(runningProcess.MainModule.FileName, FW.Win32.Shell32.FileIcon.SHGetFileInfoConstants.SHGFI_ICON Or FW.Win32.Shell32.FileIcon.SHGetFileInfoConstants.SHGFI_SMALLICON, FW.Win32.Shell32.Shell32.CachingMechanism.Auto)
                            item = New ListViewItem(runningProcess.MainWindowTitle, imageIndex, Me.groupApps)
                        Catch ex As Exception
                            item = Nothing
                        End Try
                    Else
                        ' A windowed process while Applications is not requested is skipped
                        ' without building an item.
                        Continue For
                    End If

                ElseIf (Me.options And ProcessesOptions.BackgroundProcesses) = ProcessesOptions.BackgroundProcesses Then
                    Try
                        imageIndex = Me.iconManager.GetIcon(runningProcess.MainModule.FileName, FW.Win32.Shell32.FileIcon.SHGetFileInfoConstants.SHGFI_ICON Or FW.Win32.Shell32.FileIcon.SHGetFileInfoConstants.SHGFI_SMALLICON, FW.Win32.Shell32.Shell32.CachingMechanism.Auto)
                        item = New ListViewItem(Path.GetFileName(runningProcess.MainModule.FileName), imageIndex, Me.groupBackgroundProcesses)
                    Catch ex As Exception
                        item = Nothing
                    End Try
                Else
                    Continue For
                End If

                If Not item Is Nothing Then
                    item.Tag = runningProcess
                    item.SubItems.Add(runningProcess.ProcessName)
                    item.SubItems.Add(Me.FormatInteger(runningProcess.PrivateMemorySize64))
                    Me.lvwApplications_List.Items.Add(item)
                    item = Nothing
                End If
            End If
        Next

        ' Every group becomes collapsible, then Background Processes is also collapsed, so the
        ' windowed applications are what shows first.
        Me.lvwApplications_List.SetGroupState(FW.Win32.Constants.ListViewGroupState.Collapsible)

        Me.lvwApplications_List.SetGroupState(Me.groupBackgroundProcesses, FW.Win32.Constants.ListViewGroupState.Collapsible Or FW.Win32.Constants.ListViewGroupState.Collapsed)

        Me.lvwApplications_List.SelectFirstItem()

        Me.lvwApplications_List.EndUpdate()

        ' The busy graphic and its shadow are hidden after the first fill; later refreshes find
        ' them already hidden.
        If Me.graBusy.Visible = True Then
            Me.graBusy.Visible = False
            Me.graBusyShadow.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' Scales a byte count by integer division by 1024 for as long as the value is still above
    ''' 1024, up to TB, dropping the remainder each time. For example 5000000 becomes 4882 KB and
    ''' then 4 MB, while exactly 1024 stays "1024 bytes" because each test is strictly greater than.
    ''' </summary>
    Private Overloads Function FormatInteger(ByVal value As Long) As String

        Dim unit As String = " bytes"

        If value > 1024 Then
            value = value \ 1024
            unit = " KB"
        End If

        If value > 1024 Then
            value = value \ 1024
            unit = " MB"
        End If

        If value > 1024 Then
            value = value \ 1024
            unit = " GB"
        End If

        If value > 1024 Then
            value = value \ 1024
            unit = " TB"
        End If

        Return String.Format("{0}{1}", value.ToString(), unit)

    End Function

#End Region

End Class
End Namespace
