Namespace Forms.Editors
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
<Global.System.ComponentModel.ToolboxItem(False)>
<Global.System.Xml.Serialization.XmlType("Modifier.FindReplace")>
Partial Class SettingsEditor
	Inherits FS.Plugins.Forms.Editors.SettingsEditor

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso Not components Is Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub
	<System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip = New FW.Forms.Controls.ToolTipEx(Me.components)
		Me.chkProperties_CaseInsensitive = New System.Windows.Forms.CheckBox()
		Me.cboProperties_Field = New FW.Forms.Controls.ComboBoxEx()
		Me.labProperties_Field = New System.Windows.Forms.Label()
		Me.txtProperties_Replace = New System.Windows.Forms.TextBox()
		Me.labProperties_Replace = New System.Windows.Forms.Label()
		Me.txtProperties_Result = New System.Windows.Forms.Label()
		Me.labProperties_Result = New System.Windows.Forms.Label()
		Me.txtProperties_Test = New System.Windows.Forms.TextBox()
		Me.labProperties_Test = New System.Windows.Forms.Label()
		Me.txtProperties_Find = New FW.Forms.Controls.TextBoxEx()
		Me.labProperties_Find = New System.Windows.Forms.Label()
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
		Me.lvwEntries_Find = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.lvwEntries_Replace = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
		Me.tbrEntries = New System.Windows.Forms.ToolStrip()
		Me.tbrEntries_Add = New System.Windows.Forms.ToolStripButton()
		Me.tbrEntries_Remove = New System.Windows.Forms.ToolStripButton()
		Me.tbrEntries_Save = New System.Windows.Forms.ToolStripButton()
		Me.tbrEntries_Load = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbrEntries_Clear = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
		Me.tbrEntries_Presets = New System.Windows.Forms.ToolStripDropDownButton()
		Me.tbrEntries_Presets_ReplaceIllegalCharacters = New System.Windows.Forms.ToolStripMenuItem()
		Me.dlgSave = New System.Windows.Forms.SaveFileDialog()
		Me.panelProperties = New System.Windows.Forms.Panel()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.ctxTags.SuspendLayout()
		Me.tbrEntries.SuspendLayout()
		Me.panelProperties.SuspendLayout()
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
		'chkProperties_CaseInsensitive
		'
		Me.chkProperties_CaseInsensitive.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
		Me.chkProperties_CaseInsensitive.FlatStyle = System.Windows.Forms.FlatStyle.System
		Me.chkProperties_CaseInsensitive.Location = New System.Drawing.Point(349, 56)
		Me.chkProperties_CaseInsensitive.Name = "chkProperties_CaseInsensitive"
		Me.chkProperties_CaseInsensitive.Size = New System.Drawing.Size(125, 17)
		Me.chkProperties_CaseInsensitive.TabIndex = 3
		Me.chkProperties_CaseInsensitive.Text = "Case-&Insensitive Find"
		Me.ToolTip.SetToolTip(Me.chkProperties_CaseInsensitive, "Don't use case-sensitivity for Finding (eg. dog matches Dog, dOg, DOG, etc).")
		Me.chkProperties_CaseInsensitive.UseVisualStyleBackColor = True
		'
		'cboProperties_Field
		'
		Me.cboProperties_Field.BackColor = System.Drawing.Color.White
		Me.cboProperties_Field.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
		Me.cboProperties_Field.DropDownBackEndColor = System.Drawing.SystemColors.Window
		Me.cboProperties_Field.DropDownBackStartColor = System.Drawing.SystemColors.Window
		Me.cboProperties_Field.DropDownHeight = 200
		Me.cboProperties_Field.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboProperties_Field.FormattingEnabled = True
		Me.cboProperties_Field.HighlightOverrideColor = System.Drawing.Color.Empty
		Me.cboProperties_Field.IntegralHeight = False
		Me.cboProperties_Field.Location = New System.Drawing.Point(349, 4)
		Me.cboProperties_Field.Name = "cboProperties_Field"
		Me.cboProperties_Field.Size = New System.Drawing.Size(125, 22)
		Me.cboProperties_Field.TabIndex = 17
		Me.ToolTip.SetToolTip(Me.cboProperties_Field, "Field|The field to perform the find and replace upon.")
		'
		'labProperties_Field
		'
		Me.labProperties_Field.AutoSize = True
		Me.labProperties_Field.Location = New System.Drawing.Point(314, 7)
		Me.labProperties_Field.Name = "labProperties_Field"
		Me.labProperties_Field.Size = New System.Drawing.Size(29, 13)
		Me.labProperties_Field.TabIndex = 16
		Me.labProperties_Field.Text = "Field"
		Me.ToolTip.SetToolTip(Me.labProperties_Field, "Field|The field to perform the find and replace upon.")
		'
		'txtProperties_Replace
		'
		Me.txtProperties_Replace.Location = New System.Drawing.Point(61, 31)
		Me.txtProperties_Replace.Name = "txtProperties_Replace"
		Me.txtProperties_Replace.Size = New System.Drawing.Size(413, 21)
		Me.txtProperties_Replace.TabIndex = 1
		Me.ToolTip.SetToolTip(Me.txtProperties_Replace, "Replace|This is what to replace the Find text with if found; use $1 to replace the" &
        " first captured result, $2 for second, etc; $0 returns the entire captured strin" &
        "g.")
		'
		'labProperties_Replace
		'
		Me.labProperties_Replace.AutoSize = True
		Me.labProperties_Replace.Location = New System.Drawing.Point(10, 34)
		Me.labProperties_Replace.Name = "labProperties_Replace"
		Me.labProperties_Replace.Size = New System.Drawing.Size(45, 13)
		Me.labProperties_Replace.TabIndex = 15
		Me.labProperties_Replace.Text = "Replace"
		Me.ToolTip.SetToolTip(Me.labProperties_Replace, "Replace|This is what to replace the Find text with if found; use $1 to replace the" &
        " first captured result, $2 for second, etc; $0 returns the entire captured strin" &
        "g.")
		'
		'txtProperties_Result
		'
		Me.txtProperties_Result.ForeColor = System.Drawing.SystemColors.HotTrack
		Me.txtProperties_Result.Location = New System.Drawing.Point(58, 113)
		Me.txtProperties_Result.Name = "txtProperties_Result"
		Me.txtProperties_Result.Size = New System.Drawing.Size(423, 15)
		Me.txtProperties_Result.TabIndex = 4
		Me.txtProperties_Result.TabStop = True
		Me.txtProperties_Result.Text = "..."
		Me.ToolTip.SetToolTip(Me.txtProperties_Result, "Result|The result of the above settings against the Test data.")
		'
		'labProperties_Result
		'
		Me.labProperties_Result.AutoSize = True
		Me.labProperties_Result.Location = New System.Drawing.Point(18, 113)
		Me.labProperties_Result.Name = "labProperties_Result"
		Me.labProperties_Result.Size = New System.Drawing.Size(37, 13)
		Me.labProperties_Result.TabIndex = 13
		Me.labProperties_Result.Text = "Result"
		Me.ToolTip.SetToolTip(Me.labProperties_Result, "Result|The result of the above settings against the Test data.")
		'
		'txtProperties_Test
		'
		Me.txtProperties_Test.Location = New System.Drawing.Point(61, 85)
		Me.txtProperties_Test.Name = "txtProperties_Test"
		Me.txtProperties_Test.Size = New System.Drawing.Size(413, 21)
		Me.txtProperties_Test.TabIndex = 2
		Me.ToolTip.SetToolTip(Me.txtProperties_Test, "Test|This is the test data to use the current settings against.")
		'
		'labProperties_Test
		'
		Me.labProperties_Test.AutoSize = True
		Me.labProperties_Test.Location = New System.Drawing.Point(27, 88)
		Me.labProperties_Test.Name = "labProperties_Test"
		Me.labProperties_Test.Size = New System.Drawing.Size(28, 13)
		Me.labProperties_Test.TabIndex = 12
		Me.labProperties_Test.Text = "Test"
		Me.ToolTip.SetToolTip(Me.labProperties_Test, "Test|This is the test data to use the current settings against.")
		'
		'txtProperties_Find
		'
		Me.txtProperties_Find.Location = New System.Drawing.Point(61, 4)
		Me.txtProperties_Find.Name = "txtProperties_Find"
		Me.txtProperties_Find.Size = New System.Drawing.Size(242, 21)
		Me.txtProperties_Find.TabIndex = 0
		Me.ToolTip.SetToolTip(Me.txtProperties_Find, "Find|This is the text to find within the path/filename - a regular expression is " &
        "expected; specify a capture group by placing brackets around them, for example: " &
        "(myfile).")
		'
		'labProperties_Find
		'
		Me.labProperties_Find.AutoSize = True
		Me.labProperties_Find.Location = New System.Drawing.Point(28, 7)
		Me.labProperties_Find.Name = "labProperties_Find"
		Me.labProperties_Find.Size = New System.Drawing.Size(27, 13)
		Me.labProperties_Find.TabIndex = 8
		Me.labProperties_Find.Text = "Find"
		Me.ToolTip.SetToolTip(Me.labProperties_Find, "Find|This is the text to find within the path/filename - a regular expression is " &
        "expected; specify a capture group by placing brackets around them, for example: " &
        "(myfile).")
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
		Me.lvwEntries.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lvwEntries_Find, Me.lvwEntries_Replace})
		Me.lvwEntries.FullRowSelect = True
		Me.lvwEntries.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
		Me.lvwEntries.InsertionMarkColor = System.Drawing.SystemColors.HotTrack
		Me.lvwEntries.Location = New System.Drawing.Point(3, 28)
		Me.lvwEntries.MultiSelect = False
		Me.lvwEntries.Name = "lvwEntries"
		Me.lvwEntries.Size = New System.Drawing.Size(495, 152)
		Me.lvwEntries.TabIndex = 0
		Me.lvwEntries.UseCompatibleStateImageBehavior = False
		Me.lvwEntries.View = System.Windows.Forms.View.Details
		'
		'lvwEntries_Find
		'
		Me.lvwEntries_Find.Text = "Find (Regex)"
		Me.lvwEntries_Find.Width = 239
		'
		'lvwEntries_Replace
		'
		Me.lvwEntries_Replace.Text = "Replace with..."
		Me.lvwEntries_Replace.Width = 234
		'
		'tbrEntries
		'
		Me.tbrEntries.AutoSize = False
		Me.tbrEntries.Dock = System.Windows.Forms.DockStyle.None
		Me.tbrEntries.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
		Me.tbrEntries.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrEntries_Add, Me.tbrEntries_Remove, Me.tbrEntries_Save, Me.tbrEntries_Load, Me.ToolStripSeparator4, Me.tbrEntries_Clear, Me.ToolStripSeparator5, Me.tbrEntries_Presets})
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
		Me.tbrEntries_Add.ToolTipText = "Add a new find and replace rule"
		'
		'tbrEntries_Remove
		'
		Me.tbrEntries_Remove.Image = My.Resources.Resources.find_delete
		Me.tbrEntries_Remove.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrEntries_Remove.Name = "tbrEntries_Remove"
		Me.tbrEntries_Remove.Size = New System.Drawing.Size(70, 22)
		Me.tbrEntries_Remove.Text = "&Remove"
		Me.tbrEntries_Remove.ToolTipText = "Remove the selected rule"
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
		Me.tbrEntries_Clear.ToolTipText = "Clear the entire list of rules - cannot be undone!"
		'
		'ToolStripSeparator5
		'
		Me.ToolStripSeparator5.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
		Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
		'
		'tbrEntries_Presets
		'
		Me.tbrEntries_Presets.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
		Me.tbrEntries_Presets.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrEntries_Presets_ReplaceIllegalCharacters})
		Me.tbrEntries_Presets.Image = My.Resources.Resources.folder_options
		Me.tbrEntries_Presets.ImageTransparentColor = System.Drawing.Color.Magenta
		Me.tbrEntries_Presets.Name = "tbrEntries_Presets"
		Me.tbrEntries_Presets.Size = New System.Drawing.Size(73, 22)
		Me.tbrEntries_Presets.Text = "&Presets"
		'
		'tbrEntries_Presets_ReplaceIllegalCharacters
		'
		Me.tbrEntries_Presets_ReplaceIllegalCharacters.Name = "tbrEntries_Presets_ReplaceIllegalCharacters"
		Me.tbrEntries_Presets_ReplaceIllegalCharacters.Size = New System.Drawing.Size(272, 22)
		Me.tbrEntries_Presets_ReplaceIllegalCharacters.Text = "Replace Illegal &OS Filename Character"
		'
		'panelProperties
		'
		Me.panelProperties.BackColor = System.Drawing.Color.Transparent
		Me.panelProperties.Controls.Add(Me.Label1)
		Me.panelProperties.Controls.Add(Me.cboProperties_Field)
		Me.panelProperties.Controls.Add(Me.labProperties_Field)
		Me.panelProperties.Controls.Add(Me.chkProperties_CaseInsensitive)
		Me.panelProperties.Controls.Add(Me.txtProperties_Replace)
		Me.panelProperties.Controls.Add(Me.labProperties_Replace)
		Me.panelProperties.Controls.Add(Me.txtProperties_Result)
		Me.panelProperties.Controls.Add(Me.labProperties_Result)
		Me.panelProperties.Controls.Add(Me.txtProperties_Test)
		Me.panelProperties.Controls.Add(Me.labProperties_Test)
		Me.panelProperties.Controls.Add(Me.txtProperties_Find)
		Me.panelProperties.Controls.Add(Me.labProperties_Find)
		Me.panelProperties.Location = New System.Drawing.Point(3, 182)
		Me.panelProperties.Name = "panelProperties"
		Me.panelProperties.Size = New System.Drawing.Size(495, 137)
		Me.panelProperties.TabIndex = 7
		'
		'Label1
		'
		Me.Label1.ForeColor = System.Drawing.SystemColors.Highlight
		Me.Label1.Location = New System.Drawing.Point(59, 57)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(224, 15)
		Me.Label1.TabIndex = 18
		Me.Label1.TabStop = True
		Me.Label1.Text = "$1 to insert first result, $2 for second, etc."
		'
		'SettingsEditor
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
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
	Friend WithEvents dlgOpen As OpenFileDialog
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
    Friend WithEvents lvwEntries As FW.Forms.Controls.ListView
    Friend WithEvents lvwEntries_Find As ColumnHeader
    Friend WithEvents lvwEntries_Replace As ColumnHeader
    Friend WithEvents tbrEntries As ToolStrip
    Friend WithEvents tbrEntries_Add As ToolStripButton
    Friend WithEvents tbrEntries_Remove As ToolStripButton
    Friend WithEvents tbrEntries_Save As ToolStripButton
    Friend WithEvents tbrEntries_Load As ToolStripButton
    Friend WithEvents dlgSave As SaveFileDialog
    Friend WithEvents panelProperties As Panel
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents tbrEntries_Clear As ToolStripButton
    Friend WithEvents txtProperties_Find As FW.Forms.Controls.TextBoxEx
    Friend WithEvents labProperties_Find As Label
    Friend WithEvents txtProperties_Test As TextBox
    Friend WithEvents labProperties_Test As Label
    Friend WithEvents labProperties_Result As Label
    Friend WithEvents txtProperties_Result As Label
    Friend WithEvents txtProperties_Replace As TextBox
    Friend WithEvents labProperties_Replace As Label
    Friend WithEvents chkProperties_CaseInsensitive As CheckBox
    Friend WithEvents cboProperties_Field As FW.Forms.Controls.ComboBoxEx
    Friend WithEvents labProperties_Field As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents tbrEntries_Presets As ToolStripDropDownButton
    Friend WithEvents tbrEntries_Presets_ReplaceIllegalCharacters As ToolStripMenuItem
End Class
End Namespace
