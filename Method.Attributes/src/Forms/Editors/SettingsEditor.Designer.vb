Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsEditor
    Inherits Global.FS.Plugins.Forms.Editors.SettingsEditor

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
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
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
        Me.ToolTip = New Global.FW.Forms.Controls.ToolTipEx(Me.components)
        Me.chkIgnoreAttributelessItems = New System.Windows.Forms.CheckBox()
        Me.chkReadOnly = New System.Windows.Forms.CheckBox()
        Me.chkOffline = New System.Windows.Forms.CheckBox()
        Me.chkNotIndexed = New System.Windows.Forms.CheckBox()
        Me.chkHidden = New System.Windows.Forms.CheckBox()
        Me.chkEncrypted = New System.Windows.Forms.CheckBox()
        Me.chkCompressed = New System.Windows.Forms.CheckBox()
        Me.chkArchive = New System.Windows.Forms.CheckBox()
        Me.chkSystem = New System.Windows.Forms.CheckBox()
        Me.chkTemporary = New System.Windows.Forms.CheckBox()
        Me.chkNormal = New System.Windows.Forms.CheckBox()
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
        Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
        Me.txtReadOnly = New Global.FW.Forms.Controls.TextBoxEx()
        Me.txtOffline = New Global.FW.Forms.Controls.TextBoxEx()
        Me.txtNotIndexed = New Global.FW.Forms.Controls.TextBoxEx()
        Me.txtHidden = New Global.FW.Forms.Controls.TextBoxEx()
        Me.txtEncrypted = New Global.FW.Forms.Controls.TextBoxEx()
        Me.txtCompressed = New Global.FW.Forms.Controls.TextBoxEx()
        Me.txtArchive = New Global.FW.Forms.Controls.TextBoxEx()
        Me.txtSystem = New Global.FW.Forms.Controls.TextBoxEx()
        Me.txtTemporary = New Global.FW.Forms.Controls.TextBoxEx()
        Me.labInformation = New System.Windows.Forms.Label()
        Me.txtNormal = New Global.FW.Forms.Controls.TextBoxEx()
        Me.ctxTags.SuspendLayout()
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
        'chkIgnoreAttributelessItems
        '
        Me.chkIgnoreAttributelessItems.AutoSize = True
        Me.chkIgnoreAttributelessItems.BackColor = System.Drawing.Color.Transparent
        Me.chkIgnoreAttributelessItems.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkIgnoreAttributelessItems.Location = New System.Drawing.Point(34, 283)
        Me.chkIgnoreAttributelessItems.Name = "chkIgnoreAttributelessItems"
        Me.chkIgnoreAttributelessItems.Size = New System.Drawing.Size(436, 18)
        Me.chkIgnoreAttributelessItems.TabIndex = 69
        Me.chkIgnoreAttributelessItems.Text = "I&gnore any items that have no attributes set (otherwise place into root destinat" & _
    "ion)."
        Me.ToolTip.SetToolTip(Me.chkIgnoreAttributelessItems, "&Ignore any items that have no attributes set|Unchecking this will cause FileSieve" & _
        " to place any items that have no attributes set into the root of the Destination" & _
        " location")
        Me.chkIgnoreAttributelessItems.UseVisualStyleBackColor = False
        '
        'chkReadOnly
        '
        Me.chkReadOnly.AutoSize = True
        Me.chkReadOnly.BackColor = System.Drawing.Color.Transparent
        Me.chkReadOnly.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkReadOnly.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkReadOnly.Location = New System.Drawing.Point(254, 159)
        Me.chkReadOnly.Name = "chkReadOnly"
        Me.chkReadOnly.Size = New System.Drawing.Size(83, 18)
        Me.chkReadOnly.TabIndex = 55
        Me.chkReadOnly.Text = "&Read-Only"
        Me.chkReadOnly.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkReadOnly, "The file is read-only.")
        Me.chkReadOnly.UseVisualStyleBackColor = False
        '
        'chkOffline
        '
        Me.chkOffline.AutoSize = True
        Me.chkOffline.BackColor = System.Drawing.Color.Transparent
        Me.chkOffline.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkOffline.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkOffline.Location = New System.Drawing.Point(273, 131)
        Me.chkOffline.Name = "chkOffline"
        Me.chkOffline.Size = New System.Drawing.Size(64, 18)
        Me.chkOffline.TabIndex = 53
        Me.chkOffline.Text = "&Offline"
        Me.chkOffline.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkOffline, "The file is offline. The data of the file is not immediately available.")
        Me.chkOffline.UseVisualStyleBackColor = False
        '
        'chkNotIndexed
        '
        Me.chkNotIndexed.AutoSize = True
        Me.chkNotIndexed.BackColor = System.Drawing.Color.Transparent
        Me.chkNotIndexed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNotIndexed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNotIndexed.Location = New System.Drawing.Point(5, 239)
        Me.chkNotIndexed.Name = "chkNotIndexed"
        Me.chkNotIndexed.Size = New System.Drawing.Size(92, 18)
        Me.chkNotIndexed.TabIndex = 51
        Me.chkNotIndexed.Text = "Not &Indexed"
        Me.chkNotIndexed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkNotIndexed, "The file will not be indexed by the operating system's content indexing service.")
        Me.chkNotIndexed.UseVisualStyleBackColor = False
        '
        'chkHidden
        '
        Me.chkHidden.AutoSize = True
        Me.chkHidden.BackColor = System.Drawing.Color.Transparent
        Me.chkHidden.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkHidden.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkHidden.Location = New System.Drawing.Point(32, 212)
        Me.chkHidden.Name = "chkHidden"
        Me.chkHidden.Size = New System.Drawing.Size(65, 18)
        Me.chkHidden.TabIndex = 49
        Me.chkHidden.Text = "&Hidden"
        Me.chkHidden.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkHidden, "The file is hidden, and thus is not included in an ordinary directory listing.")
        Me.chkHidden.UseVisualStyleBackColor = False
        '
        'chkEncrypted
        '
        Me.chkEncrypted.AutoSize = True
        Me.chkEncrypted.BackColor = System.Drawing.Color.Transparent
        Me.chkEncrypted.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEncrypted.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEncrypted.Location = New System.Drawing.Point(16, 185)
        Me.chkEncrypted.Name = "chkEncrypted"
        Me.chkEncrypted.Size = New System.Drawing.Size(81, 18)
        Me.chkEncrypted.TabIndex = 47
        Me.chkEncrypted.Text = "&Encrypted"
        Me.chkEncrypted.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkEncrypted, "The file is encrypted. This means that all data in the file is encrypted.")
        Me.chkEncrypted.UseVisualStyleBackColor = False
        '
        'chkCompressed
        '
        Me.chkCompressed.AutoSize = True
        Me.chkCompressed.BackColor = System.Drawing.Color.Transparent
        Me.chkCompressed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCompressed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkCompressed.Location = New System.Drawing.Point(6, 158)
        Me.chkCompressed.Name = "chkCompressed"
        Me.chkCompressed.Size = New System.Drawing.Size(91, 18)
        Me.chkCompressed.TabIndex = 44
        Me.chkCompressed.Text = "&Compressed"
        Me.chkCompressed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkCompressed, "The file is compressed.")
        Me.chkCompressed.UseVisualStyleBackColor = False
        '
        'chkArchive
        '
        Me.chkArchive.AutoSize = True
        Me.chkArchive.BackColor = System.Drawing.Color.Transparent
        Me.chkArchive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkArchive.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkArchive.Location = New System.Drawing.Point(29, 132)
        Me.chkArchive.Name = "chkArchive"
        Me.chkArchive.Size = New System.Drawing.Size(68, 18)
        Me.chkArchive.TabIndex = 42
        Me.chkArchive.Text = "&Archive"
        Me.chkArchive.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkArchive, "The file is a candidate for backup or removal.")
        Me.chkArchive.UseVisualStyleBackColor = False
        '
        'chkSystem
        '
        Me.chkSystem.AutoSize = True
        Me.chkSystem.BackColor = System.Drawing.Color.Transparent
        Me.chkSystem.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSystem.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkSystem.Location = New System.Drawing.Point(270, 186)
        Me.chkSystem.Name = "chkSystem"
        Me.chkSystem.Size = New System.Drawing.Size(67, 18)
        Me.chkSystem.TabIndex = 65
        Me.chkSystem.Text = "&System"
        Me.chkSystem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkSystem, "The file is a system file. That is, the file is part of the operating system or is" & _
        " used exclusively by the operating system.")
        Me.chkSystem.UseVisualStyleBackColor = False
        '
        'chkTemporary
        '
        Me.chkTemporary.AutoSize = True
        Me.chkTemporary.BackColor = System.Drawing.Color.Transparent
        Me.chkTemporary.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTemporary.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkTemporary.Location = New System.Drawing.Point(253, 213)
        Me.chkTemporary.Name = "chkTemporary"
        Me.chkTemporary.Size = New System.Drawing.Size(84, 18)
        Me.chkTemporary.TabIndex = 67
        Me.chkTemporary.Text = "&Temporary"
        Me.chkTemporary.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkTemporary, resources.GetString("chkTemporary.ToolTip"))
        Me.chkTemporary.UseVisualStyleBackColor = False
        '
        'chkNormal
        '
        Me.chkNormal.AutoSize = True
        Me.chkNormal.BackColor = System.Drawing.Color.Transparent
        Me.chkNormal.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNormal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNormal.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNormal.Location = New System.Drawing.Point(265, 240)
        Me.chkNormal.Name = "chkNormal"
        Me.chkNormal.Size = New System.Drawing.Size(72, 18)
        Me.chkNormal.TabIndex = 71
        Me.chkNormal.Text = "&Normal"
        Me.chkNormal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.chkNormal, "The file is a standard file that has no special attributes." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "This attribute is" & _
        " valid only if it is used alone.")
        Me.chkNormal.UseVisualStyleBackColor = False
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
        'txtReadOnly
        '
        Me.txtReadOnly.CustomCharacters = CType(resources.GetObject("txtReadOnly.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtReadOnly.Enabled = False
        Me.txtReadOnly.Location = New System.Drawing.Point(344, 158)
        Me.txtReadOnly.Name = "txtReadOnly"
        Me.txtReadOnly.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtReadOnly.Size = New System.Drawing.Size(135, 21)
        Me.txtReadOnly.TabIndex = 54
        '
        'txtOffline
        '
        Me.txtOffline.CustomCharacters = CType(resources.GetObject("txtOffline.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtOffline.Enabled = False
        Me.txtOffline.Location = New System.Drawing.Point(344, 130)
        Me.txtOffline.Name = "txtOffline"
        Me.txtOffline.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtOffline.Size = New System.Drawing.Size(135, 21)
        Me.txtOffline.TabIndex = 52
        '
        'txtNotIndexed
        '
        Me.txtNotIndexed.CustomCharacters = CType(resources.GetObject("txtNotIndexed.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtNotIndexed.Enabled = False
        Me.txtNotIndexed.Location = New System.Drawing.Point(104, 238)
        Me.txtNotIndexed.Name = "txtNotIndexed"
        Me.txtNotIndexed.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtNotIndexed.Size = New System.Drawing.Size(135, 21)
        Me.txtNotIndexed.TabIndex = 50
        '
        'txtHidden
        '
        Me.txtHidden.CustomCharacters = CType(resources.GetObject("txtHidden.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtHidden.Enabled = False
        Me.txtHidden.Location = New System.Drawing.Point(104, 211)
        Me.txtHidden.Name = "txtHidden"
        Me.txtHidden.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtHidden.Size = New System.Drawing.Size(135, 21)
        Me.txtHidden.TabIndex = 48
        '
        'txtEncrypted
        '
        Me.txtEncrypted.CustomCharacters = CType(resources.GetObject("txtEncrypted.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtEncrypted.Enabled = False
        Me.txtEncrypted.Location = New System.Drawing.Point(104, 184)
        Me.txtEncrypted.Name = "txtEncrypted"
        Me.txtEncrypted.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtEncrypted.Size = New System.Drawing.Size(135, 21)
        Me.txtEncrypted.TabIndex = 46
        '
        'txtCompressed
        '
        Me.txtCompressed.CustomCharacters = CType(resources.GetObject("txtCompressed.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtCompressed.Enabled = False
        Me.txtCompressed.Location = New System.Drawing.Point(104, 157)
        Me.txtCompressed.Name = "txtCompressed"
        Me.txtCompressed.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtCompressed.Size = New System.Drawing.Size(135, 21)
        Me.txtCompressed.TabIndex = 43
        '
        'txtArchive
        '
        Me.txtArchive.CustomCharacters = CType(resources.GetObject("txtArchive.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtArchive.Enabled = False
        Me.txtArchive.Location = New System.Drawing.Point(104, 130)
        Me.txtArchive.Name = "txtArchive"
        Me.txtArchive.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtArchive.Size = New System.Drawing.Size(135, 21)
        Me.txtArchive.TabIndex = 41
        '
        'txtSystem
        '
        Me.txtSystem.CustomCharacters = CType(resources.GetObject("txtSystem.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtSystem.Enabled = False
        Me.txtSystem.Location = New System.Drawing.Point(344, 185)
        Me.txtSystem.Name = "txtSystem"
        Me.txtSystem.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtSystem.Size = New System.Drawing.Size(135, 21)
        Me.txtSystem.TabIndex = 64
        '
        'txtTemporary
        '
        Me.txtTemporary.CustomCharacters = CType(resources.GetObject("txtTemporary.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtTemporary.Enabled = False
        Me.txtTemporary.Location = New System.Drawing.Point(344, 212)
        Me.txtTemporary.Name = "txtTemporary"
        Me.txtTemporary.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtTemporary.Size = New System.Drawing.Size(135, 21)
        Me.txtTemporary.TabIndex = 66
        '
        'labInformation
        '
        Me.labInformation.BackColor = System.Drawing.Color.Transparent
        Me.labInformation.ForeColor = System.Drawing.SystemColors.Highlight
        Me.labInformation.Location = New System.Drawing.Point(17, 13)
        Me.labInformation.Name = "labInformation"
        Me.labInformation.Size = New System.Drawing.Size(469, 91)
        Me.labInformation.TabIndex = 68
        Me.labInformation.Text = resources.GetString("labInformation.Text")
        '
        'txtNormal
        '
        Me.txtNormal.CustomCharacters = CType(resources.GetObject("txtNormal.CustomCharacters"), System.Collections.Generic.List(Of Char))
        Me.txtNormal.Enabled = False
        Me.txtNormal.Location = New System.Drawing.Point(344, 239)
        Me.txtNormal.Name = "txtNormal"
        Me.txtNormal.Options = CType(64, Global.FW.Forms.Controls.TextBoxEx.InputOptions)
        Me.txtNormal.Size = New System.Drawing.Size(135, 21)
        Me.txtNormal.TabIndex = 70
        '
        'SettingsEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtNormal)
        Me.Controls.Add(Me.chkNormal)
        Me.Controls.Add(Me.chkIgnoreAttributelessItems)
        Me.Controls.Add(Me.labInformation)
        Me.Controls.Add(Me.txtTemporary)
        Me.Controls.Add(Me.chkTemporary)
        Me.Controls.Add(Me.txtSystem)
        Me.Controls.Add(Me.chkSystem)
        Me.Controls.Add(Me.txtReadOnly)
        Me.Controls.Add(Me.chkReadOnly)
        Me.Controls.Add(Me.txtOffline)
        Me.Controls.Add(Me.chkOffline)
        Me.Controls.Add(Me.txtNotIndexed)
        Me.Controls.Add(Me.chkNotIndexed)
        Me.Controls.Add(Me.txtHidden)
        Me.Controls.Add(Me.chkHidden)
        Me.Controls.Add(Me.txtEncrypted)
        Me.Controls.Add(Me.chkEncrypted)
        Me.Controls.Add(Me.txtCompressed)
        Me.Controls.Add(Me.chkCompressed)
        Me.Controls.Add(Me.txtArchive)
        Me.Controls.Add(Me.chkArchive)
        Me.Name = "SettingsEditor"
        Me.Watermark = Global.Method.Attributes.My.Resources.Resources.window_explorer_faded
        Me.WatermarkOffset = New System.Drawing.Point(14, 0)
        Me.ctxTags.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As Global.FW.Forms.Controls.ToolTipEx
    Friend WithEvents dlgOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ctxTags As ContextMenuStrip
    Friend WithEvents TitleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlbumTitleToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents MusicBrainzToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArtistIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TrackIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DiscIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ReleaseArtistIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReleaseCountryToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReleaseIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReleaseStatusToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ReleaseTypeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlbumArtistsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BeatsPerMinuteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComposersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConductorsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyrightToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DiscToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DiscCountToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GenresToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GroupingToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MusicIPIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PerformersToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TrackToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TrackCountToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents YearToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AlbumArtistFirstToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ComposerFirstToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GenreFirstToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PerformerFirstToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents OtherToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents AmazonIDToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents dlgSave As SaveFileDialog
    Friend WithEvents txtReadOnly As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkReadOnly As CheckBox
    Friend WithEvents txtOffline As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkOffline As CheckBox
    Friend WithEvents txtNotIndexed As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkNotIndexed As CheckBox
    Friend WithEvents txtHidden As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkHidden As CheckBox
    Friend WithEvents txtEncrypted As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkEncrypted As CheckBox
    Friend WithEvents txtCompressed As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkCompressed As CheckBox
    Friend WithEvents txtArchive As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkArchive As CheckBox
    Friend WithEvents txtSystem As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkSystem As CheckBox
    Friend WithEvents txtTemporary As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkTemporary As CheckBox
    Friend WithEvents labInformation As Label
    Friend WithEvents chkIgnoreAttributelessItems As CheckBox
    Friend WithEvents txtNormal As Global.FW.Forms.Controls.TextBoxEx
    Friend WithEvents chkNormal As CheckBox
End Class
End Namespace
