' Edits the list of directory watchers for a profile trigger by binding a list view, a path and
' filter panel, and change-type checkboxes to Watcher objects. Each list item keeps its Watcher in
' Tag, so edits to the detail controls write straight into the selected watcher. The settings'
' Watchers collection is rebuilt from the list order only when the editor closes. The userFired
' flag is cleared while code fills controls, so change handlers skip their writes, and is set
' again afterwards. SettingsLoaded fills the list, and Load then builds the source-folder menu,
' shows the delay and selects the first item.
#Region " Option Statements "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "

Imports FS.Plugins.Forms.Editors
Imports FS.Plugins
Imports System.Windows.Forms
Imports FW
Imports FW.ExtensionMethods
Imports System.IO

#End Region

#Region " "

Namespace Core.TriggerPool.DirectoryWatcher

#Region " DirectoryWatcher: TriggerSettingsEditor "

    Friend Class DirectoryWatcherTriggerSettingsEditor : Inherits TriggerSettingsEditor

#Region " Constructors "

        Public Sub New(ByVal parentTriggerData As ProfileTriggerData)
            MyBase.New(parentTriggerData)
            Me.InitializeComponent() '' : Initialise component.
            ' DirectCast throws InvalidCastException if the trigger carries settings of another
            ' type.
            Me.triggerSettings = DirectCast(parentTriggerData.TriggerSettings, DirectoryWatcherTriggerSettings)
        End Sub

#End Region

#Region " Private Declarations "

        ''' <summary>
        ''' True only while control changes come from the user. Every change handler checks it
        ''' before writing into a watcher or the settings.
        ''' </summary>
        Private userFired As Boolean
        Private triggerSettings As DirectoryWatcherTriggerSettings
        ''' <summary>
        ''' Backing field for SelectedWatcher; Nothing when no list item is selected.
        ''' </summary>
        Private _selectedWatcher As DirectoryWatcherTriggerSettings.Watcher
#End Region

#Region " Public Properties "

        Public Overloads Property SelectedWatcher As DirectoryWatcherTriggerSettings.Watcher
            Get
                Return Me._selectedWatcher
            End Get
            Set(value As DirectoryWatcherTriggerSettings.Watcher)
                ' userFired is cleared first so that filling the text boxes and checkboxes below
                ' does not write those same values back, or write into a Nothing watcher. It is
                ' set to True again at the end.
                Me._selectedWatcher = value
                Me.userFired = False
                Me.txtPath.Text = If(Me._selectedWatcher IsNot Nothing, Me._selectedWatcher.Path, "")
                Me.txtProperties_Filter.Text = If(Me._selectedWatcher IsNot Nothing, Me._selectedWatcher.Filter, "")
                ' When no watcher is selected, every detail control is disabled and every checkbox
                ' is cleared.
                Dim not_empty As Boolean = Me._selectedWatcher IsNot Nothing
                Me.labPath.Enabled = not_empty
                Me.txtPath.Enabled = not_empty
                Me.cmdPath_SourceItems.Enabled = not_empty
                Me.cmdPath.Enabled = not_empty
                Me.labProperties_Filter.Enabled = not_empty
                Me.txtProperties_Filter.Enabled = not_empty
                Me.chkProperties_IncludeSubDirectories.Checked = (not_empty AndAlso Me._selectedWatcher.IncludeSubFolders)
                Me.sepProperties_ChangesToWatchFor.Enabled = not_empty
                ' Each checkbox mirrors one NotifyFilters flag of the watcher, tested with
                ' HasFlag.
                Me.chkProperties_Filter_Attributes.Checked = (not_empty AndAlso Me._selectedWatcher.Filters.HasFlag(NotifyFilters.Attributes))
                Me.chkProperties_Filter_CreationTime.Checked = (not_empty AndAlso Me._selectedWatcher.Filters.HasFlag(NotifyFilters.CreationTime))
                Me.chkProperties_Filter_DirectoryName.Checked = (not_empty AndAlso Me._selectedWatcher.Filters.HasFlag(NotifyFilters.DirectoryName))
                Me.chkProperties_Filter_FileName.Checked = (not_empty AndAlso Me._selectedWatcher.Filters.HasFlag(NotifyFilters.FileName))
                Me.chkProperties_Filter_LastWrite.Checked = (not_empty AndAlso Me._selectedWatcher.Filters.HasFlag(NotifyFilters.LastWrite))
                Me.chkProperties_Filter_Size.Checked = (not_empty AndAlso Me._selectedWatcher.Filters.HasFlag(NotifyFilters.Size))
                Me.chkProperties_IncludeSubDirectories.Enabled = not_empty
                Me.panelProperties.Enabled = not_empty
                Me.userFired = True
            End Set
        End Property

#End Region

#Region " Event Handlers "

        ''' <summary>
        ''' If userFired is still False here, setting the delay text does not write WaitInterval
        ''' back. Selecting the first item raises SelectedIndexChanged, which loads that watcher
        ''' into the detail controls.
        ''' </summary>
        Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
            Me.tbrWatchers.RenderMode = ToolStripRenderMode.Professional
            Me.PopulateSourceDirectories()
            Me.tbrWatchers_Delay.Text = Me.triggerSettings.WaitInterval.ToString
            Me.userFired = True
            Me.lvwWatchers.SelectFirstItem()
        End Sub

        Public Overrides Sub Closing(sender As Object, e As TriggerEditorClosingEventArgs)
            ' The list is copied into the settings before the base closing logic runs, so the base
            ' sees the edited watchers.
            Me.GuiToSettings()
            MyBase.Closing(sender, e)
        End Sub

        Private Sub lvwWatchers_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwWatchers.SelectedIndexChanged

            Me.tbrWatchers_Remove.Enabled = Me.lvwWatchers.SelectedItems.Count > 0
            Me.lvwWatchers.MoveItemArrowsUpdate(Me.tbrWatchers_MoveUp, Me.tbrWatchers_MoveDown, Nothing, Nothing)

            ' The selected item's Tag supplies the watcher, or Nothing when nothing is selected,
            ' which disables the detail panel.
            Me.SelectedWatcher = If(Me.lvwWatchers.SelectedItems.Count > 0, DirectCast(Me.lvwWatchers.SelectedItems(0).Tag, DirectoryWatcherTriggerSettings.Watcher), Nothing)

        End Sub

        Private Sub lvwWatchers_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwWatchers.ItemChecked

            ' Toggles IsEnabled instead of copying e.Item.Checked, so the flag and the checkbox
            ' must start in step. For example, an enabled watcher that the user unchecks becomes
            ' disabled. The guard stops the programmatic item.Checked writes made during list
            ' fills from flipping the flag.
            If Me.userFired Then
                Dim watcher As DirectoryWatcherTriggerSettings.Watcher = DirectCast(e.Item.Tag, DirectoryWatcherTriggerSettings.Watcher)
                watcher.IsEnabled = Not watcher.IsEnabled
            End If

        End Sub

        Private Sub tbrWatchers_Add_Click(sender As Object, e As EventArgs) Handles tbrWatchers_Add.Click

            ' The new watcher exists only in the list until Closing adds it to the settings. Its
            ' column shows Filters.ToString, without the "-" used for empty filters elsewhere.
            Me.userFired = False
            Dim newWatcher As New DirectoryWatcherTriggerSettings.Watcher
            Dim item As New ListViewItem("<empty path>")
            item.Checked = newWatcher.IsEnabled
            item.Tag = newWatcher

            item.SubItems.Add(newWatcher.Filters.ToString)
            Me.lvwWatchers.Items.Add(item)
            item.Select(False, True)
            Me.userFired = True
        End Sub

        Private Sub tbrWatchers_Remove_Click(sender As Object, e As EventArgs) Handles tbrWatchers_Remove.Click
            Me.lvwWatchers.RemoveSelected(FW.Forms.Controls.ListView.ItemDirection.Back)
        End Sub

        Private Sub tbrWatchers_Delay_TextChanged(sender As Object, e As EventArgs) Handles tbrWatchers_Delay.TextChanged
            ' Val reads the leading number, so "12abc" gives 12 and "abc" gives 0, which is then
            ' raised to 1. CInt rounds "2.5" to 2. A value too large for Integer, such as "1e20",
            ' throws OverflowException.
            If Me.userFired Then
                Try
                    Me.triggerSettings.WaitInterval = CInt(Val(Me.tbrWatchers_Delay.Text))
                Catch ex As Exception
                    ' The text is reset with userFired cleared, so this handler does not run its
                    ' logic again for the reset.
                    Me.userFired = False
                    Me.tbrWatchers_Delay.Text = "5"
                    Me.userFired = True
                    Me.triggerSettings.WaitInterval = 5
                End Try

                ' The lower bound is 1. The text box can still show "0" while the stored value is
                ' 1.
                If Me.triggerSettings.WaitInterval < 1 Then
                    Me.triggerSettings.WaitInterval = 1
                End If
            End If
        End Sub

        Private Sub tbrWatchers_MoveUp_Click(sender As Object, e As EventArgs) Handles tbrWatchers_MoveUp.Click
            Me.lvwWatchers.MoveItemUp(Nothing)
        End Sub

        Private Sub tbrWatchers_MoveDown_Click(sender As Object, e As EventArgs) Handles tbrWatchers_MoveDown.Click
            Me.lvwWatchers.MoveItemDown(Nothing)
        End Sub

        Private Sub txtPath_TextChanged(sender As Object, e As EventArgs) Handles txtPath.TextChanged
            If Me.userFired Then
                ' Writes through SelectedItems(0), so it relies on a selected item. The path box
                ' is disabled when none is selected. An empty path is shown as the "<empty path>"
                ' placeholder.
                Me.SelectedWatcher.Path = Me.txtPath.Text
                Me.lvwWatchers.SelectedItems(0).Text = If(Me._selectedWatcher.Path.IsNotEmpty, Me._selectedWatcher.Path, "<empty path>")
            End If
        End Sub

        Private Sub cmdPath_SourceItems_Click(sender As Object, e As EventArgs) Handles cmdPath_SourceItems.Click
            ' Opens the menu just below the button's bottom edge.
            Me.ctxPath.Show(Me.cmdPath_SourceItems, 1, Me.cmdPath_SourceItems.Height)
        End Sub

        Private Sub cmdPath_Click(sender As Object, e As EventArgs) Handles cmdPath.Click
            ' The prompt names the profile, and the dialog starts at the current path when there
            ' is one. Writing the chosen folder into txtPath raises its TextChanged handler, which
            ' stores the path in the watcher.
            Me.dlgFolder.Description = $"Select a folder that will be watched for changes; any changes will cause the {Me.ParentTriggerData.Profile.Name} profile to be processed."
            If Me.txtPath.Text.IsNotEmpty Then Me.dlgFolder.SelectedPath = Me.txtPath.Text
            If Me.dlgFolder.ShowDialog(Me) = DialogResult.OK Then
                txtPath.Text = Me.dlgFolder.SelectedPath
            End If
        End Sub

        Private Sub txtProperties_Filter_TextChanged(sender As Object, e As EventArgs) Handles txtProperties_Filter.TextChanged
            If Me.userFired Then
                ' Stores the filter text unchanged; no check is done on its pattern.
                Me._selectedWatcher.Filter = Me.txtProperties_Filter.Text
            End If
        End Sub

        Private Sub chkProperties_IncludeSubDirectories_CheckedChanged(sender As Object, e As EventArgs) Handles chkProperties_IncludeSubDirectories.CheckedChanged
            If Me.userFired Then
                Me._selectedWatcher.IncludeSubFolders = Me.chkProperties_IncludeSubDirectories.Checked
            End If
        End Sub

        ''' <summary>
        ''' A checked box ORs its flag in. An unchecked box XORs it out, which clears the flag
        ''' because it was set while the box was checked. For example, with FileName Or LastWrite (1
        ''' Or 16 = 17), unchecking LastWrite gives 17 Xor 16 = 1.
        ''' </summary>
        Private Sub chkProperties_Filter_CheckedChanged(sender As Object, e As EventArgs) Handles _
            chkProperties_Filter_Attributes.CheckedChanged, chkProperties_Filter_CreationTime.CheckedChanged, chkProperties_Filter_DirectoryName.CheckedChanged,
            chkProperties_Filter_FileName.CheckedChanged, chkProperties_Filter_LastWrite.CheckedChanged, chkProperties_Filter_Size.CheckedChanged

            If Me.userFired Then
                Dim chk As CheckBox = DirectCast(sender, CheckBox)

                If sender Is Me.chkProperties_Filter_Attributes Then
                    If chk.Checked Then
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Or NotifyFilters.Attributes
                    Else
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Xor NotifyFilters.Attributes
                    End If
                ElseIf sender Is Me.chkProperties_Filter_CreationTime Then
                    If chk.Checked Then
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Or NotifyFilters.CreationTime
                    Else
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Xor NotifyFilters.CreationTime
                    End If
                ElseIf sender Is Me.chkProperties_Filter_DirectoryName Then
                    If chk.Checked Then
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Or NotifyFilters.DirectoryName
                    Else
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Xor NotifyFilters.DirectoryName
                    End If
                ElseIf sender Is Me.chkProperties_Filter_FileName Then
                    If chk.Checked Then
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Or NotifyFilters.FileName
                    Else
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Xor NotifyFilters.FileName
                    End If
                ElseIf sender Is Me.chkProperties_Filter_LastWrite Then
                    If chk.Checked Then
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Or NotifyFilters.LastWrite
                    Else
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Xor NotifyFilters.LastWrite
                    End If
                ElseIf sender Is Me.chkProperties_Filter_Size Then
                    If chk.Checked Then
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Or NotifyFilters.Size
                    Else
                        Me._selectedWatcher.Filters = Me._selectedWatcher.Filters Xor NotifyFilters.Size
                    End If
                Else
                    ' Reached only for a sender not matched above. It returns before the list
                    ' column is updated.
                    MessageBox.Show($"Unknown filter selected: {chk.Text}", "Unknown Filter", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If

                ' The second column shows "-" when no flags are set, otherwise the enum text, such
                ' as "FileName, LastWrite".
                Me.lvwWatchers.SelectedItems(0).SubItems(1).Text = If(CInt(Me._selectedWatcher.Filters) = 0, "-", Me._selectedWatcher.Filters.ToString)
            End If

        End Sub

        Private Sub ctxPath_SourceItems_Click(sender As Object, e As EventArgs)
            ' The menu item's Tag holds its SourceItem. Setting txtPath raises TextChanged, which
            ' copies the path into the selected watcher.
            Dim sourceItem As SourceItem = DirectCast(DirectCast(sender, ToolStripMenuItem).Tag, SourceItem)
            Me.txtPath.Text = sourceItem.Path
        End Sub

#End Region

#Region " Private Methods "

        Public Overrides Sub SettingsLoaded()
            ' The settings object is read again, because the trigger data may now hold a different
            ' instance than the one cast in the constructor.
            Me.triggerSettings = DirectCast(Me.ParentTriggerData.TriggerSettings, DirectoryWatcherTriggerSettings)
            Me.SettingsToGui()
            MyBase.SettingsLoaded()
        End Sub

        Private Sub SettingsToGui()
            ' userFired stays False during the fill, so assigning item.Checked does not toggle
            ' IsEnabled through ItemChecked. BeginUpdate and EndUpdate hold back redraws until
            ' every item is added.
            Me.userFired = False
            Me.lvwWatchers.BeginUpdate()
            Me.lvwWatchers.Items.Clear()

            For Each watcher As DirectoryWatcherTriggerSettings.Watcher In Me.triggerSettings.Watchers
                Dim item As New ListViewItem(If(watcher.Path.IsNotEmpty, watcher.Path, "<empty path>"))
                item.Checked = watcher.IsEnabled
                item.Tag = watcher

                item.SubItems.Add(If(CInt(watcher.Filters) = 0, "-", watcher.Filters.ToString))
                Me.lvwWatchers.Items.Add(item)
            Next watcher

            Me.lvwWatchers.EndUpdate()
            Me.userFired = True
        End Sub

        Private Sub GuiToSettings()
            ' The collection is rebuilt in list order, so moves and removals made in the list take
            ' effect here. The added watchers are the same objects that were edited through Tag.
            Me.triggerSettings.Watchers.Clear()
            For Each item As ListViewItem In Me.lvwWatchers.Items
                Me.triggerSettings.Watchers.Add(DirectCast(item.Tag, DirectoryWatcherTriggerSettings.Watcher))
            Next item
        End Sub

        Private Sub PopulateSourceDirectories()
            ' The submenu is titled with the profile name, and its entries are the profile's
            ' source folders.
            Me.ctxPath_SourceItems.Text = Me.ParentTriggerData.Profile.Name
            Dim enabledSourceItems As New List(Of SourceItem)
            Dim disabledSourceItems As New List(Of SourceItem)

            ' Enabled and disabled source items are split so that enabled ones appear first.
            For Each sourceItem As SourceItem In Me.ParentTriggerData.Profile.SourceItems
                If sourceItem.IsEnabled Then
                    enabledSourceItems.Add(sourceItem)
                Else
                    disabledSourceItems.Add(sourceItem)
                End If
            Next sourceItem

            For Each sourceItem As SourceItem In enabledSourceItems
                ' Each entry shows its path as a tooltip and keeps the SourceItem in Tag for the
                ' click handler.
                Me.ctxPath_SourceItems.DropDownItems.Add(New System.Windows.Forms.ToolStripMenuItem(sourceItem.Name, My.Resources.folder1, AddressOf Me.ctxPath_SourceItems_Click) With {.ToolTipText = sourceItem.Path, .Tag = sourceItem})
            Next sourceItem

            ' The separator and faded-icon entries are added only when at least one source item is
            ' disabled.
            If disabledSourceItems.Count <> 0 Then
                Me.ctxPath_SourceItems.DropDownItems.Add(New ToolStripSeparator)
                For Each sourceItem As SourceItem In disabledSourceItems
                    Me.ctxPath_SourceItems.DropDownItems.Add(New System.Windows.Forms.ToolStripMenuItem(sourceItem.Name, My.Resources.folder_faded_35_, AddressOf Me.ctxPath_SourceItems_Click) With {.ToolTipText = sourceItem.Path, .Tag = sourceItem})
                Next sourceItem
            End If

        End Sub

#End Region

    End Class

#End Region

End Namespace

#End Region
