' Shows a log viewer window for the log entries that a caller hands over in an AppProxyLog, along
' with the app name, an owner form and a flag that allows saving. On load it lists the level names
' and the distinct entry categories on the left. Selecting one of them fills the right-hand list
' with the matching entries, and each row keeps its LogEntryProxy in its Tag. When saving is
' enabled, a window button opens a menu that exports either the listed rows or every entry as
' tab-separated text, to the clipboard or to a file. LogEntryProxy also carries XML, designer and
' Json attributes so entries can be serialized.
Imports System.ComponentModel
Imports System.Runtime.Serialization
Imports System.Xml.Serialization
Imports VellaZa.Suite.Metro.Forms.Controls.Internal
Imports VellaZa.Suite.Metro.Forms.Controls.WindowButtons
Imports Newtonsoft.Json

Public Class LogMetroForm
    ''' <summary>
    ''' Declared WithEvents so the Handles clause below can bind to it; it is only created when
    ''' saving is enabled, and otherwise stays Nothing and raises no clicks.
    ''' </summary>
    Dim WithEvents saveWindowButton As TextButton

    ''' <summary>
    ''' The proxy must be supplied, because Load reads its AppName and every handler reads appProxy
    ''' without checking it.
    ''' </summary>
    Sub New(appProxy As AppProxyLog)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        me.appProxy = appProxy
    End Sub

    Private Sub AboutMetroForm_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Matches the main form's TopMost so the log window is not hidden behind a topmost owner;
        ' it is False when there is no proxy or main form.
        Me.TopMost = appProxy IsNot Nothing AndAlso appProxy.MainForm IsNot Nothing AndAlso appProxy.MainForm.TopMost
        ' For example, an AppName of "Foo" gives the caption "Foo Log".
        Me.Text = String.Format("{0} Log", appProxy.AppName)
        If appProxy.EnableUserLogSaving Then
            ' add a save button
            saveWindowButton = New TextButton(" SAVE ", "Save log to clipboard or file")
            ' The spacer is added before the text button so there is a gap between it and the
            ' existing window buttons.
            Me.WindowButtonsCollection.Buttons.Add(New SpacerButton)
            Me.WindowButtonsCollection.Buttons.Add(saveWindowButton)
        End If
        ' fill the category list
        PopulateCategories()
        ' select first item
        If lvwCategories.Groups.Count > 0 Then
            ' Selecting an item raises SelectedIndexChanged, which fills lvwLog, so the log list
            ' has content as soon as the window opens.
            lvwCategories.Groups(0).Items.Item(0).Selected = True
            lvwCategories.Groups(0).Items.Item(0).Focused = True
            lvwCategories.Groups(0).Items.Item(0).EnsureVisible()
        End If
    End Sub

#Region "Logging"

    ''' <summary>
    ''' Plain holder that the caller fills before the form is built: AppName defaults to "",
    ''' EnableUserLogSaving to True and LogEntries to an empty list. The form re-reads LogEntries on
    ''' each category selection, so entries added later show up on reselect, but new categories are
    ''' only listed at load.
    ''' </summary>
    Public Class AppProxyLog

        Sub New()

        End Sub

        Private _appName As String = ""
        Public Property AppName As String
            Get
                Return _appName
            End Get
            Set(ByVal value As String)
                _appName = value
            End Set
        End Property

        Private _mainForm As Form
        Public Property MainForm As Form
            Get
                Return _mainForm
            End Get
            Set(ByVal value As Form)
                _mainForm = value
            End Set
        End Property

        Private _enableUserLogSaving As Boolean = True
        Public Property EnableUserLogSaving As Boolean
            Get
                Return _enableUserLogSaving
            End Get
            Set(ByVal value As Boolean)
                _enableUserLogSaving = value
            End Set
        End Property

        Private _logEntries As New List(Of LogEntryProxy)
        Public Property LogEntries As List(Of LogEntryProxy)
            Get
                Return _logEntries
            End Get
            Set(ByVal value As List(Of LogEntryProxy))
                _logEntries = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' One log record; Json OptOut serializes every public member unless excluded, and XmlAttribute
    ''' writes each property as an attribute.
    ''' </summary>
    <Serializable()> _
    <JsonObject(MemberSerialization:=MemberSerialization.OptOut)> _
    Public Class LogEntryProxy

        ''' <summary>
        ''' The parameterless constructor below exists for serializers; with it, Time keeps its
        ''' construction-time default.
        ''' </summary>
        Sub New(text As String, level As Levels, category As String, time As Date)
            Me._text = text
            Me._level = level
            Me._category = category
            Me._time = time
        End Sub

        Sub New()
        End Sub

        ''' <summary>
        ''' Defaults to the moment of construction, so an entry made without a time is stamped with
        ''' its creation time.
        ''' </summary>
        Private _time As Date = Date.Now
        <Category("")> _
        <DefaultValue(GetType(DateTime), Nothing)> _
        <Description("")> _
        <Browsable(True)> _
        <XmlAttribute> _
        Public Property Time As DateTime
            Get
                Return _time
            End Get
            Set(value As DateTime)
                _time = value
            End Set
        End Property

        ''' <summary>
        ''' Level names are compared as text by PopulateCategory, so renaming a member changes which
        ''' category item it matches.
        ''' </summary>
        <EditorBrowsable(EditorBrowsableState.Advanced)> _
        Public Enum Levels
            Debug
            Verbose
            Information
            Warning
            Fatal
        End Enum
        ''' <summary>
        ''' The default is Information, and DefaultValue names the same value so designers and
        ''' serializers treat Information as unchanged.
        ''' </summary>
        Private _level As Levels = Levels.Information
        <Category("")> _
        <DefaultValue(GetType(Levels), "Information")> _
        <Description("")> _
        <Browsable(True)> _
        <XmlAttribute> _
        <DataMember(EmitDefaultValue:=False)> _
        Public Property Level As Levels
            Get
                Return _level
            End Get
            Set(value As Levels)
                _level = value
            End Set
        End Property

        ''' <summary>
        ''' Can be Nothing; ToString and PopulateCategories check for that before using it.
        ''' </summary>
        Private _category As String
        <Category("")> _
        <DefaultValue(GetType(String), Nothing)> _
        <Description("")> _
        <Browsable(True)> _
        <XmlAttribute> _
        <DataMember(EmitDefaultValue:=False)> _
        Public Property Category As String
            Get
                Return _category
            End Get
            Set(value As String)
                _category = value
            End Set
        End Property

        Private _text As String = ""
        <Category("")> _
        <DefaultValue("")> _
        <Description("")> _
        <Browsable(True)> _
        <XmlAttribute> _
        <DataMember(EmitDefaultValue:=False)> _
        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = value
            End Set
        End Property

        ''' <summary>
        ''' With category "Net", level Warning and text "timeout" this gives "[Net] Warning:
        ''' timeout"; with no category it gives "Warning: timeout"; with empty text it falls back to
        ''' the base type name.
        ''' </summary>
        Public Overrides Function ToString() As String
            If _text.IsNotEmpty Then
                ToString = (If(_category IsNot Nothing AndAlso _category.Length > 0, "[" & _category & "] ", "") & _level.ToString & ": " & _text)
            Else
                ToString = MyBase.ToString
            End If
        End Function

    End Class

    ''' <summary>
    ''' Set only by the constructor and read by every handler below.
    ''' </summary>
    Private appProxy As AppProxyLog

#End Region

    Private Sub AboutMetroForm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Pops the save menu up at the cursor's screen position; its items are handled by the
    ''' ctxSaveLog handlers below.
    ''' </summary>
    Private Sub saveWindowButton_Clicked(sender As Object, e As Button.ClickedEventArgs) Handles saveWindowButton.Clicked
        ctxSaveLog.Show(Control.MousePosition)
    End Sub

    ''' <summary>
    ''' The item text is "&lt;All&gt;", a level name or a category, and PopulateCategory interprets
    ''' it.
    ''' </summary>
    Private Sub lvwCategories_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwCategories.SelectedIndexChanged
        If lvwCategories.SelectedItems.Count = 0 Then
            lvwLog.Items.Clear()
        Else
            PopulateCategory(lvwCategories.SelectedItems(0).Text)
        End If
    End Sub

    Private Sub lvwLog_DoubleClick(sender As Object, e As MouseEventArgs) Handles lvwLog.DoubleClick
        ' The Tag type check skips any row that does not carry a LogEntryProxy.
        If lvwLog.IsItemSelected AndAlso TypeOf lvwLog.SelectedItems(0).Tag Is LogEntryProxy Then
            Dim logEntry = DirectCast(lvwLog.SelectedItems(0).Tag, LogEntryProxy)
            If Not logEntry.Text.IsEmpty Then
                Dim boxIcon As MessageBoxIcon
                ' Warning maps to Exclamation and Fatal to Error; Debug, Verbose and Information
                ' all get Asterisk.
                Select Case logEntry.Level
                    Case LogEntryProxy.Levels.Warning
                        boxIcon = System.Windows.Forms.MessageBoxIcon.Exclamation
                    Case LogEntryProxy.Levels.Fatal
                        boxIcon = System.Windows.Forms.MessageBoxIcon.Error
                    Case Else
                        boxIcon = System.Windows.Forms.MessageBoxIcon.Asterisk
                End Select
                ' The "|" placeholder is turned into CrLf after formatting, so the time is on the
                ' first line and "text, category : level" is on the second; any "|" inside the
                ' entry text also becomes a line break.
                Windows.Forms.MessageBox.Show(String.Format("{0}|    {1}, {2} : {3}", logEntry.Time.ToString, logEntry.Text, logEntry.Category, logEntry.Level.ToString).Replace("|", ControlChars.CrLf), "Log Entry", System.Windows.Forms.MessageBoxButtons.OK, boxIcon)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Exports only the rows currently listed; an empty result ends with a warning before the
    ''' clipboard is touched.
    ''' </summary>
    Private Sub ctxSaveLog_Clipboard_CurrentCategory_Click(sender As Object, e As EventArgs) Handles ctxSaveLog_Clipboard_CurrentCategory.Click
        Dim text = GetCurrentCategoryAsString()
        If text.IsEmpty Then
            System.Windows.Forms.MessageBox.Show("Nothing to save.", "Save to Clipboard", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' SetText returns a success flag, which decides whether the information or the error box
        ' is shown.
        Dim copied = FileSystem.Clipboard.SetText(text, FileSystem.Formats.FormatLibrary.Text.EncodingEnum.Unicode) ' unicode -> UTF-16
        If copied Then
            System.Windows.Forms.MessageBox.Show("Current category has been copied to the clipboard.", "Save Log to Clipboard", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        Else
            System.Windows.Forms.MessageBox.Show("Couldn't copy log to the clipboard.", "Save Log to Clipboard", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' Same flow as the current-category copy, but the text covers every entry in the proxy
    ''' regardless of the selected filter.
    ''' </summary>
    Private Sub ctxSaveLog_Clipboard_AllCategories_Click(sender As Object, e As EventArgs) Handles ctxSaveLog_Clipboard_AllCategories.Click
        Dim text = GetAllCategoriesAsString()
        If text.IsEmpty Then
            System.Windows.Forms.MessageBox.Show("Nothing to save.", "Save to Clipboard", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim copied = FileSystem.Clipboard.SetText(text, FileSystem.Formats.FormatLibrary.Text.EncodingEnum.Unicode) ' unicode -> UTF-16
        If copied Then
            System.Windows.Forms.MessageBox.Show("All categories have been copied to the clipboard.", "Save Log to Clipboard", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        Else
            System.Windows.Forms.MessageBox.Show("Couldn't copy log to the clipboard.", "Save Log to Clipboard", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        End If
    End Sub
    ''' <summary>
    ''' The dialog is owned by the main form; if it is cancelled, nothing is written and no message
    ''' is shown.
    ''' </summary>
    Private Sub ctxSaveLog_Disk_CurrentCategory_Click(sender As Object, e As EventArgs) Handles ctxSaveLog_Disk_CurrentCategory.Click
        Dim text = GetCurrentCategoryAsString()
        If text.IsEmpty Then
            System.Windows.Forms.MessageBox.Show("Nothing to save.", "Save to Disk", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        dlgSave.Title = "Save current category to disk..."
        dlgSave.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If dlgSave.ShowDialog(appProxy.MainForm) = DialogResult.OK Then
            ' ToFile returns a success flag that chooses the message shown.
            Dim saved = FileSystem.IO.File.ToFile(dlgSave.FileName, text)
            If saved Then
                System.Windows.Forms.MessageBox.Show("Current category has been copied to the file.", "Save Log to File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Else
                System.Windows.Forms.MessageBox.Show("Couldn't save log to the file.", "Save Log to File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same as the current-category save, but over every entry in the proxy.
    ''' </summary>
    Private Sub ctxSaveLog_Disk_AllCategories_Click(sender As Object, e As EventArgs) Handles ctxSaveLog_Disk_AllCategories.Click
        Dim text = GetAllCategoriesAsString()
        If text.IsEmpty Then
            System.Windows.Forms.MessageBox.Show("Nothing to save.", "Save to Disk", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        dlgSave.Title = "Save all categories to disk..."
        dlgSave.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"
        If dlgSave.ShowDialog(appProxy.MainForm) = DialogResult.OK Then
            Dim saved = FileSystem.IO.File.ToFile(dlgSave.FileName, text)
            If saved Then
                System.Windows.Forms.MessageBox.Show("All categories have been copied to the file.", "Save Log to File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
            Else
                System.Windows.Forms.MessageBox.Show("Couldn't save log to the file.", "Save Log to File", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Both send-to-developer items only show this notice.
    ''' </summary>
    Private Sub ctxSaveLog_SendToDeveloper_CurrentCategory_Click(sender As Object, e As EventArgs) Handles ctxSaveLog_SendToDeveloper_CurrentCategory.Click
        System.Windows.Forms.MessageBox.Show("Not currently available.", "Send to Developer", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
    End Sub
    Private Sub ctxSaveLog_SendToDeveloper_AllCategories_Click(sender As Object, e As EventArgs) Handles ctxSaveLog_SendToDeveloper_AllCategories.Click
        System.Windows.Forms.MessageBox.Show("Not currently available.", "Send to Developer", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Builds two groups. The level names are added in a fixed order, followed by "&lt;All&gt;" and
    ''' each distinct category. Categories are deduplicated case-insensitively through a lowercase
    ''' list, and the first spelling seen is kept as the display text: "Net" then "NET" gives one
    ''' item "Net". Seeding the list with "&lt;all&gt;" stops a category of that name from
    ''' duplicating the "&lt;All&gt;" item. Entries with a Nothing category are skipped.
    ''' </summary>
    Private Sub PopulateCategories()
        lvwCategories.BeginUpdate()
        Dim groupCategories = lvwCategories.GetOrCreateGroup("Categories")
        Dim groupLevels = lvwCategories.GetOrCreateGroup("Levels")
        lvwCategories.Items.Add(New System.Windows.Forms.ListViewItem("Verbose") With {.Group = groupLevels})
        lvwCategories.Items.Add(New System.Windows.Forms.ListViewItem("Debug") With {.Group = groupLevels})
        lvwCategories.Items.Add(New System.Windows.Forms.ListViewItem("Information") With {.Group = groupLevels})
        lvwCategories.Items.Add(New System.Windows.Forms.ListViewItem("Warning") With {.Group = groupLevels})
        lvwCategories.Items.Add(New System.Windows.Forms.ListViewItem("Fatal") With {.Group = groupLevels})
        Dim categoriesList As New List(Of String)
        categoriesList.Add("<All>".ToLower)
        lvwCategories.Items.Add(New System.Windows.Forms.ListViewItem("<All>") With {.Group = groupCategories})
        For Each log In appProxy.LogEntries
            If log.Category IsNot Nothing AndAlso
                Not categoriesList.Contains(log.Category.ToLower) Then
                categoriesList.Add(log.Category.ToLower)
                Dim newItem = New System.Windows.Forms.ListViewItem(log.Category) With {.Group = groupCategories}
                lvwCategories.Items.Add(newItem)
            End If
        Next
        lvwCategories.EndUpdate()
        ' Applied after EndUpdate so that both groups become collapsible once they are filled.
        lvwCategories.SetGroupState(VellaZa.Suite.Metro.Forms.Controls.Internal.ListView.ListViewGroupState.Collapsible)
    End Sub

    ''' <summary>
    ''' Rebuilds lvwLog for one selection. "&lt;All&gt;" keeps every entry, and entries whose
    ''' Category counts as empty pass every filter. Any other entry is kept when the selection
    ''' equals its level name or its category, ignoring case. For example, selecting "Warning" keeps
    ''' a Warning entry in category "Net", and also an Information entry whose category is
    ''' "Warning".
    ''' </summary>
    Private Sub PopulateCategory(category As String)
        lvwLog.BeginUpdate()
        lvwLog.Items.Clear()
        For Each logEntry In appProxy.LogEntries
            If category <> "<All>" Then
                If Not logEntry.Category.IsEmpty Then
                    If category.ToLower <> logEntry.Level.ToString.ToLower AndAlso
                        category.ToLower <> logEntry.Category.ToLower Then
                        Continue For
                    End If
                End If
            End If
            ' Time is shown as two-digit hours, minutes and seconds, so 9:05:03 becomes
            ' "09:05:03". The Tag keeps the entry for double-click and for GetCurrentCategory.
            Dim newItem = New System.Windows.Forms.ListViewItem(logEntry.Time.Hour.ToString("00") + ":" + logEntry.Time.Minute.ToString("00") + ":" + logEntry.Time.Second.ToString("00")) With {.Tag = logEntry}
            newItem.SubItems.Add(logEntry.Text)
            lvwLog.Items.Add(newItem)
        Next
        lvwLog.RemoveFirstItem(True, 1)
        lvwLog.RemoveLastItem(True, 1)
        lvwLog.EndUpdate()
    End Sub

    ''' <summary>
    ''' Reads the entries back from the Tags of the rows now in lvwLog, in display order, so the
    ''' result reflects the last filter applied. Every row is built by PopulateCategory with its Tag
    ''' set.
    ''' </summary>
    Public Function GetCurrentCategory() As List(Of LogEntryProxy)
        GetCurrentCategory = New List(Of LogEntryProxy)
        For Each logItem As System.Windows.Forms.ListViewItem In lvwLog.Items
            GetCurrentCategory.Add(DirectCast(logItem.Tag, LogEntryProxy))
        Next
    End Function

    ''' <summary>
    ''' Returns Nothing when no rows are listed. Otherwise it writes one line per entry with time,
    ''' level, category and text separated by tabs, such as
    ''' "…&lt;tab&gt;Warning&lt;tab&gt;Net&lt;tab&gt;timeout", and an entry with empty text becomes
    ''' a blank line.
    ''' </summary>
    Friend Function GetCurrentCategoryAsString() As String
        Dim log = GetCurrentCategory()
        If log.Count = 0 Then
            Return Nothing
        End If
        Dim text = ""
        For Each logEntry In log
            If logEntry.Text.IsNotEmpty Then
                text &= String.Format("{0}{1}{2}{3}{4}{5}{6}{7}", logEntry.Time.ToString, vbTab, logEntry.Level.ToString, vbTab, logEntry.Category, vbTab, logEntry.Text, vbNewLine)
            Else
                text &= vbNewLine
            End If
        Next
        Return text
    End Function

    ''' <summary>
    ''' Uses the same line format as GetCurrentCategoryAsString, but over all proxy entries in list
    ''' order and ignoring the filter; it returns Nothing when the list is empty.
    ''' </summary>
    Friend Function GetAllCategoriesAsString() As String
        If appProxy.LogEntries.Count = 0 Then
            Return Nothing
        End If
        Dim text = ""
        For Each logEntry In appProxy.LogEntries
            If logEntry.Text.IsNotEmpty Then
                text &= String.Format("{0}{1}{2}{3}{4}{5}{6}{7}", logEntry.Time.ToString, vbTab, logEntry.Level.ToString, vbTab, logEntry.Category, vbTab, logEntry.Text, vbNewLine)
            Else
                text &= vbNewLine
            End If
        Next
        Return text
    End Function

End Class
