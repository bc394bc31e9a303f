' Lets the user edit a working copy of the active profile's invalid filename substitutions. On
' load, each substitution is copied into a new InvalidSubstitution, which is held in the Tag of a
' list view row. Selecting a row fills the Find and Replace boxes, and typing in those boxes
' writes back to every selected row's object. The footer's first button runs IsValid and then
' replaces the profile's list with the tagged objects, so nothing reaches the profile before that.
' The userFired flag stops the text, check and selection handlers from writing back while the code
' itself changes those controls.
Imports System.ComponentModel
Imports FS.Plugins
Imports FW.ExtensionMethods

Namespace Forms
''' <summary>
''' The UI to allow the end user to indicate what invalid filename characters should be replaced with.
''' </summary>
''' <remarks></remarks>
Friend Class InvalidFilenameEditor

    ''' <summary>
    ''' False while the form sets controls itself, so the TextChanged and ItemChecked handlers do
    ''' not write into the tagged substitutions. It stays False, its default, until Load has filled
    ''' the list.
    ''' </summary>
    Private userFired As Boolean
    Private _selectedItem As InvalidSubstitution

    ''' <summary>
    ''' Setting this to Nothing clears both text boxes and disables the property panel. userFired is
    ''' off while the boxes are filled, so loading a row does not copy its values back onto the
    ''' rows.
    ''' </summary>
    Private Property SelectedItem As InvalidSubstitution
        Get
            Return _selectedItem
        End Get
        Set(value As InvalidSubstitution)
            _selectedItem = value
            userFired = False
            txtProperties_Find.Text = If(_selectedItem IsNot Nothing, _selectedItem.Find, "")
            txtProperties_Replace.Text = If(_selectedItem IsNot Nothing, _selectedItem.Replace, "")
            Dim hasItem As Boolean = _selectedItem IsNot Nothing
            ' Enabled is assigned only when it differs from hasItem.
            If panelItemProperties.Enabled <> hasItem Then panelItemProperties.Enabled = hasItem
            userFired = True
        End Set
    End Property

    Private Sub InvalidFilenames_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        App.Forms.Register(Me, FW.AppFramework.AppForms.RegisterFormOptions.Auto)

        tbrItems.RenderMode = ToolStripRenderMode.Professional 'For gradient rendering

        ' An empty profile list is filled with the profile's own defaults first, so the dialog
        ' never opens on an empty list from the profile.
        If Core.Profiles.Active.InvalidPathFilenameSubstitutions.Count = 0 Then _
            Core.Profiles.Active.PopulateDefaultInvalidFilenameSubstitutions()

        PopulateSubstitutions()

        userFired = True

    End Sub

    Private Sub InvalidFilenames_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp

        Select Case e.KeyCode
            Case Keys.F1, Keys.Help
                Common.Help.Show("https://help.example/documentation/usage/invalid-filename-editor")
            Case Keys.F11, Keys.F12
                ' F11 and F12 press the footer's first button in code, the same button that
                ' validates and saves.
                graFooter.Button1.PerformClick()
        End Select

    End Sub

    Private Sub InvalidFilenames_HelpButtonClicked(sender As Object, e As CancelEventArgs) Handles Me.HelpButtonClicked

        Common.Help.Show("https://help.example/documentation/usage/invalid-filename-editor")

    End Sub

    Private Sub tbrItems_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbrItems_Add.Click

        Dim item = New InvalidSubstitution()

        ' AddItem returns the new row, so the blank entry can be selected at once for editing.
        AddItem(item).
            Select(False, True)

    End Sub

    Private Sub tbrItems_Remove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbrItems_Remove.Click

        With lvwItems
            .BeginUpdate()
            ' The loop runs backwards so removing a row does not shift the indexes of rows not yet
            ' visited. Only the list view changes here.
            For i = .Items.Count - 1 To 0 Step -1
                If .Items(i).Selected Then .Items(i).Remove()
            Next
            .EndUpdate()
        End With

    End Sub

    Private Sub tbrItems_ResetToDefaults_Click(sender As Object, e As EventArgs) Handles tbrItems_ResetToDefaults.Click

        ' Only the list view is rebuilt; the profile keeps its old entries until the footer button
        ' is clicked.
        PopulateDefaults()
        lvwItems.SelectFirstItem()

    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged

        tbrItems_Remove.Enabled = lvwItems.SelectedItems.Count > 0
        ' With several rows selected, the boxes show only the first one, but the text handlers
        ' below write to all of them.
        Me.SelectedItem = If(lvwItems.SelectedItems.Count > 0, DirectCast(lvwItems.SelectedItems(0).Tag, InvalidSubstitution), Nothing)

    End Sub

    Private Sub lvwItems_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwItems.ItemChecked

        ' A checkbox toggle changes IsEnabled on the tagged object straight away, but only once
        ' userFired is set.
        If userFired AndAlso e.Item IsNot Nothing Then CType(e.Item.Tag, InvalidSubstitution).IsEnabled = e.Item.Checked

    End Sub

    Private Sub txtProperties_Find_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProperties_Find.TextChanged

        If userFired Then

            ' Every selected row gets the same Find text. For example, typing "x" with two checked
            ' rows selected leaves both as "x", and IsValid then rejects them as duplicates.
            For i = 0 To lvwItems.Items.Count - 1
                If lvwItems.Items(i).Selected Then
                    With DirectCast(lvwItems.Items(i).Tag, InvalidSubstitution)
                        .Find = txtProperties_Find.Text
                        lvwItems.Items(i).Text = .Find
                    End With
                End If
            Next

        End If

    End Sub

    Private Sub txtProperties_Replace_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtProperties_Replace.TextChanged

        If userFired Then

            For i = 0 To lvwItems.Items.Count - 1
                If lvwItems.Items(i).Selected Then
                    With DirectCast(lvwItems.Items(i).Tag, InvalidSubstitution)
                        .Replace = txtProperties_Replace.Text
                        ' SubItems(1) is the Replace column that AddItem adds after the Find text.
                        lvwItems.Items(i).SubItems(1).Text = .Replace
                    End With
                End If
            Next

        End If

    End Sub

    Private Sub graFooter_Button1Clicked(ByVal sender As Object, ByVal e As System.EventArgs) Handles graFooter.Button1Clicked

        ' IsValid also returns True after refilling an empty list with defaults, so those defaults
        ' are saved here.
        If Not IsValid() Then Exit Sub

        With Core.Profiles.Active.InvalidPathFilenameSubstitutions
            ' The profile list is cleared and refilled in row order with the very objects held in
            ' the rows' Tags.
            .Clear()
            For Each item As ListViewItem In lvwItems.Items
                .Add(CType(item.Tag, InvalidSubstitution))
            Next
        End With
        Me.DialogResult = DialogResult.OK

    End Sub


#Region " Toolbar "

    Private Sub PopulateSubstitutions()

        With lvwItems
            .BeginUpdate()
            .Items.Clear()

            For Each item In Core.Profiles.Active.InvalidPathFilenameSubstitutions
                AddItem(New InvalidSubstitution(item.Find, item.Replace) With {.IsEnabled = item.IsEnabled})
            Next

            .EndUpdate()
            lvwItems.SelectFirstItem()
        End With

    End Sub

    ''' <summary>
    ''' Fills the list with a fixed set of substitutions. Each row is checked, because a new
    ''' InvalidSubstitution's IsEnabled goes into Checked. Unlike PopulateSubstitutions, it does not
    ''' select a row.
    ''' </summary>
    Private Sub PopulateDefaults()

        With lvwItems
            .BeginUpdate()
            .Items.Clear()
            AddItem("<", "")
            AddItem(">", "")
            AddItem(":", " - ")
            AddItem("""", "'")
            AddItem("/", "")
            AddItem("\", "")
            AddItem("|", "")
            AddItem("?", "")
            AddItem("*", "")
            .EndUpdate()
        End With

    End Sub

    ''' <summary>
    ''' Find becomes the row text, Replace the second column, and IsEnabled the checkbox. The
    ''' substitution object itself goes in Tag, and every handler reads it back from there.
    ''' </summary>
    Private Function AddItem(value As InvalidSubstitution) As ListViewItem

        Dim item As New ListViewItem(value.Find)
        item.Checked = value.IsEnabled
        item.Tag = value
        item.SubItems.Add(value.Replace)
        lvwItems.Items.Add(item)
        Return item

    End Function

    Private Function AddItem(find As String, replace As String) As ListViewItem

        Return AddItem(New InvalidSubstitution(find, replace))

    End Function

#End Region

#Region " Misc "

    ''' <summary>
    ''' Only checked rows are checked. For each one it tests, in order, for an empty Find, a
    ''' repeated Find and an OS-illegal character in Replace. It stops at the first failure, selects
    ''' that row and returns False.
    ''' </summary>
    Private Function IsValid() As Boolean

        Dim list As New List(Of String)
        Dim err As New List(Of String)

        If lvwItems.Items.Count = 0 Then

            ' An empty list is not refused: it is refilled with the fixed defaults and accepted.
            PopulateDefaults()

            App.Message("The substitution list is empty; is has been reset back to the defaults.||" &
                         "Not having any valid substitutions for invalid filename characters will prevent invalid items from being processed, which is why the defaults have been applied.",
                         Nothing, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, "\t\", "|")

            Return True

        End If

        For i = 0 To lvwItems.Items.Count - 1

            If lvwItems.Items(i).Checked Then

                Dim item As InvalidSubstitution = CType(lvwItems.Items(i).Tag, InvalidSubstitution)

                If item.Find.IsEmpty(True) Then

                    App.Message("There is an item that has an empty Find value. " &
                                "Please either enter a value, disable its checkbox, or remove it.",
                                Nothing, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, "\t\", "|")

                    ' userFired is turned off while the bad row is selected, so the selection
                    ' change does not write into the substitutions.
                    userFired = False
                    lvwItems.Items(i).Select(False, True)
                    userFired = True

                    Return False

                End If

                ' The comparison uses upper-cased text. If "a" is checked earlier, a later checked
                ' "A" is reported as a duplicate, while an unchecked "A" is skipped.
                If list.Contains(item.Find.ToUpper()) Then ' Case-insensitive check

                    App.Message("There are at least two items that contain the same Find value.|" &
                                "Each item's Find value should be unique.",
                                Nothing, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, "\t\", "|")

                    userFired = False
                    lvwItems.Items(i).Select(False, True)
                    userFired = True

                    Return False

                End If

                If item.Replace.ContainsInvalidOsCharacters(True, True) Then

                    App.Message("There is an item that has an OS-illegal character in its Replace value.",
                                Nothing, MessageBoxButtons.OK, MessageBoxIcon.Asterisk, "\t\", "|")

                    userFired = False
                    lvwItems.Items(i).Select(False, True)
                    userFired = True

                    Return False

                End If

                ' A Find is recorded only after its row passes all three tests, so only checked
                ' rows take part in the duplicate check.
                list.Add(item.Find.ToUpper()) ' Case-insensitive add

            End If

        Next

        Return True

    End Function

#End Region

End Class
End Namespace
