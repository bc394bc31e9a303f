' Shows the application's log in a list and lets the user filter it by level, open an entry's text
' in a message box, copy the whole log to the clipboard or save it to a text file. On load the
' form fills its image list and level combo, restores its saved location and size, then sizes the
' description column to fill the list. Changing the level hands the chosen level to the app's
' logging object, which fills the list. On closing the form stores its metrics and clears the
' app's reference to it.
Imports System.IO
Imports System.Text

Imports VellaZa.Suite.Controls

Imports VellaZa.Suite.Core.ExtensionMethodsStringEmpty
Imports VellaZa.Suite.Core.AppFramework.Logging
Imports VellaZa.Suite.Core.Utility

Namespace AppFramework.Forms
Public Class Logging
    ''' <summary>
    ''' The owning application, which supplies settings, the logging object and message boxes.
    ''' </summary>
    Private app As App

    Public Sub New(ByVal parent As App)
        Me.InitializeComponent()

        Me.app = parent
    End Sub

    Private Sub Logging_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The controls are filled before the saved location and size are applied and the columns
        ' are sized.
        Me.PopulateControls()

        'Restore Metrics
        Me.app.Settings.System.Metrics.Apply(Me, AppFramework.Settings.Metric.StoreFlags.Location Or AppFramework.Settings.Metric.StoreFlags.Size)

        ' The description column takes the space the other two columns leave, less 25; for
        ' example, a 600-wide list with 120 and 100 wide columns gives 355.
        Me.lvwLog_Description.Width = Me.lvwLog.Width - Me.lvwLog_Time.Width - Me.lvwLog_System.Width - 25
    End Sub

    Private Sub Logging_ResizeEnd(sender As Object, e As EventArgs) Handles MyBase.ResizeEnd
        Me.lvwLog_Description.Width = Me.lvwLog.Width - Me.lvwLog_Time.Width - Me.lvwLog_System.Width - 25
    End Sub

    Private Sub Logging_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        Me.app.Settings.System.Metrics.Update(Me)

        ' Clears the app's reference to this form after its metrics have been stored.
        Me.app.LoggingForm = Nothing
    End Sub

    Private Sub lvwLog_DoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles lvwLog.DoubleClick
        ' Each list item's Tag must hold an Entry; only the first selected item is shown, and an
        ' entry with empty text shows nothing.
        If Not Me.lvwLog.SelectedItems.Count = 0 Then
            Dim logEntry As Entry = DirectCast(Me.lvwLog.SelectedItems(0).Tag, Entry)

            If Not logEntry.Text.IsEmpty Then
                Dim icon As System.Windows.Forms.MessageBoxIcon = System.Windows.Forms.MessageBoxIcon.Information

                ' Debug, Verbose and Information entries keep the Information icon; only Warning
                ' and Fatal change it.
                Select Case logEntry.Level
                    Case Levels.Warning
                        icon = System.Windows.Forms.MessageBoxIcon.Warning

                    Case Levels.Fatal
                        icon = System.Windows.Forms.MessageBoxIcon.Error
                End Select

                Me.app.Message(logEntry.Text, Nothing, Windows.Forms.MessageBoxButtons.OK, icon, "\t\")
            End If
        End If
    End Sub

    Private Sub cboLevel_SelectedItemChanged(sender As Object, e As ComboBoxEx.SelectedItemChangedEventArgs) Handles cboLevel.SelectedItemChanged
        ' The combo item's Data carries the Levels value set in PopulateControls.
        Me.app.Logging.Display(DirectCast(DirectCast(e.NewItem, ComboBoxEx.ComboBoxExBaseItem).Data, Levels))
    End Sub

    Private Sub cmdCopyToClipboard_Click(sender As Object, e As EventArgs) Handles cmdCopyToClipboard.Click
        ' Copy and save both ask for the log at Debug, the first of the five levels offered in the
        ' combo, whatever level is on display.
        Dim value As String = Me.app.Logging.GetAsString(Levels.Debug)

        If Not value.IsEmpty Then
            If Utility.Clipboard.SetText(value) Then
                Me.app.Message("The log has been successfully copied to the clipboard.", Nothing, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, "\t\")
            Else
                Me.app.Message("There was an error copying the log to the clipboard.", Nothing, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, "\t\")
            End If
        End If
    End Sub

    Private Sub cmdSaveToFile_Click(sender As Object, e As EventArgs) Handles cmdSaveToFile.Click
        Me.dlgSave.Title = "Save log file..."
        Me.dlgSave.Filter = "Text Files (*.txt)|*.txt|All Files (*.*)|*.*"

        If Me.dlgSave.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim value As String = Me.app.Logging.GetAsString(Levels.Debug)

            ' If the log is empty after a file was chosen, nothing is written and no message is
            ' shown.
            If Not value.IsEmpty Then
                Try
                    ' An existing file is overwritten, because append is False; any failure is
                    ' reported with the exception's message.
                    My.Computer.FileSystem.WriteAllText(Me.dlgSave.FileName, value, False, System.Text.Encoding.UTF8)

                    Me.app.Message("The log has been successfully saved.", Nothing, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information, "\t\")

                Catch ex As Exception
                    Me.app.Message("There was an error saving the log file.||      Error: " & ex.Message, Nothing, Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error, "\t\")
                End Try
            End If
        End If
    End Sub

    Private Sub PopulateControls()
        ' Each image is keyed by its level's name, so it can be found by that level's ToString.
        Me.imlImages.Images.Add(Levels.Debug.ToString, My.Resources.bug_yellow_information)
        Me.imlImages.Images.Add(Levels.Verbose.ToString, My.Resources.application_information)
        Me.imlImages.Images.Add(Levels.Information.ToString, My.Resources.about)
        Me.imlImages.Images.Add(Levels.Warning.ToString, My.Resources.sign_warning)
        Me.imlImages.Images.Add(Levels.Fatal.ToString, My.Resources._error)

        Me.cboLevel.Items.Add(New ComboBoxEx.ComboBoxExItem("Debug", My.Resources.bug_yellow_information, Levels.Debug))
        Me.cboLevel.Items.Add(New ComboBoxEx.ComboBoxExItem("Verbose", My.Resources.application_information, Levels.Verbose))
        Me.cboLevel.Items.Add(New ComboBoxEx.ComboBoxExItem("Information", My.Resources.about, Levels.Information))
        Me.cboLevel.Items.Add(New ComboBoxEx.ComboBoxExItem("Warning", My.Resources.sign_warning, Levels.Warning))
        Me.cboLevel.Items.Add(New ComboBoxEx.ComboBoxExItem("Fatal", My.Resources._error, Levels.Fatal))

        ' Index 2 selects Information, the third item added above.
        Me.cboLevel.SelectedIndex = 2
    End Sub
End Class
End Namespace
