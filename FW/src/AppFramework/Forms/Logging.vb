' Displays the application's log entries and exports them, with two sources: the in-memory entries
' of the running session, or a previous .log file from the logs folder. Choosing a source in
' cboDates rebuilds activeLog, and PopulateEntries then filters it into lvwEntries using the items
' checked in lvwCategories. Load must run in order: fill the source list, build the category and
' level checkboxes, select the first source, and only then set userFired. Export reads either all
' of activeLog or only the rows shown, and writes one tab-separated line per entry, the same
' layout the file reader parses back.
Imports System.IO
Imports FW.ExtensionMethods

Namespace AppFramework.Forms
Public Class Logging

    Private WithEvents debugInfoButton As FW.Forms.Controls.Metro.WindowButtons.TextButton
    ''' <summary>
    ''' Entries of the source currently selected in cboDates. It is replaced as a whole on each
    ''' selection and is the input to both PopulateEntries and GetLogAsString(True).
    ''' </summary>
    Private activeLog As ObjectModel.ReadOnlyCollection(Of FW.AppFramework.Logging.Entry)
    ''' <summary>
    ''' Stays False until Load has finished, so checkbox changes made while the lists are built do
    ''' not rebuild lvwEntries before activeLog has been set.
    ''' </summary>
    Private userFired As Boolean

#Region " Form Code "

    ''' <summary>
    ''' Set once by the constructor; the App property below exposes it read-only.
    ''' </summary>
    Friend _app As App
    Public Sub New(app As App)

        InitializeComponent()

        Me._app = app

    End Sub

#Region " Form Code - Shared Properties "

    ''' <summary>
    ''' The attributes keep the application reference out of XML, JSON and data-contract
    ''' serialization of the form.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()> _
    <Newtonsoft.Json.JsonIgnore()> _
    <System.Runtime.Serialization.IgnoreDataMember()> _
    Protected Friend ReadOnly Property App() As App
        Get
            Return _app
        End Get
    End Property

#End Region

#End Region

    ''' <summary>
    ''' Runs the setup in a fixed order: the source list must exist before SelectFirstItem can
    ''' choose the current-log entry, and userFired is set last.
    ''' </summary>
    Private Sub Logging_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' Set properties
        Me.TextDescription = $"All logging information for {Me.App.Settings.Application.NameReadable} is listed below, depending on the active checkmarked categories."

        ' Add debug module button
        Me.debugInfoButton = New FW.Forms.Controls.Metro.WindowButtons.TextButton("DEVELOPER DEBUG INFO", "Copy the full debug log to help the developer diagnose any problems...")
        Me.WindowButtonsCollection.Buttons.Add(New FW.Forms.Controls.Metro.WindowButtons.SpacerButton())
        Me.WindowButtonsCollection.Buttons.Add(Me.debugInfoButton)

        ' Make sure the metric specific context menu item are hidden...
        Me.ctxForm_ResetMetrics.Visible = False
        Me.ctxForm_Separator3.Visible = False

        ' Register our form
        Me.App.Forms.Register(Me, AppForms.RegisterFormOptions.Auto)

        ' Populate the available logs
        Me.PopulateLogs()

        ' Populate the current logs categories
        Me.PopulateCategories()

        ' Set default selection
        Me.cboDates.SelectFirstItem()

        ' Set to true indicting we loaded
        Me.userFired = True

    End Sub

    Private Sub Logging_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing


    End Sub

#Region " Combobox Technology "

    ''' <summary>
    ''' Rebuilds activeLog from the chosen source. The first item, "- current log -", is added
    ''' without Data, so it copies the live entries; file items carry their full path as Data and
    ''' are parsed line by line.
    ''' </summary>
    Private Sub cboDates_SelectedItemChanged(sender As Object, e As FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs) Handles cboDates.SelectedItemChanged

        ' Create
        Dim tmpList As New List(Of FW.AppFramework.Logging.Entry)
        ' The item that carries no Data is treated as the live session and copies the
        ' in-memory entries.
        If e.NewItem.Data Is Nothing Then

            ' Add everything
            tmpList.AddRange(Me.App.Logging.Entries)

        Else

            ' Get the newLog and lines
            Dim logText As String = CType(e.NewItem.Data, String).LoadAsString(Nothing).Item1
            ' An empty or unreadable file leaves tmpList empty, so the list simply shows no
            ' entries.
            If logText.IsNotEmpty = True Then

                ' Get all the lines
                Dim lines() As String = logText.Split({vbCrLf, vbCr, vbLf}, StringSplitOptions.None)
                ' The loop skips the first line, the header written by GetLogAsString, and the
                ' last element, which is empty after the trailing newline. Example: "header" +
                ' CRLF + "t\tc\tl\ttext" + CRLF splits into three parts, so only index 1 is read.
                If lines.IsEmpty = False AndAlso lines.Length > 2 Then
                    For i = 1 To lines.Length - 2

                        ' Check and create
                        If lines(i).IsEmpty(True) = False Then

                            ' Split into tabs
                            Dim items() As String = lines(i).Split(vbTab)
                            ' Only lines with exactly four tab-separated fields (time, category,
                            ' level, text) become entries; others are ignored without notice.
                            If items.Length = 4 Then

                                ' Create
                                Dim newEntry As New FW.AppFramework.Logging.Entry
                                Try

                                    ' Parse
                                    DateTime.TryParse(items(0), newEntry.Time)
                                    newEntry.Category = items(1)
                                    System.Enum.TryParse(items(2), newEntry.Level)
                                    newEntry.Text = items(3)

                                Catch ex As Exception

                                    ' Error
                                    Continue For

                                End Try

                                ' Add item
                                tmpList.Add(newEntry)

                            End If
                        End If
                    Next
                End If
            End If
        End If

        ' Set roc
        Me.activeLog = New ObjectModel.ReadOnlyCollection(Of FW.AppFramework.Logging.Entry)(tmpList)

        ' Toggle clear log context menu
        Me.ctxMenu_ClearLog.Enabled = (e.NewItem.Data Is Nothing)

        ' Populate entries
        Me.PopulateEntries()

    End Sub
    ''' <summary>
    ''' Fills cboDates with the current-log item first. The "Previous" separator and one item per
    ''' .log file, each carrying its path as Data, are added only when the logs folder contains
    ''' files.
    ''' </summary>
    Private Sub PopulateLogs()

        ' Get all logs
        Dim logs As FW.IO.Directory.FileItems = FW.IO.Directory.GetFilesFast(Me.App.Locations.Path.Logs, "*.log", 0L, 1L, -1L)

        With Me.cboDates
            .BeginUpdate()
            .Items.Clear()
            .Items.Add("- current log -", FW.Forms.Controls.ComboBoxEx.GetTransparentImageBySize(16, 16))
            If logs.Items.Count > 0 Then
                .Items.Add(New FW.Forms.Controls.ComboBoxEx.ComboBoxExItemSeparator("Previous"))
                For i = 0 To logs.Items.Count - 1
                    Dim logFile As FW.IO.Directory.FileItems.FileItem = logs.Items(i)
                    .Items.Add(logFile.Name, FW.Forms.Controls.ComboBoxEx.GetTransparentImageBySize(16, 16), Me.cboDates.ForeColor, logFile.PathAndFilename)
                Next
            End If
            .EndUpdate()
        End With
    End Sub

#End Region

#Region " List Technology "

    ''' <summary>
    ''' Each check or uncheck re-filters the entries, but only after Load has set userFired.
    ''' </summary>
    Private Sub lvwCategories_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwCategories.ItemChecked
        If Me.userFired = True Then
            Me.PopulateEntries()
        End If
    End Sub
    ''' <summary>
    ''' Builds the filter list. The Category group holds each distinct category of the in-memory
    ''' log, and the Level group holds the six log levels, all checked. Categories come from the
    ''' live entries even when a file is selected.
    ''' </summary>
    Private Sub PopulateCategories()

        ' Create category groups.
        With Me.lvwCategories
            .BeginUpdate()
            .Items.Clear()

            ' Get categories
            Dim categoryGroup As System.Windows.Forms.ListViewGroup = .GetOrCreateGroup("Category")
            Dim levelGroup As System.Windows.Forms.ListViewGroup = .GetOrCreateGroup("Level")

            ' Add all categories
            Dim tmpCats As New List(Of String)
            For i = 0 To Me.App.Logging.Entries.Count - 1
                Dim entry As FW.AppFramework.Logging.Entry = Me.App.Logging.Entries(i)

                ' Make sure unique
                If entry.Category IsNot Nothing AndAlso tmpCats.Contains(entry.Category.ToLower(Globalization.CultureInfo.CurrentUICulture)) = False Then
                    tmpCats.Add(entry.Category.ToLower(Globalization.CultureInfo.CurrentUICulture))
                    Dim item As New System.Windows.Forms.ListViewItem(entry.Category)
                    item.Group = categoryGroup
                    .Items.Add(item)
                End If
            Next

            ' Add loglevels - put them here so they are at the bottom.
            .Items.Add(New ListViewItem("Debug") With {.Group = levelGroup, .Checked = True, .Tag = FW.AppFramework.Logging.LogLevel.Debug})
            .Items.Add(New ListViewItem("Verbose") With {.Group = levelGroup, .Checked = True, .Tag = FW.AppFramework.Logging.LogLevel.Verbose})
            .Items.Add(New ListViewItem("Information") With {.Group = levelGroup, .Checked = True, .Tag = FW.AppFramework.Logging.LogLevel.Information})
            .Items.Add(New ListViewItem("Warning") With {.Group = levelGroup, .Checked = True, .Tag = FW.AppFramework.Logging.LogLevel.Warning})
            .Items.Add(New ListViewItem("Error") With {.Group = levelGroup, .Checked = True, .Tag = FW.AppFramework.Logging.LogLevel.Error})
            .Items.Add(New ListViewItem("Fatal") With {.Group = levelGroup, .Checked = True, .Tag = FW.AppFramework.Logging.LogLevel.Fatal})

            ' Make groups collapsible
            .SetGroupState(FW.Win32.Constants.ListViewGroupState.Collapsible)

            ' Done
            .EndUpdate()
        End With
    End Sub
    ''' <summary>
    ''' An entry is shown once if any checked item's text matches its category or its level name,
    ''' ignoring case. Example: with the "Warning" level checked and the "Network" category
    ''' unchecked, a Network warning is still shown; unchecking "Warning" hides it unless "Network"
    ''' is checked.
    ''' </summary>
    Private Sub PopulateEntries()

        ' Add all entries
        Me.lvwEntries.BeginUpdate()
        Me.lvwEntries.Items.Clear()

        ' Get all checked items and their respective tags which control their behaviors.
        For i = 0 To Me.activeLog.Count - 1

            ' Check items
            Dim entry As FW.AppFramework.Logging.Entry = Me.activeLog(i)
            For w = 0 To Me.lvwCategories.Items.Count - 1
                With Me.lvwCategories.Items(w)
                    If .Checked = True Then

                        ' First see if we a log item is present we will make visible as group activity
                        Dim currentCategoryOrLevel As String = .Text.ToLower(Globalization.CultureInfo.CurrentUICulture)
                        ' Skips this checked item when it matches neither the entry's category nor
                        ' its level name, and moves on to the next checked item.
                        If (currentCategoryOrLevel = entry.Category?.ToLower(Globalization.CultureInfo.CurrentUICulture) = False) AndAlso (currentCategoryOrLevel = entry.Level.ToString.ToLower(Globalization.CultureInfo.CurrentUICulture) = False) Then Continue For

                        Dim item As New System.Windows.Forms.ListViewItem(entry.Time.ToString)
                        ' The entry is kept in Tag so that GetLogAsString(False) can export
                        ' exactly the rows shown.
                        item.Tag = entry
                        item.SubItems.Add(entry.Text)
                        Me.lvwEntries.Items.Add(item)

                        ' Stops after the first matching item, so an entry whose category and
                        ' level are both checked is added only once.
                        Exit For

                    End If
                End With
            Next

        Next
        Me.lvwEntries.EndUpdate()
    End Sub

#End Region

#Region " Context Menu Technology "

    ''' <summary>
    ''' Clears the live log, then calls the selection handler directly with the first item as both
    ''' old and new, which rebuilds activeLog and the list from the now-empty live entries. The
    ''' category checkboxes are not rebuilt.
    ''' </summary>
    Private Sub ctxMenu_ClearLog_Click(sender As Object, e As System.EventArgs) Handles ctxMenu_ClearLog.Click

        ' Clear the log
        Me.App.Logging.Clear()

        ' Update with first item
        Try
            cboDates_SelectedItemChanged(Me.cboDates, New FW.Forms.Controls.ComboBoxEx.SelectedItemChangedEventArgs(Me.cboDates.GetFirstItem, Me.cboDates.GetFirstItem))
        Catch ex As Exception
            Me.App.Message($"Error clearing log: {ex.Message}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
        End Try

    End Sub

#Region " Save to Clipboard "

    ''' <summary>
    ''' Copies only the rows currently shown in lvwEntries, then reports success or the returned
    ''' error message.
    ''' </summary>
    Private Sub ctxMenu_SaveToClipboard_CurrentCategory_Click(sender As Object, e As System.EventArgs) Handles ctxMenu_SaveToClipboard_CurrentCategory.Click

        ' Get logs as string
        Dim logText As String = Me.GetLogAsString(False)

        ' Make sure not empty
        If logText.IsEmpty(True) = False Then

            ' Save
            Dim result As (Success As Boolean, Message As String) = logText.ToClipboard(TextDataFormat.Text, 4)
            If result.Success = True Then
                Me.App.Message("The log as been saved to the clipboard.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
            Else
                Me.App.Message($"There was a problem saving the log to the clipboard.||The clipboard may have been in-use by another application - please try again to see if that solves the issue.{vbNewLine}{vbNewLine}    {result.Message}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
            End If
        End If

    End Sub
    ''' <summary>
    ''' Copies every entry of the selected source, ignoring the checkbox filter.
    ''' </summary>
    Private Sub ctxMenu_SaveToClipboard_AllCategories_Click(sender As Object, e As System.EventArgs) Handles ctxMenu_SaveToClipboard_AllCategories.Click

        ' Get logs as string
        Dim logText As String = Me.GetLogAsString(True)

        ' Make sure not empty
        If logText.IsEmpty(True) = False Then

            ' Save
            Dim result As (Success As Boolean, Message As String) = logText.ToClipboard(TextDataFormat.Text, 4)
            If result.Success = True Then
                Me.App.Message("The log as been saved to the clipboard.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
            Else
                Me.App.Message($"There was a problem saving the log to the clipboard.||The clipboard may have been in-use by another application - please try again to see if that solves the issue.{vbNewLine}{vbNewLine}    {result.Message}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
            End If
        End If

    End Sub

#End Region

#Region " Save to File "

    ''' <summary>
    ''' Writes the shown rows to the chosen file asynchronously. Nothing is written if the dialog is
    ''' cancelled.
    ''' </summary>
    Private Async Sub ctxMenu_SaveToFile_CurrentCategory_Click(sender As Object, e As System.EventArgs) Handles ctxMenu_SaveToFile_CurrentCategory.Click

        ' Create
        Me.dlgSave.Title = "Save current category log..."
        Me.dlgSave.Filter = "Log Files (*.log)|*.log|All Files (*.*)|*.*"
        ' The default file name is the application name, made legal for the file system, with a
        ' .log extension, so the file can later be listed and parsed as a previous log.
        Me.dlgSave.FileName = $"{Me.App.Settings.Application.Name.MakeFilesystemLegal(False)}.log"

        ' Save
        If Me.dlgSave.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            ' Save to file
            Dim result As (Success As Boolean, Message As String) = Await Me.GetLogAsString(False).ToFileAsync(Me.dlgSave.FileName)

            ' Get if success
            If result.Success = True Then
                Me.App.Message("The log has been saved to the specified file.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
            Else
                Me.App.Message($"There was an error saving the log to the specified file.{vbNewLine}{vbNewLine}    Error: {result.Message}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
            End If
        End If


    End Sub
    ''' <summary>
    ''' Writes every entry of the selected source, ignoring the filter, to the chosen file.
    ''' </summary>
    Private Async Sub ctxMenu_SaveToFile_AllCategories_Click(sender As Object, e As System.EventArgs) Handles ctxMenu_SaveToFile_AllCategories.Click

        ' Create
        Me.dlgSave.Title = "Save current category log..."
        Me.dlgSave.Filter = "Log Files (*.log)|*.log|All Files (*.*)|*.*"
        Me.dlgSave.FileName = $"{Me.App.Settings.Application.Name.MakeFilesystemLegal(False)}.log"

        ' Save
        If Me.dlgSave.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then

            ' Save to file
            Dim result As (Success As Boolean, Message As String) = Await Me.GetLogAsString(True).ToFileAsync(Me.dlgSave.FileName)

            ' Get if success
            If result.Success = True Then
                Me.App.Message("The log has been saved to the specified file.", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Information, "\t\", "|")
            Else
                Me.App.Message($"There was an error saving the log to the specified file.{vbNewLine}{vbNewLine}    Error: {result.Message}", Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Returns a header line followed by one line per entry: time, category, level and text
    ''' separated by tabs, ending with a newline. With allCategories True it reads all of activeLog;
    ''' otherwise it reads the entries held in the Tags of lvwEntries rows, so it follows the
    ''' current filter.
    ''' </summary>
    Private Function GetLogAsString(allCategories As Boolean) As String

        ' Create builder
        Dim sb As New System.Text.StringBuilder
        ' The file reader starts at the second line, so this header is never parsed as an entry.
        sb.AppendLine("time,category,level,text")

        ' Check what collection to use
        If allCategories = True Then

            ' Go through active entries
            For i = 0 To Me.activeLog.Count - 1
                With Me.activeLog.Item(i)

                    ' Add information
                    sb.Append(.Time.ToString)
                    sb.Append(vbTab)
                    sb.Append(.Category)
                    sb.Append(vbTab)
                    sb.Append(.Level.ToString)
                    sb.Append(vbTab)
                    sb.AppendLine(.Text)

                End With
            Next
        Else

            ' Go through the entries shown for the checked categories
            For i = 0 To Me.lvwEntries.Items.Count - 1
                ' Every row of lvwEntries is created in PopulateEntries with an Entry in its Tag,
                ' so this cast holds for each row.
                With CType(Me.lvwEntries.Items(i).Tag, FW.AppFramework.Logging.Entry)

                    ' Add information
                    sb.Append(.Time.ToString)
                    sb.Append(vbTab)
                    sb.Append(.Category)
                    sb.Append(vbTab)
                    sb.Append(.Level.ToString)
                    sb.Append(vbTab)
                    sb.AppendLine(.Text)

                End With
            Next
        End If

        ' Return string
        Return sb.ToString

    End Function

#End Region

End Class
End Namespace
