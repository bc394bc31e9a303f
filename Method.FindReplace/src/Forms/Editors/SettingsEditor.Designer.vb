Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.ComponentModel.ToolboxItem(False)> _
<Global.System.Xml.Serialization.XmlType("Method.FindReplace")> _
Partial Class SettingsEditor
    Inherits FS.Plugins.Forms.Editors.SettingsEditor

    'Form overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
        Me.txtFile_Find = New System.Windows.Forms.TextBox()
        Me.labFile_Find = New System.Windows.Forms.Label()
        Me.dlgOpen = New System.Windows.Forms.OpenFileDialog()
        Me.ctxTags = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlbumTitleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AlbumArtistsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BeatsPerMinuteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComposersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConductorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CopyrightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GroupingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MusicIPIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerformersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrackCountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YearToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.AlbumArtistFirstToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ComposerFirstToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GenreFirstToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PerformerFirstToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MusicBrainzToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArtistIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrackIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DiscIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReleaseArtistIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReleaseCountryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReleaseIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReleaseStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReleaseTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OtherToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AmazonIDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lvwEntries = New FW.Forms.Controls.ListView()
        Me.lvwEntries_Find = New System.Windows.Forms.ColumnHeader()
        Me.lvwEntries_ReplacePath = New System.Windows.Forms.ColumnHeader()
        Me.lvwEntries_ReplaceFile = New System.Windows.Forms.ColumnHeader()
        Me.tbrEntries = New System.Windows.Forms.ToolStrip()
        Me.tbrEntries_Add = New System.Windows.Forms.ToolStripButton()
        Me.tbrEntries_Remove = New System.Windows.Forms.ToolStripButton()
        Me.tbrEntries_Save = New System.Windows.Forms.ToolStripButton()
        Me.tbrEntries_Load = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrEntries_Clear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbrEntries_Verify = New System.Windows.Forms.ToolStripButton()
        Me.txtFile_Replace = New FW.Forms.Controls.TextBoxEx()
        Me.labFile_Replace = New System.Windows.Forms.Label()
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.panelProperties = New System.Windows.Forms.Panel()
        Me.labResult = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTestData = New System.Windows.Forms.TextBox()
        Me.labTestData = New System.Windows.Forms.Label()
        Me.txtPath_Replace = New System.Windows.Forms.TextBox()
        Me.labPath_Replace = New System.Windows.Forms.Label()
        Me.ctxTags.SuspendLayout()
        Me.tbrEntries.SuspendLayout()
        Me.panelProperties.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 32766
        Me.ToolTip.FieldSeparator = New Char() {"|"c}
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.OwnerDraw = True
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
        '
        'txtFile_Find
        '
        Me.txtFile_Find.Location = New System.Drawing.Point(49, 4)
        Me.txtFile_Find.Name = "txtFile_Find"
        Me.txtFile_Find.Size = New System.Drawing.Size(446, 21)
        Me.txtFile_Find.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.txtFile_Find, "Find|The regular expression to use to find a string.")
        '
        'labFile_Find
        '
        Me.labFile_Find.AutoSize = True
        Me.labFile_Find.Location = New System.Drawing.Point(16, 7)
        Me.labFile_Find.Name = "labFile_Find"
        Me.labFile_Find.Size = New System.Drawing.Size(27, 13)
        Me.labFile_Find.TabIndex = 8
        Me.labFile_Find.Text = "Find"
        Me.ToolTip.SetToolTip(Me.labFile_Find, "Find|The regular expression to use to find a string.")
        '
        'ctxTags
        '
        Me.ctxTags.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TitleToolStripMenuItem, Me.AlbumTitleToolStripMenuItem, Me.AlbumArtistsToolStripMenuItem, Me.BeatsPerMinuteToolStripMenuItem, Me.ComposersToolStripMenuItem, Me.ConductorsToolStripMenuItem, Me.CopyrightToolStripMenuItem, Me.DiscToolStripMenuItem, Me.DiscCountToolStripMenuItem, Me.GenresToolStripMenuItem, Me.GroupingToolStripMenuItem, Me.MusicIPIDToolStripMenuItem, Me.PerformersToolStripMenuItem, Me.TrackToolStripMenuItem, Me.TrackCountToolStripMenuItem, Me.YearToolStripMenuItem, Me.ToolStripSeparator3, Me.AlbumArtistFirstToolStripMenuItem, Me.ComposerFirstToolStripMenuItem, Me.GenreFirstToolStripMenuItem, Me.PerformerFirstToolStripMenuItem, Me.ToolStripSeparator2, Me.MusicBrainzToolStripMenuItem, Me.OtherToolStripMenuItem})
        Me.ctxTags.Name = "ctxTags"
        Me.ctxTags.Size = New System.Drawing.Size(175, 500)
        '
        'TitleToolStripMenuItem
        '
        Me.TitleToolStripMenuItem.Name = "TitleToolStripMenuItem"
        Me.TitleToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.TitleToolStripMenuItem.Tag = "%TITLE%"
        Me.TitleToolStripMenuItem.Text = "Title"
        '
        'AlbumTitleToolStripMenuItem
        '
        Me.AlbumTitleToolStripMenuItem.Name = "AlbumTitleToolStripMenuItem"
        Me.AlbumTitleToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AlbumTitleToolStripMenuItem.Tag = "%ALBUM_TITLE%"
        Me.AlbumTitleToolStripMenuItem.Text = "Album Title"
        '
        'AlbumArtistsToolStripMenuItem
        '
        Me.AlbumArtistsToolStripMenuItem.Name = "AlbumArtistsToolStripMenuItem"
        Me.AlbumArtistsToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AlbumArtistsToolStripMenuItem.Tag = "%ALBUM_ARTISTS%"
        Me.AlbumArtistsToolStripMenuItem.Text = "Album Artists"
        '
        'BeatsPerMinuteToolStripMenuItem
        '
        Me.BeatsPerMinuteToolStripMenuItem.Name = "BeatsPerMinuteToolStripMenuItem"
        Me.BeatsPerMinuteToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.BeatsPerMinuteToolStripMenuItem.Tag = "%BPM%"
        Me.BeatsPerMinuteToolStripMenuItem.Text = "Beats per Minute"
        '
        'ComposersToolStripMenuItem
        '
        Me.ComposersToolStripMenuItem.Name = "ComposersToolStripMenuItem"
        Me.ComposersToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ComposersToolStripMenuItem.Tag = "%COMPOSERS%"
        Me.ComposersToolStripMenuItem.Text = "Composers"
        '
        'ConductorsToolStripMenuItem
        '
        Me.ConductorsToolStripMenuItem.Name = "ConductorsToolStripMenuItem"
        Me.ConductorsToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ConductorsToolStripMenuItem.Tag = "%CONDUCTOR%"
        Me.ConductorsToolStripMenuItem.Text = "Conductors"
        '
        'CopyrightToolStripMenuItem
        '
        Me.CopyrightToolStripMenuItem.Name = "CopyrightToolStripMenuItem"
        Me.CopyrightToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.CopyrightToolStripMenuItem.Tag = "%COPYRIGHT%"
        Me.CopyrightToolStripMenuItem.Text = "Copyright"
        '
        'DiscToolStripMenuItem
        '
        Me.DiscToolStripMenuItem.Name = "DiscToolStripMenuItem"
        Me.DiscToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.DiscToolStripMenuItem.Tag = "%DISC%"
        Me.DiscToolStripMenuItem.Text = "Disc"
        '
        'DiscCountToolStripMenuItem
        '
        Me.DiscCountToolStripMenuItem.Name = "DiscCountToolStripMenuItem"
        Me.DiscCountToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.DiscCountToolStripMenuItem.Tag = "%DISC_COUNT%"
        Me.DiscCountToolStripMenuItem.Text = "Disc Count"
        '
        'GenresToolStripMenuItem
        '
        Me.GenresToolStripMenuItem.Name = "GenresToolStripMenuItem"
        Me.GenresToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.GenresToolStripMenuItem.Tag = "%GENRES%"
        Me.GenresToolStripMenuItem.Text = "Genres"
        '
        'GroupingToolStripMenuItem
        '
        Me.GroupingToolStripMenuItem.Name = "GroupingToolStripMenuItem"
        Me.GroupingToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.GroupingToolStripMenuItem.Tag = "%GROUPING%"
        Me.GroupingToolStripMenuItem.Text = "Grouping"
        '
        'MusicIPIDToolStripMenuItem
        '
        Me.MusicIPIDToolStripMenuItem.Name = "MusicIPIDToolStripMenuItem"
        Me.MusicIPIDToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.MusicIPIDToolStripMenuItem.Tag = "%MUSIC_IP_ID%"
        Me.MusicIPIDToolStripMenuItem.Text = "Music IP ID"
        '
        'PerformersToolStripMenuItem
        '
        Me.PerformersToolStripMenuItem.Name = "PerformersToolStripMenuItem"
        Me.PerformersToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.PerformersToolStripMenuItem.Tag = "%PERFORMERS%"
        Me.PerformersToolStripMenuItem.Text = "Performers"
        '
        'TrackToolStripMenuItem
        '
        Me.TrackToolStripMenuItem.Name = "TrackToolStripMenuItem"
        Me.TrackToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.TrackToolStripMenuItem.Tag = "%TRACK%"
        Me.TrackToolStripMenuItem.Text = "Track"
        '
        'TrackCountToolStripMenuItem
        '
        Me.TrackCountToolStripMenuItem.Name = "TrackCountToolStripMenuItem"
        Me.TrackCountToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.TrackCountToolStripMenuItem.Tag = "%TRACK_COUNT%"
        Me.TrackCountToolStripMenuItem.Text = "Track Count"
        '
        'YearToolStripMenuItem
        '
        Me.YearToolStripMenuItem.Name = "YearToolStripMenuItem"
        Me.YearToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.YearToolStripMenuItem.Tag = "%YEAR%"
        Me.YearToolStripMenuItem.Text = "Year"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(171, 6)
        '
        'AlbumArtistFirstToolStripMenuItem
        '
        Me.AlbumArtistFirstToolStripMenuItem.Name = "AlbumArtistFirstToolStripMenuItem"
        Me.AlbumArtistFirstToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.AlbumArtistFirstToolStripMenuItem.Tag = "%ALBUM_ARTIST_FIRST%"
        Me.AlbumArtistFirstToolStripMenuItem.Text = "Album Artist (First)"
        '
        'ComposerFirstToolStripMenuItem
        '
        Me.ComposerFirstToolStripMenuItem.Name = "ComposerFirstToolStripMenuItem"
        Me.ComposerFirstToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.ComposerFirstToolStripMenuItem.Tag = "%COMPOSER_FIRST%"
        Me.ComposerFirstToolStripMenuItem.Text = "Composer (First)"
        '
        'GenreFirstToolStripMenuItem
        '
        Me.GenreFirstToolStripMenuItem.Name = "GenreFirstToolStripMenuItem"
        Me.GenreFirstToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.GenreFirstToolStripMenuItem.Tag = "%GENRE_FIRST%"
        Me.GenreFirstToolStripMenuItem.Text = "Genre (First)"
        '
        'PerformerFirstToolStripMenuItem
        '
        Me.PerformerFirstToolStripMenuItem.Name = "PerformerFirstToolStripMenuItem"
        Me.PerformerFirstToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.PerformerFirstToolStripMenuItem.Tag = "%PERFORMER_FIRST%"
        Me.PerformerFirstToolStripMenuItem.Text = "Performer (First)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(171, 6)
        '
        'MusicBrainzToolStripMenuItem
        '
        Me.MusicBrainzToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArtistIDToolStripMenuItem, Me.TrackIDToolStripMenuItem, Me.DiscIDToolStripMenuItem, Me.ToolStripSeparator1, Me.ReleaseArtistIDToolStripMenuItem, Me.ReleaseCountryToolStripMenuItem, Me.ReleaseIDToolStripMenuItem, Me.ReleaseStatusToolStripMenuItem, Me.ReleaseTypeToolStripMenuItem})
        Me.MusicBrainzToolStripMenuItem.Name = "MusicBrainzToolStripMenuItem"
        Me.MusicBrainzToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.MusicBrainzToolStripMenuItem.Text = "Music Brainz"
        '
        'ArtistIDToolStripMenuItem
        '
        Me.ArtistIDToolStripMenuItem.Name = "ArtistIDToolStripMenuItem"
        Me.ArtistIDToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ArtistIDToolStripMenuItem.Tag = "%MUSICBRAINZ_ARTIST_ID%"
        Me.ArtistIDToolStripMenuItem.Text = "Artist ID"
        '
        'TrackIDToolStripMenuItem
        '
        Me.TrackIDToolStripMenuItem.Name = "TrackIDToolStripMenuItem"
        Me.TrackIDToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.TrackIDToolStripMenuItem.Tag = "%MUSICBRAINZ_TRACK_ID%"
        Me.TrackIDToolStripMenuItem.Text = "Track ID"
        '
        'DiscIDToolStripMenuItem
        '
        Me.DiscIDToolStripMenuItem.Name = "DiscIDToolStripMenuItem"
        Me.DiscIDToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.DiscIDToolStripMenuItem.Tag = "%MUSICBRAINZ_DISC_ID%"
        Me.DiscIDToolStripMenuItem.Text = "Disc ID"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(156, 6)
        '
        'ReleaseArtistIDToolStripMenuItem
        '
        Me.ReleaseArtistIDToolStripMenuItem.Name = "ReleaseArtistIDToolStripMenuItem"
        Me.ReleaseArtistIDToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ReleaseArtistIDToolStripMenuItem.Tag = "%MUSICBRAINZ_RELEASE_ARTIST_ID%"
        Me.ReleaseArtistIDToolStripMenuItem.Text = "Release Artist ID"
        '
        'ReleaseCountryToolStripMenuItem
        '
        Me.ReleaseCountryToolStripMenuItem.Name = "ReleaseCountryToolStripMenuItem"
        Me.ReleaseCountryToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ReleaseCountryToolStripMenuItem.Tag = "%MUSICBRAINZ_RELEASE_COUNTRY%"
        Me.ReleaseCountryToolStripMenuItem.Text = "Release Country"
        '
        'ReleaseIDToolStripMenuItem
        '
        Me.ReleaseIDToolStripMenuItem.Name = "ReleaseIDToolStripMenuItem"
        Me.ReleaseIDToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ReleaseIDToolStripMenuItem.Tag = "%MUSICBRAINZ_RELEASE_ID%"
        Me.ReleaseIDToolStripMenuItem.Text = "Release ID"
        '
        'ReleaseStatusToolStripMenuItem
        '
        Me.ReleaseStatusToolStripMenuItem.Name = "ReleaseStatusToolStripMenuItem"
        Me.ReleaseStatusToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ReleaseStatusToolStripMenuItem.Tag = "%MUSICBRAINZ_RELEASE_STATUS%"
        Me.ReleaseStatusToolStripMenuItem.Text = "Release Status"
        '
        'ReleaseTypeToolStripMenuItem
        '
        Me.ReleaseTypeToolStripMenuItem.Name = "ReleaseTypeToolStripMenuItem"
        Me.ReleaseTypeToolStripMenuItem.Size = New System.Drawing.Size(159, 22)
        Me.ReleaseTypeToolStripMenuItem.Tag = "%MUSICBRAINZ_RELEASE_TYPE%"
        Me.ReleaseTypeToolStripMenuItem.Text = "Release Type"
        '
        'OtherToolStripMenuItem
        '
        Me.OtherToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AmazonIDToolStripMenuItem})
        Me.OtherToolStripMenuItem.Name = "OtherToolStripMenuItem"
        Me.OtherToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.OtherToolStripMenuItem.Text = "Other"
        '
        'AmazonIDToolStripMenuItem
        '
        Me.AmazonIDToolStripMenuItem.Name = "AmazonIDToolStripMenuItem"
        Me.AmazonIDToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.AmazonIDToolStripMenuItem.Tag = "%AMAZON_ID%"
        Me.AmazonIDToolStripMenuItem.Text = "Amazon ID"
        '
        'lvwEntries
        '
        Me.lvwEntries.AllowItemReorder = True
        Me.lvwEntries.AlternateLineColor = System.Drawing.Color.Empty
        Me.lvwEntries.CheckBoxes = True
        Me.lvwEntries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwEntries_Find, Me.lvwEntries_ReplacePath, Me.lvwEntries_ReplaceFile})
        Me.lvwEntries.FullRowSelect = True
        Me.lvwEntries.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwEntries.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
        Me.lvwEntries.Location = New System.Drawing.Point(3, 28)
        Me.lvwEntries.MultiSelect = False
        Me.lvwEntries.Name = "lvwEntries"
        Me.lvwEntries.Size = New System.Drawing.Size(495, 152)
        Me.lvwEntries.TabIndex = 1
        Me.lvwEntries.UseCompatibleStateImageBehavior = False
        Me.lvwEntries.View = System.Windows.Forms.View.Details
        '
        'lvwEntries_Find
        '
        Me.lvwEntries_Find.Text = "Find"
        Me.lvwEntries_Find.Width = 196
        '
        'lvwEntries_ReplacePath
        '
        Me.lvwEntries_ReplacePath.Text = "Insert into Path"
        Me.lvwEntries_ReplacePath.Width = 142
        '
        'lvwEntries_ReplaceFile
        '
        Me.lvwEntries_ReplaceFile.Text = "Insert into Filename"
        Me.lvwEntries_ReplaceFile.Width = 133
        '
        'tbrEntries
        '
        Me.tbrEntries.AutoSize = False
        Me.tbrEntries.Dock = System.Windows.Forms.DockStyle.None
        Me.tbrEntries.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbrEntries.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrEntries_Add, Me.tbrEntries_Remove, Me.tbrEntries_Save, Me.tbrEntries_Load, Me.ToolStripSeparator4, Me.tbrEntries_Clear, Me.ToolStripSeparator5, Me.tbrEntries_Verify})
        Me.tbrEntries.Location = New System.Drawing.Point(3, 3)
        Me.tbrEntries.Name = "tbrEntries"
        Me.tbrEntries.Size = New System.Drawing.Size(495, 25)
        Me.tbrEntries.TabIndex = 0
        Me.tbrEntries.Text = "ToolStrip1"
        '
        'tbrEntries_Add
        '
        Me.tbrEntries_Add.Image = My.Resources.Resources.find
        Me.tbrEntries_Add.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrEntries_Add.Name = "tbrEntries_Add"
        Me.tbrEntries_Add.Size = New System.Drawing.Size(49, 22)
        Me.tbrEntries_Add.Text = "&Add"
        '
        'tbrEntries_Remove
        '
        Me.tbrEntries_Remove.Image = My.Resources.Resources.find_delete
        Me.tbrEntries_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrEntries_Remove.Name = "tbrEntries_Remove"
        Me.tbrEntries_Remove.Size = New System.Drawing.Size(70, 22)
        Me.tbrEntries_Remove.Text = "&Remove"
        '
        'tbrEntries_Save
        '
        Me.tbrEntries_Save.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrEntries_Save.Image = My.Resources.Resources.folder_into
        Me.tbrEntries_Save.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrEntries_Save.Name = "tbrEntries_Save"
        Me.tbrEntries_Save.Size = New System.Drawing.Size(51, 22)
        Me.tbrEntries_Save.Text = "&Save"
        '
        'tbrEntries_Load
        '
        Me.tbrEntries_Load.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrEntries_Load.Image = My.Resources.Resources.folder_out
        Me.tbrEntries_Load.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrEntries_Load.Name = "tbrEntries_Load"
        Me.tbrEntries_Load.Size = New System.Drawing.Size(53, 22)
        Me.tbrEntries_Load.Text = "&Load"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'tbrEntries_Clear
        '
        Me.tbrEntries_Clear.Image = My.Resources.Resources.brush
        Me.tbrEntries_Clear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrEntries_Clear.Name = "tbrEntries_Clear"
        Me.tbrEntries_Clear.Size = New System.Drawing.Size(54, 22)
        Me.tbrEntries_Clear.Text = "&Clear"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'tbrEntries_Verify
        '
        Me.tbrEntries_Verify.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tbrEntries_Verify.Image = My.Resources.Resources.check
        Me.tbrEntries_Verify.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbrEntries_Verify.Name = "tbrEntries_Verify"
        Me.tbrEntries_Verify.Size = New System.Drawing.Size(56, 22)
        Me.tbrEntries_Verify.Text = "&Verify"
        Me.tbrEntries_Verify.ToolTipText = "Verify that all Find Replace entries are valid"
        '
        'txtFile_Replace
        '
        Me.txtFile_Replace.CustomCharacters = CType(resources.GetObject("txtFile_Replace.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtFile_Replace.Location = New System.Drawing.Point(210, 58)
        Me.txtFile_Replace.Name = "txtFile_Replace"
        Me.txtFile_Replace.Options = CType(256, FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtFile_Replace.Size = New System.Drawing.Size(285, 21)
        Me.txtFile_Replace.TabIndex = 2
        '
        'labFile_Replace
        '
        Me.labFile_Replace.AutoSize = True
        Me.labFile_Replace.Location = New System.Drawing.Point(102, 61)
        Me.labFile_Replace.Name = "labFile_Replace"
        Me.labFile_Replace.Size = New System.Drawing.Size(102, 13)
        Me.labFile_Replace.TabIndex = 5
        Me.labFile_Replace.Text = "Insert into Filename"
        '
        'panelProperties
        '
        Me.panelProperties.BackColor = System.Drawing.Color.Transparent
        Me.panelProperties.Controls.Add(Me.labResult)
        Me.panelProperties.Controls.Add(Me.Label1)
        Me.panelProperties.Controls.Add(Me.txtTestData)
        Me.panelProperties.Controls.Add(Me.labTestData)
        Me.panelProperties.Controls.Add(Me.txtFile_Find)
        Me.panelProperties.Controls.Add(Me.labFile_Find)
        Me.panelProperties.Controls.Add(Me.txtPath_Replace)
        Me.panelProperties.Controls.Add(Me.labPath_Replace)
        Me.panelProperties.Controls.Add(Me.txtFile_Replace)
        Me.panelProperties.Controls.Add(Me.labFile_Replace)
        Me.panelProperties.Location = New System.Drawing.Point(3, 182)
        Me.panelProperties.Name = "panelProperties"
        Me.panelProperties.Size = New System.Drawing.Size(497, 137)
        Me.panelProperties.TabIndex = 7
        '
        'labResult
        '
        Me.labResult.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.labResult.Location = New System.Drawing.Point(51, 113)
        Me.labResult.Name = "labResult"
        Me.labResult.Size = New System.Drawing.Size(443, 15)
        Me.labResult.TabIndex = 4
        Me.labResult.TabStop = True
        Me.labResult.Text = "..."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 113)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Result"
        '
        'txtTestData
        '
        Me.txtTestData.Location = New System.Drawing.Point(49, 85)
        Me.txtTestData.Name = "txtTestData"
        Me.txtTestData.Size = New System.Drawing.Size(446, 21)
        Me.txtTestData.TabIndex = 3
        '
        'labTestData
        '
        Me.labTestData.AutoSize = True
        Me.labTestData.Location = New System.Drawing.Point(15, 88)
        Me.labTestData.Name = "labTestData"
        Me.labTestData.Size = New System.Drawing.Size(28, 13)
        Me.labTestData.TabIndex = 12
        Me.labTestData.Text = "Test"
        '
        'txtPath_Replace
        '
        Me.txtPath_Replace.Location = New System.Drawing.Point(210, 31)
        Me.txtPath_Replace.Name = "txtPath_Replace"
        Me.txtPath_Replace.Size = New System.Drawing.Size(285, 21)
        Me.txtPath_Replace.TabIndex = 1
        '
        'labPath_Replace
        '
        Me.labPath_Replace.AutoSize = True
        Me.labPath_Replace.Location = New System.Drawing.Point(122, 34)
        Me.labPath_Replace.Name = "labPath_Replace"
        Me.labPath_Replace.Size = New System.Drawing.Size(82, 13)
        Me.labPath_Replace.TabIndex = 10
        Me.labPath_Replace.Text = "Insert into Path"
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.panelProperties)
        Me.Controls.Add(Me.tbrEntries)
        Me.Controls.Add(Me.lvwEntries)
        Me.Name = "SettingsEditor"
        Me.Watermark = My.Resources.Resources.replace2_faded
        Me.WatermarkOffset = New System.Drawing.Point(-8, 0)
        Me.ctxTags.ResumeLayout(False)
        Me.tbrEntries.ResumeLayout(False)
        Me.tbrEntries.PerformLayout()
        Me.panelProperties.ResumeLayout(False)
        Me.panelProperties.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ctxTags As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlbumTitleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MusicBrainzToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ArtistIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrackIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiscIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ReleaseArtistIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReleaseCountryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReleaseIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReleaseStatusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReleaseTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlbumArtistsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BeatsPerMinuteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComposersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConductorsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyrightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiscToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DiscCountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenresToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MusicIPIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerformersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrackToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrackCountToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AlbumArtistFirstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ComposerFirstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GenreFirstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PerformerFirstToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OtherToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AmazonIDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lvwEntries As FW.Forms.Controls.ListView
    Friend WithEvents lvwEntries_Find As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwEntries_ReplacePath As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbrEntries As System.Windows.Forms.ToolStrip
    Friend WithEvents tbrEntries_Add As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrEntries_Remove As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtFile_Replace As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labFile_Replace As System.Windows.Forms.Label
    Friend WithEvents tbrEntries_Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbrEntries_Load As System.Windows.Forms.ToolStripButton
    Friend WithEvents dlgSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents panelProperties As System.Windows.Forms.Panel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrEntries_Clear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbrEntries_Verify As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtFile_Find As System.Windows.Forms.TextBox
    Friend WithEvents labFile_Find As System.Windows.Forms.Label
    Friend WithEvents txtPath_Replace As System.Windows.Forms.TextBox
    Friend WithEvents labPath_Replace As System.Windows.Forms.Label
    Friend WithEvents lvwEntries_ReplaceFile As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtTestData As System.Windows.Forms.TextBox
    Friend WithEvents labTestData As System.Windows.Forms.Label
    Friend WithEvents Label1 As Label
    Friend WithEvents labResult As Label
End Class
End Namespace
