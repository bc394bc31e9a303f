Imports System.Xml.Serialization
Imports FW.AppFramework.Theming.BaseControls

Namespace AppFramework.Theming

''' <summary>
''' Edits the application's themes: lists them, their control entries and each entry's
''' properties, previews an entry on a sample control, and saves, loads or applies a theme.
''' </summary>
<XmlType("VellaZa.Framework.AppFramework.Theming.ThemeEditor")>
Partial Public Class ThemeEditor

#Region "Fields"

    ''' <summary>
    ''' Edits the themes held by the app's theming service through a cascade of selections.
    ''' PopulateThemes selects a theme, which raises lstThemes.SelectedIndexChanged, so
    ''' PopulateControls refills the entry list; selecting an entry then calls ShowControl, which
    ''' fills the grid and preview. UpdateCommands runs at the end of PopulateControls and
    ''' ShowControl, so the toolbar follows the current selection. Any edit marks the theme
    ''' IsModified, and a successful save clears it. _app supplies the theme list, the active theme,
    ''' the themes folder and the ThemeEditorForm slot.
    ''' </summary>
    Private ReadOnly _app As App

#End Region

#Region "Constructors"

    Public Sub New(parent As App)
        InitializeComponent()
        _app = parent
        ' FormattingEnabled must be True for the ListBox to raise Format, which lstControls_Format
        ' uses to build each entry's label.
        lstControls.FormattingEnabled = True
    End Sub

#End Region

#Region "Properties"

    Private ReadOnly Property SelectedTheme As Theme
        Get
            Return TryCast(lstThemes.SelectedItem, Theme)
        End Get
    End Property

    Private ReadOnly Property SelectedControl As BaseControl
        Get
            Return TryCast(lstControls.SelectedItem, BaseControl)
        End Get
    End Property

#End Region

#Region "Methods"

    Private Sub PopulateThemes(Optional selection As Theme = Nothing)
        lstThemes.BeginUpdate()
        lstThemes.Items.Clear()
        For Each theme As Theme In _app.Forms.Theming.Themes
            lstThemes.Items.Add(theme)
        Next
        lstThemes.EndUpdate()

        ' With no selection passed in, the active theme is chosen; if that theme is not in the
        ' list, the first theme is chosen instead. Only an empty list reaches the Else branch.
        ' There no selection change fires, so PopulateControls is called directly to clear the
        ' entries, grid and buttons.
        If selection Is Nothing Then selection = _app.Forms.Theming.Active
        If selection IsNot Nothing AndAlso lstThemes.Items.Contains(selection) Then
            lstThemes.SelectedItem = selection
        ElseIf lstThemes.Items.Count > 0 Then
            lstThemes.SelectedIndex = 0
        Else
            PopulateControls()
        End If
    End Sub

    Private Sub PopulateControls(Optional selection As BaseControl = Nothing)
        lstControls.BeginUpdate()
        lstControls.Items.Clear()
        Dim theme As Theme = SelectedTheme
        If theme IsNot Nothing AndAlso theme.Controls IsNot Nothing Then
            For Each bc As BaseControl In theme.Controls
                lstControls.Items.Add(bc)
            Next
        End If
        lstControls.EndUpdate()

        ' A matching selection raises SelectedIndexChanged, which calls ShowControl. Without one,
        ' ShowControl(Nothing) empties the grid and preview, so they never show an entry from a
        ' previous theme.
        If selection IsNot Nothing AndAlso lstControls.Items.Contains(selection) Then
            lstControls.SelectedItem = selection
        Else
            ShowControl(Nothing)
        End If
        UpdateCommands()
    End Sub

    ''' <summary>
    ''' Shows the entry's properties and its preview control with the entry applied.
    ''' </summary>
    Private Sub ShowControl(bc As BaseControl)
        pgProperties.SelectedObject = bc
        panelPreview.Controls.Clear()
        ' An entry without a BaseType still appears in the grid but gets no preview control.
        If bc IsNot Nothing AndAlso bc.BaseType IsNot Nothing Then
            Dim preview As Control = bc.CreateEditorInstance(panelPreview.ClientSize)
            preview.Location = New Point(panelPreview.Padding.Left, panelPreview.Padding.Top)
            panelPreview.Controls.Add(preview)
            ' The ?. skips the Apply call when no theme is selected.
            SelectedTheme?.Apply(bc)
        End If
        UpdateCommands()
    End Sub

    Private Sub UpdateCommands()
        Dim theme As Theme = SelectedTheme
        ' CanEdit gates adding, removing and editing entries; saving and applying only need a
        ' selected theme.
        Dim canEdit As Boolean = theme IsNot Nothing AndAlso theme.CanEdit
        tbrMain_Save.Enabled = theme IsNot Nothing
        tbrMain_Apply.Enabled = theme IsNot Nothing
        tbrMain_AddControl.Enabled = canEdit
        tbrMain_RemoveControl.Enabled = canEdit AndAlso SelectedControl IsNot Nothing
        pgProperties.Enabled = canEdit
    End Sub

    Private Sub SetStatus(text As String)
        stsMain_Status.Text = text
    End Sub

    ''' <summary>
    ''' The theme's own file, or a file named after the theme in the themes folder.
    ''' </summary>
    Private Function GetThemeFileName(theme As Theme) As String
        If Not String.IsNullOrEmpty(theme.FileName) Then Return theme.FileName
        Dim name As String = theme.ToString()
        ' Invalid file-name characters become underscores, so on Windows a theme named "Dark:
        ' Blue" is saved as "Dark_ Blue.json" in the themes folder.
        For Each c As Char In Global.System.IO.Path.GetInvalidFileNameChars()
            name = name.Replace(c, "_"c)
        Next
        Return Global.System.IO.Path.Combine(_app.Locations.Path.Themes, name & ".json")
    End Function

#End Region

#Region "Event handlers"

    Private Sub ThemeEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' One menu entry per control type of the pool; each click adds a new entry of that type.
        For Each template As BaseControl In ControlPool.List
            ' Templates without a BaseType are skipped because the menu text comes from BaseType.
            ' Tag holds the template's Type rather than the template itself, so every click
            ' creates a fresh entry.
            If template.BaseType Is Nothing Then Continue For
            Dim item As New ToolStripMenuItem(template.BaseType.Name, template.BaseImage) With {.Tag = template.GetType()}
            AddHandler item.Click, AddressOf AddControlItem_Click
            tbrMain_AddControl.DropDownItems.Add(item)
        Next
        PopulateThemes()
    End Sub

    Private Sub ThemeEditor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Lets Forms.ShowThemeEditor open a new editor next time.
        If _app IsNot Nothing AndAlso _app.ThemeEditorForm Is Me Then _app.ThemeEditorForm = Nothing
    End Sub

    Private Sub lstThemes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstThemes.SelectedIndexChanged
        PopulateControls()
    End Sub

    Private Sub lstControls_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstControls.SelectedIndexChanged
        ShowControl(SelectedControl)
    End Sub

    Private Sub lstControls_Format(sender As Object, e As ListControlConvertEventArgs) Handles lstControls.Format
        Dim bc As BaseControl = TryCast(e.ListItem, BaseControl)
        If bc Is Nothing Then Return
        ' An entry whose BaseType is Button and whose Name is "ok" is shown as "Button (ok)"; with
        ' an empty Name it is shown as "Button".
        Dim typeName As String = If(bc.BaseType IsNot Nothing, bc.BaseType.Name, bc.GetType().Name)
        e.Value = If(String.IsNullOrEmpty(bc.Name), typeName, $"{typeName} ({bc.Name})")
    End Sub

    Private Sub pgProperties_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles pgProperties.PropertyValueChanged
        Dim theme As Theme = SelectedTheme
        Dim bc As BaseControl = SelectedControl
        If theme Is Nothing OrElse bc Is Nothing Then Return
        theme.IsModified = True
        theme.Apply(bc)
        ' Reassigning the same item makes the ListBox format it again, so a changed Name shows in
        ' the list at once.
        lstControls.Items(lstControls.SelectedIndex) = bc
        SetStatus($"{theme} modified")
    End Sub

    Private Sub tbrMain_New_Click(sender As Object, e As EventArgs) Handles tbrMain_New.Click
        ' The default name counts the existing themes, so with two themes loaded the new one is
        ' named "Theme 3".
        Dim theme As New Theme(_app, $"Theme {_app.Forms.Theming.Themes.Count + 1}") With {.IsModified = True}
        _app.Forms.Theming.Themes.Add(theme)
        PopulateThemes(theme)
        SetStatus($"{theme} created")
    End Sub

    Private Sub tbrMain_Open_Click(sender As Object, e As EventArgs) Handles tbrMain_Open.Click
        Using dialog As New OpenFileDialog With {
            .Filter = "Theme files (*.json)|*.json|All files (*.*)|*.*",
            .InitialDirectory = _app.Locations.Path.Themes
        }
            If dialog.ShowDialog(Me) <> DialogResult.OK Then Return
            Dim theme As Theme = Themes.Load(dialog.FileName, _app)
            If theme Is Nothing Then
                SetStatus($"Could not load {dialog.FileName}")
                Return
            End If
            _app.Forms.Theming.Themes.Add(theme)
            PopulateThemes(theme)
            SetStatus($"{theme} loaded")
        End Using
    End Sub

    Private Sub tbrMain_Save_Click(sender As Object, e As EventArgs) Handles tbrMain_Save.Click
        Dim theme As Theme = SelectedTheme
        If theme Is Nothing Then Return
        Dim fileName As String = GetThemeFileName(theme)
        Dim folder As String = Global.System.IO.Path.GetDirectoryName(fileName)
        ' The folder is created first, so the first save into a missing themes folder does not
        ' fail for want of a directory.
        If Not String.IsNullOrEmpty(folder) Then Global.System.IO.Directory.CreateDirectory(folder)
        ' Only the success flag is read; the error text from Save is not shown.
        If theme.Save(fileName).success Then
            theme.IsModified = False
            SetStatus($"{theme} saved to {fileName}")
        Else
            SetStatus($"{theme} could not be saved to {fileName}")
        End If
    End Sub

    Private Sub AddControlItem_Click(sender As Object, e As EventArgs)
        Dim theme As Theme = SelectedTheme
        If theme Is Nothing Then Return
        ' The Tag set in ThemeEditor_Load gives the entry type, which Activator.CreateInstance
        ' needs to have a public parameterless constructor.
        Dim bc As BaseControl = DirectCast(Activator.CreateInstance(DirectCast(DirectCast(sender, ToolStripItem).Tag, Type)), BaseControl)
        ' A theme can have no Controls collection yet, so one is created on the first added entry.
        If theme.Controls Is Nothing Then theme.Controls = New ObjectModel.Collection(Of BaseControl)
        theme.Controls.Add(bc)
        theme.IsModified = True
        PopulateControls(bc)
    End Sub

    Private Sub tbrMain_RemoveControl_Click(sender As Object, e As EventArgs) Handles tbrMain_RemoveControl.Click
        Dim theme As Theme = SelectedTheme
        Dim bc As BaseControl = SelectedControl
        If theme Is Nothing OrElse bc Is Nothing Then Return
        ' A selected entry means the list was filled from theme.Controls, so the collection is not
        ' Nothing here.
        theme.Controls.Remove(bc)
        theme.IsModified = True
        PopulateControls()
    End Sub

    Private Sub tbrMain_Apply_Click(sender As Object, e As EventArgs) Handles tbrMain_Apply.Click
        Dim theme As Theme = SelectedTheme
        If theme Is Nothing Then Return
        ' Applying does not change IsModified, so unsaved edits can be made active without being
        ' saved first.
        _app.Forms.Theming.Active = theme
        SetStatus($"{theme} applied")
    End Sub

#End Region

End Class
End Namespace
