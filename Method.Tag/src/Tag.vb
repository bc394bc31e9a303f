' Builds a folder path for an audio file from its embedded tag metadata, for a host that sorts
' files into folders. The host drives Plugin in order: Initialize stores the host and the Settings
' object, Validate rejects an empty name mask, Starting saves the run's Profile in a shared
' property and builds the extension filter, and Process calls Tag.GetValue once per item. GetValue
' opens the file with TagLib and fills %PLACEHOLDER% tokens in the mask. Each value passes through
' RemoveInvalidChars, which reads the shared Profile that Starting set. Option Compare Text makes
' VB's = operator on strings case-insensitive.
Option Compare Text

Imports FW
Imports FW.ExtensionMethods

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Xml.Serialization

Imports TagLib


''' <summary>
''' Holds only shared helpers and no instance state, so it can be called without creating a Tag.
''' </summary>
Friend Class Tag

#Region "Shared Methods"

    ''' <summary>
    ''' Returns the mask with every known placeholder replaced by that file's tag value, or Nothing
    ''' if the file cannot be opened or closed. String.Replace matches ordinally, whatever Option
    ''' Compare Text says, so placeholders in the mask must be upper case to be found. A token the
    ''' code does not know stays in the result as literal text.
    ''' </summary>
    Friend Shared Function GetValue(fileName As String, settings As Settings, tags As String) As String

        Dim file As TagLib.File = Nothing

        Try
            ' TagLib picks the format reader from the file. Any exception, such as an unsupported
            ' or damaged file, turns into a Nothing result instead of failing the run.
            file = TagLib.File.Create(fileName)
        Catch ex As Exception
            Return Nothing
        End Try

        Dim genres As String

        ' Genres are built before the other fields because they get their own cleaning, which
        ' depends on ReplaceTagFieldDelimiter.
        If settings.ReplaceTagFieldDelimiter Then
            genres = file.Tag.Genres.AsString(settings.TagFieldDelimiter)
        Else
            ' When the option is off, the genres are joined with "\", so each genre becomes its
            ' own nested folder level. Each level is cleaned like the other fields and loses its
            ' trailing dots and spaces, so none can be "." or "..".
            genres = String.Join("\", file.Tag.Genres.AsString("\").Split("\"c, "/"c).Select(Function(level) RemoveInvalidChars(level).TrimEnd("."c, " "c)))
        End If

        ' With the option on, genres do not go through RemoveInvalidChars. This loop is their
        ' only filtering, and it swaps each illegal filename character for the delimiter.
        If settings.ReplaceTagFieldDelimiter Then
            ' Each illegal filename character in the joined genres becomes the delimiter. If "/"
            ' is in that list, "Rock/Pop" with delimiter ", " becomes "Rock, Pop". A backslash is
            ' replaced the same way, so the genres stay in a single folder level.
            For Each ifc In FW.IO.File.IllegalFilenameCharacters
                genres = genres.Replace(ifc, settings.TagFieldDelimiter)
            Next
        End If

        tags = tags.Replace("%ALBUM_TITLE%", RemoveInvalidChars(file.Tag.Album))
        tags = tags.Replace("%AMAZON_ID%", RemoveInvalidChars(file.Tag.AmazonId))
        tags = tags.Replace("%ALBUM_ARTISTS%", RemoveInvalidChars(file.Tag.AlbumArtists.AsString("")))
        ' TagLib reports a missing number as 0, so zero fields become an empty string instead of
        ' "0". Disc, track and their counts are padded to two digits: track 3 gives "03" and track
        ' 12 gives "12". BPM and year are not padded.
        tags = tags.Replace("%BPM%", If(file.Tag.BeatsPerMinute > 0, RemoveInvalidChars(file.Tag.BeatsPerMinute.ToString), ""))
        tags = tags.Replace("%COMPOSERS%", RemoveInvalidChars(file.Tag.Composers.AsString("")))
        tags = tags.Replace("%CONDUCTOR%", RemoveInvalidChars(file.Tag.Conductor))
        tags = tags.Replace("%COPYRIGHT%", RemoveInvalidChars(file.Tag.Copyright))
        tags = tags.Replace("%DISC%", If(file.Tag.Disc > 0, RemoveInvalidChars(file.Tag.Disc.ToString("00")), ""))
        tags = tags.Replace("%DISC_COUNT%", If(file.Tag.DiscCount > 0, RemoveInvalidChars(file.Tag.DiscCount.ToString("00")), ""))
        tags = tags.Replace("%ALBUM_ARTIST_FIRST%", RemoveInvalidChars(file.Tag.FirstAlbumArtist))
        tags = tags.Replace("%COMPOSER_FIRST%", RemoveInvalidChars(file.Tag.FirstComposer))
        tags = tags.Replace("%GENRE_FIRST%", RemoveInvalidChars(file.Tag.FirstGenre))
        tags = tags.Replace("%PERFORMER_FIRST%", RemoveInvalidChars(file.Tag.FirstPerformer))
        tags = tags.Replace("%GENRES%", genres)
        tags = tags.Replace("%GROUPING%", RemoveInvalidChars(file.Tag.Grouping))
        tags = tags.Replace("%MUSIC_IP_ID%", RemoveInvalidChars(file.Tag.MusicIpId))
        tags = tags.Replace("%PERFORMERS%", RemoveInvalidChars(file.Tag.Performers.AsString("")))
        tags = tags.Replace("%TITLE%", RemoveInvalidChars(file.Tag.Title))
        tags = tags.Replace("%TRACK%", If(file.Tag.Track > 0, RemoveInvalidChars(file.Tag.Track.ToString("00")), ""))
        tags = tags.Replace("%TRACK_COUNT%", If(file.Tag.TrackCount > 0, RemoveInvalidChars(file.Tag.TrackCount.ToString("00")), ""))
        tags = tags.Replace("%YEAR%", If(file.Tag.Year > 0, RemoveInvalidChars(file.Tag.Year.ToString), ""))

        ' The check for the "%FILE_" prefix skips the extension lookup when the mask has no file
        ' tokens.
        If tags.Contains("%FILE_") Then
            Dim fileExtension As String = Path.GetExtension(fileName)
            ' "song.MP3" gives ".MP3" and then "MP3". The extension keeps its case. A file with no
            ' extension leaves %FILE_EXTENSION% in the result as literal text.
            fileExtension = fileExtension.TrimStart(".")

            If fileExtension.IsNotEmpty() Then
                tags = tags.Replace("%FILE_EXTENSION%", RemoveInvalidChars(fileExtension))
            End If
        End If

        ' These tokens are only searched for when the mask uses one of them.
        If tags.Contains("%MUSICBRAINZ_") Then
            tags = tags.Replace("%MUSICBRAINZ_ARTIST_ID%", RemoveInvalidChars(file.Tag.MusicBrainzArtistId))
            tags = tags.Replace("%MUSICBRAINZ_DISC_ID%", RemoveInvalidChars(file.Tag.MusicBrainzDiscId))
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_ARTIST_ID%", RemoveInvalidChars(file.Tag.MusicBrainzReleaseArtistId))
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_COUNTRY%", RemoveInvalidChars(file.Tag.MusicBrainzReleaseCountry))
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_ID%", RemoveInvalidChars(file.Tag.MusicBrainzReleaseId))
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_STATUS%", RemoveInvalidChars(file.Tag.MusicBrainzReleaseStatus))
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_TYPE%", RemoveInvalidChars(file.Tag.MusicBrainzReleaseType))
            tags = tags.Replace("%MUSICBRAINZ_TRACK_ID%", RemoveInvalidChars(file.Tag.MusicBrainzTrackId))
        End If

        ' If closing the file throws, the whole result is discarded and Nothing is returned, just
        ' as when the file cannot be opened.
        Try
            file.Dispose()
        Catch ex As Exception
            Return Nothing
        End Try

        ' Any "\" in the result, whether from the mask or from the genres, separates nested folder
        ' levels once Process assigns it as the new path.
        Return tags

    End Function

    ''' <summary>
    ''' Fills the same tokens as GetValue with fixed sample values and reads no file. The values are
    ''' neither cleaned nor padded, so %DISC% becomes "1", not "01". Every MusicBrainz token and
    ''' several other fields become empty strings, and %FILE_EXTENSION% always becomes "mp3".
    ''' </summary>
    Friend Shared Function GetMockValue(settings As Settings, tags As String) As String

        tags = tags.Replace("%ALBUM_TITLE%", "A Song for Europe")
        tags = tags.Replace("%AMAZON_ID%", "1234567890AZ")
        tags = tags.Replace("%ALBUM_ARTISTS%", "Father Ted, Dougal McGuire")
        tags = tags.Replace("%BPM%", "80")
        tags = tags.Replace("%COMPOSERS%", "Ted, Dougal")
        tags = tags.Replace("%CONDUCTOR%", "")
        tags = tags.Replace("%COPYRIGHT%", "(C) Craggy Island Records")
        tags = tags.Replace("%DISC%", "1")
        tags = tags.Replace("%DISC_COUNT%", "2")
        tags = tags.Replace("%ALBUM_ARTIST_FIRST%", "Ted Crilly")
        tags = tags.Replace("%COMPOSER_FIRST%", "Ted Crilly")
        tags = tags.Replace("%GENRE_FIRST%", "Contemporary")
        tags = tags.Replace("%PERFORMER_FIRST%", "Ted Crilly")
        tags = tags.Replace("%GENRES%", "Contemporary")
        tags = tags.Replace("%GROUPING%", "")
        tags = tags.Replace("%MUSIC_IP_ID%", "")
        tags = tags.Replace("%PERFORMERS%", "Ted Crilly, Dougal McGuire")
        tags = tags.Replace("%TITLE%", "Fetlocks Blowin' in the Wind")
        tags = tags.Replace("%TRACK%", "1")
        tags = tags.Replace("%TRACK_COUNT%", "12")
        tags = tags.Replace("%YEAR%", "1996")

        If tags.Contains("%FILE_") Then
            tags = tags.Replace("%FILE_EXTENSION%", "mp3")
        End If

        If tags.Contains("%MUSICBRAINZ_") Then
            tags = tags.Replace("%MUSICBRAINZ_ARTIST_ID%", "")
            tags = tags.Replace("%MUSICBRAINZ_DISC_ID%", "")
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_ARTIST_ID%", "")
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_COUNTRY%", "")
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_ID%", "")
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_STATUS%", "")
            tags = tags.Replace("%MUSICBRAINZ_RELEASE_TYPE%", "")
            tags = tags.Replace("%MUSICBRAINZ_TRACK_ID%", "")
        End If

        Return tags

    End Function

#End Region

#Region "Private Methods"

    ''' <summary>
    ''' This reads the shared Plugin.Profile, which Starting assigns. Outside a run (the tag
    ''' viewer) the default substitutions are used.
    ''' </summary>
    Private Shared Function RemoveInvalidChars(value As String) As String
        If Plugin.Profile Is Nothing Then Return FS.Plugins.Utility.String.RemoveInvalidOsCharacters(value, True)
        ' When a run is in progress, the profile's own substitution list is passed in, so each run
        ' cleans values with that profile's replacements.
        Return FS.Plugins.Utility.String.RemoveInvalidOsCharacters(Plugin.Profile.InvalidPathFilenameSubstitutions, value, True)
    End Function

#End Region

End Class

''' <summary>
''' The identifier, name and summary here repeat the ones the constructor puts into Information, so
''' a change to one needs the same change to the other.
''' </summary>
<FW.AppFramework.Plugins.PluginAttribute(FW.AppFramework.Plugins.PluginType.Standard,
                                         FW.AppFramework.Plugins.PluginEditor.CustomEditor,
                                         "58D56302-B657-49CC-90EC-00BC7CF50BD0",
                                         "Tag",
                                         "1.15.0.0",
                                         "Sort files into folders based on their Tag data.",
                                         "",
                                         "Metadata",
                                         GetType(Settings),
                                         "Alex Morgan",
                                         "https://filesieve.example/",
                                         True, True, False)>
Public Class Plugin : Implements FS.Plugins.Interfaces.IPlugin

#Region "Shared Properties"

    ''' <summary>
    ''' Shared across all instances, so the host from the most recent Initialize call is the one
    ''' kept.
    ''' </summary>
    Friend Shared Property Host As FW.AppFramework.Plugins.PluginHost

    ''' <summary>
    ''' Set by Starting and read by Tag.RemoveInvalidChars. Nothing clears it after a run, so it
    ''' keeps the last run's profile until the next Starting.
    ''' </summary>
    Friend Shared Property Profile As FS.Plugins.Profile

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Builds the descriptive metadata once and starts with an empty capabilities object. Settings
    ''' come later, from Initialize.
    ''' </summary>
    Public Sub New()

        Me._information = New FS.Plugins.Information("Tag",
                                             New Version(1, 15, 0, 0),
                                             "58D56302-B657-49CC-90EC-00BC7CF50BD0",
                                             FS.Plugins.PluginType.Method,
                                             "Metadata",
                                             "Alex Morgan") With {
            .Summary = "Sort files into folders based on their Tag data.",
            .AuthorEmail = "plugins@author.example",
            .Website = "https://author.example/",
            .Documentation = "https://filesieve.example/documentation/method/tag",
            .Logo16 = My.Resources.logo16
        }

        Me._capabilities = New FS.Plugins.Capabilities

    End Sub

#End Region

#Region "Private Properties"

    Friend Property _information As FS.Plugins.Information

    Friend Property _capabilities As FS.Plugins.Capabilities

    ''' <summary>
    ''' This default instance stands in until Initialize replaces it with the object the host
    ''' supplies.
    ''' </summary>
    Public Property _settings As New Settings

    ''' <summary>
    ''' Created on first read of SettingsEditor and then reused.
    ''' </summary>
    Friend Property _settingsEditor As Forms.Editors.SettingsEditor

#End Region

#Region "Private Shared Variables And Constants"

    ''' <summary>
    ''' Nothing means every extension is processed. Otherwise it holds lower-case extensions with a
    ''' leading dot, so "mp3" is stored as ".mp3". It is an instance field, so each Plugin instance
    ''' keeps its own filter.
    ''' </summary>
    Private limitedToExtensions As List(Of String)

#End Region

#Region "IPlugin Methods"

    Public ReadOnly Property Information As FS.Plugins.Information Implements FS.Plugins.Interfaces.IPlugin.Information
        Get
            ' Rebuilt on every read so the extended name follows the current mask, for example
            ' "Tag: %GENRES%\%ALBUM_TITLE% - %PERFORMERS% (%YEAR%)".
            Me._information.NameExtended = $"Tag: {Me._settings.NameMask}"
            Return Me._information
        End Get
    End Property

    Public ReadOnly Property Capabilities As FS.Plugins.Capabilities Implements FS.Plugins.Interfaces.IPlugin.Capabilities
        Get
            Return Me._capabilities
        End Get
    End Property

    Public ReadOnly Property Settings As Object Implements FS.Plugins.Interfaces.IPlugin.Settings
        Get
            Return Me._settings
        End Get
    End Property

    Public ReadOnly Property SettingsEditor As FS.Plugins.Forms.Editors.SettingsEditor Implements FS.Plugins.Interfaces.IPlugin.SettingsEditor
        Get
            ' The editor is created on first use, so an instance that is never configured never
            ' builds the form.
            If Me._settingsEditor Is Nothing Then
                Me._settingsEditor = New Forms.Editors.SettingsEditor(Me)
            End If
            Return Me._settingsEditor
        End Get
    End Property

    Public Function Initialize(app As FW.AppFramework.App, host As FW.AppFramework.Plugins.PluginHost, container As FW.AppFramework.Plugins.Plugin, Optional settings As Object = Nothing, Optional data As Object = Nothing) As FW.AppFramework.Plugins.PluginInitializationResult Implements FS.Plugins.Interfaces.IPlugin.Initialize
        Plugin.Host = host
        ' DirectCast needs a Settings instance, and any other type throws InvalidCastException.
        ' The host's object replaces the default, so later edits to it are seen by Process.
        Me._settings = DirectCast(settings, Settings)
        Return FW.AppFramework.Plugins.PluginInitializationResult.OK
    End Function

    Public Function Validate(profile As FS.Plugins.Profile) As FS.Plugins.ValidateResult Implements FS.Plugins.Interfaces.IPlugin.Validate

        ' A mask that IsEmpty(True) reports as empty ends validation with an error, before
        ' Starting or Process run.
        If Me._settings.NameMask.IsEmpty(True) Then Return New FS.Plugins.ValidateResult(FS.Plugins.ValidateResult.ValidateStatuses.Error, "The Name Mask is empty.")

        Return FS.Plugins.ValidateResult.OK

    End Function

    Public Sub Starting(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Starting

        ' This must happen before any Process call so that RemoveInvalidChars uses this run's
        ' substitutions rather than the defaults or an earlier run's profile.
        Plugin.Profile = profile

        If Me._settings.LimitExifToFormats AndAlso Me._settings.LimitExifFormats.Length > 0 Then

            ' Empty entries are dropped, so "mp3;;flac;" gives ".mp3" and ".flac". Spaces are
            ' kept, so "mp3; flac" gives ". flac", which no extension will match.
            Dim limitformats() As String = Me._settings.LimitExifFormats.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)

            ' The list is reused across runs and cleared here so formats from an earlier Starting
            ' call do not linger.
            If Me.limitedToExtensions Is Nothing Then
                Me.limitedToExtensions = New List(Of String)
            Else
                Me.limitedToExtensions.Clear()
            End If

            For Each limitformat In limitformats
                Me.limitedToExtensions.Add($".{limitformat.ToLower}")
            Next

        Else
            ' With the limit off, every extension is processed.
            Me.limitedToExtensions = Nothing
        End If

    End Sub

    Public Sub Process(sourceItem As FS.Plugins.SourceItem, item As FS.Plugins.Item) Implements FS.Plugins.Interfaces.IPlugin.Process

        ' Under Option Compare Text this = comparison ignores case, so "Song.MP3" matches ".mp3".
        If Not Me.limitedToExtensions Is Nothing Then

            Dim extensionMatch As Boolean

            For Each limitedToExtension In Me.limitedToExtensions
                If item.OldFile.Extension.ToLower = limitedToExtension Then
                    extensionMatch = True
                    Exit For
                End If
            Next

            If Not extensionMatch Then
                ' Files outside the filter are marked unprocessed without opening them for tags.
                item.IsProcessed = False
                Exit Sub
            End If

        End If

        ' The mask is passed in as the tags argument, and GetValue replaces tokens in a copy of
        ' it.
        Dim result As String = Method.Tag.Tag.GetValue(item.OldFile.PathAndFilename, Me._settings, Me._settings.NameMask)

        ' When GetValue gives a result that IsEmpty(True) treats as empty, the item is left
        ' unprocessed and NewFile is not changed.
        If result.IsEmpty(True) Then
            item.IsProcessed = False
            Exit Sub
        End If

        ' Only the path is assigned, so the tag-derived string becomes the destination folder,
        ' including any nested levels.
        item.NewFile.Path = result

        item.IsProcessed = True

    End Sub

    ''' <summary>
    ''' The finishing, finished and dispose hooks do nothing, so the shared Profile and the
    ''' extension list keep their values after the run.
    ''' </summary>
    Public Sub Finishing(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finishing

    End Sub

    Public Sub Finished(profile As FS.Plugins.Profile) Implements FS.Plugins.Interfaces.IPlugin.Finished

    End Sub

    Public Sub Dispose() Implements FS.Plugins.Interfaces.IPlugin.Dispose

    End Sub

    ''' <summary>
    ''' The framework's generic Perform entry point reports Unimplemented, and all work for this
    ''' plugin goes through Process.
    ''' </summary>
    Private Function IVellaZaPlugin_Perform(Optional data As Object = Nothing) As FW.AppFramework.Plugins.PerformResult Implements FW.AppFramework.Plugins.IPlugin.Perform
        Return FW.AppFramework.Plugins.PerformResult.Unimplemented
    End Function

#End Region

#Region "Event Implementations"

    Public Sub ShuttingDown(sender As Object, e As EventArgs) Implements FW.AppFramework.Plugins.IPlugin.ShuttingDown

    End Sub

#End Region

End Class

''' <summary>
''' The constructor sets each property to the same value as its DefaultValue attribute, so a new
''' instance starts in the state that designers and serializers treat as the default.
''' </summary>
Public Class Settings

#Region "Shared Variables And Constants"

    ''' <summary>
    ''' With genres "Rock" and "Live", album "X", performer "Y", year 1999 and the default
    ''' delimiter, this mask gives "Rock, Live\X - Y (1999)": one genre folder holding one album
    ''' folder.
    ''' </summary>
    Friend Const DEFAULT_NAME_MASK As String = "%GENRES%\%ALBUM_TITLE% - %PERFORMERS% (%YEAR%)"

#End Region

#Region "Constructor"

    Public Sub New()
        Me.NameMask = DEFAULT_NAME_MASK
        ' When on, all genres share one folder level, joined with TagFieldDelimiter. When off,
        ' each genre becomes its own nested level.
        Me.ReplaceTagFieldDelimiter = True
        Me.TagFieldDelimiter = ", "
        ' Together with LimitExifFormats, this limits processing to a semicolon-separated list of
        ' extensions, written without dots and matched without regard to case.
        Me.LimitExifToFormats = True
        Me.LimitExifFormats = "mp3"
    End Sub

#End Region

#Region "Properties"

    <CategoryAttribute("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(DEFAULT_NAME_MASK)>
    Public Property NameMask As String

    <CategoryAttribute("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(True)>
    Public Property ReplaceTagFieldDelimiter As Boolean

    <CategoryAttribute("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(", ")>
    Public Property TagFieldDelimiter As String

    <CategoryAttribute("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue(True)>
    Public Property LimitExifToFormats As Boolean

    <CategoryAttribute("")>
    <Description("")>
    <Browsable(True)>
    <DefaultValue("mp3")>
    Public Property LimitExifFormats As String

#End Region

End Class
