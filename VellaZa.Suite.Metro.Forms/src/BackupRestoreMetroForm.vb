' Lets the user either pack a chosen set of files and folders into a 7-Zip archive or stage an
' existing archive so it is restored on the next start. Load fills the list from the proxy's
' locations, checks that the archiver executable exists and suggests a file on the desktop. The OK
' button dispatches on its caption and the selected radio button. PerformBackup or PerformRestore
' builds the shared archiver field on the UI thread and then starts a worker thread. That thread
' shows its own message boxes and sends UI changes back through BeginInvoke, and the outcome is
' exposed through BackupRestoreResult.
Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.IO
Imports System.Runtime.Serialization
Imports System.Threading
Imports System.Xml.Serialization
Imports Newtonsoft.Json

Imports VellaZa.Suite.Metro.Forms.Controls.Internal
Imports File = VellaZa.Suite.FileSystem.IO.File

Public Class BackupRestoreMetroForm

    ''' <summary>
    ''' None is the initial value. RestartRequired is set when the user accepts an immediate restart
    ''' or later clicks the Restart caption.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Enum BackupRestoreResults
        None
        RestartRequired
    End Enum

    ''' <summary>
    ''' Delegate types that let worker-thread code post UI updates back to the form with
    ''' BeginInvoke.
    ''' </summary>
    Private Delegate Sub SetProcessingStateCallback(ByVal isProcessing As Boolean)
    Private Delegate Sub SetRestartTextDelegate()

    ''' <summary>
    ''' Set once in the constructor. It supplies the locations, the archiver path, the application
    ''' name and the folder that receives the restore file.
    ''' </summary>
    Private appProxy As AppProxyBackupRestore

    Private threadPerform As Thread
    ''' <summary>
    ''' Created on the UI thread just before a worker thread starts, then read only by that thread.
    ''' A second run cannot replace it mid-operation because OK and Cancel stay disabled while
    ''' processing.
    ''' </summary>
    Private archiver As File.Archive
    ''' <summary>
    ''' Cached result of DetectArchiverExecutable. While it is False, every OK click checks the
    ''' executable again.
    ''' </summary>
    Private archiverAvailable As Boolean

    Private _backupRestoreResult As BackupRestoreResults = BackupRestoreResults.None

    Public Sub New(ByVal appProxy As AppProxyBackupRestore)
        MyBase.New()

        InitializeComponent()

        Me.appProxy = appProxy
    End Sub

    Public ReadOnly Property BackupRestoreResult() As BackupRestoreResults
        Get
            Return _backupRestoreResult
        End Get
    End Property

    ''' <summary>
    ''' The save dialog's file name is set before txtFile, because the default path is built from
    ''' it. Setting txtFile.Text raises TextChanged, which enables OK only if some item is already
    ''' checked.
    ''' </summary>
    Private Sub BackupRestoreMetroForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        AcceptButton = cmdOkay
        CancelButton = cmdCancel

        ' Paired with RemoveFormDragger in FormClosing, so whatever is attached to graBottom here
        ' is detached when the form closes.
        AddFormDragger(graBottom)

        ' The default name is the application name plus the current day, abbreviated month and
        ' year, with the .afb extension.
        dlgSave.FileName = appProxy.ApplicationName & " Backup [" & DateTime.Now.ToString("dd-MMM-yyyy") & "].afb"

        PopulateItems()

        archiverAvailable = DetectArchiverExecutable()

        txtFile.Text = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), dlgSave.FileName)
    End Sub

    Private Sub BackupRestoreMetroForm_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        SetAccents(True)
    End Sub

    Private Sub BackupRestoreMetroForm_Deactivate(sender As Object, e As EventArgs) Handles MyBase.Deactivate
        SetAccents(False)
    End Sub

    Private Sub BackupRestoreMetroForm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        RemoveFormDragger(graBottom)
    End Sub

    ''' <summary>
    ''' The handler does not test Checked, so it also runs when the button is unchecked. The restore
    ''' handler then resets the caption and panel.
    ''' </summary>
    Private Sub radBackup_CheckedChanged(sender As Object, e As EventArgs) Handles radBackup.CheckedChanged
        cmdOkay.Text = "&Backup"
        graRestore.Visible = False

        ' With nothing to back up, an overlay panel covers the list.
        If lvwItems.Items.Count = 0 Then
            graNoItemsToBackup.BringToFront()
            graNoItemsToBackup.Visible = True
        End If
    End Sub

    Private Sub radRestore_CheckedChanged(sender As Object, e As EventArgs) Handles radRestore.CheckedChanged
        cmdOkay.Text = "&Restore"

        If graNoItemsToBackup.Visible Then
            graNoItemsToBackup.Visible = False
        End If

        graRestore.BringToFront()
        graRestore.Visible = True
    End Sub

    Private Sub txtFile_TextChanged(sender As Object, e As EventArgs) Handles txtFile.TextChanged
        ' Both conditions must hold. For example, a typed path with zero checked items still
        ' leaves OK disabled.
        cmdOkay.Enabled = (lvwItems.CheckedItems.Count > 0 AndAlso txtFile.TextLength > 0)
    End Sub

    Private Sub cmdFile_Click(sender As Object, e As EventArgs) Handles cmdFile.Click
        If radBackup.Checked Then
            dlgSave.Title = "Enter filename for backup..."
            dlgSave.Filter = "Backup Files (*.afb)|*.afb"

            If dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtFile.Text = dlgSave.FileName
            End If
        Else
            dlgOpen.Title = "Select existing backup file..."
            dlgOpen.Filter = "Backup Files (*.afb)|*.afb|All Files (*.*)|*.*"

            If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtFile.Text = dlgOpen.FileName
            End If
        End If
    End Sub

    Private Sub lvwItems_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwItems.ItemChecked
        ' The caption acts as the mode flag. In restore mode the checked items are not used, so
        ' they do not affect OK.
        If Not cmdOkay.Text = "&Restore" Then
            cmdOkay.Enabled = (lvwItems.CheckedItems.Count > 0 AndAlso txtFile.TextLength > 0)
        End If
    End Sub

    ''' <summary>
    ''' Three paths are chosen by caption and radio state: "Restart" closes with RestartRequired,
    ''' Backup runs PerformBackup, and otherwise PerformRestore runs.
    ''' </summary>
    Private Sub cmdOkay_Click(sender As Object, e As EventArgs) Handles cmdOkay.Click
        If cmdOkay.Text = "Restart" Then
            _backupRestoreResult = BackupRestoreResults.RestartRequired

            Close()

            Exit Sub
        End If

        ' The executable may have been placed after the form loaded. On success, the controls that
        ' a failed detection disabled are turned back on.
        If Not archiverAvailable Then
            archiverAvailable = DetectArchiverExecutable()

            If Not archiverAvailable Then
                Exit Sub
            End If

            radRestore.Enabled = True
            radBackup.Enabled = True
            txtFile.Enabled = True
            cmdFile.Enabled = True
        End If

        ' Buttons are disabled before work starts. Each worker method re-enables them through
        ' SetProcessingState(False) when it ends.
        SetProcessingState(True)

        If radBackup.Checked Then
            ' Only the ArgumentException that PerformBackup throws for an empty item path, before
            ' any thread starts, is caught. The buttons are re-enabled so the user can correct the
            ' selection.
            Try
                PerformBackup()
            Catch ex As ArgumentException
                SetProcessingState(False)

                MessageBox.Show(ex.Message, "Backup Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            PerformRestore()
        End If
    End Sub

    Private Sub PopulateItems()
        With lvwItems
            .BeginUpdate()
            .Items.Clear()

            Dim hasGroup As Boolean

            ' Each location becomes one row. The location object is kept in Tag so PerformBackup
            ' can read its items later.
            For Each location In appProxy.Locations
                Dim item = New ListViewItem(location.Name) With {
                        .Checked = location.IsChecked,
                        .Tag = location
                    }

                If location.Image IsNot Nothing Then
                    ' Images are keyed by the string form of their hash code. Two locations that
                    ' share one Image object add it once and both rows use the same key.
                    If Not imlImages.Images.ContainsKey(location.Image.GetHashCode.ToString) Then
                        imlImages.Images.Add(location.Image.GetHashCode.ToString, location.Image)
                    End If

                    item.ImageKey = location.Image.GetHashCode.ToString()
                End If

                ' Groups are created on demand by name. The collapsible state is applied after
                ' EndUpdate and only when at least one row was grouped.
                If location.Group.IsNotEmpty Then
                    item.Group = .GetOrCreateGroup(location.Group)
                    hasGroup = True
                End If

                ' The description fills the second column.
                item.SubItems.Add(location.Description)

                .Items.Add(item)
            Next

            .EndUpdate()

            If hasGroup Then
                .SetGroupState(ListView.ListViewGroupState.Collapsible)
            End If
        End With

        If lvwItems.Items.Count = 0 Then
            graNoItemsToBackup.BringToFront()
            graNoItemsToBackup.Visible = True
        End If
    End Sub

    Private Function DetectArchiverExecutable() As Boolean
        ' A blank or missing archiver path disables every input and warns the user. The warning
        ' text names a fixed location, but the check uses appProxy.Archiver.
        If Me.appProxy.Archiver.IsEmpty OrElse Not File.Exists(Me.appProxy.Archiver) Then
            radRestore.Enabled = False
            radBackup.Enabled = False
            txtFile.Enabled = False
            cmdFile.Enabled = False

            MessageBox.Show("The Tools\7z.exe program does not exist; back-up and restoring will not be available until the program is placed into that location, along with its 7z.dll file.", "Not Available", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Return False
        End If

        Return True
    End Function

    Private Sub SetProcessingState(ByVal isProcessing As Boolean)
        ' When called from a worker thread, the call is re-posted to the UI thread and returns at
        ' once, so the update happens after the caller continues.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New SetProcessingStateCallback(AddressOf SetProcessingState), New Object() {isProcessing})

            Exit Sub
        End If

        If isProcessing Then
            busyIndicator.Start(True)
        Else
            busyIndicator.Stop(True)
        End If

        cmdOkay.Enabled = Not isProcessing
        cmdCancel.Enabled = Not isProcessing
    End Sub

    Private Sub PerformBackup()
        ' The archive is solid and multithreaded and is written to the path typed in txtFile.
        archiver = New File.Archive(appProxy.Archiver) With {
            .Archiver = File.Archive.ArchiveTypes.Seven_Zip,
            .MultiThreaded = True,
            .SolidArchive = True,
            .Filename = txtFile.Text
        }

        Dim locationItem As LocationBase

        ' Collects every item string of every checked location into the archiver. An empty string
        ' stops the whole backup with an ArgumentException before the thread starts.
        For Each listItem As ListViewItem In lvwItems.Items
            If listItem.Checked Then
                locationItem = DirectCast(listItem.Tag, LocationBase)

                For Each item As String In locationItem.Items
                    If item.IsEmpty Then
                        Throw New ArgumentException(String.Format("The {0} location item has no path/file specified.", locationItem.Name))
                    End If

                    archiver.Items.Add(item)
                Next
            End If
        Next

        ' The thread is a foreground thread by default, so the process keeps running until
        ' compression finishes.
        threadPerform = New Thread(AddressOf DoPerformBackup) With {
            .Name = "Backup"
        }
        threadPerform.Start()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Compress blocks here, and the result is reported with an
    ''' ownerless message box before the buttons are re-enabled.
    ''' </summary>
    Private Sub DoPerformBackup()
        Dim archiveResult = archiver.Compress()
        If archiveResult.Successful Then
            MessageBox.Show("The backup has successfully been created.", "Backup Successful", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(String.Format("The backup has failed: {0}", archiveResult.Message), "Backup Failed", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        SetProcessingState(False)
    End Sub

    Private Sub PerformRestore()
        ' A missing file is reported on the UI thread and no thread starts. The buttons are
        ' re-enabled first because cmdOkay_Click has already disabled them.
        If Not File.Exists(txtFile.Text) Then
            SetProcessingState(False)

            MessageBox.Show("The selected backup file does not exist.", "Cannot Restore", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Exit Sub
        End If

        ' Only Filename matters for the restore, because the worker reads it as the source of the
        ' copy.
        archiver = New File.Archive(appProxy.Archiver) With {
            .Archiver = File.Archive.ArchiveTypes.Seven_Zip,
            .MultiThreaded = True,
            .Filename = txtFile.Text
        }

        threadPerform = New Thread(AddressOf Me.DoPerformRestore) With {
            .Name = "Restore"
        }
        threadPerform.Start()
    End Sub

    Private Sub DoPerformRestore()
        ' The archive is copied into the updates folder as Restore.afb, and nothing is extracted
        ' here. If the user answers No, the form stays open with OK turned into a Restart button.
        ' A failed copy leaves the result at None.
        If File.Copy(archiver.Filename, Path.Combine(appProxy.LocationsPathUpdates, "Restore.afb"), 1048576) Then
            If MessageBox.Show(String.Format("The backup file has been prepared for restoration.{0}{0}To complete the restoration process, {1} needs to restart. Any settings changes that are made until the restart will be lost.{0}{0}Restart {2} now?",
                                             vbNewLine, appProxy.ApplicationName, appProxy.ApplicationName),
                               "Restore Settings", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                _backupRestoreResult = BackupRestoreResults.RestartRequired

                ' Closes the form from the worker thread. SetProcessingState(False) below still
                ' posts its update afterwards.
                CloseAsync(Me)
            Else
                SetRestartText()
            End If
        Else
            MessageBox.Show("There was a problem copying the restoration file to the Updates directory.", "Restore Backup", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        SetProcessingState(False)
    End Sub

    Private Sub SetRestartText()
        ' Posted to the UI thread when needed. The new caption is what cmdOkay_Click and
        ' lvwItems_ItemChecked test against.
        If InvokeRequired Then
            Me.BeginInvoke(New SetRestartTextDelegate(AddressOf SetRestartText))

            Return
        End If

        cmdOkay.Text = "Restart"
        cmdOkay.Enabled = True
    End Sub

    Private Sub SetAccents(ByVal active As Boolean)
        ' When the form is inactive, the busy indicator takes the bottom panel's colour so it
        ' blends in.
        graBottom.BackColor = If(active, MetroBackend.ActiveTheme.Colors.Accent, MetroBackend.ActiveTheme.Colors.ControlLightLight)

        busyIndicator.BackColor = If(active, MetroBackend.ActiveTheme.Colors.Accent, graBottom.BackColor)
        busyIndicator.InactiveSegmentColor = If(active, MetroBackend.ActiveTheme.Colors.AccentDark, graBottom.BackColor)
    End Sub

#Region "Classes"
    ''' <summary>
    ''' Describes one backup entry: a display name, a description, an optional list group and image,
    ''' and the paths that go into the archive.
    ''' </summary>
    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public MustInherit Class LocationBase

        Protected _name As String = ""
        Protected _description As String = ""
        Protected _group As String = ""
        ''' <summary>
        ''' True by default, so new locations start checked in the list.
        ''' </summary>
        Protected _isChecked As Boolean = True

        Private _image As Image
        Private _items As Collection(Of String)

        Public Sub New(ByVal group As String, ByVal image As Image, ByVal name As String, ByVal description As String, ByVal ParamArray items() As String)
            MyBase.New()

            _group = group
            _image = image
            _name = name
            _description = description
            ' The ParamArray values are copied into a new collection, so later changes to the
            ' array do not reach the location.
            _items = New Collection(Of String)

            For Each item In items
                _items.Add(item)
            Next
        End Sub

        ''' <summary>
        ''' Leaves Items as Nothing until it is set through the property.
        ''' </summary>
        Sub New()
            MyBase.New()
        End Sub

        <Browsable(True),
         DefaultValue(GetType(Image), Nothing),
         Category(""),
         Description("")>
        Public Property Image() As Image
            Get
                Return _image
            End Get
            Set(value As Image)
                _image = value
            End Set
        End Property

        <Browsable(True),
         DefaultValue(""),
         Category(""),
         Description(""),
         XmlAttribute>
        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(value As String)
                _name = value
            End Set
        End Property

        <Browsable(True),
         DefaultValue(""),
         Category(""),
         Description(""),
         XmlAttribute>
        Public Property Description() As String
            Get
                Return _description
            End Get
            Set(value As String)
                _description = value
            End Set
        End Property

        ''' <summary>
        ''' Each string is one path or file passed to the archiver. Empty strings are rejected only
        ''' when a backup is started.
        ''' </summary>
        <Browsable(True),
         DefaultValue(GetType(Collection(Of String)), Nothing),
         Category(""),
         Description(""),
         XmlAttribute>
        Public Property Items() As Collection(Of String)
            Get
                Return _items
            End Get
            Set(value As Collection(Of String))
                _items = value
            End Set
        End Property

        <Browsable(True),
         DefaultValue(""),
         Category(""),
         Description(""),
         XmlAttribute>
        Public Property Group() As String
            Get
                Return _group
            End Get
            Set(value As String)
                _group = value
            End Set
        End Property

        <Browsable(True),
         DefaultValue(True),
         Category(""),
         Description(""),
         XmlAttribute>
        Public Property IsChecked() As Boolean
            Get
                Return _isChecked
            End Get
            Set(value As Boolean)
                _isChecked = value
            End Set
        End Property
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class LocationPath
        Inherits LocationBase

        Public Sub New(ByVal group As String, ByVal image As Image, ByVal name As String, ByVal description As String, ByVal ParamArray items() As String)
            MyBase.New(group, image, name, description, items)
        End Sub

        Sub New()
        End Sub

        Public Overrides Function ToString() As String
            ' With an empty name, falls back to the default ToString, which gives the type name.
            If Not Me._name.IsNotEmpty Then
                Return MyBase.ToString
            End If

            Return Me._name
        End Function
    End Class

    <EditorBrowsable(EditorBrowsableState.Advanced)>
    Public Class LocationFile
        Inherits LocationBase

        Public Sub New(ByVal group As String, ByVal image As Image, ByVal name As String, ByVal description As String, ByVal ParamArray items() As String)
            MyBase.New(group, image, name, description, items)
        End Sub

        Sub New()
        End Sub

        Public Overrides Function ToString() As String
            If Not Me._name.IsNotEmpty Then
                Return MyBase.ToString
            End If

            Return Me._name
        End Function
    End Class

    ''' <summary>
    ''' Carries everything the form needs from the host application: its name, the locations offered
    ''' for backup, the folder that receives a staged restore file and the archiver executable path.
    ''' </summary>
    Public Class AppProxyBackupRestore
        Private _applicationName As String = ""
        Private _locations As Collection(Of LocationBase)
        Private _locationsPathUpdates As String = ""

        Private _archiver As String = ""

        Public Sub New(ByVal archiver As String)
            MyBase.New()

            _archiver = archiver

            ' The list starts empty, so a form shown without adding locations displays the "no
            ' items" overlay.
            _locations = New Collection(Of LocationBase)
        End Sub

        Public Property ApplicationName() As String
            Get
                Return _applicationName
            End Get
            Set(value As String)
                _applicationName = value
            End Set
        End Property

        <Browsable(True),
         DefaultValue(GetType(Collection(Of LocationBase)), Nothing),
         IgnoreDataMember,
         XmlIgnore,
         JsonIgnore,
         Category(""),
         Description("")>
        Public Property Locations() As Collection(Of LocationBase)
            Get
                Return _locations
            End Get
            Set(value As Collection(Of LocationBase))
                _locations = value
            End Set
        End Property

        <Browsable(True),
         DefaultValue(""),
         Category(""),
         Description("")>
        Public Property LocationsPathUpdates() As String
            Get
                Return _locationsPathUpdates
            End Get
            Set(value As String)
                _locationsPathUpdates = value
            End Set
        End Property

        ''' <summary>
        ''' The executable path checked by DetectArchiverExecutable and handed to each new
        ''' File.Archive.
        ''' </summary>
        Public Property Archiver() As String
            Get
                Return _archiver
            End Get
            Set(value As String)
                _archiver = value
            End Set
        End Property
    End Class
#End Region
End Class
