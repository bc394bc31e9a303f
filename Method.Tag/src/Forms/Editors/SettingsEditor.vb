Imports FW.ExtensionMethods
Imports System.ComponentModel

Namespace Forms.Editors

    ''' <summary>
    ''' Settings page for the tag naming method. The user fields write into pluginSettings only
    ''' while userFired is True.
    ''' </summary>
    <ToolboxItem(False)>
    Public Class SettingsEditor

#Region " Class Fields "

        ' Used to prevent wiring the various tag handler events multiple times...
        Private tagHandlersAttached As Boolean

        ' Used as a named handler 'tag' that the routine(s) will ignore when looking
        ' through the ContextMenu Items
        Private Const IGNORE_HANDLER As String = "{{IGNORE_HANDLER}}"

        ' Used as a more direct way of accessing relevant properties
        ' of the settings
        Private pluginSettings As Settings

        ' Determines whether or not the settings can be changed by the user
        Private userFired As Boolean

        ' Tag viewer form member
        Friend Shared tagViewerForm As Examples

#End Region

#Region " Methods "

        Public Sub New(ByVal parentPlugin As Plugin)

            MyBase.New(parentPlugin)

            InitializeComponent() ' Required by designer

            ' An entity is needed to store GUI settings.
            pluginSettings = parentPlugin._settings

        End Sub

        Private Sub SettingsEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

            ctxTags.RenderMode = ToolStripRenderMode.Professional

        End Sub

        Public Overrides Sub Closing(ByVal Sender As Object, ByVal e As FS.Plugins.Forms.Editors.SettingsEditor.EditorClosingEventArgs)

            MyBase.Closing(Sender, e)

        End Sub

        Private Sub txtNameMask_NameMask_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNameMask.TextChanged

            UpdateExamples()

            ' Both statements after Then belong to the single-line If, so IsModified is set only
            ' for user edits. The example above is refreshed either way.
            If userFired Then pluginSettings.NameMask = txtNameMask.Text : IsModified = True

        End Sub

        Private Sub cmdNameMask_NameMaskCodes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNameMask_NameMaskCodes.Click

            ' Opens the mask-code menu just under the button's lower-left corner, in the button's
            ' own coordinates.
            ctxTags.Show(cmdNameMask_NameMaskCodes, New Drawing.Point(1, cmdNameMask_NameMaskCodes.Height))

        End Sub

        Private Sub chkReplaceGenreSlash_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReplaceGenreSlash.CheckedChanged

            ' These controls start disabled in the designer and follow the checkbox from here on.
            ' This also runs when SettingsToGui sets Checked, because only the save is gated by
            ' userFired.
            labReplaceGenreSlash.Enabled = chkReplaceGenreSlash.Checked
            txtReplaceGenreSlash.Enabled = chkReplaceGenreSlash.Checked

            If userFired Then pluginSettings.ReplaceTagFieldDelimiter = chkReplaceGenreSlash.Checked : IsModified = True

        End Sub

        Private Sub txtReplaceGenreSlash_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReplaceGenreSlash.TextChanged

            If userFired Then pluginSettings.TagFieldDelimiter = txtReplaceGenreSlash.Text : IsModified = True

        End Sub

        Private Sub chkLimitToFormats_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLimitToFormats.CheckedChanged

            If userFired Then pluginSettings.LimitExifToFormats = chkLimitToFormats.Checked : IsModified = True

        End Sub

        Private Sub cmdTagViewer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTagViewer.Click

            ' The viewer is Shared, so only one is opened across all editor instances. Later
            ' clicks do nothing while the reference is set.
            If tagViewerForm Is Nothing Then

                ' Open the tag viewer/mask crafter ...
                tagViewerForm = New Examples(pluginSettings, txtNameMask)
                tagViewerForm.Show(Me)

            End If

        End Sub

        ''' <summary>
        ''' This item is tagged IGNORE_HANDLER, so AddTagHandlers never wires ctxTags_Click to it.
        ''' Only this handler runs, and the TextChanged it causes stores the mask.
        ''' </summary>
        Private Sub ctxTags_ResetToDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctxTags_ResetToDefault.Click

            ' Unlike the designer's initial text, this mask starts with a %GENRES%\ segment.
            txtNameMask.Text = "%GENRES%\%ALBUM_TITLE% - %PERFORMERS% (%YEAR%)"

        End Sub

        Private Sub ctxTags_Click(ByVal sender As Object, ByVal e As System.EventArgs)

            ' Replace whatever is highlighted in the pattern with the new 
            ' code/mask that was selected...
            With DirectCast(sender, ToolStripMenuItem)
                ' Parent items such as File or Music Brainz carry no Tag and insert nothing. The
                ' inserted code triggers TextChanged, which updates the example and the settings.
                If .Tag IsNot Nothing Then txtNameMask.SelectedText = DirectCast(.Tag, String).ToUpper
            End With

        End Sub

        Public Overrides Sub PluginSelected(ByVal sender As Object, ByVal e As FS.Plugins.Forms.Editors.SettingsEditor.PluginSelectedEventArgs)

            ' Attach/detach handlers for specific cases
            AddTagHandlers()

            ' Set before assigning the text, so the TextChanged below writes NameMask back and
            ' sets IsModified.
            userFired = True

            ' Allow interface changes to update things
            txtNameMask.Text = pluginSettings.NameMask

            ' Force the GUI to update the examples 
            UpdateExamples()

            MyBase.PluginSelected(sender, e)

        End Sub

        Public Overrides Sub PluginDeselected(ByVal sender As Object, ByVal e As FS.Plugins.Forms.Editors.SettingsEditor.PluginDeselectedEventArgs)

            If tagViewerForm IsNot Nothing Then
                ' Closing an already disposed form would throw, so only a live viewer is closed.
                If Not tagViewerForm.IsDisposed Then tagViewerForm.Close()
            End If

            ' Detach handlers
            RemoveTagHandlers()

            MyBase.PluginDeselected(sender, e)

        End Sub

        Public Overrides Sub SettingsLoaded()

            ' Replaces the reference taken in the constructor, so later edits go into the settings
            ' object that was just loaded.
            pluginSettings = DirectCast(ParentPlugin.Settings, Settings)

            SettingsToGui()

            MyBase.SettingsLoaded()

        End Sub

        Private Sub SettingsToGui()

            ' This will migrate the settings loaded into the object to the interface
            ' In this routine, we don't need to worry about the user-fired flag
            userFired = False

            ' General
            txtNameMask.Text = pluginSettings.NameMask
            chkReplaceGenreSlash.Checked = pluginSettings.ReplaceTagFieldDelimiter
            txtReplaceGenreSlash.Text = pluginSettings.TagFieldDelimiter
            chkLimitToFormats.Checked = pluginSettings.LimitExifToFormats

            ' Turn the fired flag back on (the GUI actions will cause the user to change settings from
            ' here on)
            userFired = True

        End Sub

        ''' <summary>
        ''' A simple method to listen to the toolstrip menu items.
        ''' </summary>
        Private Sub AddTagHandlers(Optional ByVal items As ToolStripMenuItem = Nothing, Optional ByVal ignoreHandlerAttachmentStatus As Boolean = False)

            ' Recursive calls pass True, because the flag is already set by the top-level call.
            If (ignoreHandlerAttachmentStatus OrElse Not tagHandlersAttached) Then
                tagHandlersAttached = True

                ' Start at the 'root'
                If items Is Nothing Then
                    For Each o In ctxTags.Items
                        If TypeOf o Is ToolStripMenuItem Then

                            With DirectCast(o, ToolStripMenuItem)

                                ' Bypass item if it's meant to be ignored...
                                If (.Tag Is Nothing OrElse .Tag.ToString <> IGNORE_HANDLER) Then

                                    ' Disabled top-level items get no handler and their submenus
                                    ' are not walked.
                                    If .Enabled Then

                                        If .HasDropDownItems Then
                                            ' OK, recursively 'find' all items ... the only way to stop 
                                            ' this is by ignoring the menu item / tree leaf
                                            AddTagHandlers(DirectCast(o, ToolStripMenuItem), True)
                                        Else

                                            ' Only tagged leaves get the click handler, since
                                            ' ctxTags_Click inserts the Tag text.
                                            If (.Tag IsNot Nothing AndAlso .Tag.ToString <> IGNORE_HANDLER) Then
                                                AddHandler .Click, AddressOf ctxTags_Click
                                            End If

                                        End If

                                    End If

                                End If

                            End With

                        End If
                    Next
                End If

                ' Submenu pass: an untagged entry here is neither wired nor descended into.
                If items IsNot Nothing Then

                    For Each d In items.DropDownItems
                        If TypeOf d Is ToolStripMenuItem Then
                            Dim currentToolStripMenuItem As ToolStripMenuItem = DirectCast(d, ToolStripMenuItem)
                            If (currentToolStripMenuItem.Tag IsNot Nothing AndAlso currentToolStripMenuItem.Tag.ToString <> IGNORE_HANDLER) Then
                                AddHandler currentToolStripMenuItem.Click, AddressOf ctxTags_Click
                                If (currentToolStripMenuItem.HasDropDownItems) Then
                                    AddTagHandlers(currentToolStripMenuItem, True)
                                End If
                            End If
                        End If
                    Next

                End If

            End If

        End Sub

        Private Sub RemoveTagHandlers(Optional ByVal items As ToolStripMenuItem = Nothing, Optional ByVal ignoreHandlerAttachmentStatus As Boolean = False)

            ' Cleared so the next PluginSelected wires the menu again.
            tagHandlersAttached = False

            ' Start at the 'root'
            If items Is Nothing Then

                For Each o In ctxTags.Items
                    If TypeOf o Is ToolStripMenuItem Then

                        With DirectCast(o, ToolStripMenuItem)

                            If .Enabled Then

                                ' Bypass item if it's meant to be ignored...
                                If (.Tag Is Nothing OrElse .Tag.ToString <> IGNORE_HANDLER) Then
                                    If .HasDropDownItems Then
                                        ' OK, recursively 'find' all items ... the only way to stop 
                                        ' this is by ignoring the menu item / tree leaf
                                        RemoveTagHandlers(DirectCast(o, ToolStripMenuItem), True)

                                    Else

                                        If (.Tag IsNot Nothing AndAlso .Tag.ToString <> IGNORE_HANDLER) Then
                                            RemoveHandler .Click, AddressOf ctxTags_Click
                                        End If

                                    End If

                                End If

                            End If

                        End With

                    End If
                Next

            End If

            If items IsNot Nothing Then

                For Each d In items.DropDownItems
                    If TypeOf d Is ToolStripMenuItem Then
                        Dim currentToolStripMenuItem As ToolStripMenuItem = DirectCast(d, ToolStripMenuItem)
                        If (currentToolStripMenuItem.Tag IsNot Nothing AndAlso currentToolStripMenuItem.Tag.ToString <> IGNORE_HANDLER) Then
                            RemoveHandler currentToolStripMenuItem.Click, AddressOf ctxTags_Click
                            If (currentToolStripMenuItem.HasDropDownItems) Then
                                RemoveTagHandlers(currentToolStripMenuItem, True)
                            End If
                        End If
                    End If
                Next

            End If

        End Sub

        ''' <summary>
        ''' Builds the preview from mock tag values, so it needs no real file. An empty mask shows
        ''' an empty example.
        ''' </summary>
        Private Sub UpdateExamples()

            Dim exampleTemp As String = ""

            ' Cannot use Exifs as we want a filename that doesn't rely on any form of time lapse
            '(less work and no waiting needed to retun)
            If txtNameMask.Text.IsNotEmpty Then
                Dim buffer As String = Method.Tag.Tag.GetMockValue(pluginSettings, txtNameMask.Text)
                ' A blank result is shown as " - error -" rather than an empty label.
                exampleTemp = If(buffer.IsEmpty(True), " - error -", buffer)
            End If

            labExample.Text = exampleTemp
            ' The ToolTip FieldSeparator is '|', so "Example" becomes the title and the preview
            ' becomes the body.
            ToolTip.SetToolTip(labExample, "Example|" & exampleTemp)

        End Sub

#End Region

    End Class

End Namespace
