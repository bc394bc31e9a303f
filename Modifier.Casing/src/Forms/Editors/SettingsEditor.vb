' Presents a casing plugin's settings as combo boxes and text boxes, and shows three clickable
' sample paths re-cased with whatever the controls currently hold. SettingsLoaded takes the
' Settings object from the parent plugin, fills the combo lists once, copies the settings into the
' controls and then refreshes the examples. The userFired flag is cleared while code sets
' controls, so the change handlers neither write back nor mark the editor modified. A user change
' writes one setting, calls UpdateExamples and sets IsModified.
Imports FW.ExtensionMethods

Namespace Forms.Editors
Friend Class SettingsEditor

#Region " Overrides "

    ''' <summary>
    ''' The settings reference taken here from the plugin's _settings field is replaced by the one
    ''' obtained in SettingsLoaded.
    ''' </summary>
    Public Sub New(parentPlugin As Plugin)
        MyBase.New(parentPlugin)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        pluginSettings = parentPlugin._settings

    End Sub

    Private Sub SettingsEditor_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' userFired starts False, so change events raised while the designer builds the controls
        ' are ignored until the form has loaded.
        userFired = True
    End Sub

    Public Overrides Sub Closing(Sender As Object, e As EditorClosingEventArgs)
        MyBase.Closing(Sender, e)
    End Sub

#End Region

#Region " Local Event Capture "

    Private Sub cboPath_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboPath.SelectedIndexChanged
        If userFired Then
            ' The selected item's integer Value is converted back to the Casings enum, which
            ' requires an item to be selected.
            pluginSettings.PathCase = CType(DirectCast(cboPath.SelectedItem, FS.Plugins.Collections.NameIntegerPair).Value, Settings.Casings)
            UpdateExamples()
            MyBase.IsModified = True
        End If
    End Sub

    Private Sub cboFilename_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFilename.SelectedIndexChanged
        If userFired Then
            pluginSettings.FilenameCase = CType(DirectCast(cboFilename.SelectedItem, FS.Plugins.Collections.NameIntegerPair).Value, Settings.Casings)
            UpdateExamples()
            MyBase.IsModified = True
        End If
    End Sub

    Private Sub cboExtension_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboExtension.SelectedIndexChanged
        If userFired Then
            pluginSettings.ExtensionCase = CType(DirectCast(cboExtension.SelectedItem, FS.Plugins.Collections.NameIntegerPair).Value, Settings.Casings)
            UpdateExamples()
            MyBase.IsModified = True
        End If
    End Sub

    Private Sub txtForceLower_TextChanged(sender As Object, e As EventArgs) Handles txtForceLower.TextChanged
        If userFired Then
            ' The raw text is stored, and the examples are recomputed on every keystroke.
            pluginSettings.ForceLowerCase = txtForceLower.Text
            UpdateExamples()
            MyBase.IsModified = True
        End If
    End Sub

    Private Sub txtForceUpper_TextChanged(sender As Object, e As EventArgs) Handles txtForceUpper.TextChanged
        If userFired Then
            pluginSettings.ForceUpperCase = txtForceUpper.Text
            UpdateExamples()
            MyBase.IsModified = True
        End If
    End Sub

    ''' <summary>
    ''' One handler serves all three labels; each label's Tag holds the uncased sample path and its
    ''' Text holds the cased result.
    ''' </summary>
    Private Sub labExample_Click(sender As Object, e As EventArgs) Handles labExample1.Click, labExample2.Click, labExample3.Click
        Dim lab = DirectCast(sender, Label)
        Dim examplePath = FW.Forms.Controls.Input.ShowDialog("Change Example", "Change the selected example.", CStr(lab.Tag))
        ' A Nothing or empty reply leaves the Tag as it was, and since the samples are not
        ' settings, IsModified is not set here.
        If examplePath IsNot Nothing AndAlso examplePath.Length <> 0 Then
            lab.Tag = examplePath
            UpdateExamples()
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The order matters: the combos must contain items before SettingsToGui can select them, and
    ''' UpdateExamples needs those selections.
    ''' </summary>
    Public Overrides Sub SettingsLoaded()
        'Set the local settings object reference to the one passed-in by FileSieve
        pluginSettings = DirectCast(ParentPlugin.Settings, Settings)

        'If needed, populate the combo boxes
        If Not comboBoxesPopulated Then PopulateComboBoxes()

        'Display the appropriate settings
        SettingsToGui()

        'Update the example controls (in case they were affected by the settings)
        UpdateExamples()

        ' The base is notified only after the controls show the loaded settings.
        MyBase.SettingsLoaded()

    End Sub

#Region " Settings <-> Gui "

    ' Add values to the combo boxes
    Private Sub PopulateComboBoxes()
        ' Handlers are gated off while the lists are filled, then turned back on at the end.
        userFired = False

        With cboPath
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("- no change -", Settings.Casings.NoChange))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("lowercase", Settings.Casings.LowerCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("Initial case", Settings.Casings.InitialCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("Word Case", Settings.Casings.Wordcase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("UPPER CASE", Settings.Casings.UpperCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("aLeRnAtE CaSe", Settings.Casings.AlternateCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("rANdOM caSE", Settings.Casings.RandomCase))
        End With

        With cboFilename
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("- no change -", Settings.Casings.NoChange))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("lowercase", Settings.Casings.LowerCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("Initial case", Settings.Casings.InitialCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("Word Case", Settings.Casings.Wordcase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("UPPER CASE", Settings.Casings.UpperCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("aLeRnAtE CaSe", Settings.Casings.AlternateCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("rANdOM caSE", Settings.Casings.RandomCase))
        End With

        ' The extension list has no Word Case entry, so an ExtensionCase of Wordcase finds no
        ' match in SettingsToGui and leaves the current selection as it is.
        With cboExtension
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("- no change -", Settings.Casings.NoChange))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("lowercase", Settings.Casings.LowerCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("Initial case", Settings.Casings.InitialCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("UPPER CASE", Settings.Casings.UpperCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("aLeRnAtE CaSe", Settings.Casings.AlternateCase))
            .Items.Add(New FS.Plugins.Collections.NameIntegerPair("rANdOM caSE", Settings.Casings.RandomCase))
        End With

        userFired = True
        ' Marks the lists as filled so that later SettingsLoaded calls do not add the same items
        ' again.
        comboBoxesPopulated = True
    End Sub

    ' Display the settings
    Private Sub SettingsToGui()
        ' With userFired False, the selections and text assignments below do not write back into
        ' pluginSettings or set IsModified.
        userFired = False

        'cboPath
        For Each pair As FS.Plugins.Collections.NameIntegerPair In cboPath.Items
            ' Items are matched by their integer value; the first match is selected and the loop
            ' stops, while no match leaves the selection unchanged.
            If pair.Value = CInt(pluginSettings.PathCase) Then
                cboPath.SelectedItem = pair
                Exit For
            End If
        Next
        'cboFilename
        For Each pair As FS.Plugins.Collections.NameIntegerPair In cboFilename.Items
            If pair.Value = CInt(pluginSettings.FilenameCase) Then
                cboFilename.SelectedItem = pair
                Exit For
            End If
        Next
        'cboExtension
        For Each pair As FS.Plugins.Collections.NameIntegerPair In cboExtension.Items
            If pair.Value = CInt(pluginSettings.ExtensionCase) Then
                cboExtension.SelectedItem = pair
                Exit For
            End If
        Next
        'txtForceLower
        txtForceLower.Text = pluginSettings.ForceLowerCase
        'txtForceUpper
        txtForceUpper.Text = pluginSettings.ForceUpperCase

        ' The stored order is copied into the field that UpdateExamples reads, because the editor
        ' has no control for it.
        forceOrder = pluginSettings.ForceOrder

        userFired = True
    End Sub

    Private Sub DisplayForceOrder()
        If pluginSettings.ForceOrder = Settings.ForceOrders.LowerUpper Then
            labForceLower.Text = "Force Lower"
            labForceUpper.Text = "Force Upper"
        Else
            labForceLower.Text = "Force Upper"
            labForceUpper.Text = "Force Lower"
        End If
        UpdateExamples()
    End Sub

    Private Sub UpdateExamples()
        ' A separate Settings instance is built from the current control values, so the examples
        ' follow the controls and pluginSettings is never touched; every combo needs a selection
        ' at this point.
        Dim [set] As New Settings()
        [set].PathCase = CType(DirectCast(cboPath.SelectedItem, FS.Plugins.Collections.NameIntegerPair).Value, Settings.Casings)
        [set].FilenameCase = CType(DirectCast(cboFilename.SelectedItem, FS.Plugins.Collections.NameIntegerPair).Value, Settings.Casings)
        [set].ExtensionCase = CType(DirectCast(cboExtension.SelectedItem, FS.Plugins.Collections.NameIntegerPair).Value, Settings.Casings)
        [set].ForceLowerCase = txtForceLower.Text
        [set].ForceUpperCase = txtForceUpper.Text
        [set].ForceOrder = forceOrder

        Dim ex1 As String = CStr(labExample1.Tag)
        ' For example, "C:\Docs\report.TXT" gives the directory "C:\Docs", and ProcessCasing
        ' returns a tuple that the next line joins as directory, name and extension.
        Dim ex1Path = System.IO.Path.GetDirectoryName(ex1)
        Dim ex1Cased = Plugin.ProcessCasing(ex1Path, ex1, [set])
        ' The dot is added only when the extension is not empty by the FW IsEmpty(True) test, so
        ' ("C:\Docs", "report", "txt") gives "C:\Docs\report.txt" and an empty extension gives
        ' "C:\Docs\report".
        labExample1.Text = System.IO.Path.Combine(ex1Cased.Item1, ex1Cased.Item2 & If(Not ex1Cased.Item3.IsEmpty(True), String.Format(".{0}", ex1Cased.Item3), ""))

        Dim ex2 As String = CStr(labExample2.Tag)
        Dim ex2Path = System.IO.Path.GetDirectoryName(ex2)
        Dim ex2Cased = Plugin.ProcessCasing(ex2Path, ex2, [set])
        labExample2.Text = System.IO.Path.Combine(ex2Cased.Item1, ex2Cased.Item2 & If(Not ex2Cased.Item3.IsEmpty(True), String.Format(".{0}", ex2Cased.Item3), ""))

        Dim ex3 As String = CStr(labExample3.Tag)
        Dim ex3Path = System.IO.Path.GetDirectoryName(ex3)
        Dim ex3Cased = Plugin.ProcessCasing(ex3Path, ex3, [set])
        labExample3.Text = System.IO.Path.Combine(ex3Cased.Item1, ex3Cased.Item2 & If(Not ex3Cased.Item3.IsEmpty(True), String.Format(".{0}", ex3Cased.Item3), ""))
    End Sub

#End Region

    ''' <summary>
    ''' This object is the one the change handlers edit; SettingsLoaded sets it from
    ''' ParentPlugin.Settings.
    ''' </summary>
    Private pluginSettings As Settings

    ''' <summary>
    ''' This flag stays True after the first PopulateComboBoxes call for the rest of the editor's
    ''' life.
    ''' </summary>
    Private comboBoxesPopulated As Boolean
    ''' <summary>
    ''' When False, all five change handlers do nothing, which separates user edits from changes
    ''' made by code.
    ''' </summary>
    Private userFired As Boolean

    ''' <summary>
    ''' Defaults to LowerUpper until SettingsToGui copies the stored order.
    ''' </summary>
    Private forceOrder As Settings.ForceOrders = Settings.ForceOrders.LowerUpper

End Class
End Namespace
