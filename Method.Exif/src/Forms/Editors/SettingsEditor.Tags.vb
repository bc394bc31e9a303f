' Handles the tag and preview side of the plugin's settings editor. Items in the tag context menu
' insert tokens into the name mask, and a chosen test image shows what the mask produces. A single
' EXIF viewer window can also be opened from here. Selecting the plugin attaches click handlers to
' the tag menu, loads the mask and refreshes the preview; deselecting it closes the viewer and
' detaches the handlers. The tagHandlersAttached flag stops a repeated selection from attaching
' the same handler twice, which would insert each token twice per click.
Imports FW.ExtensionMethods
Imports FW.ExtensionMethods.StringExtensions

Namespace Forms.Editors
Partial Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

#Region " Tag Handlers "

    ''' <summary>
    ''' Picking a test image refreshes the preview at once, so the example always matches the
    ''' current mask.
    ''' </summary>
    Private Sub cmdTestImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestImage.Click

        dlgOpen.Title = "Select a JPEG or HEIC image to shows its EXIF data..."
        dlgOpen.Filter = "Supported Images (jpg;heic)|*.jpg;*.jpeg;*.jpe;*.jif;*.jfif;*.jfi;*.heic;*.heics;*.heif;*.heifs|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog(Me) = DialogResult.OK Then
            txtTestImage.Text = dlgOpen.FileName
            UpdateExamples()
        End If

    End Sub

    Private Sub cmdExifViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdExifViewer.Click

        ' Only one viewer is open at a time. The viewer's FormClosing handler sets this field back
        ' to Nothing, so the button works again once the viewer closes. The viewer gets the mask
        ' box so that a double-clicked tag can be inserted into it. It gets the test image only
        ' when one has been entered.
        If exifViewerForm Is Nothing Then
            exifViewerForm = New Examples(pluginSettings, txtNameMask, If(txtTestImage.TextLength > 0, txtTestImage.Text, Nothing))
            exifViewerForm.Show(Me)
        End If

    End Sub

    Private Sub ctxTags_ResetToDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxTags_ResetToDefault.Click

        ' Restores the default mask, a single token for the digitized date and time.
        txtNameMask.Text = "%DATETIMEDIGITIZED%"

    End Sub

    ''' <summary>
    ''' Shared click handler for tag menu items, attached by AddTagHandlers. The item's Tag holds
    ''' the token text, which replaces the selection in the mask or is inserted at the caret. An
    ''' item without a Tag inserts nothing.
    ''' </summary>
    Private Sub ctxTags_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim mnu As ToolStripMenuItem = sender
        If mnu.Tag IsNot Nothing Then txtNameMask.SelectedText = DirectCast(mnu.Tag, String).ToUpper

    End Sub

    Public Overrides Sub PluginSelected(sender As Object, e As FS.Plugins.Forms.Editors.SettingsEditor.PluginSelectedEventArgs)
        ' Handlers are attached before the mask is loaded; a second selection does nothing here
        ' because the flag is already set.
        Me.AddTagHandlers()
        Me.userFired = True
        txtNameMask.Text = pluginSettings.NameMask
        Me.UpdateExamples()
        MyBase.PluginSelected(sender, e)
    End Sub

    Public Overrides Sub PluginDeselected(sender As Object, e As FS.Plugins.Forms.Editors.SettingsEditor.PluginDeselectedEventArgs)

        If exifViewerForm IsNot Nothing AndAlso Not exifViewerForm.IsDisposed Then
            exifViewerForm.Close()
        End If

        ' Detaching here lets a later selection attach the handlers again without doubling them.
        Me.RemoveTagHandlers()
        MyBase.PluginDeselected(sender, e)
    End Sub

    Public Overrides Sub SettingsLoaded()
        ' Do not type the ParentPlugin variable and just leave it primitive as a base
        ' type. Otherwise when the designer tries to open the component in design view
        ' it will get type load exceptions!
        pluginSettings = CType(ParentPlugin.Settings, Settings)
        Me.SettingsToGui()
        MyBase.SettingsLoaded()
    End Sub

    Private Sub SettingsToGui()
        ' userFired is False only while the settings are being copied into the controls.
        userFired = False
        txtNameMask.Text = pluginSettings.NameMask
        txtDateTimeFormat.Text = pluginSettings.DateFormat
        chkLimitToFormats.Checked = pluginSettings.LimitExifToFormats
        chkRemoveUnusedTags.Checked = pluginSettings.RemoveUnusedTags
        userFired = True
    End Sub
#End Region

#Region " Tag Handlers "

    ''' <summary>
    ''' Walks the tag menu recursively. Called without items, it visits each enabled top-level item
    ''' whose Tag is not IGNORE_HANDLER and recurses into it. Called with items, it attaches
    ''' ctxTags_Click to each non-ignored submenu item and recurses into nested submenus, so
    ''' top-level items get no handler of their own. Recursive calls pass True so the flag, already
    ''' set by the outer call, does not stop them.
    ''' </summary>
    Private Sub AddTagHandlers(Optional items As ToolStripMenuItem = Nothing, Optional ignoreHandlerAttachmentStatus As Boolean = False)
        If Not ignoreHandlerAttachmentStatus AndAlso tagHandlersAttached Then Return

        tagHandlersAttached = True

        If items Is Nothing Then
            For Each obj As Object In ctxTags.Items
                If TypeOf obj Is ToolStripMenuItem Then
                    Dim mnu As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                    If If(mnu.Tag Is Nothing, True, Not mnu.Tag.ToString() = IGNORE_HANDLER) AndAlso mnu.Enabled Then Me.AddTagHandlers(mnu, True)
                End If
            Next
        End If

        If items IsNot Nothing Then
            For Each obj As Object In items.DropDownItems
                If TypeOf obj Is ToolStripMenuItem Then
                    Dim mnu As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                    If mnu.Tag IsNot Nothing AndAlso mnu.Tag.ToString() = IGNORE_HANDLER Then Continue For
                    AddHandler mnu.Click, AddressOf Me.ctxTags_Click
                    If mnu.HasDropDownItems Then
                        Me.AddTagHandlers(mnu, True)
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub RemoveTagHandlers(Optional items As ToolStripMenuItem = Nothing, Optional ignoreHandlerAttachmentStatus As Boolean = False)
        ' Follows the same walk as AddTagHandlers. RemoveHandler on a delegate that was never
        ' attached has no effect.
        tagHandlersAttached = False

        If items Is Nothing Then
            For Each obj As Object In ctxTags.Items
                If TypeOf obj Is ToolStripMenuItem AndAlso CType(obj, ToolStripMenuItem).Enabled Then
                    Dim mnu As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                    If Not mnu.Tag Is Nothing AndAlso mnu.Tag.ToString() = IGNORE_HANDLER Then Continue For
                    Me.RemoveTagHandlers(mnu, True)
                End If
            Next
        End If

        If items IsNot Nothing Then
            For Each obj As Object In items.DropDownItems
                If TypeOf obj Is ToolStripMenuItem Then
                    Dim mnu As ToolStripMenuItem = CType(obj, ToolStripMenuItem)
                    If Not mnu.Tag Is Nothing AndAlso mnu.Tag.ToString() = IGNORE_HANDLER Then Continue For
                    RemoveHandler mnu.Click, AddressOf Me.ctxTags_Click
                    If mnu.HasDropDownItems Then
                        Me.RemoveTagHandlers(mnu, True)
                    End If
                End If
            Next
        End If
    End Sub

#End Region

#Region " Example "

    Private Sub UpdateExamples()
        ' Nothing is shown until the mask is non-empty and the test image exists on disk.
        If txtNameMask.TextLength = 0 OrElse txtTestImage.TextLength = 0 OrElse Not txtTestImage.Text.ExistsOnDisk().Item1 Then Return

        labTestImageStatus.Text = "Loading..."
        labTestImageStatus.Visible = True
        ' Refresh repaints the label now, before the EXIF read blocks the UI thread.
        labTestImageStatus.Refresh()
        Dim atLeastOneTagFailed As Boolean

        Dim Result As String = ExifImage.GetValue(txtTestImage.Text, pluginSettings, txtNameMask.Text, atLeastOneTagFailed, True)
        ' An empty or blank result is treated as a failed read and shown as an error.
        labExample.Text = If(Result.IsEmpty(True), "Error getting EXIF data from image.", Result)
        labTestImageStatus.Text = If(Result.IsEmpty(True), "No EXIF data found in image.", "")
        labTestImageStatus.Visible = Result.IsEmpty(True)
    End Sub

#End Region


End Class

End Namespace
