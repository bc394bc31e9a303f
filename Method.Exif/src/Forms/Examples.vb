' Shows the EXIF tags of one image in a list, and a double-click inserts a tag as a %TOKEN% into
' the caller's text box. The image can come from the constructor, the open dialog or a dropped
' file, and every route ends in ShowExifData, which fills the list from ExifImage.GetValues. The
' form registers with the host when it loads. When it closes, it clears the editor's shared viewer
' reference so the editor can open a new one.
Imports FW.Forms.Controls
Imports FW.ExtensionMethods
Imports FW.AppFramework.AppForms
Imports FW.ExtensionMethods.StringExtensions

Namespace Forms
Friend Class Examples

    Private _exampleImage As String = ""
    Private parentTextBox As TextBox
    Private _settings As Settings

    Public Sub New(pluginSettings As Settings, Optional parentTextBox As TextBox = Nothing, Optional exampleImageFile As String = Nothing)

        InitializeComponent()
        Me._settings = pluginSettings
        Me.parentTextBox = parentTextBox
        ' The path is only stored here; it is displayed on Load.
        _exampleImage = exampleImageFile

    End Sub

    Friend Property ExampleImage As String
        Get
            Return _exampleImage
        End Get
        Set(value As String)
            _exampleImage = value
            ' A blank path clears the list instead of reading a file.
            txtImage.Text = If(Not _exampleImage.IsEmpty(True), _exampleImage, "")
            If _exampleImage.IsNotEmpty() Then
                ShowExifData(_exampleImage)
            Else
                lvwTags.Items.Clear()
            End If
        End Set
    End Property

    Private Sub Examples_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Plugin.Host.App.Forms.Register(Me, RegisterFormOptions.None)
        txtImage.SetCueBanner("Select an image to view its EXIF tags, if it has any...")
        ' Assigning the field back through the property runs the setter, which shows the image
        ' passed to the constructor.
        ExampleImage = _exampleImage

    End Sub

    Private Sub Examples_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing

        ' Lets the editor's viewer button open a new window next time.
        Editors.SettingsEditor.exifViewerForm = Nothing

    End Sub

    Private Sub lvwTags_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lvwTags.DragEnter

        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        Dim images() As String
        Try
            images = e.Data.GetData(DataFormats.FileDrop)
        Catch ex As Exception
            e.Effect = DragDropEffects.None
            Exit Sub
        End Try
        If images Is Nothing OrElse images.Count = 0 Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        ' Only the first dropped path counts. The Link cursor appears when that path is an
        ' existing file; otherwise the drop is refused.
        e.Effect = If(images(0).IsFile(False), DragDropEffects.Link, DragDropEffects.None)

    End Sub

    Private Sub lvwTags_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles lvwTags.DragDrop

        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        Dim images() As String
        Try
            images = e.Data.GetData(DataFormats.FileDrop)
        Catch ex As Exception
            e.Effect = DragDropEffects.None
            Exit Sub
        End Try
        If images Is Nothing OrElse images.Count = 0 Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        If images(0).IsFile(False) Then
            txtImage.Text = images(0)
            ShowExifData(txtImage.Text)
        End If

    End Sub

    Private Sub lvwTags_DoubleClick(sender As Object, e As MouseEventArgs) Handles lvwTags.DoubleClick

        If (Me.parentTextBox Is Nothing) OrElse
           (Me.lvwTags.SelectedItems.Count = 0) Then Exit Sub
        ' The Tag holds the key/value pair set in ShowExifData. Keys containing "comment" are
        ' never inserted. A key such as "Date Time Digitized" becomes %DATETIMEDIGITIZED%.
        Dim Current As KeyValuePair(Of String, String) = CType(Me.lvwTags.SelectedItems(0).Tag, KeyValuePair(Of String, String))
        If Current.Key.ToLower().Contains("comment") Then Exit Sub
        Me.parentTextBox.SelectedText = "%" & Current.Key.Replace(" ", "").ToUpper() & "%"

    End Sub

    Private Sub cmdPhoto_Click(sender As System.Object, e As System.EventArgs) Handles cmdPhoto.Click

        dlgOpen.Title = "Select the file to view the EXIF data of..."
        dlgOpen.Filter = "Supported Images (jpg;heic)|*.jpg;*.jpeg;*.jpe;*.jif;*.jfif;*.jfi;*.heic;*.heics;*.heif;*.heifs|All Files (*.*)|*.*"
        If dlgOpen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtImage.Text = dlgOpen.FileName
            ShowExifData(txtImage.Text)
        End If

    End Sub

    Private Sub ShowExifData(fileName As String)

        Dim tagValues As Dictionary(Of String, String) = ExifImage.GetValues(fileName, Me._settings)
        With Me.lvwTags
            .BeginUpdate()
            .Items.Clear()
            ' When GetValues returns Nothing the list stays empty. Each item keeps its pair in Tag
            ' for the double-click handler.
            If tagValues IsNot Nothing Then
                For Each pair As KeyValuePair(Of String, String) In tagValues
                    Dim Item As New ListViewItem(pair.Key) With {.Tag = pair}
                    Item.SubItems.Add(pair.Value.ToString())
                    .Items.Add(Item)
                Next
            End If
            .EndUpdate()
        End With

    End Sub

End Class
End Namespace
