Imports System.ComponentModel

Namespace Forms.Editors

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
    Partial Class SettingsEditor
        Inherits FS.Plugins.Forms.Editors.SettingsEditor

#Region " Windows Form Designer generated code "

        Friend WithEvents ToolTip As FW.Forms.Controls.ToolTipEx
        Friend WithEvents cmdNameMask_NameMaskCodes As System.Windows.Forms.Button
        Friend WithEvents txtNameMask As System.Windows.Forms.TextBox
        Friend WithEvents labNameMask As System.Windows.Forms.Label
        Friend WithEvents labHeaderExample As System.Windows.Forms.Label
        Friend WithEvents cmdTagViewer As System.Windows.Forms.Button
        Friend WithEvents labExample As System.Windows.Forms.Label
        Friend WithEvents chkLimitToFormats As System.Windows.Forms.CheckBox
        Friend WithEvents Label2 As System.Windows.Forms.Label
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
        Friend WithEvents chkReplaceGenreSlash As System.Windows.Forms.CheckBox
        Friend WithEvents labReplaceGenreSlashInfo As System.Windows.Forms.Label
        Friend WithEvents txtReplaceGenreSlash As FW.Forms.Controls.TextBoxEx
        Friend WithEvents labReplaceGenreSlash As System.Windows.Forms.Label
        Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ExtensionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
        Friend WithEvents ctxTags_ResetToDefault As System.Windows.Forms.ToolStripMenuItem
        Private components As IContainer

        'NOTE: The following procedure is required by Windows Form Designer
        'It can be modified using Windows Form Designer.  
        'Do not modify it using the code editor.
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
        <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
            Me.components = New ComponentModel.Container()
            Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(SettingsEditor))
            Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
            Me.cmdNameMask_NameMaskCodes = New System.Windows.Forms.Button()
            Me.cmdTagViewer = New System.Windows.Forms.Button()
            Me.txtNameMask = New System.Windows.Forms.TextBox()
            Me.labNameMask = New System.Windows.Forms.Label()
            Me.labHeaderExample = New System.Windows.Forms.Label()
            Me.labExample = New System.Windows.Forms.Label()
            Me.chkLimitToFormats = New System.Windows.Forms.CheckBox()
            Me.Label2 = New System.Windows.Forms.Label()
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
            Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ExtensionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
            Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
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
            Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
            Me.ctxTags_ResetToDefault = New System.Windows.Forms.ToolStripMenuItem()
            Me.chkReplaceGenreSlash = New System.Windows.Forms.CheckBox()
            Me.labReplaceGenreSlashInfo = New System.Windows.Forms.Label()
            Me.txtReplaceGenreSlash = New FW.Forms.Controls.TextBoxEx()
            Me.labReplaceGenreSlash = New System.Windows.Forms.Label()
            Me.ctxTags.SuspendLayout()
            Me.SuspendLayout()
            '
            'ToolTip
            '
            Me.ToolTip.AutoPopDelay = 32766
            Me.ToolTip.FieldSeparator = New Char() {Global.Microsoft.VisualBasic.ChrW(124)}
            Me.ToolTip.InitialDelay = 500
            Me.ToolTip.OwnerDraw = True
            Me.ToolTip.ReshowDelay = 100
            Me.ToolTip.SubtitleColor = System.Drawing.SystemColors.HotTrack
            '
            'cmdNameMask_NameMaskCodes
            '
            Me.cmdNameMask_NameMaskCodes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.cmdNameMask_NameMaskCodes.Image = My.Resources.Resources.symbol_percent_popup
            Me.cmdNameMask_NameMaskCodes.Location = New System.Drawing.Point(436, 24)
            Me.cmdNameMask_NameMaskCodes.Name = "cmdNameMask_NameMaskCodes"
            Me.cmdNameMask_NameMaskCodes.Size = New System.Drawing.Size(33, 25)
            Me.cmdNameMask_NameMaskCodes.TabIndex = 20
            Me.ToolTip.SetToolTip(Me.cmdNameMask_NameMaskCodes, "Mask Codes|Rename Mask codes.")
            Me.cmdNameMask_NameMaskCodes.UseVisualStyleBackColor = True
            '
            'cmdTagViewer
            '
            Me.cmdTagViewer.BackColor = System.Drawing.Color.Transparent
            Me.cmdTagViewer.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.cmdTagViewer.Location = New System.Drawing.Point(361, 279)
            Me.cmdTagViewer.Name = "cmdTagViewer"
            Me.cmdTagViewer.Size = New System.Drawing.Size(89, 23)
            Me.cmdTagViewer.TabIndex = 25
            Me.cmdTagViewer.Text = "Tag &Viewer..."
            Me.ToolTip.SetToolTip(Me.cmdTagViewer, "Tag &Viewer|Display the Tag Viewer...")
            Me.cmdTagViewer.UseVisualStyleBackColor = False
            '
            'txtNameMask
            '
            Me.txtNameMask.Location = New System.Drawing.Point(119, 26)
            Me.txtNameMask.Name = "txtNameMask"
            Me.txtNameMask.Size = New System.Drawing.Size(314, 21)
            Me.txtNameMask.TabIndex = 19
            Me.txtNameMask.Text = "%ALBUM_TITLE% - %PERFORMERS% (%YEAR%)"
            '
            'labNameMask
            '
            Me.labNameMask.AutoSize = True
            Me.labNameMask.BackColor = System.Drawing.Color.Transparent
            Me.labNameMask.Location = New System.Drawing.Point(52, 29)
            Me.labNameMask.Name = "labNameMask"
            Me.labNameMask.Size = New System.Drawing.Size(61, 13)
            Me.labNameMask.TabIndex = 18
            Me.labNameMask.Text = "Name Mask"
            '
            'labHeaderExample
            '
            Me.labHeaderExample.AutoSize = True
            Me.labHeaderExample.BackColor = System.Drawing.Color.Transparent
            Me.labHeaderExample.Location = New System.Drawing.Point(62, 55)
            Me.labHeaderExample.Name = "labHeaderExample"
            Me.labHeaderExample.Size = New System.Drawing.Size(47, 13)
            Me.labHeaderExample.TabIndex = 24
            Me.labHeaderExample.Text = "Example"
            '
            'labExample
            '
            Me.labExample.BackColor = System.Drawing.Color.Transparent
            Me.labExample.ForeColor = System.Drawing.SystemColors.HotTrack
            Me.labExample.Location = New System.Drawing.Point(116, 55)
            Me.labExample.Name = "labExample"
            Me.labExample.Size = New System.Drawing.Size(382, 14)
            Me.labExample.TabIndex = 29
            Me.labExample.Text = "..."
            '
            'chkLimitToFormats
            '
            Me.chkLimitToFormats.AutoSize = True
            Me.chkLimitToFormats.BackColor = System.Drawing.Color.Transparent
            Me.chkLimitToFormats.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkLimitToFormats.Location = New System.Drawing.Point(119, 214)
            Me.chkLimitToFormats.Name = "chkLimitToFormats"
            Me.chkLimitToFormats.Size = New System.Drawing.Size(238, 18)
            Me.chkLimitToFormats.TabIndex = 30
            Me.chkLimitToFormats.Text = "&Limit Tag checking to files ending with MP3."
            Me.chkLimitToFormats.UseVisualStyleBackColor = False
            '
            'Label2
            '
            Me.Label2.BackColor = System.Drawing.Color.Transparent
            Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
            Me.Label2.Location = New System.Drawing.Point(132, 231)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(318, 42)
            Me.Label2.TabIndex = 31
            Me.Label2.Text = "Typically MP3 files contain Tag information; enable this option to greatly speed" & _
                "-up checking if the Source Item hasn't been set to only scan for MP3s."
            '
            'ctxTags
            '
            Me.ctxTags.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TitleToolStripMenuItem, Me.AlbumTitleToolStripMenuItem, Me.AlbumArtistsToolStripMenuItem, Me.BeatsPerMinuteToolStripMenuItem, Me.ComposersToolStripMenuItem, Me.ConductorsToolStripMenuItem, Me.CopyrightToolStripMenuItem, Me.DiscToolStripMenuItem, Me.DiscCountToolStripMenuItem, Me.GenresToolStripMenuItem, Me.GroupingToolStripMenuItem, Me.MusicIPIDToolStripMenuItem, Me.PerformersToolStripMenuItem, Me.TrackToolStripMenuItem, Me.TrackCountToolStripMenuItem, Me.YearToolStripMenuItem, Me.ToolStripSeparator3, Me.AlbumArtistFirstToolStripMenuItem, Me.ComposerFirstToolStripMenuItem, Me.GenreFirstToolStripMenuItem, Me.PerformerFirstToolStripMenuItem, Me.ToolStripSeparator2, Me.FileToolStripMenuItem, Me.ToolStripSeparator4, Me.MusicBrainzToolStripMenuItem, Me.OtherToolStripMenuItem, Me.ToolStripSeparator5, Me.ctxTags_ResetToDefault})
            Me.ctxTags.Name = "ctxTags"
            Me.ctxTags.Size = New System.Drawing.Size(175, 556)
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
            'FileToolStripMenuItem
            '
            Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExtensionToolStripMenuItem})
            Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
            Me.FileToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
            Me.FileToolStripMenuItem.Text = "File"
            '
            'ExtensionToolStripMenuItem
            '
            Me.ExtensionToolStripMenuItem.Name = "ExtensionToolStripMenuItem"
            Me.ExtensionToolStripMenuItem.Size = New System.Drawing.Size(124, 22)
            Me.ExtensionToolStripMenuItem.Tag = "%FILE_EXTENSION%"
            Me.ExtensionToolStripMenuItem.Text = "Extension"
            Me.ExtensionToolStripMenuItem.ToolTipText = "The ending extension for the file itself, excluding the leading full-stop, eg. mp" & _
                "3"
            '
            'ToolStripSeparator4
            '
            Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
            Me.ToolStripSeparator4.Size = New System.Drawing.Size(171, 6)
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
            'ToolStripSeparator5
            '
            Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
            Me.ToolStripSeparator5.Size = New System.Drawing.Size(171, 6)
            '
            'ctxTags_ResetToDefault
            '
            Me.ctxTags_ResetToDefault.ForeColor = System.Drawing.SystemColors.HotTrack
            Me.ctxTags_ResetToDefault.Name = "ctxTags_ResetToDefault"
            Me.ctxTags_ResetToDefault.Size = New System.Drawing.Size(174, 22)
            Me.ctxTags_ResetToDefault.Tag = "{{IGNORE_HANDLER}}"
            Me.ctxTags_ResetToDefault.Text = "Reset to Default"
            Me.ctxTags_ResetToDefault.ToolTipText = "Resets the Naming Mask back to its default"
            '
            'chkReplaceGenreSlash
            '
            Me.chkReplaceGenreSlash.AutoSize = True
            Me.chkReplaceGenreSlash.BackColor = System.Drawing.Color.Transparent
            Me.chkReplaceGenreSlash.FlatStyle = System.Windows.Forms.FlatStyle.System
            Me.chkReplaceGenreSlash.Location = New System.Drawing.Point(119, 92)
            Me.chkReplaceGenreSlash.Name = "chkReplaceGenreSlash"
            Me.chkReplaceGenreSlash.Size = New System.Drawing.Size(346, 18)
            Me.chkReplaceGenreSlash.TabIndex = 32
            Me.chkReplaceGenreSlash.Text = "&Replace any slash characters encountered within the Genres tag."
            Me.chkReplaceGenreSlash.UseVisualStyleBackColor = False
            '
            'labReplaceGenreSlashInfo
            '
            Me.labReplaceGenreSlashInfo.BackColor = System.Drawing.Color.Transparent
            Me.labReplaceGenreSlashInfo.ForeColor = System.Drawing.SystemColors.ControlDarkDark
            Me.labReplaceGenreSlashInfo.Location = New System.Drawing.Point(132, 109)
            Me.labReplaceGenreSlashInfo.Name = "labReplaceGenreSlashInfo"
            Me.labReplaceGenreSlashInfo.Size = New System.Drawing.Size(318, 59)
            Me.labReplaceGenreSlashInfo.TabIndex = 33
            Me.labReplaceGenreSlashInfo.Text = resources.GetString("labReplaceGenreSlashInfo.Text")
            '
            'txtReplaceGenreSlash
            '
            Me.txtReplaceGenreSlash.CustomCharacters = CType(resources.GetObject("txtReplaceGenreSlash.CustomCharacters"), System.Collections.Generic.List(Of Char))
            Me.txtReplaceGenreSlash.Enabled = False
            Me.txtReplaceGenreSlash.Location = New System.Drawing.Point(276, 170)
            Me.txtReplaceGenreSlash.Name = "txtReplaceGenreSlash"
            Me.txtReplaceGenreSlash.Size = New System.Drawing.Size(100, 21)
            Me.txtReplaceGenreSlash.TabIndex = 34
            Me.txtReplaceGenreSlash.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
            '
            'labReplaceGenreSlash
            '
            Me.labReplaceGenreSlash.AutoSize = True
            Me.labReplaceGenreSlash.Enabled = False
            Me.labReplaceGenreSlash.Location = New System.Drawing.Point(175, 173)
            Me.labReplaceGenreSlash.Name = "labReplaceGenreSlash"
            Me.labReplaceGenreSlash.Size = New System.Drawing.Size(99, 13)
            Me.labReplaceGenreSlash.TabIndex = 35
            Me.labReplaceGenreSlash.Text = "Replace slash with:"
            '
            'SettingsEditor
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.Controls.Add(Me.txtReplaceGenreSlash)
            Me.Controls.Add(Me.labReplaceGenreSlashInfo)
            Me.Controls.Add(Me.chkReplaceGenreSlash)
            Me.Controls.Add(Me.Label2)
            Me.Controls.Add(Me.chkLimitToFormats)
            Me.Controls.Add(Me.labExample)
            Me.Controls.Add(Me.cmdTagViewer)
            Me.Controls.Add(Me.labHeaderExample)
            Me.Controls.Add(Me.cmdNameMask_NameMaskCodes)
            Me.Controls.Add(Me.txtNameMask)
            Me.Controls.Add(Me.labNameMask)
            Me.Controls.Add(Me.labReplaceGenreSlash)
            Me.Name = "SettingsEditor"
            Me.Watermark = My.Resources.Resources.tag_faded
            Me.WatermarkOffset = New System.Drawing.Point(4, -10)
            Me.ctxTags.ResumeLayout(False)
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub

#End Region

    End Class

End Namespace
