' Lets the user build a .NET custom date/time format string in txtFormat, with a live preview of
' the current time formatted by it. The ctxFormat context menu lists format specifiers in
' submenus. On Load, each submenu item gets an example value and a click handler that inserts its
' specifier at the caret. When built with a parent text box, its text seeds the editor and
' confirming writes the result back to it; otherwise the footer acts as a single Close button.
Imports FW.ExtensionMethods

Namespace Forms
Friend Class DateTimeEditor
    Private parentTextBox As TextBox
    Private userFired As Boolean

    Public Sub New(Optional parentTextBox As TextBox = Nothing)
        InitializeComponent()

        ' Kept so Load can seed the editor from it and Button2 can write the result back.
        Me.parentTextBox = parentTextBox
    End Sub

    Private Sub DateTimeEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With no usable parent text box there is nowhere to save to, so Button2's text is cleared
        ' and Button1 is relabelled Close, whose handler returns Cancel.
        If parentTextBox.IsAvailable Then
            txtFormat.Text = parentTextBox.Text
        Else
            graFooter.Button2Text = ""
            graFooter.Button1Text = "&Close"
        End If

        ' Assign event handlers to context menu items
        For Each i In ctxFormat.Items
            ' Items other than separators are treated as menu items, and only those with submenus
            ' are hooked, because the specifiers live in the submenu items.
            If Not TypeOf i Is ToolStripSeparator Then
                Dim item As ToolStripMenuItem = i

                If item.HasDropDownItems Then
                    HookContextMenuEvents(item)
                End If
            End If
        Next i

        ' Set last, so the TextChanged raised by seeding txtFormat during Load still sees it
        ' False.
        userFired = True
    End Sub

    Private Sub DateTimeEditor_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Remove event handlers from context menu items
        For Each i In ctxFormat.Items
            If Not TypeOf i Is ToolStripSeparator Then
                Dim item As ToolStripMenuItem = i

                If item.HasDropDownItems Then
                    RemoveHandler item.Click, AddressOf ctxFormat_Item_Click
                End If
            End If
        Next i
    End Sub

    Private Sub graFooter_Button2Clicked(sender As Object, e As EventArgs) Handles graFooter.Button2Clicked
        If parentTextBox.IsAvailable Then
            parentTextBox.Text = txtFormat.Text
        End If

        ' Setting DialogResult on a modal form closes it, and the caller reads OK as "apply".
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub graFooter_Button1Clicked(sender As Object, e As EventArgs) Handles graFooter.Button1Clicked
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub ctxFormat_Item_Click(sender As Object, e As EventArgs) Handles SToolStripMenuItem.Click
        Dim item As ToolStripMenuItem = sender

        If Not item.Text.IsEmpty(True) Then
            ' SelectedText replaces the current selection, or inserts at the caret when nothing is
            ' selected.
            txtFormat.SelectedText = item.Text
        End If
    End Sub

    Private Sub ctxFormat_EscapeCharacter_Click(sender As Object, e As EventArgs) Handles ctxFormat_EscapeCharacter.Click
        ' A backslash makes the next character print literally, e.g. "HH\h" gives "14h".
        txtFormat.SelectedText = "\"
    End Sub

    Private Sub txtFormat_TextChanged(sender As Object, e As EventArgs) Handles txtFormat.TextChanged
        UpdateExample()

        If Me.userFired Then
        End If
    End Sub

    Private Sub cmdFormat_Click(sender As Object, e As EventArgs) Handles cmdFormat.Click
        ' Opens the menu just under the button's bottom edge.
        ctxFormat.Show(cmdFormat, 1, cmdFormat.Height)
    End Sub

    Private Sub lnkCopyToClipboard_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkCopyToClipboard.LinkClicked
        txtFormat.Text.ToClipboard(4)
    End Sub

    Private Sub UpdateExample()
        Try
            ' Formats with the current culture, so the preview matches what the same format string
            ' yields at runtime on this machine.
            labExample.Text = Date.Now.ToString(txtFormat.Text)

            If Not labExample.ForeColor.Equals(SystemColors.ControlText) Then
                labExample.ForeColor = SystemColors.ControlText
            End If

            If Not lnkCopyToClipboard.Enabled Then
                lnkCopyToClipboard.Enabled = True
            End If
        Catch ex As Exception
            ' A lone "H" throws, because a one-character format is read as a standard specifier.
            ' ToLower folds it to "h" so the hint about the % prefix is shown instead of the raw
            ' error.
            Select Case txtFormat.Text.ToLower
                Case "h", "s"
                    labExample.Text = String.Format("Specify as %{0} if not using any other formatting codes", txtFormat.Text)
                Case Else
                    labExample.Text = String.Format("Error: {0}", ex.Message)
            End Select

            If Not labExample.ForeColor.Equals(Color.Maroon) Then
                labExample.ForeColor = Color.Red
            End If

            ' Copying is disabled while the format is invalid, so only a format that produced a
            ' preview can be copied.
            If lnkCopyToClipboard.Enabled Then
                lnkCopyToClipboard.Enabled = False
            End If
        End Try
    End Sub

    Private Sub HookContextMenuEvents(ByVal parent As ToolStripMenuItem)
        If parent.IsAvailable AndAlso parent.HasDropDownItems Then
            Dim current = Date.Now
            ' One captured time is used for the header and every example, so all the examples in
            ' this submenu agree.
            ctxFormat_ExampleDateTime.Text = current.ToString

            For Each i As ToolStripItem In parent.DropDownItems
                If Not TypeOf i Is ToolStripSeparator Then
                    Dim item As ToolStripMenuItem = i

                    If Not item.Text.IsEmpty(True) Then
                        ' Try to give an example of this
                        Try
                            ' The % prefix forces a one-letter specifier to be read as custom. For
                            ' example, "d" alone is the short date pattern, while "%d" gives just
                            ' the day of the month.
                            If item.Text = "h" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%h"))
                            ElseIf item.Text = "H" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%H"))
                            ElseIf item.Text = "m" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%m"))
                            ElseIf item.Text = "s" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%s"))
                            ElseIf item.Text = "f" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%f"))
                            ElseIf item.Text = "d" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%d"))
                            ElseIf item.Text = "M" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%M"))
                            ElseIf item.Text = "y" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%y"))
                            ElseIf item.Text = "t" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%t"))
                            ElseIf item.Text = "z" Then
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString("%z"))
                            Else
                                ' Longer specifiers such as "dd" are already custom. If formatting
                                ' throws, the catch leaves the item without an example.
                                item.ShortcutKeyDisplayString = String.Format("eg. {0}", current.ToString(item.Text))
                            End If
                        Catch ex As Exception ' Do nothing
                        End Try

                        ' Removing before adding keeps the click handler attached once even if an
                        ' item is hooked again.
                        RemoveHandler item.Click, AddressOf ctxFormat_Item_Click
                        AddHandler item.Click, AddressOf ctxFormat_Item_Click
                    End If
                End If
            Next
        End If
    End Sub

End Class
End Namespace
