Imports FS.Plugins.Interfaces
Imports FS.Plugins.Collections
Imports FW.ExtensionMethods

Namespace Forms.Editors
''' <summary>
''' Edits the plugin's Settings object directly: each control handler writes its value into
''' pluginSettings, sets IsModified and reruns the three previews through Plugin.ProcessSubstring.
''' </summary>
Public Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    ''' <summary>
    ''' Stays False until Load finishes and during SettingsToGui, so control events raised by code
    ''' neither write settings nor set IsModified.
    ''' </summary>
    Private userFired As Boolean
    ''' <summary>
    ''' Taken from the plugin in the constructor and taken again in SettingsLoaded. The handlers
    ''' below write into this object.
    ''' </summary>
    Private pluginSettings As Settings

#Region "Initialization"

    Public Sub New(ByVal parentPlugin As Plugin)
        MyBase.New(parentPlugin)
        InitializeComponent()
        pluginSettings = parentPlugin._settings
    End Sub

    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        With cboCaptureMode
            ' Each pair's integer is cast to Settings.CaptureModes on selection, so these values
            ' must match that enum.
            .Items.Add(New NameIntegerPair("Path, FileName, Extension", Settings.CaptureModes.PathAndFileNameExtension))
            .Items.Add(New NameIntegerPair("Path, FileName", Settings.CaptureModes.PathAndFileName))
            .Items.Add(New NameIntegerPair("Path", Settings.CaptureModes.Path))
            .Items.Add(New NameIntegerPair("FileName, Extension", Settings.CaptureModes.FileNameAndExtension))
            .Items.Add(New NameIntegerPair("FileName", Settings.CaptureModes.FileName))
            .Items.Add(New NameIntegerPair("Extension", Settings.CaptureModes.Extension))

            ' SelectedIndex takes the CaptureMode value itself, so each enum value must equal its
            ' item's position in the list above. For example, Path must be 2. userFired is still
            ' False here, so the SelectedIndexChanged event this raises writes nothing back.
            .SelectedIndex = pluginSettings.CaptureMode
        End With

        userFired = True
    End Sub

#End Region

#Region "GUI Events"

    Public Overrides Sub Closing(Sender As Object, e As FS.Plugins.Forms.Editors.SettingsEditor.EditorClosingEventArgs)
        MyBase.Closing(Sender, e)
    End Sub

    Private Sub cboCaptureMode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboCaptureMode.SelectedIndexChanged
        If userFired Then
            ' The cast uses the selected pair's Value, not its index, so this direction does not
            ' depend on the list order.
            pluginSettings.CaptureMode = CType(DirectCast(cboCaptureMode.SelectedItem, NameIntegerPair).Value, Settings.CaptureModes)
            MyBase.IsModified = True
            UpdateExamples()
        End If
    End Sub

    Private Sub numStartIndex_ValueChanged(sender As Object, e As EventArgs) Handles numStartIndex.ValueChanged
        If userFired Then
            ' Decimal.ToInt32 drops any fraction instead of rounding it.
            pluginSettings.StartIndex = Decimal.ToInt32(numStartIndex.Value)
            MyBase.IsModified = True
            UpdateExamples()
        End If
    End Sub

    Private Sub numLength_ValueChanged(sender As Object, e As EventArgs) Handles numLength.ValueChanged
        If userFired Then
            ' ProcessSubstring treats a length of 0 as everything from the start position to the
            ' end.
            pluginSettings.Length = Decimal.ToInt32(numLength.Value)
            MyBase.IsModified = True
            UpdateExamples()
        End If
    End Sub

    Private Sub chkIgnoreSpaces_CheckedChanged(sender As Object, e As EventArgs) Handles chkIgnoreSpaces.CheckedChanged
        If userFired Then
            ' With this on, the preview positions count only non-space characters.
            pluginSettings.IgnoreSpaces = chkIgnoreSpaces.Checked
            MyBase.IsModified = True
            UpdateExamples()
        End If
    End Sub

    Private Sub labExample_Click(sender As Object, e As EventArgs) Handles labExample1.Click, labExample2.Click, labExample3.Click
        If Not TypeOf sender Is Label Then Exit Sub

        Dim lbl = DirectCast(sender, Label)
        ' The current Tag is offered as the starting text. An empty or blank answer leaves the
        ' label unchanged.
        Dim value = FW.Forms.Controls.Input.ShowDialog("Edit Example", "Change the example text.", CStr(lbl.Tag))

        ' Editing an example only refreshes the previews; it never touches the settings or
        ' IsModified.
        If Not value.IsEmpty(True) Then
            lbl.Text = value
            ' Tag must be updated along with Text, because UpdateExamples reads Tag.
            lbl.Tag = value
            UpdateExamples()
        End If
    End Sub

#End Region

#Region "GUI Update"

    Public Overrides Sub SettingsLoaded()
        ' Fetched again from the parent, replacing the reference taken in the constructor.
        pluginSettings = DirectCast(MyBase.ParentPlugin.Settings, Settings)

        ' The controls are set from the newly fetched settings before the previews are computed
        ' from them.
        SettingsToGui()
        UpdateExamples()

        MyBase.SettingsLoaded()
    End Sub

    Private Sub SettingsToGui()
        ' Cleared so the assignments below do not write back. If one of them throws, userFired
        ' stays False and control events are still ignored.
        userFired = False

        ' NumericUpDown.Value throws if set outside Minimum to Maximum, so StartIndex must be 1 to
        ' 512 and Length 0 to 512.
        If cboCaptureMode.Items.Count > 0 Then cboCaptureMode.SelectedIndex = pluginSettings.CaptureMode
        numStartIndex.Value = pluginSettings.StartIndex
        numLength.Value = pluginSettings.Length
        chkIgnoreSpaces.Checked = pluginSettings.IgnoreSpaces

        userFired = True
    End Sub

    ''' <summary>
    ''' Each preview runs the same ProcessSubstring that Process uses. Under the Null fallback it
    ''' returns Nothing, and the result label then shows no text.
    ''' </summary>
    Private Sub UpdateExamples()
        ' Previews read Tag, which holds the raw example text.
        labExampleResult1.Text = Plugin.ProcessSubstring(CStr(labExample1.Tag), pluginSettings)
        labExampleResult2.Text = Plugin.ProcessSubstring(CStr(labExample2.Tag), pluginSettings)
        labExampleResult3.Text = Plugin.ProcessSubstring(CStr(labExample3.Tag), pluginSettings)
    End Sub

#End Region

End Class
End Namespace
