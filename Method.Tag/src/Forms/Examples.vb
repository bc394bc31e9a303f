' Displays the metadata tags of an audio file opened through TagLib, and lets the user insert
' matching placeholder tokens into another form's text box. A file path can arrive from the open
' dialog or from a drop onto the list view, and both routes set the path box and then call
' ShowTagData. ShowTagData rebuilds the list, and AddItem stores a "%NAME%" key on each row. The
' double-click handler reads that key back and inserts it into the text box supplied to the
' constructor. When the form closes, the settings editor's reference to it is cleared.
Imports FW.ExtensionMethods.ArrayExtensions
Imports FW.ExtensionMethods.StringExtensions
Imports FW.ExtensionMethods.TextBoxExtensions
Imports FW.AppFramework.AppForms
Imports TagLib

Namespace Forms
Friend Class Examples
    Inherits Form

    ''' <summary>
    ''' Target for inserted tokens. When it is Nothing, double-clicking a row does nothing, so the
    ''' form only acts as a viewer.
    ''' </summary>
    Private parentTextBox As System.Windows.Forms.TextBox
    Private _settings As Settings

    ''' <summary>
    ''' The parent text box is optional. Passing one is what makes the double-click insertion
    ''' feature available.
    ''' </summary>
    Public Sub New(pluginSettings As Settings, Optional parentTextBox As System.Windows.Forms.TextBox = Nothing)

        InitializeComponent()

        _settings        = pluginSettings
        Me.parentTextBox = parentTextBox
    End Sub

    Private Sub Examples_Load(sender As Object, e As EventArgs) _
        Handles Me.Load

        Plugin.Host.App.Forms.Register(Me, RegisterFormOptions.Auto)

        txtAudio.SetCueBanner("Select an image to view its EXIF tags, if it has any...")
    End Sub

    Private Sub Examples_FormClosing(sender As Object, e As FormClosingEventArgs) _
        Handles Me.FormClosing

        ' Clears the shared reference held by the settings editor, so that it no longer points at
        ' this form once it closes.
        Editors.SettingsEditor.tagViewerForm = Nothing
    End Sub

    Private Sub lvwTags_DragEnter(sender As Object, e As DragEventArgs) _
        Handles lvwTags.DragEnter

        ' Only file-drop data is accepted. Any other format gets no drop effect, so the cursor
        ' shows the drop as refused.
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        Dim droppedFiles As String()

        Try
            droppedFiles = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())

        Catch ex As Exception
            e.Effect = DragDropEffects.None
            Exit Sub
        End Try

        ' Only the first dropped path is considered, and any further paths are ignored. An empty
        ' or missing array is refused here.
        If droppedFiles Is Nothing OrElse droppedFiles.Count = 0 Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        ' Link is offered only when the first path passes IsFile. This matches the check the
        ' DragDrop handler repeats before loading.
        e.Effect = If(droppedFiles(0).IsFile(False), DragDropEffects.Link, DragDropEffects.None)
    End Sub

    Private Sub lvwTags_DragDrop(sender As Object, e As DragEventArgs) _
        Handles lvwTags.DragDrop

        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        Dim droppedFiles As String()

        Try
            droppedFiles = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())

        Catch ex As Exception
            e.Effect = DragDropEffects.None
            Exit Sub
        End Try

        If droppedFiles Is Nothing OrElse droppedFiles.Count = 0 Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        ' The path is written to the text box first, and the load then reads it back from there.
        ' This keeps the displayed path and the listed tags in sync.
        If droppedFiles(0).IsFile(False) Then
            txtAudio.Text = droppedFiles(0)
            ShowTagData(txtAudio.Text)
        End If
    End Sub

    Private Sub lvwTags_DoubleClick(sender As Object, e As MouseEventArgs) _
        Handles lvwTags.DoubleClick

        If parentTextBox Is Nothing OrElse lvwTags.SelectedItems.Count = 0 Then Exit Sub

        Dim item As KeyValuePair(Of String, String)

        ' Each row's Tag holds the KeyValuePair created by AddItem. The cast relies on every row
        ' having been added through that method.
        item = DirectCast(lvwTags.SelectedItems(0).Tag, KeyValuePair(Of String, String))

        If item.Key.ToLower.Contains("comment") Then Exit Sub

        ' Assigning SelectedText replaces the current selection, or inserts at the caret if
        ' nothing is selected. For example, the Beats per Minute row inserts "%BPM%".
        parentTextBox.SelectedText = item.Key.Replace(" ", "").ToUpper
    End Sub

    Private Sub cmdAudio_Click(sender As Object, e As EventArgs) _
        Handles cmdAudio.Click

        dlgOpen.Title  = "Select the audio file to view the Tag data of..."
        dlgOpen.Filter = "Audio (*.mp3)|*.mp3|All Files (*.*)|*.*"

        ' Cancelling the dialog leaves the current path and list untouched.
        If dlgOpen.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        txtAudio.Text = dlgOpen.FileName
        ShowTagData(txtAudio.Text)
    End Sub

    Private Sub ShowTagData(fileName As String)

        With lvwTags
            ' BeginUpdate must always be paired with EndUpdate. For that reason, the error path
            ' below also calls EndUpdate before leaving.
            .BeginUpdate()
            .Items.Clear()

            Dim tagFile As File

            Try
                ' If TagLib cannot open or recognise the file, a message is shown. The list is
                ' left empty because it was already cleared above.
                tagFile = File.Create(fileName)

            Catch ex As Exception
                Plugin.Host.App.Message("Error: " & ex.Message, Nothing, MessageBoxButtons.OK, MessageBoxIcon.Error, "\t\", "|")
                .EndUpdate()
                Exit Sub
            End Try

            ' Rows are added in this fixed order. Numeric fields that read as zero are passed as
            ' empty, so AddItem shows them as "-". A disc number of 3 is padded to "03", while
            ' year and BPM are not padded.
            AddItem("Album Title", tagFile.Tag.Album,
                    "ALBUM_TITLE")
            AddItem("Amazon ID", tagFile.Tag.AmazonId,
                    "AMAZON_ID")
            AddItem("Album Artist", tagFile.Tag.AlbumArtists.AsString(""),
                    "ALBUM_ARTISTS")
            AddItem("Beats per Minute", If(tagFile.Tag.BeatsPerMinute > 0, tagFile.Tag.BeatsPerMinute.ToString(), ""),
                    "BPM")
            AddItem("Composers", tagFile.Tag.Composers.AsString(""),
                    "COMPOSERS")
            AddItem("Conductor", tagFile.Tag.Conductor,
                    "CONDUCTOR")
            AddItem("Copyright", tagFile.Tag.Copyright,
                    "COPYRIGHT")
            AddItem("Disc", If(tagFile.Tag.Disc > 0, tagFile.Tag.Disc.ToString("00"), ""),
                    "DISC")
            AddItem("Disc Count", If(tagFile.Tag.DiscCount > 0, tagFile.Tag.DiscCount.ToString("00"), ""),
                    "DISC_COUNT")
            AddItem("Album - Artist, First", tagFile.Tag.FirstAlbumArtist,
                    "ALBUM_ARTIST_FIRST")
            AddItem("Composer, First", tagFile.Tag.FirstComposer,
                    "COMPOSER_FIRST")
            AddItem("Genre, First", tagFile.Tag.FirstGenre,
                    "GENRE_FIRST")
            AddItem("Performer, First", tagFile.Tag.FirstPerformer,
                    "PERFORMER_FIRST")
            AddItem("Genres", tagFile.Tag.Genres.AsString(""),
                    "GENRES")
            AddItem("Grouping", tagFile.Tag.Grouping,
                    "GROUPING")
            AddItem("Music IP ID", tagFile.Tag.MusicIpId,
                    "MUSIC_IP_ID")
            AddItem("Performers", tagFile.Tag.Performers.AsString(""),
                    "PERFORMERS")
            AddItem("Title", tagFile.Tag.Title,
                    "TITLE")
            AddItem("Track", If(tagFile.Tag.Track > 0, tagFile.Tag.Track.ToString("00"), ""),
                    "TRACK")
            AddItem("Track Count", If(tagFile.Tag.TrackCount > 0, tagFile.Tag.TrackCount.ToString("00"), ""),
                    "TRACK_COUNT")
            AddItem("Year", If(tagFile.Tag.Year > 0, tagFile.Tag.Year.ToString(), ""),
                    "YEAR")

            AddItem("Music Brainz: Artist ID", tagFile.Tag.MusicBrainzArtistId,
                    "MUSICBRAINZ_ARTIST_ID")
            AddItem("Music Brainz: Track ID", tagFile.Tag.MusicBrainzTrackId,
                    "MUSICBRAINZ_TRACK_ID")
            AddItem("Music Brainz: Disc ID", tagFile.Tag.MusicBrainzDiscId,
                    "MUSICBRAINZ_DISC_ID")
            AddItem("Music Brainz: Release Artist ID", tagFile.Tag.MusicBrainzReleaseArtistId,
                    "MUSICBRAINZ_RELEASE_ARTIST_ID")
            AddItem("Music Brainz: Release Country", tagFile.Tag.MusicBrainzReleaseCountry,
                    "MUSICBRAINZ_RELEASE_COUNTRY")
            AddItem("Music Brainz: Release ID", tagFile.Tag.MusicBrainzReleaseId,
                    "MUSICBRAINZ_RELEASE_ID")
            AddItem("Music Brainz: Release Status", tagFile.Tag.MusicBrainzReleaseStatus,
                    "MUSICBRAINZ_RELEASE_STATUS")
            AddItem("Music Brainz: Release Type", tagFile.Tag.MusicBrainzReleaseType,
                    "MUSICBRAINZ_RELEASE_TYPE")

            ' Any exception from Dispose is discarded, so EndUpdate still runs and the list is
            ' redrawn.
            Try : tagFile.Dispose() : Catch : End Try

            .EndUpdate()
        End With
    End Sub

    Private Sub AddItem(name As String, value As String, tag As String)

        ' Only the key is used, and it is read by the double-click handler. The tag "TRACK"
        ' becomes the key "%TRACK%". The value half of the pair is always empty.
        Dim item = New KeyValuePair(Of String, String)(String.Format("%{0}%", tag), "")

        Dim vItem = New ListViewItem(name) With {.Tag = item}

        ' Empty values are displayed as a dimmed "-". The key is kept regardless, so the
        ' placeholder can still be inserted for a field with no data.
        If value.IsEmpty(True) Then
            vItem.ForeColor = SystemColors.ControlDark
            value = "-"
        End If

        vItem.SubItems.Add(value)
        lvwTags.Items.Add(vItem)
    End Sub

End Class
End Namespace
