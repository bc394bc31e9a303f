' Edits a plugin's rename settings: a regular expression, a naming mask, a date format and a
' one-file-per-directory option. SettingsToGui copies the shared Settings object into the controls
' with userFired cleared, and each control's change handler writes back to that object and sets
' IsModified only while userFired is true. PluginSelected fills the controls, attaches the click
' handlers of the preset and token menus, then sets userFired; PluginDeselected detaches the same
' handlers. Edits to the mask or the date format also rebuild a live example label.
Imports System.Xml.Serialization
Imports FS.Plugins
Imports FS.Plugins.Forms.Editors.SettingsEditor
Imports FW.ExtensionMethods

Namespace Forms.Editors
<XmlType("FileSieve4.Method.ParentRename.SettingsEditor")>
Partial Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor


    ''' <summary>
    ''' Opened in the default browser by the date menu's More Information item.
    ''' </summary>
    Private Const DATE_FORMATTING_MORE_INFORMATION As String = "https://docs.microsoft.com/en-us/dotnet/standard/base-types/custom-date-and-time-format-strings"

    ''' <summary>
    ''' Gate for write-back. It is false by default, so nothing is stored before PluginSelected
    ''' first sets it, and SettingsToGui clears it so that its own assignments are not taken as user
    ''' edits.
    ''' </summary>
    Private userFired As Boolean
    ''' <summary>
    ''' The object every change handler writes into; SettingsLoaded replaces the reference.
    ''' </summary>
    Private pluginSettings As Settings

    Public Sub New(plugin As Interfaces.IPlugin)
        MyBase.New(plugin)

        InitializeComponent()

        ' Captured here but taken again in SettingsLoaded, so after a load the edits go to the
        ' object ParentPlugin then holds.
        pluginSettings = ParentPlugin.Settings
    End Sub

    ''' <summary>
    ''' Adds inline buttons to two text boxes; the ButtonClicked handlers below open their dialog
    ''' without checking which button key was reported.
    ''' </summary>
    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        txtRegularExpression.AddButton("_regextester", FS.Plugins.Utility.Image.GetRegularExpression16, "Show the Regular Expressions Editor...", -1, 1)
        txtDateFormatting.AddButton("_datetimeeditor", FS.Plugins.Utility.Image.GetMetroCalendar16, "Show the Date-Time Editor...", -1, 1)
    End Sub

    Public Overrides Sub Closing(Sender As Object, e As EditorClosingEventArgs)
        MyBase.Closing(Sender, e)

    End Sub

    ''' <summary>
    ''' The y offset equals the button's height in its client coordinates, so the menu drops just
    ''' below the button, one pixel in from its left edge.
    ''' </summary>
    Private Sub cmdRegularExpression_Presets_Click(sender As Object, e As EventArgs) Handles cmdRegularExpression_Presets.Click
        ctxPresets.Show(cmdRegularExpression_Presets, 1, cmdRegularExpression_Presets.Height)
    End Sub

    ''' <summary>
    ''' Preset items replace the whole expression with the pattern held in the item's Tag; a Tag
    ''' that fails IsNotEmpty leaves the box unchanged.
    ''' </summary>
    Private Sub ctxPresets_Item_Click(sender As Object, e As EventArgs)
        Dim thisMenuItem As ToolStripMenuItem = sender

        Dim replacementText As String = thisMenuItem.Tag

        If replacementText.IsNotEmpty Then
            txtRegularExpression.Text = replacementText
        End If
    End Sub

    Private Sub cmdNamingMask_Click(sender As Object, e As EventArgs) Handles cmdNamingMask.Click
        ctxNamingMask.Show(cmdNamingMask, 1, cmdNamingMask.Height)
    End Sub

    ''' <summary>
    ''' Token items insert their Tag at the caret, replacing any selection, so a mask can be built
    ''' piece by piece; the preset handler below replaces the whole mask instead.
    ''' </summary>
    Private Sub ctxNamingMask_Item_Click(sender As Object, e As EventArgs)
        Dim thisMenuItem As ToolStripMenuItem = sender

        Dim replacementText As String = thisMenuItem.Tag

        If replacementText.IsNotEmpty Then
            txtNamingMask.SelectedText = replacementText
        End If
    End Sub
    Private Sub ctxNamingMask_Presets_Click(sender As Object, e As EventArgs)
        Dim thisMenuItem As ToolStripMenuItem = sender

        Dim replacementText As String = thisMenuItem.Tag

        If replacementText.IsNotEmpty Then
            txtNamingMask.Text = replacementText
        End If
    End Sub

    Private Sub cmdDateFormatting_Click(sender As Object, e As EventArgs) Handles cmdDateFormatting.Click
        ctxDateFormatting.Show(cmdDateFormatting, 1, cmdDateFormatting.Height)
    End Sub

    ''' <summary>
    ''' Like the mask tokens, date-format pieces are inserted at the caret rather than replacing the
    ''' whole pattern.
    ''' </summary>
    Private Sub ctxDateFormatting_Item_Click(sender As Object, e As EventArgs)
        Dim thisMenuItem As ToolStripMenuItem = sender

        Dim replacementText As String = thisMenuItem.Tag

        If replacementText.IsNotEmpty Then
            txtDateFormatting.SelectedText = replacementText
        End If
    End Sub

    Private Sub ctxDateFormatting_MoreInformation_Click(sender As Object, e As EventArgs) Handles ctxDateFormatting_MoreInformation.Click
        FW.Shell.LaunchBrowser(DATE_FORMATTING_MORE_INFORMATION)
    End Sub

    ''' <summary>
    ''' Setting Text in code also raises this event; the userFired check keeps SettingsToGui's
    ''' assignments from marking the editor modified.
    ''' </summary>
    Private Sub txtRegularExpression_TextChanged(sender As Object, e As EventArgs) Handles txtRegularExpression.TextChanged
        If userFired Then
            pluginSettings.RegularExpression = txtRegularExpression.Text
            IsModified = True
        End If
    End Sub

    Private Sub txtRegularExpression_ButtonClicked(sender As Object, e As FW.Forms.Controls.TextBoxEx.ButtonClickedEventArgs) Handles txtRegularExpression.ButtonClicked
        Dialogs.ShowRegexEditor(txtRegularExpression)
    End Sub

    ''' <summary>
    ''' The example is rebuilt before the userFired check, so filling the controls from settings
    ''' also refreshes the label.
    ''' </summary>
    Private Sub txtNamingMask_TextChanged(sender As Object, e As EventArgs) Handles txtNamingMask.TextChanged
        UpdateNamingMaskExample()

        If userFired Then
            pluginSettings.NamingMask = txtNamingMask.Text
            IsModified = True
        End If
    End Sub

    Private Sub txtDateFormatting_ButtonClicked(sender As Object, e As FW.Forms.Controls.TextBoxEx.ButtonClickedEventArgs) Handles txtDateFormatting.ButtonClicked
        Dialogs.ShowDateTimeEditor(FindForm, txtDateFormatting)
    End Sub

    ''' <summary>
    ''' The naming example is not rebuilt here, although it formats its dates with this setting; it
    ''' catches up on the next mask edit.
    ''' </summary>
    Private Sub txtDateFormatting_TextChanged(sender As Object, e As EventArgs) Handles txtDateFormatting.TextChanged
        UpdateDateFormattingExample()

        If userFired Then
            pluginSettings.DateFormatting = txtDateFormatting.Text
            IsModified = True
        End If
    End Sub

    Private Sub chkLimitToOneFilePerDirectory_CheckedChanged(sender As Object, e As EventArgs) Handles chkLimitToOneFilePerDirectory.CheckedChanged
        If userFired Then
            pluginSettings.LimitToOneFilePerDirectory = chkLimitToOneFilePerDirectory.Checked
            IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' Order matters: the controls are filled while userFired is still false, the handlers are
    ''' attached, and only then is write-back switched on. Each call adds one handler per item, so
    ''' selections must be paired with PluginDeselected or a click runs its handler more than once.
    ''' </summary>
    Public Overrides Sub PluginSelected(sender As Object, e As PluginSelectedEventArgs)
        SettingsToGui()

        ' enable the item click event for each of the preset tagged menu items
        For Each itm As ToolStripItem In ctxPresets.Items
            ' The tooltip puts the pattern on a second line; a Tag of "^\d+$" shows "Matches:" and
            ' then, below it, four spaces and "^\d+$".
            If TypeOf itm Is ToolStripMenuItem AndAlso itm.Tag IsNot Nothing Then
                itm.ToolTipText = String.Format("Matches:{0}    {1}", vbCrLf, CStr(itm.Tag))
                AddHandler itm.Click, AddressOf ctxPresets_Item_Click
            End If
        Next

        ' File-set items are wired without the Tag check used for the top-level presets.
        For Each itm As ToolStripItem In ctxPresets_FileSets.DropDownItems
            If TypeOf itm Is ToolStripMenuItem Then
                itm.ToolTipText = String.Format("Matches:{0}    {1}", vbCrLf, CStr(itm.Tag))
                AddHandler itm.Click, AddressOf ctxPresets_Item_Click
            End If
        Next

        For Each itm As ToolStripItem In ctxNamingMask.Items
            If TypeOf itm Is ToolStripMenuItem Then
                AddHandler itm.Click, AddressOf ctxNamingMask_Item_Click
            End If
        Next

        For Each itm As ToolStripItem In ctxNamingMask_Presets.DropDownItems
            If TypeOf itm Is ToolStripMenuItem Then
                AddHandler itm.Click, AddressOf ctxNamingMask_Presets_Click
            End If
        Next

        For Each itm As ToolStripItem In ctxDateFormatting.Items
            If TypeOf itm Is ToolStripMenuItem Then
                AddHandler itm.Click, AddressOf ctxDateFormatting_Item_Click
            End If
        Next

        userFired = True

        MyBase.PluginSelected(sender, e)
    End Sub

    ''' <summary>
    ''' Uses the same loops and filters as PluginSelected so each handler added there is removed;
    ''' userFired stays true.
    ''' </summary>
    Public Overrides Sub PluginDeselected(sender As Object, e As PluginDeselectedEventArgs)

        ' disable the item click event for each of the preset tagged menu items
        For Each itm As ToolStripItem In ctxPresets.Items
            If TypeOf itm Is ToolStripMenuItem AndAlso itm.Tag IsNot Nothing Then
                RemoveHandler itm.Click, AddressOf ctxPresets_Item_Click
            End If
        Next

        For Each itm As ToolStripItem In ctxPresets_FileSets.DropDownItems
            If TypeOf itm Is ToolStripMenuItem Then
                RemoveHandler itm.Click, AddressOf ctxPresets_Item_Click
            End If
        Next

        For Each itm As ToolStripItem In ctxNamingMask.Items
            If TypeOf itm Is ToolStripMenuItem Then
                RemoveHandler itm.Click, AddressOf ctxNamingMask_Item_Click
            End If
        Next

        For Each itm As ToolStripItem In ctxNamingMask_Presets.DropDownItems
            If TypeOf itm Is ToolStripMenuItem Then
                RemoveHandler itm.Click, AddressOf ctxNamingMask_Presets_Click
            End If
        Next

        For Each itm As ToolStripItem In ctxDateFormatting.Items
            If TypeOf itm Is ToolStripMenuItem Then
                RemoveHandler itm.Click, AddressOf ctxDateFormatting_Item_Click
            End If
        Next

        MyBase.PluginDeselected(sender, e)
    End Sub

    ''' <summary>
    ''' The reference is refreshed before the controls are filled, otherwise the form would show and
    ''' edit the previously held object.
    ''' </summary>
    Public Overrides Sub SettingsLoaded()
        pluginSettings = ParentPlugin.Settings
        SettingsToGui()

        MyBase.SettingsLoaded()
    End Sub

    ''' <summary>
    ''' Restores the previous userFired value instead of forcing it true, so a call before
    ''' PluginSelected leaves write-back off.
    ''' </summary>
    Private Sub SettingsToGui()
        Dim wasUserFired As Boolean = userFired
        userFired = False

        txtRegularExpression.Text = pluginSettings.RegularExpression
        txtNamingMask.Text = pluginSettings.NamingMask
        txtDateFormatting.Text = pluginSettings.DateFormatting
        chkLimitToOneFilePerDirectory.Checked = pluginSettings.LimitToOneFilePerDirectory

        userFired = wasUserFired
    End Sub

    Private Sub UpdateNamingMaskExample()
        ' An empty mask leaves the label showing its previous example.
        If txtNamingMask.TextLength = 0 Then
            Exit Sub
        End If

        Dim buildExample As String = txtNamingMask.Text

        ' Parent-prefixed tokens
        If buildExample.Contains("%PARENT_") Then
            buildExample = buildExample.Replace("%PARENT_NAME%", "ContainingFolder")
            buildExample = buildExample.Replace("%PARENT_DRIVE%", "C")
        End If

        If buildExample.Contains("%FILE_") Then
            ' these will contain different values depending on the Date Formatting setting
            Dim creationTime As Date = DateTime.Now.Subtract(New TimeSpan(13, 4, 39, 11))
            Dim lastAccessTime As Date = DateTime.Now.Subtract(New TimeSpan(6, 14, 9, 27))
            Dim lastWriteTime As Date = DateTime.Now.Subtract(New TimeSpan(0, 0, 4))

            buildExample = buildExample.Replace("%FILE_NAME%", "MyFile")
            ' Extension and size come from the randomisation helpers, so the preview can differ on
            ' each rebuild.
            buildExample = buildExample.Replace("%FILE_EXT%", FW.Utility.Randomisation.Pick(New String() {"mp3", "mp4", "mkv", "jpg", "png", "avi", "txt", "doc", "htm", "html"}))
            buildExample = buildExample.Replace("%FILE_SIZE%", FW.Utility.Randomisation.NextLong(16, Integer.MaxValue).ToString)
            buildExample = buildExample.Replace("%FILE_ATTRIBUTES%", "a----i-----")

            Try
                ' All three lines use the same format, so an invalid one throws on the first and
                ' leaves all three time tokens literal in the label; the other tokens have already
                ' been replaced.
                buildExample = buildExample.Replace("%FILE_CREATIONTIME%", creationTime.ToString(pluginSettings.DateFormatting))
                buildExample = buildExample.Replace("%FILE_LASTACCESSTIME%", lastAccessTime.ToString(pluginSettings.DateFormatting))
                buildExample = buildExample.Replace("%FILE_LASTWRITETIME%", lastWriteTime.ToString(pluginSettings.DateFormatting))
            Catch ex As FormatException
                ' muted
            End Try
        End If

        labNamingMaskExample.Text = buildExample
    End Sub

    Private Sub UpdateDateFormattingExample()
        Try
            ' Formats the current time with the text box content rather than the stored setting. A
            ' single character is read as a standard specifier, so "d" shows the short date, not
            ' the day number; an invalid pattern throws and the label keeps its last text.
            labDateFormattingExample.Text = DateTime.Now.ToString(txtDateFormatting.Text)

        Catch ex As Exception
            ' muted
        End Try
    End Sub
End Class
End Namespace
